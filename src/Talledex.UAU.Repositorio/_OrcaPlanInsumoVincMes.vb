' Maps the OrcaPlanInsumoVincMes table onto an ADO-backed entity. Typed and string properties read
' and write the five columns of the current row, and three builders (Where, Aggregate, Joins) add
' conditions, aggregates and joins to the entity's shared Query object as soon as one of their
' column properties is read. The Info-based AddNew, Insert, Alter and Delete methods run a date
' check first, or an empty hook for deletes, and then hand over to the base class. The insert,
' update and delete commands all build their parameters from the Parameters class in a fixed order
' with Num_opiv last, and the SQL they emit depends on that order. Num_opiv is both the primary
' key and the identity column, so an insert leaves it out and reads it back through an output
' parameter.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Info

Imports UAUADODB

''' <summary>
''' MustInherit, so only a derived class can be created. Every SQL string below is built from
''' QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _OrcaPlanInsumoVincMes
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is used unquoted in LoadAll and inside brackets elsewhere, so it must stay a
    ''' plain table name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "OrcaPlanInsumoVincMes"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region " Where Clause "

    ''' <summary>
    ''' Builds equality filters on the entity's Query. Reading a column property adds a
    ''' WhereParameter to the Query at that moment, not when the query runs.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and kept, so every tear-off shares this clause and, through it,
        ''' the same entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"

        ''' <summary>
        ''' Each property here adds a new WhereParameter on every read, with no caching. Reading
        ''' MesVinc_opiv twice therefore adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_opiv() As WhereParameter
                Get
                    ' The condition starts as Equal, and the same object is returned so the caller
                    ' can set its value afterwards.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_opiv, Parameters.Num_opiv, WhereParameter.Operand.Equal)
                    ' The parameter is registered under the entity's QuerySource, so the filter
                    ' applies to this table even when joins are present.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOpi_opiv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOpi_opiv, Parameters.NumOpi_opiv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesVinc_opiv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesVinc_opiv, Parameters.MesVinc_opiv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorVinc_opiv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorVinc_opiv, Parameters.ValorVinc_opiv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_opiv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_opiv, Parameters.DataAlt_opiv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached, unlike the tear-off. The first read adds one condition, and later reads return
        ''' that same object without adding another. Use TearOff to get a second condition on the
        ''' same column.
        ''' </summary>
        Public ReadOnly Property Num_opiv() As WhereParameter
            Get
                If _Num_opiv_W Is Nothing Then
                    _Num_opiv_W = TearOff.Num_opiv
                End If
                Return _Num_opiv_W
            End Get
        End Property

        Public ReadOnly Property NumOpi_opiv() As WhereParameter
            Get
                If _NumOpi_opiv_W Is Nothing Then
                    _NumOpi_opiv_W = TearOff.NumOpi_opiv
                End If
                Return _NumOpi_opiv_W
            End Get
        End Property

        Public ReadOnly Property MesVinc_opiv() As WhereParameter
            Get
                If _MesVinc_opiv_W Is Nothing Then
                    _MesVinc_opiv_W = TearOff.MesVinc_opiv
                End If
                Return _MesVinc_opiv_W
            End Get
        End Property

        Public ReadOnly Property ValorVinc_opiv() As WhereParameter
            Get
                If _ValorVinc_opiv_W Is Nothing Then
                    _ValorVinc_opiv_W = TearOff.ValorVinc_opiv
                End If
                Return _ValorVinc_opiv_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_opiv() As WhereParameter
            Get
                If _DataAlt_opiv_W Is Nothing Then
                    _DataAlt_opiv_W = TearOff.DataAlt_opiv
                End If
                Return _DataAlt_opiv_W
            End Get
        End Property

        Private _Num_opiv_W As WhereParameter = Nothing
        Private _NumOpi_opiv_W As WhereParameter = Nothing
        Private _MesVinc_opiv_W As WhereParameter = Nothing
        Private _ValorVinc_opiv_W As WhereParameter = Nothing
        Private _DataAlt_opiv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Call this before building a new filter on the same entity. Without it, the cached fields
        ''' would still hand back parameters that the flush has removed from the Query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_opiv_W = Nothing
            _NumOpi_opiv_W = Nothing
            _MesVinc_opiv_W = Nothing
            _ValorVinc_opiv_W = Nothing
            _DataAlt_opiv_W = Nothing
            ' The cache fields are cleared before the flush, so no property can return a stale
            ' parameter once the Query's list is empty.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' Created on first read and kept for the life of the entity, so conditions added through Where
    ''' accumulate until WhereClauseReset.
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
    ''' Same pattern as WhereClause but for aggregate columns. These are added with
    ''' AddAggregateParameter, which, unlike the where call, is not given the QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read adds the aggregate to the Query and caches it. Later reads return the
        ''' cached one, and TearOff adds extra ones.
        ''' </summary>
        Public ReadOnly Property Num_opiv() As AggregateParameter
            Get
                If _Num_opiv_W Is Nothing Then
                    _Num_opiv_W = TearOff.Num_opiv
                End If
                Return _Num_opiv_W
            End Get
        End Property

        Public ReadOnly Property NumOpi_opiv() As AggregateParameter
            Get
                If _NumOpi_opiv_W Is Nothing Then
                    _NumOpi_opiv_W = TearOff.NumOpi_opiv
                End If
                Return _NumOpi_opiv_W
            End Get
        End Property

        Public ReadOnly Property MesVinc_opiv() As AggregateParameter
            Get
                If _MesVinc_opiv_W Is Nothing Then
                    _MesVinc_opiv_W = TearOff.MesVinc_opiv
                End If
                Return _MesVinc_opiv_W
            End Get
        End Property

        Public ReadOnly Property ValorVinc_opiv() As AggregateParameter
            Get
                If _ValorVinc_opiv_W Is Nothing Then
                    _ValorVinc_opiv_W = TearOff.ValorVinc_opiv
                End If
                Return _ValorVinc_opiv_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_opiv() As AggregateParameter
            Get
                If _DataAlt_opiv_W Is Nothing Then
                    _DataAlt_opiv_W = TearOff.DataAlt_opiv
                End If
                Return _DataAlt_opiv_W
            End Get
        End Property

        Private _Num_opiv_W As AggregateParameter = Nothing
        Private _NumOpi_opiv_W As AggregateParameter = Nothing
        Private _MesVinc_opiv_W As AggregateParameter = Nothing
        Private _ValorVinc_opiv_W As AggregateParameter = Nothing
        Private _DataAlt_opiv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate fields and then flushes the Query's aggregate list, so the
        ''' cache and the Query stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_opiv_W = Nothing
            _NumOpi_opiv_W = Nothing
            _MesVinc_opiv_W = Nothing
            _ValorVinc_opiv_W = Nothing
            _DataAlt_opiv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds and registers a fresh AggregateParameter. The local is named where,
            ''' but it holds an aggregate.
            ''' </summary>
            Public ReadOnly Property Num_opiv() As AggregateParameter
                Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_opiv, Parameters.Num_opiv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where

                End Get
            End Property

            Public ReadOnly Property NumOpi_opiv() As AggregateParameter
                Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOpi_opiv, Parameters.NumOpi_opiv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where

                End Get
            End Property

            Public ReadOnly Property MesVinc_opiv() As AggregateParameter
                Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesVinc_opiv, Parameters.MesVinc_opiv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where

                End Get
            End Property

            Public ReadOnly Property ValorVinc_opiv() As AggregateParameter
                Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorVinc_opiv, Parameters.ValorVinc_opiv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where

                End Get
            End Property

            Public ReadOnly Property DataAlt_opiv() As AggregateParameter
                Get

                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_opiv, Parameters.DataAlt_opiv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where

                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

    End Class

    ''' <summary>
    ''' Lazily created and kept, like Where.
    ''' </summary>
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
    ''' Builds an INSERT with positional ? markers. The statement ends with a SELECT that writes
    ''' SCOPE_IDENTITY() into the Num_opiv output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As New Command()
        Dim strCampos As New StringBuilder()
        Dim strParams As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' CreateParameters appends Num_opiv last, and this loop skips it. The column list and the
        ' ? list then line up with the first four parameters, and the trailing ? in the SELECT
        ' binds to Num_opiv.
        For Each param As Parameter In cmd.Parameters

            ' The identity column must stay out of the INSERT list, because the database assigns
            ' it.
            If param.Name <> Parameters.Num_opiv.Name Then

                strCampos.Append("[")
                ' Column names come from parameter names with "@" stripped, so "@NumOpi_opiv"
                ' becomes [NumOpi_opiv]. Each parameter name must equal its column name with "@"
                ' in front.
                strCampos.Append(param.Name.Replace("@", ""))
                strCampos.Append("],")

                strParams.Append("?,")

            End If

        Next

        ' Marked as output so the identity value selected after the insert comes back through this
        ' parameter.
        cmd.Parameters.Item(_OrcaPlanInsumoVincMes.Parameters.Num_opiv.Name).Direction = ParameterDirectionEnum.adParamOutput ' Parâmetro de Saida

        ' With four columns the text becomes INSERT INTO [OrcaPlanInsumoVincMes]
        ' ([NumOpi_opiv],[MesVinc_opiv],[ValorVinc_opiv],[DataAlt_opiv]) VALUES (?,?,?,?) SELECT ?
        ' = SCOPE_IDENTITY(). ToString(0, Length - 1) drops each list's trailing comma.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) " & "VALUES ({2})  " & "SELECT {3} = SCOPE_IDENTITY()  ", _
            New Object() {Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strParams.ToString(0, strParams.Length - 1), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter order as the insert, with Num_opiv last. The SQL text comes from the
    ''' base GetSQLUpdate, built from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is needed, because the row is found by primary key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_OrcaPlanInsumoVincMes.Parameters.Num_opiv)

        ' The parameter declaration text goes first, and the DELETE is appended after it in the
        ' same command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Order matters. Both the insert and the update use this list, and the insert depends on
    ''' Num_opiv being the last of the five.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_OrcaPlanInsumoVincMes.Parameters.NumOpi_opiv)
        cmd.Parameters.Append(_OrcaPlanInsumoVincMes.Parameters.MesVinc_opiv)
        cmd.Parameters.Append(_OrcaPlanInsumoVincMes.Parameters.ValorVinc_opiv)
        cmd.Parameters.Append(_OrcaPlanInsumoVincMes.Parameters.DataAlt_opiv)
        cmd.Parameters.Append(_OrcaPlanInsumoVincMes.Parameters.Num_opiv)

    End Sub

    ''' <summary>
    ''' A single-column key. The base class uses it for key lookups, and GetWherePrimaryKey
    ''' presumably builds its WHERE from it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_OrcaPlanInsumoVincMes.ColumnNames.Num_opiv}
    End Function

    ''' <summary>
    ''' The key is also the identity, which is why GetInsertCommand omits it from the column list
    ''' and reads it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return _OrcaPlanInsumoVincMes.ColumnNames.Num_opiv
    End Function

    ''' <summary>
    ''' Moves by repeated MoveNext from the first row, so the cost grows with Index. An Index at
    ''' or past RowCount walks to the last row, and a zero or negative Index stays on the first
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or past RowCount goes to the last row: with RowCount 5 and Index 7, the loop
        ' runs for i = 0..3, so four moves from the first row land on the fifth. With RowCount 0,
        ' the loop runs zero times.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2 Step 1
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' Index moves from the first row. Index 2 runs i = 0..1, two moves, ending on the
                ' third row.
                For i As Integer = 0 To Index - 1 Step 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created once and handed to the Query with SetJoins on first read. Joins added
    ''' to it later reach the same Query without another SetJoins call.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#Region "Class's TearOff"
    ''' <summary>
    ''' A list of join parameters keyed by joined alias, which wraps each lookup in a JoinClause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause wrapper on every call and Nothing for an unknown alias. Cached
        ''' conditions in one wrapper are not seen by another, but the conditions themselves live in
        ''' the shared JoinParameter.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Join conditions are stored in that parameter's JoinConditions
    ''' dictionary by key, and this class only caches references to them.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause. It works directly on the wrapped JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached fields together. Otherwise a column property
        ''' would keep returning a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_opiv_J = Nothing
            Me._NumOpi_opiv_J = Nothing
            Me._MesVinc_opiv_J = Nothing
            Me._ValorVinc_opiv_J = Nothing
            Me._DataAlt_opiv_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the key if one exists, or creates and stores a new
        ''' one. Calling it twice for the same key returns the first condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim jp As JoinCondition = Nothing
            Dim key As String
            ' With no source clause, the key is the bare column name, for example "NumOpi_opiv".
            ' That is the same key the tear-off properties use, so either path finds the other's
            ' condition.
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is x and the parameter @Num_opiv, the key is
                ' "[x].[Num_opiv]". Conditions from different source aliases are therefore kept
                ' apart.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' When the key already exists, the Operand argument is ignored and the stored
            ' condition is returned unchanged.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                jp = Me._joinparameter.JoinConditions(key)
            Else
                ' Unlike the tear-off properties, the condition is created with Nothing as its
                ' last argument, not this table's name.
                jp = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jp)
            End If
            Return jp
        End Function

        ''' <summary>
        ''' Caches the tear-off result. The tear-off itself also looks up by key, so a fresh
        ''' JoinClause over the same JoinParameter still gets the same condition.
        ''' </summary>
        Public ReadOnly Property Num_opiv() As JoinCondition
            Get
                If _Num_opiv_J Is Nothing Then
                    _Num_opiv_J = TearOff.Num_opiv
                End If
                Return _Num_opiv_J
            End Get
        End Property

        Public ReadOnly Property NumOpi_opiv() As JoinCondition
            Get
                If _NumOpi_opiv_J Is Nothing Then
                    _NumOpi_opiv_J = TearOff.NumOpi_opiv
                End If
                Return _NumOpi_opiv_J
            End Get
        End Property

        Public ReadOnly Property MesVinc_opiv() As JoinCondition
            Get
                If _MesVinc_opiv_J Is Nothing Then
                    _MesVinc_opiv_J = TearOff.MesVinc_opiv
                End If
                Return _MesVinc_opiv_J
            End Get
        End Property

        Public ReadOnly Property ValorVinc_opiv() As JoinCondition
            Get
                If _ValorVinc_opiv_J Is Nothing Then
                    _ValorVinc_opiv_J = TearOff.ValorVinc_opiv
                End If
                Return _ValorVinc_opiv_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_opiv() As JoinCondition
            Get
                If _DataAlt_opiv_J Is Nothing Then
                    _DataAlt_opiv_J = TearOff.DataAlt_opiv
                End If
                Return _DataAlt_opiv_J
            End Get
        End Property

#Region "JoinClause Tear Off"
        ''' <summary>
        ''' Each property finds its condition in the JoinParameter by bare column name or adds it,
        ''' so repeated reads never create duplicates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_opiv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim jp As JoinCondition
                    ' The key string must equal the matching ColumnNames constant, so that this
                    ' lookup and AddJoinCondition with no source clause agree.
                    If Me._clause.JoinConditions.ContainsKey("Num_opiv") Then
                        jp = Me._clause.JoinConditions("Num_opiv")
                    Else
                        ' The new condition is an Equal condition on this table's parameter,
                        ' tagged with this table's name as its last argument.
                        jp = New JoinCondition("Num_opiv", _OrcaPlanInsumoVincMes.Parameters.Num_opiv, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumoVincMes")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property

            Public ReadOnly Property NumOpi_opiv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumOpi_opiv") Then
                        jp = Me._clause.JoinConditions("NumOpi_opiv")
                    Else
                        jp = New JoinCondition("NumOpi_opiv", _OrcaPlanInsumoVincMes.Parameters.NumOpi_opiv, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumoVincMes")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property

            Public ReadOnly Property MesVinc_opiv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("MesVinc_opiv") Then
                        jp = Me._clause.JoinConditions("MesVinc_opiv")
                    Else
                        jp = New JoinCondition("MesVinc_opiv", _OrcaPlanInsumoVincMes.Parameters.MesVinc_opiv, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumoVincMes")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property

            Public ReadOnly Property ValorVinc_opiv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorVinc_opiv") Then
                        jp = Me._clause.JoinConditions("ValorVinc_opiv")
                    Else
                        jp = New JoinCondition("ValorVinc_opiv", _OrcaPlanInsumoVincMes.Parameters.ValorVinc_opiv, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumoVincMes")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property

            Public ReadOnly Property DataAlt_opiv() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim jp As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_opiv") Then
                        jp = Me._clause.JoinConditions("DataAlt_opiv")
                    Else
                        jp = New JoinCondition("DataAlt_opiv", _OrcaPlanInsumoVincMes.Parameters.DataAlt_opiv, "", WhereParameter.Operand.Equal, False, Nothing, "OrcaPlanInsumoVincMes")
                        Me._clause.AddJoinCondition(jp)
                    End If
                    Return jp
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' References into the JoinParameter's dictionary. Only ClearJoinConditions resets them.
        ''' </summary>
        Private _Num_opiv_J As JoinCondition = Nothing
        Private _NumOpi_opiv_J As JoinCondition = Nothing
        Private _MesVinc_opiv_J As JoinCondition = Nothing
        Private _ValorVinc_opiv_J As JoinCondition = Nothing
        Private _DataAlt_opiv_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter

    End Class
#End Region

    ''' <summary>
    ''' Loads every row. No parameters are passed, so paramList is left as Nothing.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean

        Dim paramList As ListDictionary = Nothing

        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads at most the row whose key matches. The return value is whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_opiv As Int32) As Boolean

        Dim paramList As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        paramList.Add(_OrcaPlanInsumoVincMes.Parameters.Num_opiv, Num_opiv)

        ' The declaration text for @Num_opiv comes first, so the WHERE that follows can refer to
        ' it.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

        strSQL &= "SELECT * FROM [" + Me.QuerySource + "] WHERE "

        ' The WHERE text is built from the key columns, here just Num_opiv, and is filled by the
        ' value added to paramList.
        strWhere = Me.GetWherePrimaryKey()
        strSQL &= strWhere

        Return Me.LoadFromSql(strSQL, paramList, CommandTypeEnum.adCmdText)

    End Function

#Region "OrcaPlanInsumoVincMesColumnNames COM Wraper Class"

    ''' <summary>
    ''' Exposes the column-name constants as instance properties for COM callers, since Const
    ''' members of ColumnNames are not reached that way.
    ''' </summary>
    <ComClass()> Public Class OrcaPlanInsumoVincMesColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Num_opiv() As String
            Get
                Return _OrcaPlanInsumoVincMes.ColumnNames.Num_opiv
            End Get
        End Property

        Public ReadOnly Property NumOpi_opiv() As String
            Get
                Return _OrcaPlanInsumoVincMes.ColumnNames.NumOpi_opiv
            End Get
        End Property

        Public ReadOnly Property MesVinc_opiv() As String
            Get
                Return _OrcaPlanInsumoVincMes.ColumnNames.MesVinc_opiv
            End Get
        End Property

        Public ReadOnly Property ValorVinc_opiv() As String
            Get
                Return _OrcaPlanInsumoVincMes.ColumnNames.ValorVinc_opiv
            End Get
        End Property

        Public ReadOnly Property DataAlt_opiv() As String
            Get
                Return _OrcaPlanInsumoVincMes.ColumnNames.DataAlt_opiv
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Creates one wrapper on first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As OrcaPlanInsumoVincMesColumnNames

        If agp Is Nothing Then
            agp = New OrcaPlanInsumoVincMesColumnNames()
        End If

        Return agp

    End Function

    Private WithEvents agp As OrcaPlanInsumoVincMesColumnNames

#End Region

    ''' <summary>
    ''' These names must match the parameter names minus "@". Both the insert's column list and the
    ''' join keys depend on that.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Num_opiv As String = "Num_opiv"
        Public Const NumOpi_opiv As String = "NumOpi_opiv"
        Public Const MesVinc_opiv As String = "MesVinc_opiv"
        Public Const ValorVinc_opiv As String = "ValorVinc_opiv"
        Public Const DataAlt_opiv As String = "DataAlt_opiv"

    End Class

    ''' <summary>
    ''' Holds one Field reference per column. Each typed property passes the stored Field, with its
    ''' column name, to GetField.
    ''' </summary>
    Private Class MyFields
        Private _Num_opiv As Field
        Private _NumOpi_opiv As Field
        Private _MesVinc_opiv As Field
        Private _ValorVinc_opiv As Field
        Private _DataAlt_opiv As Field

        Public Property Num_opiv() As Field
            Get
                Return _Num_opiv
            End Get
            Set(value As Field)
                _Num_opiv = value
            End Set
        End Property

        Public Property NumOpi_opiv() As Field
            Get
                Return _NumOpi_opiv
            End Get
            Set(value As Field)
                _NumOpi_opiv = value
            End Set
        End Property

        Public Property MesVinc_opiv() As Field
            Get
                Return _MesVinc_opiv
            End Get
            Set(value As Field)
                _MesVinc_opiv = value
            End Set
        End Property

        Public Property ValorVinc_opiv() As Field
            Get
                Return _ValorVinc_opiv
            End Get
            Set(value As Field)
                _ValorVinc_opiv = value
            End Set
        End Property

        Public Property DataAlt_opiv() As Field
            Get
                Return _DataAlt_opiv
            End Get
            Set(value As Field)
                _DataAlt_opiv = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One holder per entity instance, shared by the typed properties and the string properties.
    ''' </summary>
    Private fields As New MyFields()

#Region "Properties"
    ''' <summary>
    ''' Reads and writes the current row's column through GetField. Which row that is depends on the
    ''' recordset's current position.
    ''' </summary>
    Public Overridable Property [Num_opiv] As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.Num_opiv, ColumnNames.Num_opiv))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(Me.GetField(fields.Num_opiv, ColumnNames.Num_opiv), value)
        End Set
    End Property

    Public Overridable Property [NumOpi_opiv] As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumOpi_opiv, ColumnNames.NumOpi_opiv))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(Me.GetField(fields.NumOpi_opiv, ColumnNames.NumOpi_opiv), value)
        End Set
    End Property

    Public Overridable Property [MesVinc_opiv] As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.MesVinc_opiv, ColumnNames.MesVinc_opiv))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(Me.GetField(fields.MesVinc_opiv, ColumnNames.MesVinc_opiv), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorVinc_opiv is read and written as a Double, and its parameter is declared with adDouble.
    ''' </summary>
    Public Overridable Property [ValorVinc_opiv] As Double
        Get
            Return MyBase.GetDouble(Me.GetField(fields.ValorVinc_opiv, ColumnNames.ValorVinc_opiv))
        End Get
        Set(value As Double)
            MyBase.SetDouble(Me.GetField(fields.ValorVinc_opiv, ColumnNames.ValorVinc_opiv), value)
        End Set
    End Property

    Public Overridable Property [DataAlt_opiv] As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.DataAlt_opiv, ColumnNames.DataAlt_opiv))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(Me.GetField(fields.DataAlt_opiv, ColumnNames.DataAlt_opiv), value)
        End Set
    End Property


    ''' <summary>
    ''' String form of the column: a null column reads as String.Empty, and any other value goes
    ''' through GetIntegerAsString.
    ''' </summary>
    Public Overridable Property [s_Num_opiv]() As String
        Get
            If MyBase.IsColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.Num_opiv) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_opiv, ColumnNames.Num_opiv))
            End If

        End Get
        Set(value As String)
            ' In VB, the = operator treats Nothing and "" as equal, so assigning either one sets
            ' the column to null.
            If String.Empty = value Then
                MyBase.SetColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.Num_opiv)
            Else

                ' Non-empty text is converted by SetIntegerAsString and then written through the
                ' typed property, so both setters take the same path to the field.
                Me.[Num_opiv] = MyBase.SetIntegerAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property [s_NumOpi_opiv]() As String
        Get
            If MyBase.IsColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.NumOpi_opiv) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumOpi_opiv, ColumnNames.NumOpi_opiv))
            End If

        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.NumOpi_opiv)
            Else

                Me.[NumOpi_opiv] = MyBase.SetIntegerAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property [s_MesVinc_opiv]() As String
        Get
            If MyBase.IsColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.MesVinc_opiv) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.MesVinc_opiv, ColumnNames.MesVinc_opiv))
            End If

        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.MesVinc_opiv)
            Else

                Me.[MesVinc_opiv] = MyBase.SetDateTimeAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property [s_ValorVinc_opiv]() As String
        Get
            If MyBase.IsColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.ValorVinc_opiv) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.ValorVinc_opiv, ColumnNames.ValorVinc_opiv))
            End If

        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.ValorVinc_opiv)
            Else

                Me.[ValorVinc_opiv] = MyBase.SetDoubleAsString(value)

            End If
        End Set
    End Property

    Public Overridable Property [s_DataAlt_opiv]() As String
        Get
            If MyBase.IsColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.DataAlt_opiv) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataAlt_opiv, ColumnNames.DataAlt_opiv))
            End If

        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(_OrcaPlanInsumoVincMes.ColumnNames.DataAlt_opiv)
            Else

                Me.[DataAlt_opiv] = MyBase.SetDateTimeAsString(value)

            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Wraps ValidaDadosNotNull. Insert, Alter and the Info overload of AddNew call it before they
    ''' touch any data.
    ''' </summary>
    Private Sub ValidaDados(ByVal objOrcaPlanInsumoVincMesInfo As OrcaPlanInsumoVincMesInfo)
        Try
            ValidaDadosNotNull(objOrcaPlanInsumoVincMesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_opiv As Integer)
    End Sub

    ''' <summary>
    ''' Checks only the two date fields. NumOpi_opiv and ValorVinc_opiv are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objOrcaPlanInsumoVincMesInfo As OrcaPlanInsumoVincMesInfo)
        Dim strCampos As String = ""
        Try
            ' A date equal to the value CDate returns for this midnight string counts as missing.
            If objOrcaPlanInsumoVincMesInfo.MesVinc_opiv = CDate("#12:00:00 AM#") Then
                strCampos &= "MesVinc_opiv,"
            End If
            If objOrcaPlanInsumoVincMesInfo.DataAlt_opiv = CDate("#12:00:00 AM#") Then
                strCampos &= "DataAlt_opiv,"
            End If
            ' All failing fields are reported in one exception: with both dates missing, the list
            ' is "MesVinc_opiv,DataAlt_opiv," including the trailing comma.
            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the loaded row that has the same key, or adds a new row when there is none.
    ''' Num_opiv is not copied, so a found row keeps its key.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objOrcaPlanInsumoVincMesInfo As OrcaPlanInsumoVincMesInfo)
        Try
            ValidaDados(objOrcaPlanInsumoVincMesInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objOrcaPlanInsumoVincMesInfo)
                ' The code treats EOF after the lookup as no row with this key, so only then is a
                ' row added. Otherwise the found row becomes the one the setters below write to.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These writes land on whichever row is current after the steps above, either the
            ' found row or the new one.
            Me.NumOpi_opiv = objOrcaPlanInsumoVincMesInfo.NumOpi_opiv
            Me.MesVinc_opiv = objOrcaPlanInsumoVincMesInfo.MesVinc_opiv
            Me.ValorVinc_opiv = objOrcaPlanInsumoVincMesInfo.ValorVinc_opiv
            Me.DataAlt_opiv = objOrcaPlanInsumoVincMesInfo.DataAlt_opiv
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so a missing date stops the insert before the base class is called.
    ''' </summary>
    Public Overloads Function Insert(ByVal objOrcaPlanInsumoVincMesInfo As OrcaPlanInsumoVincMesInfo) As Integer
        Try
            ValidaDados(objOrcaPlanInsumoVincMesInfo)
            MyBase.Insert(objOrcaPlanInsumoVincMesInfo)
            ' Returns whatever Num_opiv the Info object holds once MyBase.Insert has returned.
            Return objOrcaPlanInsumoVincMesInfo.Num_opiv
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same validation as Insert. The update itself is done by the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objOrcaPlanInsumoVincMesInfo As OrcaPlanInsumoVincMesInfo)
        Try
            ValidaDados(objOrcaPlanInsumoVincMesInfo)
            MyBase.Alter(objOrcaPlanInsumoVincMesInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object carrying only the key. The other fields keep their defaults and are
    ''' not validated on this path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_opiv As Integer)
        Try
            ValidaDELETE(Num_opiv)
            Dim objInfo As New OrcaPlanInsumoVincMesInfo()
            objInfo.Num_opiv = Num_opiv
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then removes the same row from the loaded set, so the
    ''' data in memory matches the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objOrcaPlanInsumoVincMesInfo As OrcaPlanInsumoVincMesInfo)
        Try
            ValidaDELETE(objOrcaPlanInsumoVincMesInfo.Num_opiv)
            MyBase.Delete(objOrcaPlanInsumoVincMesInfo)
            ' With nothing loaded, there is no row in memory to remove.
            If MyBase.RowCount <> 0 Then
                ' The position and filter are stored first, because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro below puts them back.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As New OrcaPlanInsumoVincMesInfo()
                objInfo.Num_opiv = objOrcaPlanInsumoVincMesInfo.Num_opiv
                ' The lookup uses a fresh Info object holding only the key, so the caller's object
                ' is not passed to it.
                MyBase.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' Only the current row is deleted and accepted, so other pending changes in
                    ' the view are left alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the row was found, so the caller's position is restored in
                ' both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As OrcaPlanInsumoVincMesInfo
        Dim objInfo As New OrcaPlanInsumoVincMesInfo()
        ' The copy is skipped when EOF or BOF is set, that is, when there is no current
        ' row. In that case the caller gets an info object with default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.Num_opiv = Me.Num_opiv
            objInfo.NumOpi_opiv = Me.NumOpi_opiv
            objInfo.MesVinc_opiv = Me.MesVinc_opiv
            objInfo.ValorVinc_opiv = Me.ValorVinc_opiv
            objInfo.DataAlt_opiv = Me.DataAlt_opiv
        End If
        Return objInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read rather than returning a stored
    ''' object. Every command therefore appends its own Parameter instances.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        ''' <summary>
        ''' The name keeps the "@" prefix. GetInsertCommand strips it to get the column name, and
        ''' AddJoinCondition strips it to get the join key.
        ''' </summary>
        Public Shared ReadOnly Property Num_opiv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_opiv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumOpi_opiv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumOpi_opiv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesVinc_opiv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesVinc_opiv", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorVinc_opiv As Parameter
            Get
                ' Unlike the other four, this parameter is declared with DataTypeEnum.adDouble and
                ' the extra arguments 18 and 6, rather than an SqlDbType with 0.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorVinc_opiv", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_opiv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_opiv", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

End Class
