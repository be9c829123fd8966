' Maps the CCorrenteDeposito table to an entity built on SqlClientEntity: typed and string-form
' properties read and write the five columns of the current row, and nested clause classes add
' where, aggregate and join conditions to the base Query. Each clause reaches its conditions
' through a lazily built tear-off whose getters create a condition, while the clause's own
' same-named properties cache the first one so repeated reads do not register duplicates. Rows are
' loaded with LoadAll or LoadByPrimaryKey, and the base class asks this class for insert, update
' and delete commands built from the shared Parameters factory. The Info-based methods validate an
' Info object, then either copy it into the loaded rows (AddNew) or pass it to the base Insert,
' Alter or Delete. Delete also drops the matching row from the loaded set, saving the cursor
' position and filter before the search and restoring them afterwards.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Declared MustInherit, so it is only instantiated through a derived class; the constructor fixes
''' QuerySource to the table name used by every SQL string built here.
''' </summary>
Public MustInherit Class _CCorrenteDeposito
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query, one per column; it is reached through the
    ''' entity's Where property, which creates one instance per entity.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept for the tear-off getters, which reach its Query and QuerySource
        ''' through this field.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept, so all cached properties below share one tear-off bound
        ''' to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        ''' <summary>
        ''' Every getter here builds a new equality WhereParameter and registers it on the Query at
        ''' once, so reading the same property twice adds two conditions; the cached properties of
        ''' WhereClause exist to avoid that.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ccd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ccd, Parameters.Empresa_ccd, WhereParameter.Operand.Equal)
                    ' Registered under QuerySource before it is returned, so whatever the caller
                    ' sets on the returned object afterwards belongs to the same Query entry.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ccd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroBanco_ccd, Parameters.NumeroBanco_ccd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_ccd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_ccd, Parameters.Conta_ccd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaDep_ccd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaDep_ccd, Parameters.ContaDep_ccd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChavePixDep_ccd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChavePixDep_ccd, Parameters.ChavePixDep_ccd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Nested classes may read the clause's private _entity, which is how every getter here
            ''' reaches the Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Returns the cached condition for this column and registers one through the tear-off only
        ''' on the first read; after WhereClauseReset the next read registers a fresh one.
        ''' </summary>
        Public ReadOnly Property Empresa_ccd() As WhereParameter
            Get
                If Me._Empresa_ccd_W Is Nothing Then
                    Me._Empresa_ccd_W = TearOff.Empresa_ccd
                End If
                Return Me._Empresa_ccd_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ccd() As WhereParameter
            Get
                If Me._NumeroBanco_ccd_W Is Nothing Then
                    Me._NumeroBanco_ccd_W = TearOff.NumeroBanco_ccd
                End If
                Return Me._NumeroBanco_ccd_W
            End Get
        End Property

        Public ReadOnly Property Conta_ccd() As WhereParameter
            Get
                If Me._Conta_ccd_W Is Nothing Then
                    Me._Conta_ccd_W = TearOff.Conta_ccd
                End If
                Return Me._Conta_ccd_W
            End Get
        End Property

        Public ReadOnly Property ContaDep_ccd() As WhereParameter
            Get
                If Me._ContaDep_ccd_W Is Nothing Then
                    Me._ContaDep_ccd_W = TearOff.ContaDep_ccd
                End If
                Return Me._ContaDep_ccd_W
            End Get
        End Property

        Public ReadOnly Property ChavePixDep_ccd() As WhereParameter
            Get
                If Me._ChavePixDep_ccd_W Is Nothing Then
                    Me._ChavePixDep_ccd_W = TearOff.ChavePixDep_ccd
                End If
                Return Me._ChavePixDep_ccd_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column; Nothing means no condition for that column has been
        ''' registered through this clause since construction or the last reset.
        ''' </summary>
        Private _Empresa_ccd_W As WhereParameter = Nothing
        Private _NumeroBanco_ccd_W As WhereParameter = Nothing
        Private _Conta_ccd_W As WhereParameter = Nothing
        Private _ContaDep_ccd_W As WhereParameter = Nothing
        Private _ChavePixDep_ccd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both the cached parameters and the Query's where list; clearing only the caches
        ''' would leave old conditions active, and clearing only the Query would leave the
        ''' properties returning parameters that are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_ccd_W = Nothing
            Me._NumeroBanco_ccd_W = Nothing
            Me._Conta_ccd_W = Nothing
            Me._ContaDep_ccd_W = Nothing
            Me._ChavePixDep_ccd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Entity whose Query receives every condition; set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same lazy tear-off and caching scheme as WhereClause, but it registers AggregateParameter
    ''' objects through AddAggregateParameter and takes no operand.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' As with the where tear-off, every getter call creates and registers a new aggregate
        ''' parameter, with no check for one already present.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ccd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ccd, Parameters.Empresa_ccd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ccd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroBanco_ccd, Parameters.NumeroBanco_ccd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_ccd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_ccd, Parameters.Conta_ccd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaDep_ccd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaDep_ccd, Parameters.ContaDep_ccd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChavePixDep_ccd() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChavePixDep_ccd, Parameters.ChavePixDep_ccd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached: only the first read after construction or AggregateClauseReset registers an
        ''' aggregate for this column.
        ''' </summary>
        Public ReadOnly Property Empresa_ccd() As AggregateParameter
            Get
                If Me._Empresa_ccd_W Is Nothing Then
                    Me._Empresa_ccd_W = TearOff.Empresa_ccd
                End If
                Return Me._Empresa_ccd_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ccd() As AggregateParameter
            Get
                If Me._NumeroBanco_ccd_W Is Nothing Then
                    Me._NumeroBanco_ccd_W = TearOff.NumeroBanco_ccd
                End If
                Return Me._NumeroBanco_ccd_W
            End Get
        End Property

        Public ReadOnly Property Conta_ccd() As AggregateParameter
            Get
                If Me._Conta_ccd_W Is Nothing Then
                    Me._Conta_ccd_W = TearOff.Conta_ccd
                End If
                Return Me._Conta_ccd_W
            End Get
        End Property

        Public ReadOnly Property ContaDep_ccd() As AggregateParameter
            Get
                If Me._ContaDep_ccd_W Is Nothing Then
                    Me._ContaDep_ccd_W = TearOff.ContaDep_ccd
                End If
                Return Me._ContaDep_ccd_W
            End Get
        End Property

        Public ReadOnly Property ChavePixDep_ccd() As AggregateParameter
            Get
                If Me._ChavePixDep_ccd_W Is Nothing Then
                    Me._ChavePixDep_ccd_W = TearOff.ChavePixDep_ccd
                End If
                Return Me._ChavePixDep_ccd_W
            End Get
        End Property

        Private _Empresa_ccd_W As AggregateParameter = Nothing
        Private _NumeroBanco_ccd_W As AggregateParameter = Nothing
        Private _Conta_ccd_W As AggregateParameter = Nothing
        Private _ContaDep_ccd_W As AggregateParameter = Nothing
        Private _ChavePixDep_ccd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached parameters and flushes the Query's aggregate list so the two stay in
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_ccd_W = Nothing
            Me._NumeroBanco_ccd_W = Nothing
            Me._Conta_ccd_W = Nothing
            Me._ContaDep_ccd_W = Nothing
            Me._ChavePixDep_ccd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Ctacr"

    ''' <summary>
    ''' Wraps a JoinParameter, the entry for one joined alias, and adds join conditions on this
    ''' table's columns to it; JoinsProxy builds a new JoinClause on every lookup, so the cached
    ''' properties last only as long as that instance.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

