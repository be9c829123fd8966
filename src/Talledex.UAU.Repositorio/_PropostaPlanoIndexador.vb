' Maps the PropostaPlanoIndexador table, keyed on four columns, onto an ADO recordset entity and
' builds its SQL. The Where, Aggregate and Joins accessors create their clause objects on first
' use and register conditions on the shared Query object. The insert, update and delete builders
' all draw their ADO parameters from the Parameters class, so column order and names stay
' consistent between commands. The Info-based AddNew, Insert, Alter and Delete methods validate
' their input, call the base entity, and keep the rows held in memory in step. Typed and string
' column properties read and write the current row through the base accessors.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

Imports UAUADODB


''' <summary>
''' Table entity whose QuerySource, set in the constructor, names the table used by every SQL string
''' and where registration below.
''' </summary>
Public MustInherit Class _PropostaPlanoIndexador
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Per-instance holder of the Field slots, passed with each column name to the base GetField
    ''' lookup in the column properties.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource must be set before any command, load or where parameter is built, because all of
    ''' them read it.
    ''' </summary>
    Public Sub New()

        Me.QuerySource = "PropostaPlanoIndexador"

    End Sub

#Region "Where Clause"
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' The WhereClause is created on first access and reused, so its cached parameters persist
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

#Region "WhereClause"

    ''' <summary>
    ''' Exposes one lazily registered equality condition per key column on the owning entity's
    ''' Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

        ''' <summary>
        ''' The TearOff object is created once per clause and holds only a back reference to the
        ''' clause.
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
        ''' Unlike the cached properties on WhereClause, each property here builds a new
        ''' WhereParameter and registers it on every read, so reading NumProp_ppi twice adds two
        ''' conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)

                Me._clause = clause

            End Sub

            Public ReadOnly Property NumProp_ppi() As WhereParameter
                Get
                    ' Every condition starts with the Equal operand and is registered under the
                    ' entity's QuerySource before being returned for the caller to set.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProp_ppi, Parameters.NumProp_ppi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_ppi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_ppi, Parameters.Data_ppi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GrupoIdx_ppi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GrupoIdx_ppi, Parameters.GrupoIdx_ppi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIdx_ppi() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIdx_ppi, Parameters.CodIdx_ppi, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause

        End Class

        Private _tearOff As TearOffWhereParameter = Nothing

        ''' <summary>
        ''' Reads through TearOff only while the cache is Nothing, so repeated reads return the same
        ''' registered parameter instead of adding duplicates.
        ''' </summary>
        Public ReadOnly Property NumProp_ppi() As WhereParameter

            Get

                If _NumProp_ppi_W Is Nothing Then

                    _NumProp_ppi_W = TearOff.NumProp_ppi

                End If

                Return _NumProp_ppi_W

            End Get

        End Property

        Public ReadOnly Property Data_ppi() As WhereParameter

            Get

                If _Data_ppi_W Is Nothing Then

                    _Data_ppi_W = TearOff.Data_ppi

                End If

                Return _Data_ppi_W

            End Get

        End Property

        Public ReadOnly Property GrupoIdx_ppi() As WhereParameter

            Get

                If _GrupoIdx_ppi_W Is Nothing Then

                    _GrupoIdx_ppi_W = TearOff.GrupoIdx_ppi

                End If

                Return _GrupoIdx_ppi_W

            End Get

        End Property

        Public ReadOnly Property CodIdx_ppi() As WhereParameter

            Get

                If _CodIdx_ppi_W Is Nothing Then

                    _CodIdx_ppi_W = TearOff.CodIdx_ppi

                End If

                Return _CodIdx_ppi_W

            End Get

        End Property

#Region "Where Parameters"

        Private _NumProp_ppi_W As WhereParameter = Nothing
        Private _Data_ppi_W As WhereParameter = Nothing
        Private _GrupoIdx_ppi_W As WhereParameter = Nothing
        Private _CodIdx_ppi_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together; clearing only
        ''' one of them would leave cached parameters that are no longer registered, or registered
        ''' ones no cache knows about.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumProp_ppi_W = Nothing
            _Data_ppi_W = Nothing
            _GrupoIdx_ppi_W = Nothing
            _CodIdx_ppi_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub
#End Region

        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class
