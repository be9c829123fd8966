' Maps the EmailsBloqueados table to an ADO-based entity. Typed and string column properties read
' and write the current row, while Where, Aggregate and Joins build query pieces that are
' registered on the entity's Query before a load. Loads build SQL text from parameter declarations
' followed by a primary-key WHERE, and GetInsertCommand, GetUpdateCommand and GetDeleteCommand
' supply the commands the base class runs. AddNew, Insert, Alter and Delete take an
' EmailsBloqueadosInfo and match or copy it by Num_emb; Delete also removes the matching row from
' the loaded view. QuerySource holds the table name, is set in the constructor and feeds each
' statement built here.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#Region "_EmailsBloqueadosInfo"

''' <summary>
''' Num_emb serves as both primary key and identity column, and that shapes the insert, delete and
''' key-lookup code below.
''' </summary>
Public MustInherit Class _EmailsBloqueados
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column is offered twice: once cached on
    ''' this class and once fresh through TearOff.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every property read here creates a new WhereParameter and adds it to the query, so
        ''' reading Num_emb twice adds two filters. This lets one column carry two conditions, where
        ''' the cached properties of WhereClause allow only one.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_emb() As WhereParameter
                Get
                    ' The operand starts as Equal. The parameter is added to the query before it
                    ' is returned, so it is registered even if the caller ignores the result.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_emb, Parameters.Num_emb, WhereParameter.Operand.Equal)
                    ' Reaches the entity through the private _entity field of the enclosing
                    ' WhereClause, which a nested class may read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_emb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Email_emb, Parameters.Email_emb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Log_emb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Log_emb, Parameters.Log_emb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCriacao_emb() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCriacao_emb, Parameters.DataCriacao_emb, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The entity supplies the Query that every filter from this clause is added to.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused afterwards, so all cached filters go through one
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read adds a filter through TearOff and caches it. Later reads return the same
        ''' object without adding another, so using Where.Num_emb twice works on one filter rather
        ''' than creating two.
        ''' </summary>
        Public ReadOnly Property Num_emb() As WhereParameter
            Get
                If _Num_emb_W Is Nothing Then
                    _Num_emb_W = TearOff.Num_emb
                End If
                Return _Num_emb_W
            End Get
        End Property

        Public ReadOnly Property Email_emb() As WhereParameter
            Get
                If _Email_emb_W Is Nothing Then
                    _Email_emb_W = TearOff.Email_emb
                End If
                Return _Email_emb_W
            End Get
        End Property

        Public ReadOnly Property Log_emb() As WhereParameter
            Get
                If _Log_emb_W Is Nothing Then
                    _Log_emb_W = TearOff.Log_emb
                End If
                Return _Log_emb_W
            End Get
        End Property

        Public ReadOnly Property DataCriacao_emb() As WhereParameter
            Get
                If _DataCriacao_emb_W Is Nothing Then
                    _DataCriacao_emb_W = TearOff.DataCriacao_emb
                End If
                Return _DataCriacao_emb_W
            End Get
        End Property

        ''' <summary>
        ''' Caches for the per-column filters. Nothing means that column has not been filtered
        ''' through this clause since the last reset.
        ''' </summary>
        Private _Num_emb_W As WhereParameter = Nothing
        Private _Email_emb_W As WhereParameter = Nothing
        Private _Log_emb_W As WhereParameter = Nothing
        Private _DataCriacao_emb_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Flushing the query without clearing the caches would make the
        ''' next Where.Num_emb return a parameter the query no longer holds. Clearing the caches
        ''' alone would leave the old filters in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_emb_W = Nothing
            _Email_emb_W = Nothing
            _Log_emb_W = Nothing
            _DataCriacao_emb_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same two-level pattern as WhereClause, but registers aggregate parameters through
    ''' AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause


#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property read adds a new AggregateParameter to the query, so one column can be
        ''' aggregated more than once.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_emb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_emb, Parameters.Num_emb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_emb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Email_emb, Parameters.Email_emb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Log_emb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Log_emb, Parameters.Log_emb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCriacao_emb() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCriacao_emb, Parameters.DataCriacao_emb)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The entity supplies the Query that the aggregates are added to.
        ''' </summary>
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

        ''' <summary>
        ''' Cached like the where filters: the first read registers one aggregate for Num_emb, and
        ''' later reads reuse it.
        ''' </summary>
        Public ReadOnly Property Num_emb() As AggregateParameter
            Get
                If _Num_emb_W Is Nothing Then
                    _Num_emb_W = TearOff.Num_emb
                End If
                Return _Num_emb_W
            End Get
        End Property

        Public ReadOnly Property Email_emb() As AggregateParameter
            Get
                If _Email_emb_W Is Nothing Then
                    _Email_emb_W = TearOff.Email_emb
                End If
                Return _Email_emb_W
            End Get
        End Property

        Public ReadOnly Property Log_emb() As AggregateParameter
            Get
                If _Log_emb_W Is Nothing Then
                    _Log_emb_W = TearOff.Log_emb
                End If
                Return _Log_emb_W
            End Get
        End Property

        Public ReadOnly Property DataCriacao_emb() As AggregateParameter
            Get
                If _DataCriacao_emb_W Is Nothing Then
                    _DataCriacao_emb_W = TearOff.DataCriacao_emb
                End If
                Return _DataCriacao_emb_W
            End Get
        End Property

        Private _Num_emb_W As AggregateParameter = Nothing
        Private _Email_emb_W As AggregateParameter = Nothing
        Private _Log_emb_W As AggregateParameter = Nothing
        Private _DataCriacao_emb_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query, for the same reason given
        ''' for WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_emb_W = Nothing
            _Email_emb_W = Nothing
            _Log_emb_W = Nothing
            _DataCriacao_emb_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "Join Clauses"
    ''' <summary>
    ''' Wraps one JoinParameter and adds conditions and result columns to it. Conditions are read
    ''' back from that parameter's JoinConditions.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, each property first looks up the column in the join's
        ''' JoinConditions and returns the existing condition when found. Repeated reads therefore
        ''' never add a second condition for the same column name.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_emb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_emb) Then
                        where = _clause.JoinConditions(ColumnNames.Num_emb)
                    Else
                        ' A new condition starts as Equal, with an empty third argument and the
                        ' table name "EmailsBloqueados" as its last argument, before it is added
                        ' to the join.
                        where = New JoinCondition(ColumnNames.Num_emb, Parameters.Num_emb, "", WhereParameter.Operand.Equal, False, Nothing, "EmailsBloqueados")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Email_emb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Email_emb) Then
                        where = _clause.JoinConditions(ColumnNames.Email_emb)
                    Else
                        where = New JoinCondition(ColumnNames.Email_emb, Parameters.Email_emb, "", WhereParameter.Operand.Equal, False, Nothing, "EmailsBloqueados")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Log_emb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Log_emb) Then
                        where = _clause.JoinConditions(ColumnNames.Log_emb)
                    Else
                        where = New JoinCondition(ColumnNames.Log_emb, Parameters.Log_emb, "", WhereParameter.Operand.Equal, False, Nothing, "EmailsBloqueados")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCriacao_emb() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCriacao_emb) Then
                        where = _clause.JoinConditions(ColumnNames.DataCriacao_emb)
                    Else
                        where = New JoinCondition(ColumnNames.DataCriacao_emb, Parameters.DataCriacao_emb, "", WhereParameter.Operand.Equal, False, Nothing, "EmailsBloqueados")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Passes the column name straight to the joined table's result-column list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Clears the join's conditions and the cached references together. Later reads of Num_emb
        ''' and the other columns then rebuild conditions instead of returning ones that were
        ''' removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_emb_J = Nothing
            _Email_emb_J = Nothing
            _Log_emb_J = Nothing
            _DataCriacao_emb_J = Nothing
        End Sub

        ''' <summary>
        ''' Links a column of this join to a column from another join, or to a bare column name, and
        ''' returns the condition. A condition already stored under the same name is reused.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _EmailsBloqueados.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim retCondition As JoinCondition
            Dim Name As String

            ' Example: with FromJoinClause Nothing and a parameter named "@Log_emb", the key is
            ' "Log_emb". With a FromJoinClause whose JoinedAlias is "E", the key is
            ' "[E].[Log_emb]", so the same column joined from two aliases gives two distinct
            ' conditions.
            If FromJoinClause Is Nothing Then
                Name = ColumnParameter.Name.Replace("@", "")
            Else
                Name = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(Name) Then
                retCondition = _joinparameter.JoinConditions(Name)

            Else
                ' Unlike the TearOff conditions, no table name is passed here. The operand comes
                ' from the caller and defaults to Equal.
                retCondition = New JoinCondition(Name, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(retCondition)
            End If

            Return retCondition
        End Function

        ''' <summary>
        ''' The first read goes through TearOff and is cached on this wrapper; later reads return
        ''' that cached condition.
        ''' </summary>
        Public ReadOnly Property Num_emb() As JoinCondition
            Get
                If _Num_emb_J Is Nothing Then
                    _Num_emb_J = TearOff.Num_emb
                End If
                Return _Num_emb_J
            End Get
        End Property

        Public ReadOnly Property Email_emb() As JoinCondition
            Get
                If _Email_emb_J Is Nothing Then
                    _Email_emb_J = TearOff.Email_emb
                End If
                Return _Email_emb_J
            End Get
        End Property

        Public ReadOnly Property Log_emb() As JoinCondition
            Get
                If _Log_emb_J Is Nothing Then
                    _Log_emb_J = TearOff.Log_emb
                End If
                Return _Log_emb_J
            End Get
        End Property

        Public ReadOnly Property DataCriacao_emb() As JoinCondition
            Get
                If _DataCriacao_emb_J Is Nothing Then
                    _DataCriacao_emb_J = TearOff.DataCriacao_emb
                End If
                Return _DataCriacao_emb_J
            End Get
        End Property

        Private _Num_emb_J As JoinCondition = Nothing
        Private _Email_emb_J As JoinCondition = Nothing
        Private _Log_emb_J As JoinCondition = Nothing
        Private _DataCriacao_emb_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Typed view over the join list. Lookups by alias return a JoinClause, or Nothing when no join
    ''' has that alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is built on every lookup, so the cached condition fields of
                    ' one JoinClause are not seen by another. Existing conditions are still found
                    ' through the TearOff lookup by column name.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region "Properties"

    ''' <summary>
    ''' Holds one Field slot per column. The column properties pass these slots to GetField.
    ''' </summary>
    Private fields As New MyFields()   ' used to cache Field objects

    ' Returns a reference to the WhereClause
    Private _whereClause As WhereClause = Nothing   ' Used for the Where object 

    ' Returns a reference to the AggregateClause
    Private _aggregateClause As AggregateClause = Nothing   ' Used for the Aggregate object 

    ' Return a reference to the JoinClause
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Accesstors"

    ''' <summary>
    ''' QuerySource is the table name used by the SELECT, INSERT and DELETE text built in this
    ''' class.
    ''' </summary>
    Public Sub New()

        Me.QuerySource = "EmailsBloqueados"

    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no parameters, passing Nothing as the parameter list.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing


        Return MyBase.LoadFromSql(("SELECT * FROM " & Me.QuerySource), listaParametros, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_emb As System.Int32) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim temp As String
        temp = ""

        listaParametros.Add(_EmailsBloqueados.Parameters.Num_emb, Num_emb)

        ' CriaDeclaracaoParametros turns the parameter list into declaration text that comes
        ' before the SELECT.
        Dim _decl As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        _decl = _decl & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & temp


        temp = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql((_decl & temp), listaParametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Created on the first call and reused afterwards. It exposes the column-name constants
    ''' through the COM class below.
    ''' </summary>
    Private qa As EmailsBloqueadosColumnNames
    Public Function ColumnNamesCOM() As EmailsBloqueadosColumnNames
        If qa Is Nothing Then
            qa = New EmailsBloqueadosColumnNames()
        End If
        Return qa
    End Function
#End Region

#Region "Column Properties"

    ''' <summary>
    ''' Each typed accessor gets the column's Field from GetField, passing the slot from fields and
    ''' the column name, and reads or writes through the base class's typed helpers.
    ''' </summary>
    Public Overridable Property Num_emb As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_emb, ColumnNames.Num_emb))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_emb, ColumnNames.Num_emb), Value)
        End Set
    End Property

    Public Overridable Property Email_emb As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Email_emb, ColumnNames.Email_emb))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Email_emb, ColumnNames.Email_emb), Value)
        End Set
    End Property

    Public Overridable Property Log_emb As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Log_emb, ColumnNames.Log_emb))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Log_emb, ColumnNames.Log_emb), Value)
        End Set
    End Property

    Public Overridable Property DataCriacao_emb As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCriacao_emb, ColumnNames.DataCriacao_emb))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCriacao_emb, ColumnNames.DataCriacao_emb), Value)
        End Set
    End Property


    ' --------------------------------------------------
    Public Overridable Property s_Num_emb As String
        Get
            ' String form of the column: a database null reads as an empty string, and writing an
            ' empty string sets the column to null.
            If MyBase.IsColumnNull(ColumnNames.Num_emb) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_emb, ColumnNames.Num_emb))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_emb)
            Else
                ' Non-empty text is parsed by SetIntegerAsString and stored through the typed
                ' Num_emb setter, so it takes the same path as a direct integer assignment.
                Num_emb = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Email_emb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Email_emb) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Email_emb, ColumnNames.Email_emb))
            End If
        End Get
        Set(ByVal Value As String)
            ' For this text column, an empty string cannot be stored through s_Email_emb; it
            ' becomes a null instead.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Email_emb)
            Else
                Email_emb = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Log_emb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Log_emb) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Log_emb, ColumnNames.Log_emb))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Log_emb)
            Else
                ' Parsed the same way as s_Num_emb before the typed Log_emb setter writes it.
                Log_emb = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCriacao_emb As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCriacao_emb) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCriacao_emb, ColumnNames.DataCriacao_emb))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCriacao_emb)
            Else
                ' Parsed by SetDateTimeAsString before the typed DataCriacao_emb setter writes it.
                DataCriacao_emb = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"

    ' Returns a reference to the WhereClause
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created once per entity and reused, so filters build up across calls until
            ' WhereClauseReset.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"

    ' Returns a reference to the AggregateClause
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created once per entity and reused, so aggregates build up across calls until
            ' AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "Fill Collection"