#Region "TearOff's Cctacrr"

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these getters look the column up in the
        ''' JoinConditions dictionary first and create a condition only when none is stored under
        ''' the bare column name, so repeated reads return the same condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter itself rather than a JoinClause; JoinClause passes in the
            ''' one it stores.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ccd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the plain column name, for example Empresa_ccd, the same key
                    ' AddJoinCondition produces for a column parameter when FromJoinClause is
                    ' Nothing.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ccd) Then
                        where = CType(_clause.JoinConditions(ColumnNames.Empresa_ccd), JoinCondition)
                    Else
                        ' A condition created here carries the table name CCorrenteDeposito and an
                        ' Equal operand.
                        where = New JoinCondition(ColumnNames.Empresa_ccd, Parameters.Empresa_ccd, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteDeposito")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ccd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumeroBanco_ccd) Then
                        where = CType(_clause.JoinConditions(ColumnNames.NumeroBanco_ccd), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.NumeroBanco_ccd, Parameters.NumeroBanco_ccd, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteDeposito")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_ccd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_ccd) Then
                        where = CType(_clause.JoinConditions(ColumnNames.Conta_ccd), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.Conta_ccd, Parameters.Conta_ccd, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteDeposito")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaDep_ccd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ContaDep_ccd) Then
                        where = CType(_clause.JoinConditions(ColumnNames.ContaDep_ccd), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.ContaDep_ccd, Parameters.ContaDep_ccd, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteDeposito")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChavePixDep_ccd() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ChavePixDep_ccd) Then
                        where = CType(_clause.JoinConditions(ColumnNames.ChavePixDep_ccd), JoinCondition)
                    Else
                        where = New JoinCondition(ColumnNames.ChavePixDep_ccd, Parameters.ChavePixDep_ccd, "", WhereParameter.Operand.Equal, False, Nothing, "CCorrenteDeposito")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Stores the joined-table entry; the tear-off is built from it on first use.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter, not this clause, so its lookups go
                    ' straight to that parameter's dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The name is passed through unchanged to the joined table's result column list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived join clauses can call it; it empties the dictionary and the
        ''' cached properties together so a later read creates new conditions instead of returning
        ''' removed ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_ccd_J = Nothing
            _NumeroBanco_ccd_J = Nothing
            _Conta_ccd_J = Nothing
            _ContaDep_ccd_J = Nothing
            _ChavePixDep_ccd_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,
                                         ByVal ColumnParameter As Parameter,
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim key As String

            ' ColumnParameter must not be Nothing, since its Name is read on both branches.
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(key) Then
                jc = _joinparameter.JoinConditions(key)
            Else
                ' The new condition uses the given operand and has no table name. The per-column
                ' properties of TearOffJoinParameter pass "CCorrenteDeposito" instead.
                jc = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The new condition gets no table name, unlike those created by the tear-off
                ' getters.
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc

        End Function

        ''' <summary>
        ''' Caches the tear-off result; since the tear-off already reuses dictionary entries, the
        ''' cache saves the lookup, and ClearJoinConditions resets it.
        ''' </summary>
        Public ReadOnly Property Empresa_ccd() As JoinCondition
            Get
                If Me._Empresa_ccd_J Is Nothing Then
                    Me._Empresa_ccd_J = TearOff.Empresa_ccd
                End If
                Return Me._Empresa_ccd_J
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ccd() As JoinCondition
            Get
                If Me._NumeroBanco_ccd_J Is Nothing Then
                    Me._NumeroBanco_ccd_J = TearOff.NumeroBanco_ccd
                End If
                Return Me._NumeroBanco_ccd_J
            End Get
        End Property

        Public ReadOnly Property Conta_ccd() As JoinCondition
            Get
                If Me._Conta_ccd_J Is Nothing Then
                    Me._Conta_ccd_J = TearOff.Conta_ccd
                End If
                Return Me._Conta_ccd_J
            End Get
        End Property

        Public ReadOnly Property ContaDep_ccd() As JoinCondition
            Get
                If Me._ContaDep_ccd_J Is Nothing Then
                    Me._ContaDep_ccd_J = TearOff.ContaDep_ccd
                End If
                Return Me._ContaDep_ccd_J
            End Get
        End Property

        Public ReadOnly Property ChavePixDep_ccd() As JoinCondition
            Get
                If Me._ChavePixDep_ccd_J Is Nothing Then
                    Me._ChavePixDep_ccd_J = TearOff.ChavePixDep_ccd
                End If
                Return Me._ChavePixDep_ccd_J
            End Get
        End Property

        ''' <summary>
        ''' Cache slots emptied by ClearJoinConditions together with the dictionary.
        ''' </summary>
        Private _Empresa_ccd_J As JoinCondition = Nothing
        Private _NumeroBanco_ccd_J As JoinCondition = Nothing
        Private _Conta_ccd_J As JoinCondition = Nothing
        Private _ContaDep_ccd_J As JoinCondition = Nothing
        Private _ChavePixDep_ccd_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region

