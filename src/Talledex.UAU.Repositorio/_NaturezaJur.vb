' Maps the NaturezaJur table onto a record-set entity built on SqlClientEntity. It loads rows
' through parameterised SQL text, exposes each of the five columns as typed and string-typed
' properties, and builds the ADO commands the base uses to insert, update and delete. Nested
' helper classes (WhereClause, AggregateClause and JoinClause, each with a tear-off companion)
' register where, aggregate and join conditions on the entity's Query object, caching one per
' column until reset. The methods that take a NaturezaJurInfo validate it first and then hand it
' to the base. AddNew reuses a loaded row with the same key, and Delete also drops the matching
' loaded row when one is found. Column names, parameter definitions and the QuerySource set in the
' constructor are shared by all of these paths.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports System.Text

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Abstract base for the table entity; Delete below instantiates the concrete NaturezaJur type.
''' </summary>
Public MustInherit Class _NaturezaJur
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name every generated statement splices in, e.g. "SELECT * FROM
    ''' [NaturezaJur] WHERE ...", so it must be set before any load or command is built.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NaturezaJur"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Loads every row with a plain text query and no parameters; the Boolean comes straight from
    ''' the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The key value goes into a ListDictionary keyed by its ADO parameter.
    ''' CriaDeclaracaoParametros turns that dictionary into leading declaration text, and the SELECT
    ''' and the base's primary-key condition follow it, so the final text is the declarations, then
    ''' "SELECT * FROM [NaturezaJur] WHERE ", then the key condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_njr As String) As Boolean
        Dim parms As New ListDictionary()
        Dim strWhere As String = String.Empty
        parms.Add(_NaturezaJur.Parameters.Codigo_njr, Codigo_njr)

        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' strWhere is still empty at this point; the key condition from GetWherePrimaryKey is
        ' joined on only in the LoadFromSql call below.
        strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql + strWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Supplies the ADO parameter for each column. Every access calls CriaADODBAParameter again
    ''' with the "@"-prefixed name, SQL type and size: Codigo_njr is VarChar(8) and Descricao_njr
    ''' VarChar(255), while the DateTime and TinyInt columns pass size 0. Commands and the where,
    ''' aggregate and join helpers all take their parameters from here, and the "@" is stripped
    ''' again to recover column names.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_njr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_njr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_njr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_njr", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_njr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_njr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_njr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_njr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_njr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_njr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ColumnNames is hidden from COM, so this instance form returns the same literal column names
    ''' for COM callers.
    ''' </summary>
    <ComClass()>
    Public Class NaturezaJurColumnNames

        Public ReadOnly Property Codigo_njr() As String
            Get
                Return "Codigo_njr"
            End Get
        End Property

        Public ReadOnly Property Descricao_njr() As String
            Get
                Return "Descricao_njr"
            End Get
        End Property

        Public ReadOnly Property DataCad_njr() As String
            Get
                Return "DataCad_njr"
            End Get
        End Property

        Public ReadOnly Property UsrCad_njr() As String
            Get
                Return "UsrCad_njr"
            End Get
        End Property

        Public ReadOnly Property Anexos_njr() As String
            Get
                Return "Anexos_njr"
            End Get
        End Property

    End Class

#Region "ddd"
    ''' <summary>
    ''' Holds the instance handed out by ColumnNamesCOM; it is created on the first request and
    ''' reused afterwards.
    ''' </summary>
    Private adv As NaturezaJurColumnNames

    Public Function ColumnNamesCOM() As NaturezaJurColumnNames
        If adv Is Nothing Then
            adv = New NaturezaJurColumnNames()
        End If
        Return adv
    End Function
