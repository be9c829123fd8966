' Maps the table named by QuerySource onto a SqlClientEntity row set whose key is
' DataInicioVig_IRDep. Typed column properties read and write the current row through the base
' class field accessors. The Where, Aggregate and Joins properties are each built on first read
' and add conditions to the entity's shared Query. The persistence members build ADO commands from
' one parameter list, check TabIRRFDependenteInfo objects, and pass them to base Insert, Alter and
' Delete. The in-memory row set is also kept in step. AddNew and GetInfoData copy values between
' an info object and the current row.
#Region "Includes"
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
#End Region

#Region "Entity Class"
''' <summary>
''' The entity base for the table. It holds per-instance caches for the where, aggregate and join
''' builders, so each entity instance has its own query state.
''' </summary>
Public MustInherit Class _TabIRRFDependente
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query. Each cached property registers its condition
    ''' only once, until WhereClauseReset clears both the caches and the query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property DataInicioVig_IRDep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioVig_IRDep, Parameters.DataInicioVig_IRDep, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource, so it is tied to
                    ' this table and not to a joined alias.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDesc_IRDep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDesc_IRDep, Parameters.ValorDesc_IRDep, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region	'TearOff's

        ''' <summary>
        ''' The first read calls the tear-off and keeps its result. Later reads return that same
        ''' object without adding another condition, so callers can set its value afterwards.
        ''' </summary>
        Public ReadOnly Property DataInicioVig_IRDep() As WhereParameter
            Get
                If _DataInicioVig_IRDep_W Is Nothing Then
                    _DataInicioVig_IRDep_W = TearOff.DataInicioVig_IRDep
                End If
                Return _DataInicioVig_IRDep_W
            End Get
        End Property

        Public ReadOnly Property ValorDesc_IRDep() As WhereParameter
            Get
                If _ValorDesc_IRDep_W Is Nothing Then
                    _ValorDesc_IRDep_W = TearOff.ValorDesc_IRDep
                End If
                Return _ValorDesc_IRDep_W
            End Get
        End Property

        Private _DataInicioVig_IRDep_W As WhereParameter = Nothing
        Private _ValorDesc_IRDep_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing the caches must go with the flush. Otherwise the cached properties would hand
        ''' back parameters that are no longer in the query and would never register them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _DataInicioVig_IRDep_W = Nothing
            _ValorDesc_IRDep_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class	' End Where Clause

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same pattern as WhereClause, but for aggregate parameters. Tear-off reads
    ''' register a new AggregateParameter each time, and the cached properties register once until
    ''' AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property DataInicioVig_IRDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioVig_IRDep, Parameters.DataInicioVig_IRDep)
                    ' Unlike the where tear-off, no QuerySource is passed here; the parameter is
                    ' added to the entity's Query as it is.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDesc_IRDep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDesc_IRDep, Parameters.ValorDesc_IRDep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property DataInicioVig_IRDep() As AggregateParameter
            Get
                If _DataInicioVig_IRDep_W Is Nothing Then
                    _DataInicioVig_IRDep_W = TearOff.DataInicioVig_IRDep
                End If
                Return _DataInicioVig_IRDep_W
            End Get
        End Property

        Public ReadOnly Property ValorDesc_IRDep() As AggregateParameter
            Get
                If _ValorDesc_IRDep_W Is Nothing Then
                    _ValorDesc_IRDep_W = TearOff.ValorDesc_IRDep
                End If
                Return _ValorDesc_IRDep_W
            End Get
        End Property

        Private _DataInicioVig_IRDep_W As AggregateParameter = Nothing
        Private _ValorDesc_IRDep_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the cached parameters and flushes them from the Query, so the next property read
        ''' registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _DataInicioVig_IRDep_W = Nothing
            _ValorDesc_IRDep_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff

            End Get
        End Property

    End Class	' End Aggregate Clause
#End Region


#Region "ColumnProperties"
    ''' <summary>
    ''' Reads and writes the current row by passing this column's MyFields slot and its name to the
    ''' base GetField. AddNew therefore positions on a row before it assigns this property.
    ''' </summary>
    Public Overridable Property DataInicioVig_IRDep As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicioVig_IRDep, ColumnNames.DataInicioVig_IRDep))
        End Get
        Set(Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicioVig_IRDep, ColumnNames.DataInicioVig_IRDep), Value)
        End Set

    End Property

    Public Overridable Property ValorDesc_IRDep As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorDesc_IRDep, ColumnNames.ValorDesc_IRDep))
        End Get
        Set(Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorDesc_IRDep, ColumnNames.ValorDesc_IRDep), Value)
        End Set

    End Property

    ''' <summary>
    ''' Uses an empty string to mean database null in both directions. A null column reads as an
    ''' empty string, and assigning an empty string calls SetColumnNull. Any other text is converted
    ''' by SetDateTimeAsString and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_DataInicioVig_IRDep As String
        Get
            If Me.IsColumnNull(ColumnNames.DataInicioVig_IRDep) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataInicioVig_IRDep, ColumnNames.DataInicioVig_IRDep))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataInicioVig_IRDep)
            Else
                Me.DataInicioVig_IRDep = Me.SetDateTimeAsString(Value)
            End If
        End Set

    End Property

    ''' <summary>
    ''' Works like s_DataInicioVig_IRDep. A null value reads as an empty string, not as a formatted
    ''' zero, and assigning an empty string nulls the column.
    ''' </summary>
    Public Overridable Property s_ValorDesc_IRDep As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorDesc_IRDep) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(fields.ValorDesc_IRDep, ColumnNames.ValorDesc_IRDep))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValorDesc_IRDep)
            Else
                Me.ValorDesc_IRDep = Me.SetDoubleAsString(Value)
            End If
        End Set

    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Built once per entity and then reused. Its cached parameters therefore stay in the Query
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "QuerySource"

    ''' <summary>
    ''' Derives the column list from the parameter names by stripping "@", and pairs each column
    ''' with a positional "?". With the two parameters from CreateParameters the text becomes INSERT
    ''' INTO [TabIRRFDependente] ([DataInicioVig_IRDep],[ValorDesc_IRDep]) VALUES (?,?). ToString(0,
    ''' Length - 1) drops the trailing comma, which needs at least one parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim FieldsList As New System.Text.StringBuilder
        Dim ParamList As New System.Text.StringBuilder
        Dim item As UAUADODB.Parameter
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        For Each item In cmd.Parameters
            FieldsList.Append("[")
            FieldsList.Append(item.Name.Replace("@", ""))
            FieldsList.Append("],")
            ParamList.Append("?,")
        Next

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, FieldsList.ToString(0, FieldsList.Length - 1), ParamList.ToString(0, ParamList.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' The update text comes from GetSQLUpdate over the same parameter collection. Its columns
    ''' therefore follow the order set in CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim SqlDelete As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, because the DELETE statement filters on the primary
        ' key alone.
        cmd.Parameters.Append(Parameters.DataInicioVig_IRDep)

        ' The text returned by CriaDeclaracaoParametros for the command's parameters is placed
        ' before the DELETE statement. The WHERE text comes from GetWherePrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends fixes the column order for both insert and update. A new column
    ''' must also be added to Parameters, ColumnNames, MyFields and the column properties.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.DataInicioVig_IRDep)
        cmd.Parameters.Append(Parameters.ValorDesc_IRDep)

    End Sub

    ''' <summary>
    ''' Returns a one-element array, so the key is the start date alone. At most one row per
    ''' DataInicioVig_IRDep is expected.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim keys(0) As String
        keys(0) = ColumnNames.DataInicioVig_IRDep
        Return keys
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index. For example, Index 2 rewinds and then
    ''' calls MoveNext twice, which lands on the third row. An Index of zero or less stays on
    ''' the first row. An Index of RowCount or more steps to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= MyBase.RowCount Then
            Rewind()
            Dim i As Integer
            ' With a RowCount of 5 this loop makes four MoveNext calls after Rewind and stops on
            ' the fifth row.
            For i = 0 To RowCount - 2
                MoveNext()
            Next i
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                MoveNext()
            Next i
        End If

    End Sub

#End Region

#Region "Joins"

    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only on the first read. Later reads return
    ''' the same list, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If CObj(_joins) Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "Persistence Overrides"
    ''' <summary>
    ''' AddNew, Insert and Alter all call this check before anything reaches the base class. Throw
    ''' without an argument rethrows with the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTabIRRFDependenteInfo As TabIRRFDependenteInfo)
        Try
            ValidaDadosNotNull(objTabIRRFDependenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal DataInicioVig_IRDep As DateTime)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the names of failing fields into one comma-separated message. It throws a single
    ''' ExceptionValoresInvalidos when the message is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTabIRRFDependenteInfo As TabIRRFDependenteInfo)
        Dim mensagem As String = ""
        Try
            If objTabIRRFDependenteInfo.DataInicioVig_IRDep = "#12:00:00 AM#" Then
                mensagem = mensagem & "DataInicioVig_IRDep,"
            End If
            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded rows. When rows exist, FindByPrimaryKey looks for the key.
    ''' If the view is not at EOF the matching row is overwritten; otherwise a new row is added. An
    ''' empty set always adds a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTabIRRFDependenteInfo As TabIRRFDependenteInfo)
        Try
            ValidaDados(objTabIRRFDependenteInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objTabIRRFDependenteInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments go to whichever row is current, either the match found above or
            ' the row just added.
            Me.DataInicioVig_IRDep = objTabIRRFDependenteInfo.DataInicioVig_IRDep

            Me.ValorDesc_IRDep = objTabIRRFDependenteInfo.ValorDesc_IRDep

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the info object and then passes it unchanged to the base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objTabIRRFDependenteInfo As TabIRRFDependenteInfo)
        Try
            ValidaDados(objTabIRRFDependenteInfo)
            MyBase.Insert(objTabIRRFDependenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the info object the same way before the base Alter uses it.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTabIRRFDependenteInfo As TabIRRFDependenteInfo)
        Try
            ValidaDados(objTabIRRFDependenteInfo)
            MyBase.Alter(objTabIRRFDependenteInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object and hands it to the info overload. Both delete paths
    ''' therefore share the same in-memory cleanup.
    ''' </summary>
    Public Overloads Sub Delete(ByVal DataInicioVig_IRDep As DateTime)
        Try
            ValidaDELETE(DataInicioVig_IRDep)

            Dim objTabIRRFDependenteInfo As New TabIRRFDependenteInfo()

            objTabIRRFDependenteInfo.DataInicioVig_IRDep = DataInicioVig_IRDep

            Me.Delete(objTabIRRFDependenteInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, removes the matching row from the loaded set too, so the view does
    ''' not keep the deleted row. Position and filter are saved and restored around the search
    ''' because FindByPrimaryKey moves the cursor.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTabIRRFDependenteInfo As TabIRRFDependenteInfo)
        Dim objEntity As New TabIRRFDependente()
        Try
            ValidaDELETE(objTabIRRFDependenteInfo.DataInicioVig_IRDep)
            MyBase.Delete(objTabIRRFDependenteInfo)
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                ' Only the key is copied into the lookup object, since FindByPrimaryKey needs
                ' nothing else.
                Dim info As New TabIRRFDependenteInfo()
                info.DataInicioVig_IRDep = objTabIRRFDependenteInfo.DataInicioVig_IRDep

                Me.FindByPrimaryKey(info)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row and then accepts that change on it. The removal
                    ' is then final in the row set and not left pending.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object, the reverse of AddNew(info).
    ''' </summary>
    Public Function GetInfoData() As TabIRRFDependenteInfo

        Dim objTabIRRFDependenteInfo As New TabIRRFDependenteInfo()
        ' The fields are copied only when the cursor is at neither BOF nor EOF, that is, on
        ' a current row. Otherwise the returned object keeps its default values.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
            objTabIRRFDependenteInfo.DataInicioVig_IRDep = Me.DataInicioVig_IRDep
            objTabIRRFDependenteInfo.ValorDesc_IRDep = Me.ValorDesc_IRDep
        End If
        Return objTabIRRFDependenteInfo

    End Function

#End Region

#Region "Stored Procedure Parameters"
    ''' <summary>
    ''' Each property read builds a new ADO parameter, so separate commands never share a parameter
    ''' object. The "@" prefix in each name is what GetInsertCommand and AddJoinCondition strip to
    ''' get the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property DataInicioVig_IRDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicioVig_IRDep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorDesc_IRDep() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDesc_IRDep", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


    End Class
#End Region

    ''' <summary>
    ''' Per-entity field slots that the column properties pass to GetField along with the column
    ''' name.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Sets the table name used in every SQL text built by this class.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.QuerySource = "TabIRRFDependente"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no parameters and returns the result of LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Builds one key parameter, puts its declaration text in front of the SELECT, and adds the key
    ''' condition from GetWherePrimaryKey. It returns the result of LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(DataInicioVig_IRDep As DateTime) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim pkWhere As String = String.Empty
        parametros.Add(Parameters.DataInicioVig_IRDep, DataInicioVig_IRDep)

        Dim sSql As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(parametros, IDictionary))
        sSql = sSql & ("SELECT * FROM [" & Me.QuerySource & "] WHERE ") & pkWhere & GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sSql, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Private _ColumnNames As TabIRRFDependenteColumnNames
    ''' <summary>
    ''' ColumnNames is not COM-visible and exposes only constants. This lazily built ComClass
    ''' instance returns the same names to COM callers.
    ''' </summary>
    Public Function ColumnNamesCOM() As TabIRRFDependenteColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New TabIRRFDependenteColumnNames()
        End If
        Return _ColumnNames
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                _clause = clause
            End Sub

            Public ReadOnly Property DataInicioVig_IRDep() As JoinCondition
                Get
                    Dim joinColumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicioVig_IRDep) Then
                        joinColumn = _clause.JoinConditions(ColumnNames.DataInicioVig_IRDep)
                    Else
                        joinColumn = New JoinCondition(ColumnNames.DataInicioVig_IRDep, Parameters.DataInicioVig_IRDep, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFDependente")
                        _clause.AddJoinCondition(joinColumn)
                    End If
                    Return joinColumn
                End Get
            End Property

            Public ReadOnly Property ValorDesc_IRDep() As JoinCondition
                Get
                    Dim joinColumn As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorDesc_IRDep) Then
                        joinColumn = _clause.JoinConditions(ColumnNames.ValorDesc_IRDep)
                    Else
                        joinColumn = New JoinCondition(ColumnNames.ValorDesc_IRDep, Parameters.ValorDesc_IRDep, "", WhereParameter.Operand.Equal, False, Nothing, "TabIRRFDependente")
                        _clause.AddJoinCondition(joinColumn)
                    End If
                    Return joinColumn
                End Get
            End Property

            Private _clause As JoinParameter

        End Class
#End Region

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Caches the tear-off result. After ClearJoinConditions the cache is empty, so the next
        ''' read finds or creates the condition again.
        ''' </summary>
        Public ReadOnly Property DataInicioVig_IRDep() As JoinCondition
            Get
                If _DataInicioVig_IRDep_J Is Nothing Then
                    _DataInicioVig_IRDep_J = TearOff.DataInicioVig_IRDep
                End If
                Return _DataInicioVig_IRDep_J
            End Get
        End Property

        Public ReadOnly Property ValorDesc_IRDep() As JoinCondition
            Get
                If _ValorDesc_IRDep_J Is Nothing Then
                    _ValorDesc_IRDep_J = TearOff.ValorDesc_IRDep
                End If
                Return _ValorDesc_IRDep_J
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Created on first read around the same JoinParameter, so cached and tear-off reads see
        ''' the same conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the parameter's conditions and this wrapper's cached ones together. Otherwise the
        ''' cached properties would return conditions no longer attached.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _DataInicioVig_IRDep_J = Nothing
            _ValorDesc_IRDep_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As _TabIRRFDependente.JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joinColumn As JoinCondition
            Dim nomeColuna As String

            If FromJoinClause Is Nothing Then
                nomeColuna = ColumnParameter.Name.Replace("@", "")
            Else
                nomeColuna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
                joinColumn = _joinparameter.JoinConditions(nomeColuna)
            Else
                joinColumn = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinColumn)
            End If
            Return joinColumn
        End Function

        Private _DataInicioVig_IRDep_J As JoinCondition = Nothing
        Private _ValorDesc_IRDep_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
    End Class


    <ComClass()>
    Public Class TabIRRFDependenteColumnNames

        Public ReadOnly Property DataInicioVig_IRDep() As String
            Get
                Return ColumnNames.DataInicioVig_IRDep
            End Get
        End Property

        Public ReadOnly Property ValorDesc_IRDep() As String
            Get
                Return ColumnNames.ValorDesc_IRDep
            End Get
        End Property

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Shadows Class ColumnNames
        Public Const DataInicioVig_IRDep As String = "DataInicioVig_IRDep"
        Public Const ValorDesc_IRDep As String = "ValorDesc_IRDep"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column, starting as Nothing, which the column properties pass to
    ''' GetField.
    ''' </summary>
    Private Class MyFields

        Public Property DataInicioVig_IRDep() As UAUADODB.Field

        Public Property ValorDesc_IRDep() As UAUADODB.Field

    End Class

End Class
#End Region
