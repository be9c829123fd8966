' Maps the TipoRescisao table onto an ADO recordset entity built on SqlClientEntity: typed and
' string-form properties read and write the current row, and LoadAll and LoadByPrimaryKey fill it.
' The Where, Aggregate and Joins members return nested builder objects that register conditions on
' the shared MyBase.Query, so they must be set before the query runs and reset afterwards. The
' insert, update and delete commands are all built from the Parameters class, and their parameter
' names double as column names once the "@" is stripped. The Info methods check the required
' columns before handing a TipoRescisaoInfo to the base CRUD calls.
#Region "Usings"
Option Strict Off

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System
Imports System.String
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
#End Region

Public MustInherit Class _TipoRescisao
    Inherits SqlClientEntity

    Public Sub New()
        ' The table name is fixed here once and reused by every SQL text, where-clause
        ' registration and command builder in this class, so renaming the table only needs this
        ' value changed.
        Me.QuerySource = "TipoRescisao"

    End Sub

    Public Overrides Sub AddNew()

        MyBase.AddNew()


    End Sub

    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing
        ' Passing Nothing for the parameter list makes this a plain unparameterized SELECT of
        ' every row and column; the Boolean comes straight from the base loader.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Keyed on the single column listed in GetPrimaryKeyFields; the value is bound through a
    ''' parameter rather than concatenated into the SQL.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_Tres As String) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parms.Add(_TipoRescisao.Parameters.Codigo_Tres, Codigo_Tres)

        ' The final text is the declaration prefix from CriaDeclaracaoParametros, then the SELECT
        ' ending in "WHERE ", then the key condition from GetWherePrimaryKey. wherePrimaryKey is
        ' still empty when the SELECT line concatenates it, so the condition only enters the SQL
        ' through the later append in the LoadFromSql call.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Private TipoRescisaoColumnNames_COM As TipoRescisaoColumnNames

    ''' <summary>
    ''' Lazily creates one TipoRescisaoColumnNames per entity and returns the same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As TipoRescisaoColumnNames

        If TipoRescisaoColumnNames_COM Is Nothing Then
            TipoRescisaoColumnNames_COM = New TipoRescisaoColumnNames
        End If

        Return TipoRescisaoColumnNames_COM

    End Function

#Region "Properties"

    ''' <summary>
    ''' Each typed property passes the cached Field slot from MyFields together with the column name
    ''' to GetField, which resolves the column on the current row; reads and writes therefore act on
    ''' whatever row the cursor is on.
    ''' </summary>
    Public Overridable Property Codigo_Tres As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Codigo_Tres, ColumnNames.Codigo_Tres))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Codigo_Tres, ColumnNames.Codigo_Tres), Value)
        End Set
    End Property

    Public Overridable Property Descricao_Tres As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_Tres, ColumnNames.Descricao_Tres))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_Tres, ColumnNames.Descricao_Tres), Value)
        End Set
    End Property

    Public Overridable Property CodSefip_Tres As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodSefip_Tres, ColumnNames.CodSefip_Tres))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodSefip_Tres, ColumnNames.CodSefip_Tres), Value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties expose a column as text where an empty string stands for database NULL.
    ''' The getter returns String.Empty for a NULL column, and the setter turns an empty value back
    ''' into SetColumnNull.
    ''' </summary>
    Public Overridable Property s_Codigo_Tres As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_Tres) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_Tres, ColumnNames.Codigo_Tres))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to "", so assigning either Nothing or ""
            ' stores NULL; any other text goes through SetStringAsString and then the typed
            ' setter.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Codigo_Tres)
            Else
                Me.Codigo_Tres = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_Tres As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_Tres) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_Tres, ColumnNames.Descricao_Tres))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_Tres)
            Else
                Me.Descricao_Tres = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodSefip_Tres As String
        Get
            If Me.IsColumnNull(ColumnNames.CodSefip_Tres) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodSefip_Tres, ColumnNames.CodSefip_Tres))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodSefip_Tres)
            Else
                Me.CodSefip_Tres = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's query. Each column property hands out one
    ''' WhereParameter per entity until WhereClauseReset runs, so reading it several times does not
    ''' register the same filter more than once.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of this WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property getter here builds a brand-new WhereParameter with the Equal operand and
        ''' registers it on the entity query. Reading the same property twice therefore adds two
        ''' filters; the cached properties on WhereClause exist to stop that.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_Tres() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_Tres, Parameters.Codigo_Tres, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Tres() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Tres, Parameters.Descricao_Tres, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSefip_Tres() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodSefip_Tres, Parameters.CodSefip_Tres, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Caches the first parameter the tear-off produced, so later reads return the same object
        ''' and add nothing new to the query.
        ''' </summary>
        Public ReadOnly Property Codigo_Tres() As WhereParameter 
            Get
                If _Codigo_Tres_W Is Nothing Then
                    _Codigo_Tres_W = TearOff.Codigo_Tres
                End If
                Return _Codigo_Tres_W
            End Get
        End Property

        Public ReadOnly Property Descricao_Tres() As WhereParameter 
            Get
                If _Descricao_Tres_W Is Nothing Then
                    _Descricao_Tres_W = TearOff.Descricao_Tres
                End If
                Return _Descricao_Tres_W
            End Get
        End Property

        Public ReadOnly Property CodSefip_Tres() As WhereParameter 
            Get
                If _CodSefip_Tres_W Is Nothing Then
                    _CodSefip_Tres_W = TearOff.CodSefip_Tres
                End If
                Return _CodSefip_Tres_W
            End Get
        End Property

        Private _Codigo_Tres_W As WhereParameter = Nothing
        Private _Descricao_Tres_W As WhereParameter = Nothing
        Private _CodSefip_Tres_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the three cached parameters first and then flushes the query. If only the query
        ''' were flushed, the caches would still hold parameters that the query no longer knows
        ''' about, and setting values on them would have no effect on the next load.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Codigo_Tres_W = Nothing
        _Descricao_Tres_W = Nothing
        _CodSefip_Tres_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' One WhereClause per entity instance, created on first access and bound to this entity's
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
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
    ''' Works like WhereClause, but registers AggregateParameter objects through
    ''' AddAggregateParameter, without the QuerySource argument that where parameters carry.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Every read creates and registers a new aggregate parameter; only the cached
            ''' properties on AggregateClause prevent duplicates.
            ''' </summary>
            Public ReadOnly Property Codigo_Tres() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_Tres, Parameters.Codigo_Tres)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_Tres() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Tres, Parameters.Descricao_Tres)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSefip_Tres() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodSefip_Tres, Parameters.CodSefip_Tres)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class


        Public ReadOnly Property Codigo_Tres() As AggregateParameter 
            Get
                If _Codigo_Tres_W Is Nothing Then
                    _Codigo_Tres_W = TearOff.Codigo_Tres
                End If
                Return _Codigo_Tres_W
            End Get
        End Property


        Public ReadOnly Property Descricao_Tres() As AggregateParameter 
            Get
                If _Descricao_Tres_W Is Nothing Then
                    _Descricao_Tres_W = TearOff.Descricao_Tres
                End If
                Return _Descricao_Tres_W
            End Get
        End Property


        Public ReadOnly Property CodSefip_Tres() As AggregateParameter 
            Get
                If _CodSefip_Tres_W Is Nothing Then
                    _CodSefip_Tres_W = TearOff.CodSefip_Tres
                End If
                Return _CodSefip_Tres_W
            End Get
        End Property

        Private _Codigo_Tres_W As AggregateParameter = Nothing
        Private _Descricao_Tres_W As AggregateParameter = Nothing
        Private _CodSefip_Tres_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached aggregate parameters and flushes them from the query, in the same order
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_Tres_W = Nothing
            _Descricao_Tres_W = Nothing
            _CodSefip_Tres_W = Nothing

            Me._entity.Query.FlushAggregateParameters()
        
        End Sub

        Private _entity As BusinessEntity
    End Class


    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

#End Region	

    ''' <summary>
    ''' Builds a positional INSERT from the parameter list. The three parameters give "INSERT INTO
    ''' [TipoRescisao] ([Codigo_Tres],[Descricao_Tres],[CodSefip_Tres]) VALUES (?,?,?)", so values
    ''' bind by their order in CreateParameters, not by name.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim ColumnEscaped As Text.StringBuilder = New Text.StringBuilder
        Dim Parametros As Text.StringBuilder = New Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each Pa As UAUADODB.Parameter In cmd.Parameters

            ColumnEscaped.Append("[")
            ' Column names come from the parameter names with "@" removed, so a parameter name
            ' must match its column name exactly.
            ColumnEscaped.Append(Pa.Name.Replace("@", ""))
            ColumnEscaped.Append("],")
            Parametros.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma each loop pass leaves behind. This
        ' relies on CreateParameters always adding at least one parameter, because an empty
        ' builder would give a negative length.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ColumnEscaped.ToString(0, ColumnEscaped.Length - 1), Parametros.ToString(0, Parametros.Length - 1))

        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The SET and WHERE text comes from the base class, which is given the same three
        ' parameters as the insert.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the delete matches on Codigo_Tres alone. The
    ''' declaration prefix is built from that one parameter and comes before the DELETE text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim builder As Text.StringBuilder = New Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Codigo_Tres)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' The order of these three appends sets the column order for INSERT and the parameter order
    ''' handed to GetSQLUpdate, so any new column must be added here in a consistent position.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Codigo_Tres)
        cmd.Parameters.Append(Parameters.Descricao_Tres)
        cmd.Parameters.Append(Parameters.CodSefip_Tres)

    End Sub

    ''' <summary>
    ''' A single-column key; GetWherePrimaryKey in the base class is assumed to build its condition
    ''' from this list, which load and delete both use.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){ "Codigo_Tres" }
    End Function