#Region "Entity Defaults"

#Region "Constructor"

    ''' <summary>
    ''' QuerySource names the table for LoadAll, LoadByPrimaryKey, the generated insert and delete
    ''' SQL, and the where registrations made by WhereClause.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "CCorrenteDeposito"
    End Sub

#End Region

#Region "AddNew[Table]"

    ''' <summary>
    ''' Delegates unchanged to the base AddNew, which the Info overload below also calls.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region

#Region "LoadAll() / LoadByPrimaryKey()"
    ''' <summary>
    ''' Loads every row of the table with no parameters; the Boolean is whatever LoadFromSql
    ''' returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ", Me.QuerySource), Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a declaration prefix from the three key values, then SELECT * FROM
    ''' [CCorrenteDeposito] WHERE followed by the base class's primary-key condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Conta_ccd As String, ByVal Empresa_ccd As Short, ByVal NumeroBanco_ccd As Short) As Boolean

        Dim params As ListDictionary = New ListDictionary
        Dim sqlparam As String = ""

        ' Values are added in Empresa, NumeroBanco, Conta order, the same order GetDeleteCommand
        ' appends its key parameters.
        params.Add(Parameters.Empresa_ccd, Empresa_ccd)
        params.Add(Parameters.NumeroBanco_ccd, NumeroBanco_ccd)
        params.Add(Parameters.Conta_ccd, Conta_ccd)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)

        ' sqlparam is still empty at this point, so this text ends at WHERE; the key condition is
        ' appended in the final call after GetWherePrimaryKey fills sqlparam.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlparam
        sqlparam = MyBase.GetWherePrimaryKey()

        ' LoadFromSql receives the same params dictionary that produced the declaration text, so
        ' names and values come from one source.
        Return MyBase.LoadFromSql(sql & sqlparam, params, CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "ColumnNamesCOM()"

    ''' <summary>
    ''' Column names as constants, used as field keys, condition names and null checks throughout;
    ''' the insert SQL instead derives its column names from the Parameters names with @ removed, so
    ''' the two sets must stay equal.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Empresa_ccd As String = "Empresa_ccd"
        Public Const NumeroBanco_ccd As String = "NumeroBanco_ccd"
        Public Const Conta_ccd As String = "Conta_ccd"
        Public Const ContaDep_ccd As String = "ContaDep_ccd"
        Public Const ChavePixDep_ccd As String = "ChavePixDep_ccd"
    End Class

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused afterwards.
    ''' </summary>
    Private _CCorrenteDepositoColumnNames As CCorrenteDepositoColumnNames

    Public Function ColumnNamesCOM() As CCorrenteDepositoColumnNames
        If _CCorrenteDepositoColumnNames Is Nothing Then
            _CCorrenteDepositoColumnNames = New CCorrenteDepositoColumnNames
        End If
        Return _CCorrenteDepositoColumnNames
    End Function

    ''' <summary>
    ''' COM-exposed mirror of ColumnNames, whose nested constant class is marked ComVisible(False);
    ''' each property returns the matching constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class CCorrenteDepositoColumnNames

        Public ReadOnly Property Empresa_ccd As String
            Get
                Return ColumnNames.Empresa_ccd
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ccd As String
            Get
                Return ColumnNames.NumeroBanco_ccd
            End Get
        End Property

        Public ReadOnly Property Conta_ccd As String
            Get
                Return ColumnNames.Conta_ccd
            End Get
        End Property

        Public ReadOnly Property ContaDep_ccd As String
            Get
                Return ColumnNames.ContaDep_ccd
            End Get
        End Property

        Public ReadOnly Property ChavePixDep_ccd As String
            Get
                Return ColumnNames.ChavePixDep_ccd
            End Get
        End Property

    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed access to the current row: each column passes its MyFields slot and column name to
    ''' GetField, then reads or writes through the typed base helpers.
    ''' </summary>
    Public Overridable Property Empresa_ccd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ccd, ColumnNames.Empresa_ccd))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_ccd, ColumnNames.Empresa_ccd), Value)
        End Set
    End Property
    Public Overridable Property NumeroBanco_ccd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumeroBanco_ccd, ColumnNames.NumeroBanco_ccd))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumeroBanco_ccd, ColumnNames.NumeroBanco_ccd), Value)
        End Set
    End Property
    ''' <summary>
    ''' Conta_ccd is part of the primary key with Empresa_ccd and NumeroBanco_ccd, as
    ''' GetPrimaryKeyFields lists.
    ''' </summary>
    Public Overridable Property Conta_ccd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Conta_ccd, ColumnNames.Conta_ccd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Conta_ccd, ColumnNames.Conta_ccd), Value)
        End Set
    End Property
    Public Overridable Property ContaDep_ccd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaDep_ccd, ColumnNames.ContaDep_ccd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaDep_ccd, ColumnNames.ContaDep_ccd), Value)
        End Set
    End Property
    Public Overridable Property ChavePixDep_ccd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChavePixDep_ccd, ColumnNames.ChavePixDep_ccd))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChavePixDep_ccd, ColumnNames.ChavePixDep_ccd), Value)
        End Set
    End Property
#End Region

#Region "Common String Overloads"

    ''' <summary>
    ''' String form that carries null as text: a null column reads as an empty string, and assigning
    ''' an empty string, or Nothing since VB string equality treats Nothing as empty, stores null.
    ''' </summary>
    Public Overridable Property s_Empresa_ccd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_ccd) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ccd, ColumnNames.Empresa_ccd))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_ccd)
            Else
                ' Conversion goes through the base helper and then the typed setter, so the value
                ' lands in the same field as a direct Empresa_ccd assignment.
                Me.Empresa_ccd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumeroBanco_ccd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumeroBanco_ccd) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumeroBanco_ccd, ColumnNames.NumeroBanco_ccd))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumeroBanco_ccd)
            Else
                Me.NumeroBanco_ccd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Empresa_ccd; for this string column an empty string can't be stored
    ''' through this property, since it always becomes null.
    ''' </summary>
    Public Overridable Property s_Conta_ccd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Conta_ccd) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_ccd, ColumnNames.Conta_ccd))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Conta_ccd)
            Else
                Me.Conta_ccd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContaDep_ccd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ContaDep_ccd) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaDep_ccd, ColumnNames.ContaDep_ccd))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ContaDep_ccd)
            Else
                Me.ContaDep_ccd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ChavePixDep_ccd is the column that AddNew and GetInfoData treat as nullable, and this
    ''' property maps null to and from empty text.
    ''' </summary>
    Public Overridable Property s_ChavePixDep_ccd() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ChavePixDep_ccd) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.ChavePixDep_ccd, ColumnNames.ChavePixDep_ccd))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ChavePixDep_ccd)
            Else
                Me.ChavePixDep_ccd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first read, so its cached conditions persist across
    ''' calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' One AggregateClause per entity, built on first read like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Fields Collection Class"

    ''' <summary>
    ''' One Field slot per column, passed with the column name to the base GetField; every slot
    ''' starts as Nothing.
    ''' </summary>
    Private fields As MyFields = New MyFields

    Private Class MyFields
        Public Property Empresa_ccd As Field
        Public Property NumeroBanco_ccd As Field
        Public Property Conta_ccd As Field
        Public Property ContaDep_ccd As Field
        Public Property ChavePixDep_ccd As Field
    End Class