#End Region 'WhereClause

#End Region 'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Built on first use and kept for the entity's lifetime, the same way Where is.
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

#Region "AggregateClause"

    ''' <summary>
    ''' Mirrors WhereClause for aggregates: TearOff registers a new AggregateParameter on each read,
    ''' while the named properties cache the first one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)

                Me._clause = clause

            End Sub

            Public ReadOnly Property NumProp_ppi() As AggregateParameter
                Get
                    ' Aggregate parameters are added to the Query without a table name, unlike
                    ' where parameters.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProp_ppi, Parameters.NumProp_ppi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_ppi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_ppi, Parameters.Data_ppi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GrupoIdx_ppi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoIdx_ppi, Parameters.GrupoIdx_ppi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIdx_ppi() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIdx_ppi, Parameters.CodIdx_ppi)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause

        End Class

        Private _tearOff As TearOffAggregateParameter = Nothing

        ''' <summary>
        ''' The first read registers the parameter through TearOff, and later reads return that
        ''' cached instance until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property NumProp_ppi() As AggregateParameter

            Get

                If _NumProp_ppi_W Is Nothing Then

                    _NumProp_ppi_W = TearOff.NumProp_ppi

                End If

                Return _NumProp_ppi_W

            End Get

        End Property

        Public ReadOnly Property Data_ppi() As AggregateParameter

            Get

                If _Data_ppi_W Is Nothing Then

                    _Data_ppi_W = TearOff.Data_ppi

                End If

                Return _Data_ppi_W

            End Get

        End Property

        Public ReadOnly Property GrupoIdx_ppi() As AggregateParameter

            Get

                If _GrupoIdx_ppi_W Is Nothing Then

                    _GrupoIdx_ppi_W = TearOff.GrupoIdx_ppi

                End If

                Return _GrupoIdx_ppi_W

            End Get

        End Property

        Public ReadOnly Property CodIdx_ppi() As AggregateParameter

            Get

                If _CodIdx_ppi_W Is Nothing Then

                    _CodIdx_ppi_W = TearOff.CodIdx_ppi

                End If

                Return _CodIdx_ppi_W

            End Get

        End Property

#Region "Aggregate Parameters"

        Private _NumProp_ppi_W As AggregateParameter = Nothing
        Private _Data_ppi_W As AggregateParameter = Nothing
        Private _GrupoIdx_ppi_W As AggregateParameter = Nothing
        Private _CodIdx_ppi_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached aggregate parameters and flushes them from the Query, so the next
        ''' property read registers a fresh one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumProp_ppi_W = Nothing
            _Data_ppi_W = Nothing
            _GrupoIdx_ppi_W = Nothing
            _CodIdx_ppi_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

#End Region

        Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class

#End Region 'Aggregate Clause

#End Region

#Region "Insert"


    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Column list and placeholders come from one loop over the same parameter collection, so the
    ''' positional "?" markers always line up with the bracketed column names.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim cols As New System.Text.StringBuilder()
        Dim vals As New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The column name is the parameter name without "@"; for example "@CodIdx_ppi" becomes
        ' "[CodIdx_ppi],".
        For Each p As UAUADODB.Parameter In cmd.Parameters
            cols.Append("[")
            cols.Append(p.Name.Replace("@", ""))
            cols.Append("],")

            vals.Append("?,")

        Next


        ' ToString(0, Length - 1) trims the trailing comma. With the four key parameters this
        ' yields INSERT INTO [PropostaPlanoIndexador]
        ' ([NumProp_ppi],[Data_ppi],[GrupoIdx_ppi],[CodIdx_ppi]) VALUES (?,?,?,?). The trim needs
        ' at least one parameter, or the length passed would be -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1))

        Return cmd

    End Function


    ' INSERT Method
    Private Sub CreateParameters(ByVal cmd As Command)


        ' The append order NumProp, Data, GrupoIdx, CodIdx sets the column and placeholder order
        ' in the insert, and the parameter collection handed to GetSQLUpdate.
        cmd.Parameters.Append(Parameters.NumProp_ppi)

        cmd.Parameters.Append(Parameters.Data_ppi)

        cmd.Parameters.Append(Parameters.GrupoIdx_ppi)

        cmd.Parameters.Append(Parameters.CodIdx_ppi)

    End Sub