#End Region

#Region "Persistence"

    ''' <summary>
    ''' Builds an INSERT over every column except the identity Num_emb. It then reads the generated
    ''' key back into the Num_emb output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim sql As StringBuilder = New StringBuilder
        Dim temp As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim p As Parameter

        ' Example: with the parameters from CreateParameters, sql becomes
        ' "[Email_emb],[Log_emb],[DataCriacao_emb]," and temp becomes "?,?,?,". The format call
        ' below cuts the trailing comma from each.
        For Each p In cmd.Parameters

            If Not p.Name = Parameters.Num_emb.Name Then
                sql.Append("[")
                sql.Append(p.Name.Replace("@", ""))
                sql.Append("],")
                temp.Append("?,")
            End If

        Next

        Dim p1 As New Parameter
        ' Num_emb stays in the collection as the last parameter, so it binds to the final ? in
        ' SELECT ? = SCOPE_IDENTITY(). The positional markers depend on CreateParameters appending
        ' it after the other three.
        cmd.Parameters(Parameters.Num_emb.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' Needs at least one non-key parameter; with none, Length - 1 would be -1 and
        ' StringBuilder.ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), temp.ToString(0, temp.Length - 1), "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set as the insert, including Num_emb, and lets the base GetSQLUpdate
    ''' build the statement text from it.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is needed. The text is that parameter's declaration followed by a
    ''' DELETE with the base primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As New StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_emb)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order matters to GetInsertCommand: Num_emb must stay last so its placeholder follows the
    ''' three column placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Email_emb)

        cmd.Parameters.Append(Parameters.Log_emb)

        cmd.Parameters.Append(Parameters.DataCriacao_emb)

        cmd.Parameters.Append(Parameters.Num_emb)
    End Sub

