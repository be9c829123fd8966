' Everything here is compiled only when the COM_INTEROP constant equals "1". It maps the
' VinculoCategoriaWorkFlow table, which has an Integer key Num_vcwf and a Byte column Tipo_vcwf,
' onto the rows loaded into the SqlClientEntity base. It loads those rows with SQL prefixed by a
' parameter declaration, reads and writes the current row through typed and string properties, and
' builds the ADO INSERT, UPDATE and DELETE commands from the Parameters factory. The methods that
' take an info object validate it and then delegate to the base class, and Delete also removes the
' matching row from the loaded set. The nested Where, Aggregate and Join classes add conditions to
' the entity's Query and cache one condition per column until they are reset.
#If (COM_INTEROP = "1") Then
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Abstract entity bound to one table; QuerySource, set in the constructor, is the table name
''' placed in brackets in every SQL string built below.
''' </summary>
Public MustInherit Class _VinculoCategoriaWorkFlow
    Inherits SqlClientEntity
    Public Sub New()
        Me.QuerySource = "VinculoCategoriaWorkFlow"
    End Sub
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub


    ''' <summary>
    ''' Passes Nothing as the parameter list, so SelectSQL runs with no declarations and returns
    ''' whatever rows it selects.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listaParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql(Me.SelectSQL, listaParametros)
    End Function
    Public Overridable Function LoadByPrimaryKey(ByVal Num_vcwf As Integer) As Boolean
        Dim listaParametros As New ListDictionary()
        Dim wheres As String = ""

        ' The key value goes into the list under the @Num_vcwf parameter, so that
        ' CriaDeclaracaoParametros and LoadFromSql can both bind it.
        listaParametros.Add(_VinculoCategoriaWorkFlow.Parameters.Num_vcwf, Num_vcwf)

        Dim sqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        Dim sql As String = sqlParameters & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wheres
        wheres = Me.GetWherePrimaryKey
        sql = sql + wheres

        Return MyBase.LoadFromSql(sql, listaParametros)

    End Function
    ''' <summary>
    ''' Creates the column-name wrapper on first call and returns that same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As VinculoCategoriaWorkFlowColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New VinculoCategoriaWorkFlowColumnNames
        End If
        Return _columnNamesCOM
    End Function

    Public Overridable Property Num_vcwf As Integer
        Get
            ' Reads and writes go through GetField, which is given both the MyFields slot and the
            ' column-name constant for this column.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_vcwf, ColumnNames.Num_vcwf))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_vcwf, ColumnNames.Num_vcwf), Value)
        End Set
    End Property

    Public Overridable Property Tipo_vcwf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_vcwf, ColumnNames.Tipo_vcwf))
        End Get
        Set(Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_vcwf, ColumnNames.Tipo_vcwf), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of the key. A null column reads as String.Empty. For example, a null Num_vcwf
    ''' reads as "", and a stored 5 reads as whatever GetIntegerAsString returns for 5.
    ''' </summary>
    Public Overridable Property s_Num_vcwf As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_vcwf) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_vcwf, ColumnNames.Num_vcwf))
            End If
        End Get
        Set(Value As String)
            ' An empty string sets the column to null instead of converting it. Any other text
            ' goes through SetIntegerAsString and then the typed setter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_vcwf)
            Else
                Me.Num_vcwf = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Tipo_vcwf As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_vcwf) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_vcwf, ColumnNames.Tipo_vcwf))
            End If
        End Get
        Set(Value As String)
            ' Same rule as s_Num_vcwf: "" writes null, and other text is converted by
            ' SetByteAsString and assigned through Tipo_vcwf.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_vcwf)
            Else
                Me.Tipo_vcwf = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created lazily, one per entity, so the cached per-column conditions inside it persist across
    ''' reads.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim CmdNameBuilder As Text.StringBuilder = New Text.StringBuilder()
        Dim sqlParametersBuilder As Text.StringBuilder = New Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters are appended in a fixed order, Num_vcwf then Tipo_vcwf. The column list and
        ' the positional ? markers below follow that order, so the values bind by position.
        Me.CreateParameters(cmd)
        Dim par As Parameter
        For Each par In cmd.Parameters
            CmdNameBuilder.Append("[")
            CmdNameBuilder.Append(par.Name.Replace("@", ""))
            CmdNameBuilder.Append("],")
            sqlParametersBuilder.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from both builders. With the two
        ' parameters, the text becomes INSERT INTO [VinculoCategoriaWorkFlow]
        ' ([Num_vcwf],[Tipo_vcwf]) VALUES (?,?). This relies on CreateParameters adding at least
        ' one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, CmdNameBuilder.ToString(0, CmdNameBuilder.Length - 1), sqlParametersBuilder.ToString(0, sqlParametersBuilder.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The UPDATE text is built by GetSQLUpdate from the same parameter collection that
        ' CreateParameters filled.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlBuilder As Text.StringBuilder = New Text.StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameter is appended, because the DELETE needs nothing but the primary-key
        ' condition.
        cmd.Parameters.Append(Parameters.Num_vcwf)
        ' CommandText starts with the declaration that CriaDeclaracaoParametros builds from the
        ' command's parameters, and the DELETE statement is concatenated after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
        Return cmd
    End Function

    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_VinculoCategoriaWorkFlow.Parameters.Num_vcwf)
        cmd.Parameters.Append(_VinculoCategoriaWorkFlow.Parameters.Tipo_vcwf)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key has a single column, Num_vcwf, and the ColumnNames constant keeps it consistent
        ' with the property and parameter names.
        Return New String() {_VinculoCategoriaWorkFlow.ColumnNames.Num_vcwf}
    End Function

    ''' <summary>
    ''' Moves the base cursor to a row by rewinding and then calling MoveNext repeatedly, so a call
    ''' makes at most RowCount - 1 moves.
    ''' </summary>
    Public Sub Item(Index As Integer)
        Dim iXlow As Integer
        ' Any index at or past the end advances RowCount - 1 times from the rewound position,
        ' the same count that Index = RowCount would give. Zero or a negative index leaves
        ' the first position. For example, Index 3 with 5 rows moves three times, to the
        ' fourth row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For iXlow = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For iXlow = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' On first access, creates the proxy and hands it to Query.SetJoins. Later accesses return
    ''' that same registered proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


    Private Sub ValidaDados(ByVal objVinculoCategoriaWorkFlowInfo As VinculoCategoriaWorkFlowInfo)
        Try

            ' The checks run inside a Try whose Catch rethrows with Throw, which keeps the
            ' original exception and its stack trace.
            ValidaDadosNotNull(objVinculoCategoriaWorkFlowInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_vcwf As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objVinculoCategoriaWorkFlowInfo As VinculoCategoriaWorkFlowInfo)
        Dim strCampos As String = ""
        Try
            If strCampos <> "" Then
                ' The exception is given strCampos as its list of invalid fields.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an in-memory upsert. When rows are loaded, it looks for the info's key and adds a
    ''' row only if the search ends at EOF; if the key is found, the found row stays current and is
    ''' overwritten. With no rows loaded, a new row is always added. Both fields are then copied
    ''' into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVinculoCategoriaWorkFlowInfo As VinculoCategoriaWorkFlowInfo)
        Try
            ValidaDados(objVinculoCategoriaWorkFlowInfo)
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objVinculoCategoriaWorkFlowInfo)
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.Num_vcwf = objVinculoCategoriaWorkFlowInfo.Num_vcwf
            Me.Tipo_vcwf = objVinculoCategoriaWorkFlowInfo.Tipo_vcwf
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objVinculoCategoriaWorkFlowInfo As VinculoCategoriaWorkFlowInfo)
        Try
            ValidaDados(objVinculoCategoriaWorkFlowInfo)
            ' After validation, the info object is passed to the base Insert unchanged.
            MyBase.Insert(objVinculoCategoriaWorkFlowInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objVinculoCategoriaWorkFlowInfo As VinculoCategoriaWorkFlowInfo)
        Try
            ValidaDados(objVinculoCategoriaWorkFlowInfo)
            ' After validation, the info object is passed to the base Alter unchanged.
            MyBase.Alter(objVinculoCategoriaWorkFlowInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object that has only Num_vcwf set, and then deletes through the
    ''' info overload.
    ''' </summary>
    Public Sub Delete(ByVal Num_vcwf As Integer)
        Try
            ValidaDELETE(Num_vcwf)
            Dim objVinculoCategoriaWorkFlowInfo As VinculoCategoriaWorkFlowInfo
            objVinculoCategoriaWorkFlowInfo = New VinculoCategoriaWorkFlowInfo
            objVinculoCategoriaWorkFlowInfo.Num_vcwf = Num_vcwf
            Me.Delete(objVinculoCategoriaWorkFlowInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objVinculoCategoriaWorkFlowInfo As VinculoCategoriaWorkFlowInfo)
        Dim objVinculoCategoriaWorkFlowInfoAntigo As VinculoCategoriaWorkFlow
        objVinculoCategoriaWorkFlowInfoAntigo = New VinculoCategoriaWorkFlow

        Try
            ValidaDELETE(objVinculoCategoriaWorkFlowInfo.Num_vcwf)

            ' The base Delete runs first. The matching loaded row is then removed only if any rows
            ' are loaded.
            MyBase.Delete(objVinculoCategoriaWorkFlowInfo)
            If (MyBase.RowCount <> 0) Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' RestaurarPosicaoFiltro puts them back afterwards. The caller's current row
                ' therefore survives the search.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a new info object holding only the key, so Tipo_vcwf plays no
                ' part in matching.
                Dim objInfoFindByPrimary As New VinculoCategoriaWorkFlowInfo
                objInfoFindByPrimary.Num_vcwf = objVinculoCategoriaWorkFlowInfo.Num_vcwf

                MyBase.FindByPrimaryKey(objInfoFindByPrimary)
                If (Not Me.DefaultView.EOF) Then
                    ' Deletes only the current row, then accepts that change for the current row
                    ' alone, so the loaded set drops the row without keeping a pending change for
                    ' it. If the key is not found, EOF skips this block.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new info object built from the current row, so later changes to the entity don't
    ''' flow into it through these fields.
    ''' </summary>
    Public Function GetInfoData() As VinculoCategoriaWorkFlowInfo
        Dim objRetorno As VinculoCategoriaWorkFlowInfo
        objRetorno = New VinculoCategoriaWorkFlowInfo

        ' Fields are copied only when the view is at neither BOF nor EOF, that is, when there
        ' is a current row. Otherwise the info comes back holding its default values.
        If Not DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objRetorno.Num_vcwf = Num_vcwf
            objRetorno.Tipo_vcwf = Tipo_vcwf
        End If
        Return objRetorno
    End Function

    <ComVisible(False)>
    Class Parameters
        Public Shared ReadOnly Property Num_vcwf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_vcwf", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_vcwf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_vcwf", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
    ''' <summary>
    ''' COM-visible instance properties that return the same strings as the ColumnNames constants,
    ''' because shared constants are not reachable through a COM class interface.
    ''' </summary>
    <ComClass()>
    Public Class VinculoCategoriaWorkFlowColumnNames
        Public ReadOnly Property Num_vcwf As String
            Get
                Return ColumnNames.Num_vcwf
            End Get
        End Property
        Public ReadOnly Property Tipo_vcwf As String
            Get
                Return ColumnNames.Tipo_vcwf
            End Get
        End Property
    End Class
    <ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' These strings are used as column names in GetField, as keys for null checks and
        ''' primary-key lookups, and as where, aggregate and join condition names.
        ''' </summary>
        Public Const Num_vcwf As String = "Num_vcwf"
        Public Const Tipo_vcwf As String = "Tipo_vcwf"

    End Class
    ''' <summary>
    ''' Holds one ADO Field slot per column. The instance in fields is passed to GetField with every
    ''' property read or write.
    ''' </summary>
    Private Class MyFields
        Public Sub New()
        End Sub
        Public Property Num_vcwf As UAUADODB.Field
        Public Property Tipo_vcwf As UAUADODB.Field

    End Class
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it, so later reads
        ''' return the same WhereParameter instead of adding duplicates.
        ''' </summary>
        Public ReadOnly Property Num_vcwf() As WhereParameter
            Get
                If _Num_vcwf_W Is Nothing Then
                    _Num_vcwf_W = TearOff.Num_vcwf()
                End If
                Return _Num_vcwf_W
            End Get
        End Property

        Public ReadOnly Property Tipo_vcwf() As WhereParameter
            Get
                If _Tipo_vcwf_W Is Nothing Then
                    _Tipo_vcwf_W = TearOff.Tipo_vcwf()
                End If
                Return _Tipo_vcwf_W
            End Get
        End Property

        Dim _Num_vcwf_W As WhereParameter = Nothing
        Dim _Tipo_vcwf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both cached conditions and flushes the query's where parameters. After that, the
        ''' next read of a column property registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_vcwf_W = Nothing
            _Tipo_vcwf_W = Nothing
            Me._entity.Query.FlushWhereParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read builds a new equality condition and adds it to the query under the
            ''' entity's QuerySource. Reading it twice therefore adds two conditions on Num_vcwf,
            ''' which the cached WhereClause property avoids.
            ''' </summary>
            Public ReadOnly Property Num_vcwf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vcwf, _VinculoCategoriaWorkFlow.Parameters.Num_vcwf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_vcwf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_vcwf, _VinculoCategoriaWorkFlow.Parameters.Tipo_vcwf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
    End Class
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

        ''' <summary>
        ''' Same caching as WhereClause: the first read adds one aggregate parameter and later reads
        ''' reuse it until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_vcwf() As AggregateParameter
            Get
                If _Num_vcwf_W Is Nothing Then
                    _Num_vcwf_W = TearOff.Num_vcwf()
                End If
                Return _Num_vcwf_W
            End Get
        End Property

        Public ReadOnly Property Tipo_vcwf() As AggregateParameter
            Get
                If _Tipo_vcwf_W Is Nothing Then
                    _Tipo_vcwf_W = TearOff.Tipo_vcwf()
                End If
                Return _Tipo_vcwf_W
            End Get
        End Property

        Private _Num_vcwf_W As AggregateParameter = Nothing
        Private _Tipo_vcwf_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            _Num_vcwf_W = Nothing
            _Tipo_vcwf_W = Nothing
            ' Resets the caches and flushes the query's aggregate parameters, so the next read of
            ' a column property adds a fresh one.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_vcwf() As AggregateParameter
                Get
                    ' Each read adds a new aggregate parameter to the query. Unlike the where
                    ' tear-off, it is added without a query source.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vcwf, _VinculoCategoriaWorkFlow.Parameters.Num_vcwf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_vcwf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_vcwf, _VinculoCategoriaWorkFlow.Parameters.Tipo_vcwf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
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


        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join conditions and also the cached condition references. Without that, the
        ''' properties would keep returning conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_vcwf_J = Nothing
            Me._Tipo_vcwf_J = Nothing
        End Sub

        ''' <summary>
        ''' The key is the column name without "@" when FromJoinClause is Nothing, for example
        ''' "Num_vcwf". Otherwise it is bracketed with the other clause's alias, for example
        ''' "[alias].[Num_vcwf]". An existing key returns the stored condition, and the Operand
        ''' argument is ignored in that case.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,
                                         ByVal ColumnParameter As Parameter,
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim JoinConditionKey As String
            If FromJoinClause Is Nothing Then
                JoinConditionKey = ColumnParameter.Name.Replace("@", "")
            Else
                JoinConditionKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim JConditions As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(JoinConditionKey) Then
                JConditions = _joinparameter.JoinConditions(JoinConditionKey)
            Else
                JConditions = New JoinCondition(JoinConditionKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JConditions)
            End If
            Return JConditions
        End Function

        ' ###### ALL FIELDS FROM [VinculoCategoriaWorkFlow] ######

        Public ReadOnly Property Num_vcwf() As JoinCondition
            Get
                ' Cached per JoinClause instance. The TearOff lookup below also reuses an entry
                ' already in the JoinParameter, so the condition is not duplicated.
                If _Num_vcwf_J Is Nothing Then
                    _Num_vcwf_J = TearOff.Num_vcwf
                End If
                Return _Num_vcwf_J
            End Get
        End Property

        Public ReadOnly Property Tipo_vcwf() As JoinCondition
            Get
                If _Tipo_vcwf_J Is Nothing Then
                    _Tipo_vcwf_J = TearOff.Tipo_vcwf
                End If
                Return _Tipo_vcwf_J
            End Get
        End Property

        Private _Num_vcwf_J As JoinCondition = Nothing
        Private _Tipo_vcwf_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_vcwf() As JoinCondition
                Get
                    ' Looks up the unqualified key "Num_vcwf", the same key AddJoinCondition
                    ' builds when FromJoinClause is Nothing, so both paths share one entry.
                    If (_clause.JoinConditions.ContainsKey("Num_vcwf")) Then
                        Return _clause.JoinConditions("Num_vcwf")
                    End If
                    Dim nj As JoinCondition = New JoinCondition("Num_vcwf", _VinculoCategoriaWorkFlow.Parameters.Num_vcwf, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoCategoriaWorkFlow")
                    _clause.AddJoinCondition(nj)
                    Return nj
                End Get
            End Property

            Public ReadOnly Property Tipo_vcwf() As JoinCondition
                Get
                    ' Returns the existing "Tipo_vcwf" entry if there is one. Otherwise it creates
                    ' an equality condition, registers it on the JoinParameter and returns it.
                    If (_clause.JoinConditions.ContainsKey("Tipo_vcwf")) Then
                        Return _clause.JoinConditions("Tipo_vcwf")
                    End If
                    Dim nj As JoinCondition = New JoinCondition("Tipo_vcwf", _VinculoCategoriaWorkFlow.Parameters.Tipo_vcwf, "", WhereParameter.Operand.Equal, False, Nothing, "VinculoCategoriaWorkFlow")
                    _clause.AddJoinCondition(nj)
                    Return nj
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

    End Class
    ' QUANDO A CLÁUSULA [FROM] POSSUI APELIDO É GERADO UM ACESSO DE LEITURA QUE RETORNA UMA INSTANCIA DA CLASSE [JOINCLAUSE] 
    ' SOBRE A CONDIÇAO INFORMADA
    <ComVisible(False)>
    Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause, so cached conditions in
        ''' one wrapper are not seen by the next. An alias that is not in the list returns Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These clause and proxy fields are created lazily by the Where, Aggregate and Joins
    ''' properties. Each stays Nothing until its property is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created with the entity, so GetField always receives a non-null MyFields instance.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private _columnNamesCOM As VinculoCategoriaWorkFlowColumnNames
End Class

#End If