#End Region
    ''' <summary>
    ''' Column names as constants, each equal to its member name. They serve as keys for the
    ''' property accessors, the null checks and the where, aggregate and join helpers.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Codigo_njr As String = "Codigo_njr"
        Public Const Descricao_njr As String = "Descricao_njr"
        Public Const DataCad_njr As String = "DataCad_njr"
        Public Const UsrCad_njr As String = "UsrCad_njr"
        Public Const Anexos_njr As String = "Anexos_njr"

    End Class


#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed accessor goes through the base GetX and SetX helpers, passing the column's Field
    ''' slot from fields together with its column name.
    ''' </summary>
    Public Overridable Property Codigo_njr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_njr, ColumnNames.Codigo_njr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_njr, ColumnNames.Codigo_njr), Value)
        End Set
    End Property

    Public Overridable Property Descricao_njr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_njr, ColumnNames.Descricao_njr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_njr, ColumnNames.Descricao_njr), Value)
        End Set
    End Property

    Public Overridable Property DataCad_njr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_njr, ColumnNames.DataCad_njr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_njr, ColumnNames.DataCad_njr), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_njr As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_njr, ColumnNames.UsrCad_njr))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_njr, ColumnNames.UsrCad_njr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps the TinyInt column to Byte, so only values 0 through 255 fit.
    ''' </summary>
    Public Overridable Property Anexos_njr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_njr, ColumnNames.Anexos_njr))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_njr, ColumnNames.Anexos_njr), Value)
        End Set
    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' String form of each column. Reading a NULL column gives "", and assigning "" writes NULL
    ''' rather than an empty value. Any other text is converted by the base SetXAsString helper and
    ''' stored through the typed property. So "" and NULL map onto each other, and an empty
    ''' Codigo_njr cannot be stored this way.
    ''' </summary>
    Public Overridable Property s_Codigo_njr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Codigo_njr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_njr, ColumnNames.Codigo_njr))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats Nothing as "", so assigning Nothing also sets the column
            ' NULL.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Codigo_njr)
            Else
                Me.Codigo_njr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_njr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_njr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_njr, ColumnNames.Descricao_njr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_njr)
            Else
                Me.Descricao_njr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for the date column: only exactly "" becomes NULL, and any other text, including
    ''' whitespace, goes to SetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_njr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_njr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_njr, ColumnNames.DataCad_njr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_njr)
            Else
                Me.DataCad_njr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_njr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_njr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_njr, ColumnNames.UsrCad_njr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_njr)
            Else
                Me.UsrCad_njr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: s_Anexos_njr = "3" passes "3" to SetByteAsString and stores the result in
    ''' Anexos_njr. s_Anexos_njr = "" leaves the column NULL, and reading it back gives "".
    ''' </summary>
    Public Overridable Property s_Anexos_njr As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_njr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_njr, ColumnNames.Anexos_njr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_njr)
            Else
                Me.Anexos_njr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Built on the first access of Where and reused for the entity's lifetime, so parameters
    ''' cached inside it survive between queries until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same single lazy instance for aggregates; AggregateClauseReset clears its cached parameters.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Where builder bound to one entity. Its column properties return one cached WhereParameter
    ''' each, while TearOff makes a fresh one on every access. Both paths register the parameter on
    ''' the entity's Query under QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter = Nothing
        ''' <summary>
        ''' One TearOff per clause, created on first use; it reaches the entity only through this
        ''' clause's _entity.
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
        ''' Each property here builds a new equality WhereParameter for its column and adds it to
        ''' the Query on every read, so reading Codigo_njr twice adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_njr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_njr, Parameters.Codigo_njr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_njr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_njr, Parameters.Descricao_njr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_njr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_njr, Parameters.DataCad_njr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_njr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_njr, Parameters.UsrCad_njr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_njr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_njr, Parameters.Anexos_njr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Drops the cached parameters and flushes the entity Query's where parameters, so the next
        ''' column access registers a new condition. Without it, conditions registered earlier
        ''' remain in the Query when the entity is reused for another query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_njr_W = Nothing
            _Descricao_njr_W = Nothing
            _DataCad_njr_W = Nothing
            _UsrCad_njr_W = Nothing
            _Anexos_njr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Codigo_njr_W As WhereParameter = Nothing
        Private _Descricao_njr_W As WhereParameter = Nothing
        Private _DataCad_njr_W As WhereParameter = Nothing
        Private _UsrCad_njr_W As WhereParameter = Nothing
        Private _Anexos_njr_W As WhereParameter = Nothing

        ''' <summary>
        ''' The first read creates and registers the condition via TearOff; later reads return the
        ''' same object, so repeated reads do not add more conditions.
        ''' </summary>
        Public ReadOnly Property Codigo_njr() As WhereParameter
            Get
                If _Codigo_njr_W Is Nothing Then
                    _Codigo_njr_W = TearOff.Codigo_njr
                End If
                Return _Codigo_njr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_njr() As WhereParameter
            Get
                If _Descricao_njr_W Is Nothing Then
                    _Descricao_njr_W = TearOff.Descricao_njr
                End If
                Return _Descricao_njr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_njr() As WhereParameter
            Get
                If _DataCad_njr_W Is Nothing Then
                    _DataCad_njr_W = TearOff.DataCad_njr
                End If
                Return _DataCad_njr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_njr() As WhereParameter
            Get
                If _UsrCad_njr_W Is Nothing Then
                    _UsrCad_njr_W = TearOff.UsrCad_njr
                End If
                Return _UsrCad_njr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_njr() As WhereParameter
            Get
                If _Anexos_njr_W Is Nothing Then
                    _Anexos_njr_W = TearOff.Anexos_njr
                End If
                Return _Anexos_njr_W
            End Get
        End Property

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Column properties cache one AggregateParameter each,
    ''' TearOff adds a new one to the Query on every read, and AggregateClauseReset clears both the
    ''' cache and the Query's aggregates.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' The local is named where but holds an AggregateParameter. Unlike the where path, it
            ''' is registered with AddAggregateParameter without QuerySource.
            ''' </summary>
            Public ReadOnly Property Codigo_njr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_njr, Parameters.Codigo_njr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_njr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_njr, Parameters.Descricao_njr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_njr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_njr, Parameters.DataCad_njr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_njr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_njr, Parameters.UsrCad_njr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_njr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_njr, Parameters.Anexos_njr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public Sub AggregateClauseReset()

            _Codigo_njr_W = Nothing
            _Descricao_njr_W = Nothing
            _DataCad_njr_W = Nothing
            _UsrCad_njr_W = Nothing
            _Anexos_njr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Codigo_njr_W As AggregateParameter = Nothing
        Private _Descricao_njr_W As AggregateParameter = Nothing
        Private _DataCad_njr_W As AggregateParameter = Nothing
        Private _UsrCad_njr_W As AggregateParameter = Nothing
        Private _Anexos_njr_W As AggregateParameter = Nothing

        Public ReadOnly Property Codigo_njr() As AggregateParameter
            Get
                If _Codigo_njr_W Is Nothing Then
                    _Codigo_njr_W = TearOff.Codigo_njr
                End If
                Return _Codigo_njr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_njr() As AggregateParameter
            Get
                If _Descricao_njr_W Is Nothing Then
                    _Descricao_njr_W = TearOff.Descricao_njr
                End If
                Return _Descricao_njr_W
            End Get
        End Property

        Public ReadOnly Property DataCad_njr() As AggregateParameter
            Get
                If _DataCad_njr_W Is Nothing Then
                    _DataCad_njr_W = TearOff.DataCad_njr
                End If
                Return _DataCad_njr_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_njr() As AggregateParameter
            Get
                If _UsrCad_njr_W Is Nothing Then
                    _UsrCad_njr_W = TearOff.UsrCad_njr
                End If
                Return _UsrCad_njr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_njr() As AggregateParameter
            Get
                If _Anexos_njr_W Is Nothing Then
                    _Anexos_njr_W = TearOff.Anexos_njr
                End If
                Return _Anexos_njr_W
            End Get
        End Property

        Private _entity As BusinessEntity
    End Class


#End Region

#Region "Fields Collection"
#Region "Where Clause"

    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list. Its column properties find or add a
    ''' JoinCondition for this table's columns on that join, and AddJoinCondition adds conditions
    ''' keyed by a column of another join.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property


        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Returns the existing condition when the column name is already a key in
            ''' JoinConditions, so it is never added twice. Otherwise it builds an equality
            ''' condition tagged with table "NaturezaJur" and adds it. The dictionary, not this
            ''' object, is what persists between wrappers.
            ''' </summary>
            Public ReadOnly Property Codigo_njr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_njr) Then
                        Return _clause.JoinConditions(ColumnNames.Codigo_njr)
                    Else
                        where = New JoinCondition(ColumnNames.Codigo_njr, Parameters.Codigo_njr, "", WhereParameter.Operand.Equal, False, Nothing, "NaturezaJur")
                    End If

                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_njr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_njr) Then
                        Return _clause.JoinConditions(ColumnNames.Descricao_njr)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_njr, Parameters.Descricao_njr, "", WhereParameter.Operand.Equal, False, Nothing, "NaturezaJur")
                    End If

                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_njr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_njr) Then
                        Return _clause.JoinConditions(ColumnNames.DataCad_njr)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_njr, Parameters.DataCad_njr, "", WhereParameter.Operand.Equal, False, Nothing, "NaturezaJur")
                    End If

                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_njr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_njr) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_njr)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_njr, Parameters.UsrCad_njr, "", WhereParameter.Operand.Equal, False, Nothing, "NaturezaJur")
                    End If

                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_njr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_njr) Then
                        Return _clause.JoinConditions(ColumnNames.Anexos_njr)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_njr, Parameters.Anexos_njr, "", WhereParameter.Operand.Equal, False, Nothing, "NaturezaJur")
                    End If

                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Passes straight through to the JoinParameter's list of result columns taken from the
        ''' joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared condition dictionary and this wrapper's cached conditions together.
        ''' Clearing only the dictionary would leave the properties returning conditions that are no
        ''' longer in the join. Being Protected, it is callable only from code deriving from
        ''' JoinClause.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_njr_J = Nothing
            _Descricao_njr_J = Nothing
            _DataCad_njr_J = Nothing
            _UsrCad_njr_J = Nothing
            _Anexos_njr_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds the key and returns the condition for it. Without FromJoinClause the key is the
        ''' parameter name without "@", e.g. "Codigo_njr"; with a FromJoinClause whose alias is "P"
        ''' it is "[P].[Codigo_njr]". The same key always yields the same stored condition, and
        ''' Operand is used only when a new one is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim key As String
            Dim value As JoinCondition

            If (FromJoinClause Is Nothing) Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Verificar se já existe
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                value = _joinparameter.JoinConditions.Item(key)
            Else
                value = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(value)
            End If

            Return value
        End Function

        ''' <summary>
        ''' Per-wrapper caches. JoinsProxy builds a new wrapper on every lookup, so these start
        ''' empty each time and TearOff falls back to the dictionary lookup.
        ''' </summary>
        Private _Codigo_njr_J As JoinCondition = Nothing
        Private _Descricao_njr_J As JoinCondition = Nothing
        Private _DataCad_njr_J As JoinCondition = Nothing
        Private _UsrCad_njr_J As JoinCondition = Nothing
        Private _Anexos_njr_J As JoinCondition = Nothing

        Public ReadOnly Property Codigo_njr() As JoinCondition
            Get
                If _Codigo_njr_J Is Nothing Then _Codigo_njr_J = TearOff.Codigo_njr
                Return _Codigo_njr_J
            End Get
        End Property
        Public ReadOnly Property Descricao_njr() As JoinCondition
            Get
                If _Descricao_njr_J Is Nothing Then _Descricao_njr_J = TearOff.Descricao_njr
                Return _Descricao_njr_J
            End Get
        End Property
        Public ReadOnly Property DataCad_njr() As JoinCondition
            Get
                If _DataCad_njr_J Is Nothing Then _DataCad_njr_J = TearOff.DataCad_njr
                Return _DataCad_njr_J
            End Get
        End Property
        Public ReadOnly Property UsrCad_njr() As JoinCondition
            Get
                If _UsrCad_njr_J Is Nothing Then _UsrCad_njr_J = TearOff.UsrCad_njr
                Return _UsrCad_njr_J
            End Get
        End Property
        Public ReadOnly Property Anexos_njr() As JoinCondition
            Get
                If _Anexos_njr_J Is Nothing Then _Anexos_njr_J = TearOff.Anexos_njr
                Return _Anexos_njr_J
            End Get
        End Property


        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' List of joins whose indexer wraps each stored JoinParameter in a JoinClause by alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter, or Nothing when the alias is
        ''' unknown, so callers must check the result before using it.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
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
    Private _joins As JoinsProxy = Nothing


    ''' <summary>
    ''' Created once and passed to Query.SetJoins at that moment; every later access returns the
    ''' same instance.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy

                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Fields Dictionary"
    ''' <summary>
    ''' One Field slot per column, all Nothing at construction; the typed accessors pass these slots
    ''' to GetField.
    ''' </summary>
    Private fields As New MyFields()

    Private Class MyFields
        Public Property Codigo_njr() As Field
        Public Property Descricao_njr() As Field
        Public Property DataCad_njr() As Field
        Public Property UsrCad_njr() As Field
        Public Property Anexos_njr() As Field

    End Class