#Region "Helper Functions"
    ''' <summary>
    ''' Positions the cursor by stepping from the first row. Example with RowCount 5: Index 2
    ''' makes two MoveNext calls and lands on the third row. Index 0 or below stays on the first
    ''' row. Index 5 or above makes four calls, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, every Index of zero or more takes this branch, and the loop from 0 to
        ' -2 runs no passes, so the call only rewinds.
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Joins"

    ''' <summary>
    ''' Wraps one JoinParameter already present in the query's join list and adds conditions to it.
    ''' Conditions are keyed by column name, so asking twice for the same column returns the
    ''' existing condition.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the cached conditions along with the JoinParameter's list. Otherwise the cached
        ''' properties would keep returning conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_Tres_J = Nothing
            Me._Descricao_Tres_J = Nothing
            Me._CodSefip_Tres_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String

            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the where tear-off, this one looks the column up first and creates a
            ''' condition only when it is missing, so repeated reads do not add duplicates. New
            ''' conditions carry "TipoRescisao" as their last argument, where AddJoinCondition
            ''' passes Nothing.
            ''' </summary>
            Public ReadOnly Property Codigo_Tres() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_Tres) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Codigo_Tres)
                    Else
                        condition = New JoinCondition(ColumnNames.Codigo_Tres, Parameters.Codigo_Tres, "", WhereParameter.Operand.Equal, False, Nothing, "TipoRescisao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Descricao_Tres() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_Tres) Then
                        condition = Me._clause.JoinConditions(ColumnNames.Descricao_Tres)
                    Else
                        condition = New JoinCondition(ColumnNames.Descricao_Tres, Parameters.Descricao_Tres, "", WhereParameter.Operand.Equal, False, Nothing, "TipoRescisao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodSefip_Tres() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodSefip_Tres) Then
                        condition = Me._clause.JoinConditions(ColumnNames.CodSefip_Tres)
                    Else
                        condition = New JoinCondition(ColumnNames.CodSefip_Tres, Parameters.CodSefip_Tres, "", WhereParameter.Operand.Equal, False, Nothing, "TipoRescisao")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Caches the condition per JoinClause instance. Because JoinsProxy creates a fresh
        ''' JoinClause on every lookup, this cache does not carry over between lookups; the keyed
        ''' lookup in the tear-off is what keeps conditions unique.
        ''' </summary>
        Public ReadOnly Property Codigo_Tres() As JoinCondition
            Get
                If _Codigo_Tres_J Is Nothing Then
                    _Codigo_Tres_J = TearOff.Codigo_Tres
                End If
                Return _Codigo_Tres_J
            End Get
        End Property

        Public ReadOnly Property Descricao_Tres() As JoinCondition
            Get
                If _Descricao_Tres_J Is Nothing Then
                    _Descricao_Tres_J = TearOff.Descricao_Tres
                End If
                Return _Descricao_Tres_J
            End Get
        End Property

        Public ReadOnly Property CodSefip_Tres() As JoinCondition
            Get
                If _CodSefip_Tres_J Is Nothing Then
                    _CodSefip_Tres_J = TearOff.CodSefip_Tres
                End If
                Return _CodSefip_Tres_J
            End Get
        End Property

        Private _Codigo_Tres_J As JoinCondition = Nothing
        Private _Descricao_Tres_J As JoinCondition = Nothing
        Private _CodSefip_Tres_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapping the stored JoinParameter for the alias, or Nothing
        ''' when the alias is absent, so callers must check for Nothing before using the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The proxy is created once and registered with the query through SetJoins only at that
    ''' moment, so joins added through it are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If me._joins Is Nothing Then
                me._joins = new JoinsProxy()
                MyBase.Query.SetJoins(me._joins)
            End If

            Return me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Overrides Info CRUD"

    ''' <summary>
    ''' Only the not-null check runs; the Try/Catch rethrows unchanged and adds no handling of its
    ''' own.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTipoRescisaoInfo as TipoRescisaoInfo)

        Try
             ValidaDadosNotNull(objTipoRescisaoInfo) 
        Catch err As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal    Codigo_Tres as    String     )

    End Sub


    ''' <summary>
    ''' Only Codigo_Tres and Descricao_Tres are required; CodSefip_Tres may be missing. The check is
    ''' Is Nothing, so an empty string passes. Missing names are collected, each followed by a
    ''' comma: when both are Nothing the exception receives "Codigo_Tres,Descricao_Tres,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTipoRescisaoInfo as TipoRescisaoInfo)

        Dim NomeColunas As String = ""

        Try
            If objTipoRescisaoInfo.Codigo_Tres Is Nothing Then
                NomeColunas += "Codigo_Tres,"
            End If
            If objTipoRescisaoInfo.Descricao_Tres Is Nothing Then
                NomeColunas += "Descricao_Tres,"
            End If


            If (NomeColunas <> "") Then
                Throw New ExceptionValoresInvalidos("", NomeColunas)
            End If
        Catch err As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts or updates within the loaded rows. When rows exist, FindByPrimaryKey positions the
    ''' view. If that leaves it at EOF, a new row is added; otherwise the found row is overwritten.
    ''' With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTipoRescisaoInfo as TipoRescisaoInfo)
        Try
            ValidaDados(objTipoRescisaoInfo)

            If Me.RowCount <> 0 Then 
                Me.FindByPrimaryKey(objTipoRescisaoInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            me.Codigo_Tres = objTipoRescisaoInfo.Codigo_Tres
            me.Descricao_Tres = objTipoRescisaoInfo.Descricao_Tres


            ' A NULL CodSefip_Tres on the Info becomes an explicit NULL on this row instead of
            ' copying the Info's value. This matters when an existing row with a value is
            ' overwritten.
            If objTipoRescisaoInfo.IsColumnNull(objTipoRescisaoInfo.ColumnNames().CodSefip_Tres) Then 
                Me.SetColumnNull(objTipoRescisaoInfo.ColumnNames().CodSefip_Tres)
            Else 
                me.CodSefip_Tres = objTipoRescisaoInfo.CodSefip_Tres
            End If

        Catch err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an Info missing a required column raises
    ''' ExceptionValoresInvalidos and nothing reaches the database.
    ''' </summary>
    Public Sub Insert(ByVal objTipoRescisaoInfo as TipoRescisaoInfo)
        Try
            ValidaDados(objTipoRescisaoInfo)
            MyBase.Insert(objTipoRescisaoInfo)
        Catch err As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objTipoRescisaoInfo as TipoRescisaoInfo)
         Try
            ValidaDados(objTipoRescisaoInfo)
            MyBase.Alter(objTipoRescisaoInfo)
         Catch err As Exception
             Throw
         End Try
    End Sub

    ''' <summary>
    ''' Builds an Info holding only the key and forwards it to the Info overload. That path does not
    ''' run the not-null check, so the missing description does not block the delete.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_Tres as String)
         Try
             ValidaDELETE(Codigo_Tres)
            Dim objTipoRescisaoInfo As New TipoRescisaoInfo()
             objTipoRescisaoInfo.Codigo_Tres = Codigo_Tres

            Delete(objTipoRescisaoInfo)
         Catch err As Exception
             Throw
         End Try
    End Sub

    Public Sub Delete(ByVal objTipoRescisaoInfo as TipoRescisaoInfo)         
        Dim objEntity as TipoRescisao = new TipoRescisao()
        Try
            ValidaDELETE(objTipoRescisaoInfo.Codigo_Tres)
            ' After the database delete, the matching row is also removed from the loaded
            ' recordset so the in-memory data stays consistent. Position and filter are saved
            ' before FindByPrimaryKey moves the cursor and are restored afterwards.
            MyBase.Delete(objTipoRescisaoInfo)
            
             If Me.RowCount <> 0 Then                    
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh Info carrying only the key is used for the search, so the other fields
                ' of the caller's Info play no part in finding the row.
                Dim tmpinfo As New TipoRescisaoInfo()
                tmpinfo.Codigo_Tres = objTipoRescisaoInfo.Codigo_Tres
                Me.FindByPrimaryKey(tmpinfo)
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Committing only the current row keeps the local delete from being picked up
                    ' again as a pending change.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If 

                Me.RestaurarPosicaoFiltro()
            End If    
        Catch err As Exception
             Throw
        End Try
    End Sub
    
    Public Function GetInfoData() as TipoRescisaoInfo
        Dim objTipoRescisaoInfo As TipoRescisaoInfo
        objTipoRescisaoInfo = New TipoRescisaoInfo()
        ' The test fails when the view is at BOF or EOF, that is, when there is no
        ' current row. In that case the Info is returned with no values set.
        If (Not (Me.DefaultView.EOF)) AndAlso (Not (Me.DefaultView.BOF)) Then
        
        objTipoRescisaoInfo.Codigo_Tres = Me.Codigo_Tres
        objTipoRescisaoInfo.Descricao_Tres = Me.Descricao_Tres


        ' A NULL CodSefip_Tres is left unset on the Info rather than copied, so the Info's own
        ' null check reports it as NULL for AddNew to carry over.
        If Not Me.IsColumnNull(ColumnNames.CodSefip_Tres) Then
            objTipoRescisaoInfo.CodSefip_Tres = Me.CodSefip_Tres
        End If
        
        End If
        Return objTipoRescisaoInfo
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls the factory on every read and does not store a parameter. The names,
    ''' minus "@", must equal the column names, and the sizes (2, 50 and 2) are the VarChar lengths
    ''' sent to the server.
    ''' </summary>
    <ComVisibleAttribute(false)>
    Public Class Parameters
                    
        Public Shared ReadOnly Property Codigo_Tres As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_Tres", SqlDbType.VarChar, 2)                
            End Get
        End Property
        
        Public Shared ReadOnly Property Descricao_Tres As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_Tres", SqlDbType.VarChar, 50)                
            End Get
        End Property
        
        Public Shared ReadOnly Property CodSefip_Tres As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodSefip_Tres", SqlDbType.VarChar, 2)                
            End Get
        End Property
        
    End class
#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' Exposes the column-name constants as instance properties, because COM clients reach members
    ''' through an object and cannot see the Const fields of ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class TipoRescisaoColumnNames

        Public ReadOnly Property Codigo_Tres() As string
            Get
                Return ColumnNames.Codigo_Tres
            End Get
        End Property
    
        Public ReadOnly Property Descricao_Tres() As string
            Get
                Return ColumnNames.Descricao_Tres
            End Get
        End Property
    
        Public ReadOnly Property CodSefip_Tres() As string
            Get
                Return ColumnNames.CodSefip_Tres
            End Get
        End Property

    End class

    ''' <summary>
    ''' These constants are the single source of column names for GetField, the null checks, and the
    ''' where, aggregate and join builders.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class ColumnNames
                    
        Public Const Codigo_Tres As String = "Codigo_Tres"
        Public Const Descricao_Tres As String = "Descricao_Tres"
        Public Const CodSefip_Tres As String = "CodSefip_Tres"
    End class

    ''' <summary>
    ''' One Field slot per column, passed by reference into GetField by the typed and s_ properties;
    ''' each entity instance has its own set.
    ''' </summary>
    Private Class MyFields

        Public Property Codigo_Tres As UAUADODB.Field
        Public Property Descricao_Tres As UAUADODB.Field
        Public Property CodSefip_Tres As UAUADODB.Field
    End Class

    Private fields As MyFields = New MyFields()
#End Region


End Class