#End Region

#Region "Update"


    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The update text is produced by the base GetSQLUpdate from the same four parameters that
        ' CreateParameters appended.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)


        Return cmd

    End Function

#End Region

#Region "Delete"


    ''' <summary>
    ''' The four key parameters are appended first, because the declaration text built from cmd at
    ''' the next step is generated from them.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim colunas As New System.Text.StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumProp_ppi)
        cmd.Parameters.Append(Parameters.Data_ppi)
        cmd.Parameters.Append(Parameters.GrupoIdx_ppi)
        cmd.Parameters.Append(Parameters.CodIdx_ppi)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after the declarations, and its condition comes from
        ' GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function

#End Region

#Region "PrimaryKey"


    ''' <summary>
    ''' The key names are listed alphabetically, which differs from the NumProp-first order used
    ''' when appending parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()


        Return New String() {"CodIdx_ppi",
                "Data_ppi",
                "GrupoIdx_ppi",
                "NumProp_ppi"}
    End Function



#End Region

    ' Retorna o elemento na posição "Index"
    Public Sub Item(ByVal Index As Integer)

        ' Positions the current row by rewinding and stepping forward. For example, with RowCount
        ' 5 and Index 7, the loop runs i = 0 to 3 and stops on the fifth row. With RowCount 0, any
        ' Index of 0 or more takes this branch and only rewinds, since 0 To -2 runs no iterations.
        If (Index >= Me.RowCount) Then 'Se a posição solicitada for maior que o maior elemento, então posiciona no último

            Dim i As Integer

            Rewind()

            ' This advances RowCount - 1 times from the start. It is used for any Index
            ' at or beyond RowCount.
            For i = 0 To Me.RowCount - 2

                MoveNext()

            Next i

        ElseIf (Index <= 0) Then 'Se a posição solicitada for menor que o zero, então posiciona no início

            ' Zero and negative indexes both leave the view on the first row.
            Rewind()

        Else

            Dim i As Integer

            Rewind()

            ' Index is zero-based: Index 2 calls MoveNext twice, reaching the third row.
            For i = 0 To Index - 1

                MoveNext()

            Next i
        End If
    End Sub