#End Region

    ''' <summary>
    ''' Builds a positional INSERT from the five parameters CreateParameters appends. Each name
    ''' loses its "@" and is bracketed, and each gets a "?" placeholder, so the column list and the
    ''' values line up in parameter order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New UAUADODB.Command
        Dim msColumns As New StringBuilder()
        Dim msValues As New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim param As Parameter

        For Each param In cmd.Parameters
            msColumns.Append("[")
            msColumns.Append(param.Name.Replace("@", ""))
            msColumns.Append("],")
            msValues.Append("?,")
        Next

        ' Example: "[Codigo_njr],...,[Anexos_njr]," and "?,?,?,?,?," each lose their trailing
        ' comma through ToString(0, Length - 1). That trim needs at least one parameter, which
        ' CreateParameters always provides.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                            Me.QuerySource, msColumns.ToString(0, msColumns.Length - 1), msValues.ToString(0, msValues.Length - 1))

        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same five parameters as the insert; the UPDATE text itself comes from the base
    ''' GetSQLUpdate, given that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function


    ''' <summary>
    ''' Only the key parameter is appended. Its declaration text comes first, and the base's
    ''' primary-key condition forms the WHERE of the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim msDeleteCommand As New StringBuilder()
        Dim cmd As Command = New UAUADODB.Command

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Codigo_njr)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()


        Return cmd
    End Function


    ''' <summary>
    ''' The order here fixes the INSERT's column order and the collection given to GetSQLUpdate. A
    ''' new column needs an entry here as well as in Parameters, ColumnNames and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_NaturezaJur.Parameters.Codigo_njr)
        cmd.Parameters.Append(_NaturezaJur.Parameters.Descricao_njr)
        cmd.Parameters.Append(_NaturezaJur.Parameters.DataCad_njr)
        cmd.Parameters.Append(_NaturezaJur.Parameters.UsrCad_njr)
        cmd.Parameters.Append(_NaturezaJur.Parameters.Anexos_njr)

    End Sub

    ''' <summary>
    ''' The single key column; it must match ColumnNames.Codigo_njr and the name of
    ''' Parameters.Codigo_njr.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_njr"}
    End Function

    ''' <summary>
    ''' This moves the cursor to the zero-based row Index by rewinding and then stepping forward.
    ''' Index 2 rewinds and calls MoveNext twice, landing on the third row. Index 0 or any negative
    ''' value stays on the first row. Index &gt;= RowCount steps RowCount - 1 times from the first
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 every Index ends in a single Rewind: a negative Index takes the Rewind
        ' branch, and otherwise the loop from 0 to -2 runs no times.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                Dim i As Integer
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the not-null check runs; any exception it raises is rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNaturezaJurInfo As NaturezaJurInfo)
        Try
            ValidaDadosNotNull(objNaturezaJurInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_njr As String)


    End Sub

    ''' <summary>
    ''' Missing fields are collected as a comma-terminated list, e.g. "Codigo_njr,UsrCad_njr,", and
    ''' reported together in one ExceptionValoresInvalidos. Anexos_njr is not checked, so it may be
    ''' NULL.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNaturezaJurInfo As NaturezaJurInfo)
        Dim sError As String = ""

        Try
            If objNaturezaJurInfo.Codigo_njr Is Nothing Then
                sError += "Codigo_njr,"
            End If
            If objNaturezaJurInfo.Descricao_njr Is Nothing Then
                sError += "Descricao_njr,"
            End If
            If objNaturezaJurInfo.DataCad_njr = "#12:00:00 AM#" Then
                sError += "DataCad_njr,"
            End If
            If objNaturezaJurInfo.UsrCad_njr Is Nothing Then
                sError += "UsrCad_njr,"
            End If
            If sError = "" Then
                Return
            End If
            Throw New ExceptionValoresInvalidos("", sError)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Upsert against the loaded rows. With none loaded, a new row is always added. Otherwise
    ''' FindByPrimaryKey searches for the key and a new row is added only at EOF, so a loaded row
    ''' with the same Codigo_njr is overwritten rather than duplicated.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNaturezaJurInfo As NaturezaJurInfo)
        Try
            ValidaDados(objNaturezaJurInfo)

            If Me.RowCount = 0 Then

                MyBase.AddNew()

            Else
                Me.FindByPrimaryKey(objNaturezaJurInfo)

                ' EOF after the find means no loaded row has this key.
                If Me.DefaultView.EOF Then MyBase.AddNew()

            End If

            Me.Codigo_njr = objNaturezaJurInfo.Codigo_njr
            Me.Descricao_njr = objNaturezaJurInfo.Descricao_njr
            Me.DataCad_njr = objNaturezaJurInfo.DataCad_njr
            Me.UsrCad_njr = objNaturezaJurInfo.UsrCad_njr
            ' A NULL Anexos_njr in the info is copied as NULL through SetColumnNull, because the
            ' Byte property cannot carry NULL.
            If objNaturezaJurInfo.IsColumnNull(objNaturezaJurInfo.ColumnNames().Anexos_njr) Then
                MyBase.SetColumnNull(objNaturezaJurInfo.ColumnNames().Anexos_njr)
            Else
                Me.Anexos_njr = objNaturezaJurInfo.Anexos_njr
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an incomplete info object throws before the base Insert is
    ''' reached; Alter follows the same order.
    ''' </summary>
    Public Sub Insert(ByVal objNaturezaJurInfo As NaturezaJurInfo)
        Try

            ValidaDados(objNaturezaJurInfo)
            MyBase.Insert(objNaturezaJurInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objNaturezaJurInfo As NaturezaJurInfo)
        Try
            ValidaDados(objNaturezaJurInfo)
            MyBase.Alter(objNaturezaJurInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Convenience overload: builds an info holding only the key and delegates, since the other
    ''' Delete reads nothing else from it.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_njr As String)
        Dim objNaturezaJurInfo As NaturezaJurInfo

        Try
            ValidaDELETE(Codigo_njr)
            objNaturezaJurInfo = New NaturezaJurInfo

            objNaturezaJurInfo.Codigo_njr = Codigo_njr
            Me.Delete(objNaturezaJurInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base Delete receives the info object. Afterwards, when rows are loaded, the cursor
    ''' position and filter are saved, the row with the same key is located, removed from the view
    ''' and accepted, and then the position and filter are restored. The loaded set therefore no
    ''' longer shows the deleted row.
    ''' </summary>
    Public Sub Delete(ByVal objNaturezaJurInfo As NaturezaJurInfo)
        Dim objNaturezaJur As New NaturezaJur

        Try
            ValidaDELETE(objNaturezaJurInfo.Codigo_njr)
            MyBase.Delete(objNaturezaJurInfo)

            If Me.RowCount = 0 Then
                'vazio
            Else
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key is used for the search.
                Dim objNewNaturezaJurInfo As New NaturezaJurInfo
                objNewNaturezaJurInfo.Codigo_njr = objNaturezaJurInfo.Codigo_njr
                Me.FindByPrimaryKey(objNewNaturezaJurInfo)
                If Not Me.DefaultView.EOF Then
                    ' Both calls pass adAffectCurrent, ADO's flag for the current record only, so
                    ' just the located row is affected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Function GetInfoData() As NaturezaJurInfo
        Dim objNaturezaJurInfo As New NaturezaJurInfo

        ' This is false when the view is at BOF or EOF, that is, when there is no current
        ' row. In that case an empty info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objNaturezaJurInfo.Codigo_njr = Me.Codigo_njr
            objNaturezaJurInfo.Descricao_njr = Me.Descricao_njr
            objNaturezaJurInfo.DataCad_njr = Me.DataCad_njr
            objNaturezaJurInfo.UsrCad_njr = Me.UsrCad_njr
            ' Anexos_njr is copied only when it is not NULL, so a NULL column leaves the info's
            ' Anexos_njr unset.
            If Not MyBase.IsColumnNull(ColumnNames.Anexos_njr) Then
                objNaturezaJurInfo.Anexos_njr = Me.Anexos_njr
            End If

        End If
        Return objNaturezaJurInfo
    End Function

End Class