#End Region

    ''' <summary>
    ''' Builds the column list and ? placeholders from the same parameter collection in one pass, so
    ''' the Nth column lines up with the Nth parameter. With the five parameters from
    ''' CreateParameters the text is INSERT INTO [CCorrenteDeposito]
    ''' ([Empresa_ccd],[NumeroBanco_ccd],[Conta_ccd],[ContaDep_ccd],[ChavePixDep_ccd]) VALUES
    ''' (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim stringFields As New StringBuilder()
        Dim stringParams As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            stringFields.Append("[")
            stringFields.Append(p.Name.Replace("@", ""))
            stringFields.Append("],")
            stringParams.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma left by the loop; this depends on
        ' CreateParameters adding at least one parameter, since an empty builder would give a
        ' length of -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, stringFields.ToString(0, stringFields.Length - 1), stringParams.ToString(0, stringParams.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same five parameters as insert; the SQL text comes from the base GetSQLUpdate,
    ''' built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the same order as LoadByPrimaryKey, and the
    ''' WHERE text comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim whDelete As New StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_ccd)
        cmd.Parameters.Append(Parameters.NumeroBanco_ccd)
        cmd.Parameters.Append(Parameters.Conta_ccd)

        ' CommandText starts with the declaration text built from the command's parameters, and
        ' the DELETE is appended after it with &=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()


        Return cmd
    End Function

    ''' <summary>
    ''' Appends all five parameters in column order; GetInsertCommand builds its column and
    ''' placeholder lists in this same order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_ccd)
        cmd.Parameters.Append(Parameters.NumeroBanco_ccd)
        cmd.Parameters.Append(Parameters.Conta_ccd)
        cmd.Parameters.Append(Parameters.ContaDep_ccd)
        cmd.Parameters.Append(Parameters.ChavePixDep_ccd)

    End Sub

    ''' <summary>
    ''' Key column names as strings; LoadByPrimaryKey and GetDeleteCommand supply values for these
    ''' same three columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Conta_ccd", "Empresa_ccd", "NumeroBanco_ccd"}
    End Function

    ''' <summary>
    ''' Parameter factory: each property calls CriaADODBAParameter on every read rather than keeping
    ''' a stored object.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_ccd As Parameter
            Get
                ' Size 0 is passed for the SmallInt keys; the VarChar parameters below pass
                ' lengths of 20, 20 and 77.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ccd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumeroBanco_ccd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroBanco_ccd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Conta_ccd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_ccd", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property ContaDep_ccd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaDep_ccd", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property ChavePixDep_ccd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ChavePixDep_ccd", System.Data.SqlDbType.VarChar, 77)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Positions the cursor by counting MoveNext calls from the first row, so the cost grows
    ''' with Index. Zero or any negative index lands on the first row. An index of RowCount or
    ''' more moves to the last row. Example: with 3 rows, Index 2 gives Rewind plus 2 moves
    ''' and ends on the third row, while Index 5 gives Rewind plus 2 moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' With RowCount 0 every non-negative index takes this branch and the loop from 0 To -2
        ' does not run, leaving only the Rewind.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' 0 To Index - 1 runs Index times, so Index 1 moves once, to the second row.
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Created by the Joins property on first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is registered with the Query only once, when first created, so later reads return
    ''' the same registered list.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' List of joins keyed by alias that hands each entry back as a JoinClause of this table.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must test the result first; for a known
        ''' alias it wraps the stored JoinParameter in a new JoinClause on every read, so cached
        ''' properties don't carry over between reads while the stored conditions do.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Runs the not-null check before Insert, Alter and the Info overload of AddNew; the Catch
    ''' rethrows with Throw, so the original exception and stack trace reach the caller.
    ''' </summary>
    Private Sub ValidaDados(objCCorrenteDepositoInfo As CCorrenteDepositoInfo)

        Try

            ValidaDadosNotNull(objCCorrenteDepositoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Conta_ccd As String, Empresa_ccd As Short, NumeroBanco_ccd As Short)

        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the names of required string fields that are Nothing and throws once with all of
    ''' them; Conta_ccd and ContaDep_ccd are checked, while ChavePixDep_ccd may be null.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objCCorrenteDepositoInfo As CCorrenteDepositoInfo)
        Dim ValorInvalido As String = ""
        Try
            If objCCorrenteDepositoInfo.Conta_ccd Is Nothing Then ValorInvalido += "Conta_ccd,"
            If objCCorrenteDepositoInfo.ContaDep_ccd Is Nothing Then ValorInvalido += "ContaDep_ccd,"

            ' Example: both Nothing gives the text Conta_ccd,ContaDep_ccd, with its trailing
            ' comma, passed as the second argument of ExceptionValoresInvalidos; if neither is
            ' Nothing, nothing is thrown.
            If Not ValorInvalido = "" Then
                Throw New ExceptionValoresInvalidos("", ValorInvalido)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the Info into the loaded rows: when rows are loaded it looks for the Info's key and
    ''' adds a row only if none matches, otherwise the found row becomes current and its values are
    ''' overwritten; with no rows loaded it always adds.
    ''' </summary>
    Public Overloads Sub AddNew(objCCorrenteDepositoInfo As CCorrenteDepositoInfo)
        Try
            ValidaDados(objCCorrenteDepositoInfo)

            If Not MyBase.RowCount = 0 Then
                ' FindByPrimaryKey moves the cursor, and EOF afterwards means no loaded row has
                ' this key.
                MyBase.FindByPrimaryKey(objCCorrenteDepositoInfo)
                If (MyBase.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' Key columns are copied too, so a matched row is rewritten with the same key and a
            ' new row gets its key here.
            With objCCorrenteDepositoInfo
                Me.Empresa_ccd = .Empresa_ccd
                Me.NumeroBanco_ccd = .NumeroBanco_ccd
                Me.Conta_ccd = .Conta_ccd
                Me.ContaDep_ccd = .ContaDep_ccd

                ' A null ChavePixDep_ccd on the Info becomes a null column instead of being read
                ' through the typed property.
                If .IsColumnNull(.ColumnNames.ChavePixDep_ccd) Then
                    MyBase.SetColumnNull(.ColumnNames.ChavePixDep_ccd)
                Else
                    Me.ChavePixDep_ccd = .ChavePixDep_ccd
                End If

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the Info to the base Insert; an invalid Info stops before the base
    ''' call.
    ''' </summary>
    Public Sub Insert(objCCorrenteDepositoInfo As CCorrenteDepositoInfo)
        Try
            ValidaDados(objCCorrenteDepositoInfo)

            MyBase.Insert(objCCorrenteDepositoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter with the whole Info.
    ''' </summary>
    Public Sub Alter(objCCorrenteDepositoInfo As CCorrenteDepositoInfo)
        Try
            ValidaDados(objCCorrenteDepositoInfo)

            MyBase.Alter(objCCorrenteDepositoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the three key values and defers to the Info overload; the other
    ''' fields of that Info stay at their defaults.
    ''' </summary>
    Public Sub Delete(Conta_ccd As String, Empresa_ccd As Short, NumeroBanco_ccd As Short)
        Try
            ValidaDELETE(Conta_ccd, Empresa_ccd, NumeroBanco_ccd)

            Dim obj As CCorrenteDepositoInfo = New CCorrenteDepositoInfo

            obj.Empresa_ccd = Empresa_ccd
            obj.NumeroBanco_ccd = NumeroBanco_ccd
            obj.Conta_ccd = Conta_ccd

            Me.Delete(obj)
        Catch ex As Exception
            Throw
        End Try
    End Sub 'Delete fecha

    ''' <summary>
    ''' Passes the Info to the base Delete, then, when rows are loaded, also removes the matching
    ''' row from them so the loaded set agrees; position and filter are saved before the search and
    ''' restored afterwards, so the caller's cursor and filter survive.
    ''' </summary>
    Public Sub Delete(ByVal objCCorrenteDepositoInfo As CCorrenteDepositoInfo)

        Dim objCCorrenteDeposito = New CCorrenteDeposito
        Try
            ValidaDELETE(objCCorrenteDepositoInfo.Conta_ccd, objCCorrenteDepositoInfo.Empresa_ccd, objCCorrenteDepositoInfo.NumeroBanco_ccd)

            MyBase.Delete(objCCorrenteDepositoInfo)

            ' With no rows loaded there is nothing to keep in step, so the search and the position
            ' bookkeeping are skipped.
            If Not MyBase.RowCount = 0 Then
                'guardando as propriedades do objeto para posteriormente restaurar
                '  a posição e o filtro do registro.
                MyBase.ArmazenarPosicaoEFiltro()


                ' A fresh Info holding only the key fields is searched for, so FindByPrimaryKey
                ' sees just the key values.
                Dim objPK As New CCorrenteDepositoInfo
                objPK.Empresa_ccd = objCCorrenteDepositoInfo.Empresa_ccd
                objPK.NumeroBanco_ccd = objCCorrenteDepositoInfo.NumeroBanco_ccd
                objPK.Conta_ccd = objCCorrenteDepositoInfo.Conta_ccd

                MyBase.FindByPrimaryKey(objPK)

                ' EOF after the search means the key is not among the loaded rows and nothing more
                ' is removed; otherwise the current record is deleted and AcceptChanges is called
                ' for that same record.
                If Not (MyBase.DefaultView.EOF) Then
                    MyBase.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If


                'Restaurando as propriedades armazenadas ao se iniciar a funçãodo objeto  
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info, the reverse of the Info overload of AddNew.
    ''' </summary>
    Public Function GetInfoData() As CCorrenteDepositoInfo
        Dim objCCorrenteDepositoInfo As New CCorrenteDepositoInfo()
        With objCCorrenteDepositoInfo
            ' With no current row (BOF or EOF true), the Info is returned with its default
            ' values and nothing is read.
            If MyBase.DefaultView.EOF OrElse MyBase.DefaultView.BOF Then
            Else
                .Empresa_ccd = Me.Empresa_ccd
                .NumeroBanco_ccd = Me.NumeroBanco_ccd
                .Conta_ccd = Me.Conta_ccd
                .ContaDep_ccd = Me.ContaDep_ccd

                ' A null ChavePixDep_ccd is not read, leaving the Info's own default for that
                ' field.
                If Not MyBase.IsColumnNull(ColumnNames.ChavePixDep_ccd) Then
                    .ChavePixDep_ccd = Me.ChavePixDep_ccd
                End If

            End If
        End With
        Return objCCorrenteDepositoInfo
    End Function

End Class