#Region "Joins"
    ''' <summary>
    ''' On first access the proxy is created and handed to Query.SetJoins once, so later reads
    ''' return the same registered list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy

        Get

            If _joins Is Nothing Then
                _joins = New JoinsProxy

                Me.Query.SetJoins(_joins)

            End If

            Return _joins

        End Get

    End Property

    Private _joins As JoinsProxy = Nothing

#Region "JoinClause"

    ''' <summary>
    ''' Wraps an existing JoinParameter. Its cached conditions live only as long as this wrapper,
    ''' while the conditions themselves are stored in the JoinParameter's dictionary.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub


        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub


        ''' <summary>
        ''' Clears the dictionary and the four cached conditions together, so a later property read
        ''' creates and registers a new condition instead of returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _NumProp_ppi_J = Nothing
            _Data_ppi_J = Nothing
            _GrupoIdx_ppi_J = Nothing
            _CodIdx_ppi_J = Nothing

        End Sub


        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub

        ''' <summary>
        ''' Returns the condition for the column key, creating and registering it only if the key is
        ''' absent. When the key already exists, the stored condition comes back unchanged and the
        ''' Operand argument has no effect.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,
                                          Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim joinCondig As JoinCondition = Nothing
            Dim columnName As String

            ' With no source clause the key is the bare column name; with one, it is qualified by
            ' that clause's alias. For example, alias "P" and "@NumProp_ppi" give
            ' "[P].[NumProp_ppi]".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then

                joinCondig = Me._joinparameter.JoinConditions(columnName)

            Else

                ' New conditions are created with the given operand.
                joinCondig = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                Me._joinparameter.AddJoinCondition(joinCondig)

            End If

            Return joinCondig

        End Function

        ''' <summary>
        ''' Built once per JoinClause around the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter

            Get

                If _tearOff Is Nothing Then

                    _tearOff = New TearOffJoinParameter(_joinparameter)

                End If

                Return _tearOff

            End Get

        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)

                Me._clause = clause

            End Sub

            ''' <summary>
            ''' Looks up the condition by column name first, so every wrapper over the same
            ''' JoinParameter shares a single condition per column.
            ''' </summary>
            Public ReadOnly Property NumProp_ppi() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProp_ppi) Then
                        cond = _clause.JoinConditions(ColumnNames.NumProp_ppi)
                    Else
                        ' New conditions default to Equal and carry the table name
                        ' PropostaPlanoIndexador.
                        cond = New JoinCondition(ColumnNames.NumProp_ppi, Parameters.NumProp_ppi, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaPlanoIndexador")
                        _clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property Data_ppi() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Data_ppi) Then
                        cond = _clause.JoinConditions(ColumnNames.Data_ppi)
                    Else
                        cond = New JoinCondition(ColumnNames.Data_ppi, Parameters.Data_ppi, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaPlanoIndexador")
                        _clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property GrupoIdx_ppi() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.GrupoIdx_ppi) Then
                        cond = _clause.JoinConditions(ColumnNames.GrupoIdx_ppi)
                    Else
                        cond = New JoinCondition(ColumnNames.GrupoIdx_ppi, Parameters.GrupoIdx_ppi, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaPlanoIndexador")
                        _clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Public ReadOnly Property CodIdx_ppi() As JoinCondition
                Get
                    Dim cond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodIdx_ppi) Then
                        cond = _clause.JoinConditions(ColumnNames.CodIdx_ppi)
                    Else
                        cond = New JoinCondition(ColumnNames.CodIdx_ppi, Parameters.CodIdx_ppi, "", WhereParameter.Operand.Equal, False, Nothing, "PropostaPlanoIndexador")
                        _clause.AddJoinCondition(cond)
                    End If
                    Return cond
                End Get
            End Property

            Private _clause As JoinParameter

        End Class

        Private _tearOff As TearOffJoinParameter = Nothing

        ''' <summary>
        ''' Caches the first condition obtained through TearOff, so further reads skip the
        ''' dictionary lookup for this wrapper.
        ''' </summary>
        Public ReadOnly Property NumProp_ppi() As JoinCondition

            Get

                If _NumProp_ppi_J Is Nothing Then

                    _NumProp_ppi_J = TearOff.NumProp_ppi

                End If

                Return _NumProp_ppi_J

            End Get

        End Property

        Public ReadOnly Property Data_ppi() As JoinCondition

            Get

                If _Data_ppi_J Is Nothing Then

                    _Data_ppi_J = TearOff.Data_ppi

                End If

                Return _Data_ppi_J

            End Get

        End Property

        Public ReadOnly Property GrupoIdx_ppi() As JoinCondition

            Get

                If _GrupoIdx_ppi_J Is Nothing Then

                    _GrupoIdx_ppi_J = TearOff.GrupoIdx_ppi

                End If

                Return _GrupoIdx_ppi_J

            End Get

        End Property

        Public ReadOnly Property CodIdx_ppi() As JoinCondition

            Get

                If _CodIdx_ppi_J Is Nothing Then

                    _CodIdx_ppi_J = TearOff.CodIdx_ppi

                End If

                Return _CodIdx_ppi_J

            End Get

        End Property

        Private _NumProp_ppi_J As JoinCondition = Nothing
        Private _Data_ppi_J As JoinCondition = Nothing
        Private _GrupoIdx_ppi_J As JoinCondition = Nothing
        Private _CodIdx_ppi_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter

    End Class


#End Region

#End Region

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

#Region "Join Accessors"
        ''' <summary>
        ''' Each read builds a new JoinClause around the stored JoinParameter for the alias, so
        ''' wrappers are not reused between reads.
        ''' </summary>
        Default Public ReadOnly Property [PropostaPlanoIndexador](ByVal JoinedAlias As String) As JoinClause

            Get

                If Me.Contains(JoinedAlias) Then

                    ' retorna o ja existente
                    Return New JoinClause(Me.Item(JoinedAlias))

                Else

                    ' An alias that was never added returns Nothing rather than creating a join,
                    ' so callers must check the result.
                    Return Nothing

                End If

            End Get

        End Property
#End Region

    End Class


#Region "Rotinas Valida/Add"
    ''' <summary>
    ''' Validation currently consists of the not-null check; the Catch rethrows the exception
    ''' unchanged with Throw.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPropostaPlanoIndexadorInfo As PropostaPlanoIndexadorInfo)

        Try

            ValidaDadosNotNull(objPropostaPlanoIndexadorInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodIdx_ppi As String, ByVal Data_ppi As Date, ByVal GrupoIdx_ppi As Int16, ByVal NumProp_ppi As Int32)

    End Sub

    ''' <summary>
    ''' Collects the name of each missing required field into one comma-terminated message, then
    ''' throws once, so a caller sees every missing field in a single exception.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPropostaPlanoIndexadorInfo As PropostaPlanoIndexadorInfo)

        Dim stringMensagem As String = ""

        Try
            If objPropostaPlanoIndexadorInfo.Data_ppi = "#12:00:00 AM#" Then
                stringMensagem += "Data_ppi,"
            End If

            ' Only Nothing counts as missing here; an empty CodIdx_ppi string passes this check.
            If objPropostaPlanoIndexadorInfo.CodIdx_ppi Is Nothing Then
                stringMensagem += "CodIdx_ppi,"
            End If

            If stringMensagem <> "" Then
                ' Thrown only when at least one field name was collected.
                Throw New ExceptionValoresInvalidos("", stringMensagem)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates first, so an invalid Info throws before any row is added or changed.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaPlanoIndexadorInfo As PropostaPlanoIndexadorInfo)

        Try

            ValidaDados(objPropostaPlanoIndexadorInfo)

            ' With rows loaded, the key is looked up before adding, so a key that is already
            ' present reuses its row instead of creating a duplicate.
            If Not Me.RowCount = 0 Then

                MyBase.FindByPrimaryKey(objPropostaPlanoIndexadorInfo)

                ' After the lookup, EOF means no match. Otherwise no row is added, and the setters
                ' below write onto the row the view is then positioned on.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These setters write into whichever row is current at this point, either the new row
            ' or the matched one.
            NumProp_ppi = objPropostaPlanoIndexadorInfo.NumProp_ppi
            Data_ppi = objPropostaPlanoIndexadorInfo.Data_ppi
            GrupoIdx_ppi = objPropostaPlanoIndexadorInfo.GrupoIdx_ppi
            CodIdx_ppi = objPropostaPlanoIndexadorInfo.CodIdx_ppi

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing the Info to the base Insert, so invalid data never reaches it.
    ''' </summary>
    Public Sub Insert(ByVal objPropostaPlanoIndexadorInfo As PropostaPlanoIndexadorInfo)

        Try

            ValidaDados(objPropostaPlanoIndexadorInfo)

            MyBase.Insert(objPropostaPlanoIndexadorInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validation, then the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objPropostaPlanoIndexadorInfo As PropostaPlanoIndexadorInfo)

        Try

            ValidaDados(objPropostaPlanoIndexadorInfo)

            MyBase.Alter(objPropostaPlanoIndexadorInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Packs the four key values into an Info and forwards to the Info overload, which does the
    ''' database and in-memory deletion.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodIdx_ppi As String, ByVal Data_ppi As Date, ByVal GrupoIdx_ppi As Int16, ByVal NumProp_ppi As Int32)

        Try

            ValidaDELETE(CodIdx_ppi, Data_ppi, GrupoIdx_ppi, NumProp_ppi)

            Delete(New PropostaPlanoIndexadorInfo With {.NumProp_ppi = NumProp_ppi, .Data_ppi = Data_ppi, .GrupoIdx_ppi = GrupoIdx_ppi, .CodIdx_ppi = CodIdx_ppi})

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the rows held in this entity
    ''' so the local view matches.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPropostaPlanoIndexadorInfo As PropostaPlanoIndexadorInfo)

        Dim objPropostaPlanoIndexador As New PropostaPlanoIndexador

        Try

            ValidaDELETE(objPropostaPlanoIndexadorInfo.CodIdx_ppi, objPropostaPlanoIndexadorInfo.Data_ppi, objPropostaPlanoIndexadorInfo.GrupoIdx_ppi, objPropostaPlanoIndexadorInfo.NumProp_ppi)

            MyBase.Delete(objPropostaPlanoIndexadorInfo)

            ' The in-memory cleanup runs only when rows are loaded.
            If Not Me.RowCount = 0 Then

                ' The position and filter are saved first because FindByPrimaryKey moves the view;
                ' RestaurarPosicaoFiltro puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                MyBase.FindByPrimaryKey(New PropostaPlanoIndexadorInfo With {.NumProp_ppi = objPropostaPlanoIndexadorInfo.NumProp_ppi, .Data_ppi = objPropostaPlanoIndexadorInfo.Data_ppi, .GrupoIdx_ppi = objPropostaPlanoIndexadorInfo.GrupoIdx_ppi, .CodIdx_ppi = objPropostaPlanoIndexadorInfo.CodIdx_ppi})

                If Not Me.DefaultView.EOF Then
                    ' Only the matched current row is deleted locally, and AcceptChanges on that
                    ' row alone keeps it from being sent again as a pending change.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As PropostaPlanoIndexadorInfo

        Dim objPropostaPlanoIndexadorInfo As New PropostaPlanoIndexadorInfo

        ' Fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise a new, unfilled info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objPropostaPlanoIndexadorInfo.NumProp_ppi = Me.NumProp_ppi
            objPropostaPlanoIndexadorInfo.Data_ppi = Me.Data_ppi
            objPropostaPlanoIndexadorInfo.GrupoIdx_ppi = Me.GrupoIdx_ppi
            objPropostaPlanoIndexadorInfo.CodIdx_ppi = Me.CodIdx_ppi

        End If

        Return objPropostaPlanoIndexadorInfo

    End Function