#End Region

#Region "Primary Key"

    ''' <summary>
    ''' Num_emb is the only key column and also the identity, which is why inserts leave it out and
    ''' read it back.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Num_emb}
    End Function
    Protected Overrides Function GetIdentityField() As String
        Return ColumnNames.Num_emb
    End Function
#End Region

#Region "Item"

    ' retorna o registro referente a posição definida no item
    Public Sub Item(ByVal Index As Integer)
        ' The cursor is positioned by rewinding and then stepping forward, so the cost grows
        ' with Index. With RowCount 5, Index 2 ends on the third row. Index 0 or below ends on
        ' the first row. Index 5 or above steps 4 times, which leaves the cursor on the last
        ' row.
        Dim count As Integer
        If Index >= Me.RowCount Then
            Me.Rewind()

            For count = 0 To Me.RowCount - 2 Step 1
                Me.MoveNext()
            Next

        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()

                For count = 0 To Index - 1 Step 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#End Region

#Region "Join"
    ''' <summary>
    ''' Created on the first read and passed to the Query through SetJoins only at that point. Later
    ''' reads return the same proxy without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()

                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Runs before AddNew, Insert and Alter. Any exception is rethrown unchanged to the caller.
    ''' </summary>
    Private Sub ValidaDados(objEmailsBloqueadosInfo As EmailsBloqueadosInfo)
        Try
            ValidaDadosNotNull(objEmailsBloqueadosInfo)

        Catch ex As Exception
            Throw
            'Exceção tratada no método chamador
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_emb As System.Int32)

    End Sub

    ''' <summary>
    ''' Collects error text in strErro and raises ExceptionValoresInvalidos only when that text is
    ''' non-empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objEmailsBloqueadosInfo As EmailsBloqueadosInfo)
        Dim strErro As String = ""

        Try

            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If

        Catch ex As Exception
            Throw
            'exbessão tratada no método
        End Try
    End Sub

    ''' <summary>
    ''' Works on the loaded rows: when any are loaded, it searches for Num_emb and adds a new row
    ''' only if the search ends at EOF. Otherwise the columns below are written to the row the
    ''' search left current. Num_emb itself is not copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(objEmailsBloqueadosInfo As EmailsBloqueadosInfo)
        Try
            ValidaDados(objEmailsBloqueadosInfo)

            ' RowCount is converted to Boolean here, so any nonzero count takes the search branch.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objEmailsBloqueadosInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' A null column on the info object becomes a null here instead of the property's
            ' default value.
            If objEmailsBloqueadosInfo.IsColumnNull(objEmailsBloqueadosInfo.ColumnNames.Email_emb) Then
                SetColumnNull(objEmailsBloqueadosInfo.ColumnNames.Email_emb)
            Else
                Me.Email_emb = objEmailsBloqueadosInfo.Email_emb
            End If

            If objEmailsBloqueadosInfo.IsColumnNull(objEmailsBloqueadosInfo.ColumnNames.Log_emb) Then
                SetColumnNull(objEmailsBloqueadosInfo.ColumnNames.Log_emb)
            Else
                Me.Log_emb = objEmailsBloqueadosInfo.Log_emb
            End If

            If objEmailsBloqueadosInfo.IsColumnNull(objEmailsBloqueadosInfo.ColumnNames.DataCriacao_emb) Then
                SetColumnNull(objEmailsBloqueadosInfo.ColumnNames.DataCriacao_emb)
            Else
                Me.DataCriacao_emb = objEmailsBloqueadosInfo.DataCriacao_emb
            End If


        Catch ex As Exception
            Throw
            'Exceção tratada no método chamador
        End Try
    End Sub

    ''' <summary>
    ''' Returns Num_emb as read from the info object after MyBase.Insert, so the caller gets
    ''' whatever key value the base call leaves on it.
    ''' </summary>
    Public Function Insert(objEmailsBloqueadosInfo As EmailsBloqueadosInfo) As Int32
        Try
            ValidaDados(objEmailsBloqueadosInfo)

            MyBase.Insert(objEmailsBloqueadosInfo)
            Return objEmailsBloqueadosInfo.Num_emb

        Catch ex As Exception
            Throw
            'Exceção tratada no método chamador
        End Try
    End Function

    Public Sub Alter(objEmailsBloqueadosInfo As EmailsBloqueadosInfo)
        Try
            ValidaDados(objEmailsBloqueadosInfo)

            MyBase.Alter(objEmailsBloqueadosInfo)

        Catch ex As Exception
            Throw
            'Exceção tratada no método chamador
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the key and hands it to the overload below.
    ''' </summary>
    Public Sub Delete(ByVal Num_emb As System.Int32)
        Try
            ValidaDELETE(Num_emb)

            Dim objEmailsBloqueadosInfo As New EmailsBloqueadosInfo()

            objEmailsBloqueadosInfo.Num_emb = Num_emb

            Me.Delete(objEmailsBloqueadosInfo)

            'Exceção tratada no método chamador
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class. If rows are loaded, it then finds the same key in the local
    ''' view and removes that row, with ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro wrapped
    ''' around the search.
    ''' </summary>
    Public Sub Delete(objEmailsBloqueadosInfo As EmailsBloqueadosInfo)
        Dim objEmailsBloqueados As New EmailsBloqueados()
        Try
            ValidaDELETE(objEmailsBloqueadosInfo.Num_emb)

            MyBase.Delete(objEmailsBloqueadosInfo)

            If Not Me.RowCount = 0 Then
                ArmazenarPosicaoEFiltro()
                Dim objEmailsBloqueadosKeys As New EmailsBloqueadosInfo()
                objEmailsBloqueadosKeys.Num_emb = objEmailsBloqueadosInfo.Num_emb

                Me.FindByPrimaryKey(objEmailsBloqueadosKeys)
                If Not DefaultView.EOF Then
                    ' Removes only the current row and accepts the change at once, so the removal
                    ' is not left pending on the local view.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Num_emb is always copied, and the other
    ''' columns only when not null. On an empty view, or one at BOF or EOF, the object comes back
    ''' with nothing set.
    ''' </summary>
    Public Function GetInfoData() As Talledex.UAU.Repositorio.EmailsBloqueadosInfo
        Dim objEmailsBloqueadosInfo As New EmailsBloqueadosInfo()

        '
        ' Somente carrega os dados, se tiver registro no banco de dados.
        '
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objEmailsBloqueadosInfo.Num_emb = Me.Num_emb
            If Not Me.IsColumnNull(ColumnNames.Email_emb) Then
                objEmailsBloqueadosInfo.Email_emb = Me.Email_emb
            End If

            If Not Me.IsColumnNull(ColumnNames.Log_emb) Then
                objEmailsBloqueadosInfo.Log_emb = Me.Log_emb
            End If

            If Not Me.IsColumnNull(ColumnNames.DataCriacao_emb) Then
                objEmailsBloqueadosInfo.DataCriacao_emb = Me.DataCriacao_emb
            End If

        End If

        Return objEmailsBloqueadosInfo
    End Function

#Region "Inner Classes"

#Region "Parameters Class"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read. GetInsertCommand strips "@" from
    ''' these names to form column names, so each must match its column. VarChar gets size 150, and
    ''' the other types get 0.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_emb() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_emb", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Email_emb() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Email_emb", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Log_emb() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Log_emb", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCriacao_emb() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCriacao_emb", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNamesCOM Class"
    ''' <summary>
    ''' COM-visible mirror of the ColumnNames constants, each returned through a read-only property.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class EmailsBloqueadosColumnNames
        Public ReadOnly Property Num_emb As String
            Get
                Return ColumnNames.Num_emb
            End Get
        End Property

        Public ReadOnly Property Email_emb As String
            Get
                Return ColumnNames.Email_emb
            End Get
        End Property

        Public ReadOnly Property Log_emb As String
            Get
                Return ColumnNames.Log_emb
            End Get
        End Property

        Public ReadOnly Property DataCriacao_emb As String
            Get
                Return ColumnNames.DataCriacao_emb
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames Class"
    ''' <summary>
    ''' Column names as constants. The insert and join code expect each parameter name to be "@"
    ''' followed by the same text.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Num_emb As String = "Num_emb"
        Public Const Email_emb As String = "Email_emb"
        Public Const Log_emb As String = "Log_emb"
        Public Const DataCriacao_emb As String = "DataCriacao_emb"
    End Class
#End Region

#Region "Private Class MyFields"
    ''' <summary>
    ''' One Field slot per column, passed to GetField by the column properties.
    ''' </summary>
    Private Class MyFields
        Public Property Num_emb As Field
        Public Property Email_emb As Field
        Public Property Log_emb As Field
        Public Property DataCriacao_emb As Field
    End Class
#End Region

#End Region
End Class
#End Region