#End Region


#Region "Column Properties"

    ' @NumProp_ppi datatype=int primary-key;not-null=True;table=PropostaPlanoIndexador
    Public Overridable Property NumProp_ppi As Integer
        Get
            ' Each column accessor passes its MyFields slot and column name to GetField, then
            ' converts through the typed base getter and setter.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProp_ppi, ColumnNames.NumProp_ppi))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProp_ppi, ColumnNames.NumProp_ppi), value)
        End Set
    End Property

    ' @Data_ppi datatype=datetime primary-key;not-null=True;table=PropostaPlanoIndexador
    Public Overridable Property Data_ppi As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Data_ppi, ColumnNames.Data_ppi))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_ppi, ColumnNames.Data_ppi), value)
        End Set
    End Property

    ' @GrupoIdx_ppi datatype=smallint primary-key;not-null=True;table=PropostaPlanoIndexador
    Public Overridable Property GrupoIdx_ppi As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.GrupoIdx_ppi, ColumnNames.GrupoIdx_ppi))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.GrupoIdx_ppi, ColumnNames.GrupoIdx_ppi), value)
        End Set
    End Property

    ' @CodIdx_ppi datatype=char primary-key;not-null=True;table=PropostaPlanoIndexador
    Public Overridable Property CodIdx_ppi As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIdx_ppi, ColumnNames.CodIdx_ppi))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIdx_ppi, ColumnNames.CodIdx_ppi), value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String view of the column: a null column reads as String.Empty.
    ''' </summary>
    Public Overridable Property s_NumProp_ppi As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProp_ppi) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProp_ppi, ColumnNames.NumProp_ppi))
            End If
        End Get
        Set(ByVal value As String)
            ' VB's string = treats Nothing as equal to String.Empty, so assigning either one sets
            ' the column to null. Any other text, such as "42", is converted by SetIntegerAsString
            ' and stored through the typed setter.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProp_ppi)
            Else
                Me.NumProp_ppi = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Data_ppi As String
        Get
            If Me.IsColumnNull(ColumnNames.Data_ppi) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_ppi, ColumnNames.Data_ppi))
            End If
        End Get
        Set(ByVal value As String)
            ' Empty or Nothing nulls the date column; other text is parsed by SetDateTimeAsString
            ' before assignment.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Data_ppi)
            Else
                Me.Data_ppi = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_GrupoIdx_ppi As String
        Get
            If Me.IsColumnNull(ColumnNames.GrupoIdx_ppi) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.GrupoIdx_ppi, ColumnNames.GrupoIdx_ppi))
            End If
        End Get
        Set(ByVal value As String)
            ' Empty or Nothing nulls the column; other text goes through SetShortAsString into the
            ' Int16 setter.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.GrupoIdx_ppi)
            Else
                Me.GrupoIdx_ppi = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodIdx_ppi As String
        Get
            If Me.IsColumnNull(ColumnNames.CodIdx_ppi) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIdx_ppi, ColumnNames.CodIdx_ppi))
            End If
        End Get
        Set(ByVal value As String)
            ' Empty or Nothing nulls the column; other text passes through SetStringAsString
            ' before assignment.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodIdx_ppi)
            Else
                Me.CodIdx_ppi = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Loads every row of the table and returns the Boolean result of the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

        ' Nothing para parms indica que a hashtable de SqlParameters deve ser criada por esse metodo internamente

    End Function

    ''' <summary>
    ''' Loads the row or rows matching all four key values through a parameterized SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodIdx_ppi As String, ByVal Data_ppi As DateTime, ByVal GrupoIdx_ppi As Int16, ByVal NumProp_ppi As Int32) As Boolean


        Dim parms As ListDictionary = New ListDictionary()

        Dim wherePrimaryKey As String = ""

        ' Parameter values are added in the same NumProp, Data, GrupoIdx, CodIdx order used by the
        ' insert and delete commands.
        parms.Add(Parameters.NumProp_ppi, NumProp_ppi)

        parms.Add(Parameters.Data_ppi, Data_ppi)

        parms.Add(Parameters.GrupoIdx_ppi, GrupoIdx_ppi)

        parms.Add(Parameters.CodIdx_ppi, CodIdx_ppi)

        ' The parameter declaration text is generated from parms and placed before the SELECT.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        ' The WHERE text is fetched here and appended only in the final LoadFromSql call; the
        ' earlier concatenation used the empty initial value.
        wherePrimaryKey = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + wherePrimaryKey, parms, CommandTypeEnum.adCmdText)


    End Function

    ''' <summary>
    ''' Creates the COM-visible column name object on first call and then returns that same
    ''' instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As PropostaPlanoIndexadorColumnNames

        If alw Is Nothing Then

            alw = New PropostaPlanoIndexadorColumnNames()

        End If

        Return alw

    End Function

    ''' <summary>
    ''' Compile-time column name constants used as where, aggregate and join keys throughout this
    ''' class.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const NumProp_ppi As String = "NumProp_ppi"

        Public Const Data_ppi As String = "Data_ppi"

        Public Const GrupoIdx_ppi As String = "GrupoIdx_ppi"

        Public Const CodIdx_ppi As String = "CodIdx_ppi"

    End Class

    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again, so every command and where parameter
    ''' gets its own Parameter object instead of sharing one.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumProp_ppi() As Parameter
            Get
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumProp_ppi", SqlDbType.Int, 0)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property Data_ppi() As Parameter
            Get
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@Data_ppi", SqlDbType.DateTime, 0)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property GrupoIdx_ppi() As Parameter
            Get
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_ppi", SqlDbType.SmallInt, 0)
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property CodIdx_ppi() As Parameter
            Get
                ' CodIdx_ppi is the only parameter created with a nonzero size, 5, as VarChar.
                Dim p As Parameter = UAUADODBUtil.CriaADODBAParameter("@CodIdx_ppi", SqlDbType.VarChar, 5)
                Return p
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Private Field slots, one per column, used only by the column properties' GetField calls.
    ''' </summary>
    Private Class MyFields

        Public Property NumProp_ppi() As UAUADODB.Field
        Public Property Data_ppi() As UAUADODB.Field
        Public Property GrupoIdx_ppi() As UAUADODB.Field
        Public Property CodIdx_ppi() As UAUADODB.Field
    End Class

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames; each property returns the same text as the matching
    ''' constant.
    ''' </summary>
    <ComClass()>
    Public Class PropostaPlanoIndexadorColumnNames

        Public ReadOnly Property NumProp_ppi() As String
            Get
                Return "NumProp_ppi"
            End Get
        End Property

        Public ReadOnly Property Data_ppi() As String
            Get
                Return "Data_ppi"
            End Get
        End Property

        Public ReadOnly Property GrupoIdx_ppi() As String
            Get
                Return "GrupoIdx_ppi"
            End Get
        End Property

        Public ReadOnly Property CodIdx_ppi() As String
            Get
                Return "CodIdx_ppi"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private alw As PropostaPlanoIndexadorColumnNames = Nothing

End Class
