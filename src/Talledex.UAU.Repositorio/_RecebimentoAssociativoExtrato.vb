' Maps one database table, whose name is set as QuerySource in the constructor, to an ADO-style
' entity with typed and string accessors for its five columns. Nested Where, Aggregate and Joins
' builders register parameters with the base Query object, and each builder caches one parameter
' or condition per column until it is reset. Insert, update and delete commands are built from the
' shared Parameters factory, and the parameter names without the at sign double as column names.
' ID_rae is the only key column. The Info-based AddNew, Insert, Alter and Delete methods check
' required string fields, call into the base entity, and keep the locally loaded rows in step.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB


Public MustInherit Class _RecebimentoAssociativoExtrato
    Inherits SqlClientEntity
#Region "Where Clause"
    ''' <summary>
    ''' Holds at most one cached WhereParameter per column. The first read of a column property
    ''' builds it through TearOff, which also registers it with the entity's Query. Later reads
    ''' return that same object, so the filter is added only once.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the clause's lifetime. The tear-off holds no
        ''' per-column state, so sharing one instance does not change what it adds.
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
        ''' Unlike the cached properties on WhereClause, every read of a property here builds a new
        ''' WhereParameter and adds it to the Query. Reading Banco_rae twice therefore registers two
        ''' equality filters on that column, for example to give it two conditions.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Banco_rae() As WhereParameter
                Get
                    ' The parameter from the Parameters factory carries the column's SQL type and
                    ' size. Equal is the starting operand for the new filter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_rae, Parameters.Banco_rae, WhereParameter.Operand.Equal)
                    ' Registration passes the entity's QuerySource along with the filter, which is
                    ' the table name assigned in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoLancameno_rae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoLancameno_rae, Parameters.CodigoLancameno_rae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescricaoLancamento_rae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescricaoLancamento_rae, Parameters.DescricaoLancamento_rae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditoDebito_rae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CreditoDebito_rae, Parameters.CreditoDebito_rae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ID_rae() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ID_rae, Parameters.ID_rae, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning clause, used to reach its entity's Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Lazy cache: only a Nothing field triggers TearOff, so after WhereClauseReset the next
        ''' read creates and registers a fresh parameter.
        ''' </summary>
        Public ReadOnly Property Banco_rae() As WhereParameter
            Get
                If _Banco_rae_W Is Nothing Then
                    _Banco_rae_W = TearOff.Banco_rae
                End If
                Return _Banco_rae_W
            End Get
        End Property

        Public ReadOnly Property CodigoLancameno_rae() As WhereParameter
            Get
                If _CodigoLancameno_rae_W Is Nothing Then
                    _CodigoLancameno_rae_W = TearOff.CodigoLancameno_rae
                End If
                Return _CodigoLancameno_rae_W
            End Get
        End Property

        Public ReadOnly Property DescricaoLancamento_rae() As WhereParameter
            Get
                If _DescricaoLancamento_rae_W Is Nothing Then
                    _DescricaoLancamento_rae_W = TearOff.DescricaoLancamento_rae
                End If
                Return _DescricaoLancamento_rae_W
            End Get
        End Property

        Public ReadOnly Property CreditoDebito_rae() As WhereParameter
            Get
                If _CreditoDebito_rae_W Is Nothing Then
                    _CreditoDebito_rae_W = TearOff.CreditoDebito_rae
                End If
                Return _CreditoDebito_rae_W
            End Get
        End Property

        Public ReadOnly Property ID_rae() As WhereParameter
            Get
                If _ID_rae_W Is Nothing Then
                    _ID_rae_W = TearOff.ID_rae
                End If
                Return _ID_rae_W
            End Get
        End Property

        ''' <summary>
        ''' One slot per column. Nothing means no filter on that column has been handed out since
        ''' construction or the last reset.
        ''' </summary>
        Private _Banco_rae_W As WhereParameter = Nothing
        Private _CodigoLancameno_rae_W As WhereParameter = Nothing
        Private _DescricaoLancamento_rae_W As WhereParameter = Nothing
        Private _CreditoDebito_rae_W As WhereParameter = Nothing
        Private _ID_rae_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed together. Flushing the Query alone would leave cached parameters
        ''' that are no longer in it. Clearing the cache alone would make the next read add a second
        ''' filter beside the old one.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Banco_rae_W = Nothing
            _CodigoLancameno_rae_W = Nothing
            _DescricaoLancamento_rae_W = Nothing
            _CreditoDebito_rae_W = Nothing
            _ID_rae_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Built on first access and then reused, so every caller shares one set of cached filters for
    ''' this entity.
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
    ''' Mirrors WhereClause for aggregates: each column property hands out one cached
    ''' AggregateParameter, created and added to the Query on the first read only.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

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
        ''' Every read here constructs and adds a new AggregateParameter, so repeated reads of one
        ''' column add that column to the aggregate list more than once.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Banco_rae() As AggregateParameter
                Get
                    ' AddAggregateParameter is called without the QuerySource argument that the
                    ' where filters pass.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_rae, Parameters.Banco_rae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoLancameno_rae() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoLancameno_rae, Parameters.CodigoLancameno_rae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescricaoLancamento_rae() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescricaoLancamento_rae, Parameters.DescricaoLancamento_rae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditoDebito_rae() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CreditoDebito_rae, Parameters.CreditoDebito_rae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ID_rae() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ID_rae, Parameters.ID_rae)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached after the first read. AggregateClauseReset sets it back to Nothing, so the next
        ''' read registers a new one.
        ''' </summary>
        Public ReadOnly Property Banco_rae() As AggregateParameter
            Get
                If _Banco_rae_W Is Nothing Then
                    _Banco_rae_W = TearOff.Banco_rae
                End If
                Return _Banco_rae_W
            End Get
        End Property

        Public ReadOnly Property CodigoLancameno_rae() As AggregateParameter
            Get
                If _CodigoLancameno_rae_W Is Nothing Then
                    _CodigoLancameno_rae_W = TearOff.CodigoLancameno_rae
                End If
                Return _CodigoLancameno_rae_W
            End Get
        End Property

        Public ReadOnly Property DescricaoLancamento_rae() As AggregateParameter
            Get
                If _DescricaoLancamento_rae_W Is Nothing Then
                    _DescricaoLancamento_rae_W = TearOff.DescricaoLancamento_rae
                End If
                Return _DescricaoLancamento_rae_W
            End Get
        End Property

        Public ReadOnly Property CreditoDebito_rae() As AggregateParameter
            Get
                If _CreditoDebito_rae_W Is Nothing Then
                    _CreditoDebito_rae_W = TearOff.CreditoDebito_rae
                End If
                Return _CreditoDebito_rae_W
            End Get
        End Property

        Public ReadOnly Property ID_rae() As AggregateParameter
            Get
                If _ID_rae_W Is Nothing Then
                    _ID_rae_W = TearOff.ID_rae
                End If
                Return _ID_rae_W
            End Get
        End Property

        Private _Banco_rae_W As AggregateParameter = Nothing
        Private _CodigoLancameno_rae_W As AggregateParameter = Nothing
        Private _DescricaoLancamento_rae_W As AggregateParameter = Nothing
        Private _CreditoDebito_rae_W As AggregateParameter = Nothing
        Private _ID_rae_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached slots and the Query's aggregate list together, keeping the two in step
        ''' just as WhereClauseReset does for filters.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Banco_rae_W = Nothing
            _CodigoLancameno_rae_W = Nothing
            _DescricaoLancamento_rae_W = Nothing
            _CreditoDebito_rae_W = Nothing
            _ID_rae_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first access and shared, like Where.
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
    ''' Builds a positional INSERT. Each parameter from CreateParameters contributes its name
    ''' without the at sign as a bracketed column, plus one question-mark placeholder. The
    ''' placeholders therefore bind in the order the parameters were appended.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim columns As New StringBuilder()
        Dim values As New StringBuilder()
        Dim param As Parameter

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' For the five parameters this yields the columns
        ' "[Banco_rae],[CodigoLancameno_rae],[DescricaoLancamento_rae],[CreditoDebito_rae],[ID_rae],"
        ' and the values "?,?,?,?,?," before trimming.
        For Each param In cmd.Parameters
            columns.Append("[")
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. This relies on
        ' CreateParameters always appending at least one parameter, since an empty builder would
        ' give a length of -1. ID_rae is among the inserted columns.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), _
                                                                                values.ToString(0, values.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' The same five parameters are appended in the same order as for insert. The SQL text comes
    ''' from the base GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the WHERE text from GetWherePrimaryKey must refer to
    ''' nothing beyond ID_rae, the single field GetPrimaryKeyFields returns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sbf As New System.Text.StringBuilder
        Dim cmd As Command = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.ID_rae)
        ' The command text begins with whatever CriaDeclaracaoParametros builds from the command's
        ' parameters. The DELETE statement is appended after it with &=.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "]" & " WHERE " & GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The order here fixes the column order and placeholder order of the INSERT. A new table
    ''' column needs a line here, a Parameters property, and a ColumnNames constant whose text
    ''' equals the parameter name minus the at sign.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Banco_rae)
        cmd.Parameters.Append(Parameters.CodigoLancameno_rae)
        cmd.Parameters.Append(Parameters.DescricaoLancamento_rae)
        cmd.Parameters.Append(Parameters.CreditoDebito_rae)
        cmd.Parameters.Append(Parameters.ID_rae)

    End Sub

    ''' <summary>
    ''' ID_rae is the only key column. Adding another here would also require its parameter in
    ''' GetDeleteCommand and LoadByPrimaryKey, which pass only ID_rae.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim stringReturn() As String = {ColumnNames.ID_rae}

        Return stringReturn

    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so each call costs up to RowCount
    ''' moves. An Index of zero or less lands on the first row. An Index of RowCount or more steps
    ''' RowCount - 1 times and ends on the last row. For example, with RowCount 3, Index 5 makes
    ''' two MoveNext calls, while Index 2 makes two calls and lands on the third row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' With RowCount 0, any Index of zero or more takes this branch. The loop from 0 to -2 then
        ' runs no times, leaving only the Rewind.
        If Index >= RowCount Then
            Me.Rewind()
            For c As Integer = 0 To RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For c As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' The proxy is created once and handed to the base Query through SetJoins at that moment only,
    ''' so later additions go to the object already passed to SetJoins.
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

    ''' <summary>
    ''' The indexer looks up an existing join by its alias and wraps it. An unknown alias returns
    ''' Nothing rather than raising, so callers should test the result.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter
        Public Sub New()
            MyBase.New()
        End Sub
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is made on every lookup, so the per-column caches
                    ' inside one wrapper do not carry over to the next lookup. The tear-off still
                    ' avoids duplicates because it checks the join's condition dictionary by
                    ' column name.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and builds its join conditions. Conditions for this table's own
    ''' columns come through the cached properties, and conditions for any other parameter come
    ''' through AddJoinCondition.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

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

        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the join's condition dictionary and the cached per-column conditions together. A
        ''' later property read then builds and adds a new condition instead of returning one that
        ''' is no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Banco_rae_J = Nothing
            _CodigoLancameno_rae_J = Nothing
            _DescricaoLancamento_rae_J = Nothing
            _CreditoDebito_rae_J = Nothing
            _ID_rae_J = Nothing
        End Sub

        ''' <summary>
        ''' The dictionary key is the column name. Asking twice for the same column returns the
        ''' first condition and ignores the Operand passed on the second call.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim columnName As System.String

            ' Without a source clause the bare column name is used. With one, the name is
            ' qualified by that join's alias, so alias B and parameter @ID_rae give [B].[ID_rae].
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condicao = _joinparameter.JoinConditions.Item(columnName)
            Else
                ' The condition built here passes Nothing as the last argument, whereas the
                ' tear-off properties pass this table's name there.
                condicao = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao
        End Function

        ''' <summary>
        ''' The first read asks the tear-off, which reuses a condition already in the join under
        ''' this column name or adds a new one. The result is then cached in this wrapper.
        ''' </summary>
        Public ReadOnly Property Banco_rae() As JoinCondition
            Get
                If _Banco_rae_J Is Nothing Then
                    _Banco_rae_J = TearOff.Banco_rae
                End If
                Return _Banco_rae_J
            End Get
        End Property

        Public ReadOnly Property CodigoLancameno_rae() As JoinCondition
            Get
                If _CodigoLancameno_rae_J Is Nothing Then
                    _CodigoLancameno_rae_J = TearOff.CodigoLancameno_rae
                End If
                Return _CodigoLancameno_rae_J
            End Get
        End Property

        Public ReadOnly Property DescricaoLancamento_rae() As JoinCondition
            Get
                If _DescricaoLancamento_rae_J Is Nothing Then
                    _DescricaoLancamento_rae_J = TearOff.DescricaoLancamento_rae
                End If
                Return _DescricaoLancamento_rae_J
            End Get
        End Property

        Public ReadOnly Property CreditoDebito_rae() As JoinCondition
            Get
                If _CreditoDebito_rae_J Is Nothing Then
                    _CreditoDebito_rae_J = TearOff.CreditoDebito_rae
                End If
                Return _CreditoDebito_rae_J
            End Get
        End Property

        Public ReadOnly Property ID_rae() As JoinCondition
            Get
                If _ID_rae_J Is Nothing Then
                    _ID_rae_J = TearOff.ID_rae
                End If
                Return _ID_rae_J
            End Get
        End Property

        ''' <summary>
        ''' Each property keys the join's condition dictionary by the bare ColumnNames constant. It
        ''' creates an Equal condition carrying this table's name only when none exists, so repeated
        ''' reads never add a second condition for a column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Banco_rae() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_RecebimentoAssociativoExtrato.ColumnNames.Banco_rae) Then
                        condicao = _clause.JoinConditions.Item(_RecebimentoAssociativoExtrato.ColumnNames.Banco_rae)
                    Else
                        ' The final argument is the same text assigned to QuerySource in the
                        ' constructor.
                        condicao = New JoinCondition(_RecebimentoAssociativoExtrato.ColumnNames.Banco_rae, _RecebimentoAssociativoExtrato.Parameters.Banco_rae, "", WhereParameter.Operand.Equal, False, Nothing, "RecebimentoAssociativoExtrato")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CodigoLancameno_rae() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_RecebimentoAssociativoExtrato.ColumnNames.CodigoLancameno_rae) Then
                        condicao = _clause.JoinConditions.Item(_RecebimentoAssociativoExtrato.ColumnNames.CodigoLancameno_rae)
                    Else
                        condicao = New JoinCondition(_RecebimentoAssociativoExtrato.ColumnNames.CodigoLancameno_rae, _RecebimentoAssociativoExtrato.Parameters.CodigoLancameno_rae, "", WhereParameter.Operand.Equal, False, Nothing, "RecebimentoAssociativoExtrato")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DescricaoLancamento_rae() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_RecebimentoAssociativoExtrato.ColumnNames.DescricaoLancamento_rae) Then
                        condicao = _clause.JoinConditions.Item(_RecebimentoAssociativoExtrato.ColumnNames.DescricaoLancamento_rae)
                    Else
                        condicao = New JoinCondition(_RecebimentoAssociativoExtrato.ColumnNames.DescricaoLancamento_rae, _RecebimentoAssociativoExtrato.Parameters.DescricaoLancamento_rae, "", WhereParameter.Operand.Equal, False, Nothing, "RecebimentoAssociativoExtrato")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CreditoDebito_rae() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_RecebimentoAssociativoExtrato.ColumnNames.CreditoDebito_rae) Then
                        condicao = _clause.JoinConditions.Item(_RecebimentoAssociativoExtrato.ColumnNames.CreditoDebito_rae)
                    Else
                        condicao = New JoinCondition(_RecebimentoAssociativoExtrato.ColumnNames.CreditoDebito_rae, _RecebimentoAssociativoExtrato.Parameters.CreditoDebito_rae, "", WhereParameter.Operand.Equal, False, Nothing, "RecebimentoAssociativoExtrato")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ID_rae() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(_RecebimentoAssociativoExtrato.ColumnNames.ID_rae) Then
                        condicao = _clause.JoinConditions.Item(_RecebimentoAssociativoExtrato.ColumnNames.ID_rae)
                    Else
                        condicao = New JoinCondition(_RecebimentoAssociativoExtrato.ColumnNames.ID_rae, _RecebimentoAssociativoExtrato.Parameters.ID_rae, "", WhereParameter.Operand.Equal, False, Nothing, "RecebimentoAssociativoExtrato")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper cache of the tear-off results, reset by ClearJoinConditions.
        ''' </summary>
        Private _Banco_rae_J As JoinCondition = Nothing
        Private _CodigoLancameno_rae_J As JoinCondition = Nothing
        Private _DescricaoLancamento_rae_J As JoinCondition = Nothing
        Private _CreditoDebito_rae_J As JoinCondition = Nothing
        Private _ID_rae_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class
#Region "Fields"
    ''' <summary>
    ''' Holds the Field slots passed to GetField for each column. The single instance lives as long
    ''' as the entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#End Region

#Region "Query"
    ''' <summary>
    ''' The QuerySource set here is the table name used by LoadAll, LoadByPrimaryKey, the insert and
    ''' delete commands, and the where filters.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.QuerySource = "RecebimentoAssociativoExtrato"

    End Sub

    ''' <summary>
    ''' Only defers to the base. The Info overload of AddNew further down adds validation and field
    ''' copying.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' No parameters are passed, and the table name goes into the text without brackets, unlike in
    ''' LoadByPrimaryKey and the commands.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim paramters As ListDictionary = Nothing

        Dim sql As String
        sql = "SELECT * FROM " & Me.QuerySource

        Return MyBase.LoadFromSql(sql, paramters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the rows matching the given key value and returns whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal ID_rae As Integer) As Boolean

        Dim listaParametros As New ListDictionary()
        Dim WhereSql As String = ""
        Dim sql As String

        ' The dictionary is keyed by a Parameter object from the factory and carries the value.
        ' The same list both feeds the declaration text and supplies the value to LoadFromSql.
        listaParametros.Add(_RecebimentoAssociativoExtrato.Parameters.ID_rae, ID_rae)

        WhereSql = GetWherePrimaryKey()

        ' The text from CriaDeclaracaoParametros comes first and the SELECT is appended to it, so
        ' both go to LoadFromSql as one command string.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        sql += "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + WhereSql
        Return MyBase.LoadFromSql(sql, listaParametros, CommandTypeEnum.adCmdText)

    End Function

#End Region


    ''' <summary>
    ''' Plain holder with one Field slot per column, read and written by the typed properties
    ''' through GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Banco_rae() As UAUADODB.Field
            Get
                Return Me._Banco_rae
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._Banco_rae = value
            End Set
        End Property

        Public Property CodigoLancameno_rae() As UAUADODB.Field
            Get
                Return Me._CodigoLancameno_rae
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CodigoLancameno_rae = value
            End Set
        End Property

        Public Property DescricaoLancamento_rae() As UAUADODB.Field
            Get
                Return Me._DescricaoLancamento_rae
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._DescricaoLancamento_rae = value
            End Set
        End Property

        Public Property CreditoDebito_rae() As UAUADODB.Field
            Get
                Return Me._CreditoDebito_rae
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._CreditoDebito_rae = value
            End Set
        End Property

        Public Property ID_rae() As UAUADODB.Field
            Get
                Return Me._ID_rae
            End Get
            Set(ByVal value As UAUADODB.Field)
                Me._ID_rae = value
            End Set
        End Property


        Private _Banco_rae As UAUADODB.Field
        Private _CodigoLancameno_rae As UAUADODB.Field
        Private _DescricaoLancamento_rae As UAUADODB.Field
        Private _CreditoDebito_rae As UAUADODB.Field
        Private _ID_rae As UAUADODB.Field

    End Class

#Region "Parameters"
    ''' <summary>
    ''' Each property calls the factory on every read rather than caching, and gives the column's
    ''' SQL type and size. The VarChar columns carry lengths 5, 30 and 2, while the SmallInt and Int
    ''' columns pass 0.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Banco_rae As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_rae", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoLancameno_rae As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoLancameno_rae", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DescricaoLancamento_rae As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescricaoLancamento_rae", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CreditoDebito_rae As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CreditoDebito_rae", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ID_rae As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ID_rae", System.Data.SqlDbType.Int, 0)
            End Get
        End Property


    End Class
#End Region

#Region "Columns Names"
    ''' <summary>
    ''' These strings are used as column names in SQL, in Field lookups and as join-condition keys.
    ''' Each matches the name of its parameter with the at sign removed, which GetInsertCommand
    ''' depends on.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Banco_rae As String = "Banco_rae"
        Public Const CodigoLancameno_rae As String = "CodigoLancameno_rae"
        Public Const DescricaoLancamento_rae As String = "DescricaoLancamento_rae"
        Public Const CreditoDebito_rae As String = "CreditoDebito_rae"
        Public Const ID_rae As String = "ID_rae"


    End Class
#End Region

#Region "Columns Names - ComVisible"
    ''' <summary>
    ''' Exposes the same constants as instance properties for COM clients, since a ComClass
    ''' publishes instance members and not Const or Shared ones.
    ''' </summary>
    <ComClass()> _
    Public Class RecebimentoAssociativoExtratoColumnNames

        Public ReadOnly Property Banco_rae() As String
            Get
                Return ColumnNames.Banco_rae
            End Get
        End Property

        Public ReadOnly Property CodigoLancameno_rae() As String
            Get
                Return ColumnNames.CodigoLancameno_rae
            End Get
        End Property

        Public ReadOnly Property DescricaoLancamento_rae() As String
            Get
                Return ColumnNames.DescricaoLancamento_rae
            End Get
        End Property

        Public ReadOnly Property CreditoDebito_rae() As String
            Get
                Return ColumnNames.CreditoDebito_rae
            End Get
        End Property

        Public ReadOnly Property ID_rae() As String
            Get
                Return ColumnNames.ID_rae
            End Get
        End Property

    End Class

#End Region

#Region "COM"
    ''' <summary>
    ''' Creates the COM column-name object on the first call and returns the same instance
    ''' afterward.
    ''' </summary>
    Public Function ColumnNamesCOM() As RecebimentoAssociativoExtratoColumnNames
        If _columnNamesCom Is Nothing Then _columnNamesCom = New RecebimentoAssociativoExtratoColumnNames
        Return _columnNamesCom
    End Function

    Private _columnNamesCom As RecebimentoAssociativoExtratoColumnNames = Nothing
#End Region




    ''' <summary>
    ''' Typed access to the current row. The getter and setter both resolve the Field through
    ''' GetField with the cached slot and the column name, then convert with the Get or Set helper
    ''' for the column's type.
    ''' </summary>
    Public Overridable Property Banco_rae() As Short
        Get
            Return Me.GetShort(Me.GetField(Me.fields.Banco_rae, ColumnNames.Banco_rae))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(Me.fields.Banco_rae, ColumnNames.Banco_rae), Value)
        End Set
    End Property

    Public Overridable Property CodigoLancameno_rae() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodigoLancameno_rae, ColumnNames.CodigoLancameno_rae))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CodigoLancameno_rae, ColumnNames.CodigoLancameno_rae), Value)
        End Set
    End Property

    Public Overridable Property DescricaoLancamento_rae() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.DescricaoLancamento_rae, ColumnNames.DescricaoLancamento_rae))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.DescricaoLancamento_rae, ColumnNames.DescricaoLancamento_rae), Value)
        End Set
    End Property

    Public Overridable Property CreditoDebito_rae() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CreditoDebito_rae, ColumnNames.CreditoDebito_rae))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CreditoDebito_rae, ColumnNames.CreditoDebito_rae), Value)
        End Set
    End Property

    Public Overridable Property ID_rae() As Integer
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.ID_rae, ColumnNames.ID_rae))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(Me.fields.ID_rae, ColumnNames.ID_rae), Value)
        End Set
    End Property




    ''' <summary>
    ''' String form of the column: a null column reads as an empty string, and assigning an empty
    ''' string sets the column to null. In Visual Basic, comparing Nothing with String.Empty using =
    ''' is true, so assigning Nothing also sets null.
    ''' </summary>
    Public Overridable Property s_Banco_rae() As String
        Get
            If Me.IsColumnNull(ColumnNames.Banco_rae) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.Banco_rae, ColumnNames.Banco_rae))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Banco_rae)
            Else
                ' Non-empty text is converted by SetShortAsString and then stored through the
                ' typed Banco_rae property, so it takes the same path as a direct Short
                ' assignment.
                Me.Banco_rae = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoLancameno_rae() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoLancameno_rae) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodigoLancameno_rae, ColumnNames.CodigoLancameno_rae))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoLancameno_rae)
            Else
                Me.CodigoLancameno_rae = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescricaoLancamento_rae() As String
        Get
            If Me.IsColumnNull(ColumnNames.DescricaoLancamento_rae) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.DescricaoLancamento_rae, ColumnNames.DescricaoLancamento_rae))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DescricaoLancamento_rae)
            Else
                Me.DescricaoLancamento_rae = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CreditoDebito_rae() As String
        Get
            If Me.IsColumnNull(ColumnNames.CreditoDebito_rae) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CreditoDebito_rae, ColumnNames.CreditoDebito_rae))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CreditoDebito_rae)
            Else
                Me.CreditoDebito_rae = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The key column follows the same rule, so assigning an empty string to s_ID_rae sets the key
    ''' to null.
    ''' </summary>
    Public Overridable Property s_ID_rae() As String
        Get
            If Me.IsColumnNull(ColumnNames.ID_rae) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.ID_rae, ColumnNames.ID_rae))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ID_rae)
            Else
                Me.ID_rae = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The Catch rethrows with Throw, which passes the original exception and stack trace to the
    ''' caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRecebimentoAssociativoExtratoInfo As RecebimentoAssociativoExtratoInfo)
        Try
            ValidaDadosNotNull(objRecebimentoAssociativoExtratoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal ID_rae As Integer)

    End Sub

    ''' <summary>
    ''' Collects every missing column before throwing, so one exception lists all of them. For
    ''' example, with CodigoLancameno_rae and CreditoDebito_rae both Nothing, the list is
    ''' "CodigoLancameno_rae,CreditoDebito_rae," with a trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRecebimentoAssociativoExtratoInfo As RecebimentoAssociativoExtratoInfo)
        Dim camposNotNull As String = ""
        Try

            ' Only the three string fields are checked, and only for Nothing, so an empty string
            ' passes. Banco_rae and ID_rae are not checked here.
            If objRecebimentoAssociativoExtratoInfo.CodigoLancameno_rae Is Nothing Then
                camposNotNull = camposNotNull + "CodigoLancameno_rae,"
            End If


            If objRecebimentoAssociativoExtratoInfo.DescricaoLancamento_rae Is Nothing Then
                camposNotNull = camposNotNull + "DescricaoLancamento_rae,"
            End If


            If objRecebimentoAssociativoExtratoInfo.CreditoDebito_rae Is Nothing Then
                camposNotNull = camposNotNull + "CreditoDebito_rae,"
            End If

            If camposNotNull <> "" Then
                ' The first argument is an empty string and the second is the comma-separated
                ' column list.
                Throw New ExceptionValoresInvalidos("", camposNotNull)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds or overwrites a row among the loaded rows. With rows present, it first tries to
    ''' position on the row with the same key, and adds a new row only when that search leaves the
    ''' view at EOF. With no rows, it always adds. The five values are then written to whichever row
    ''' is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRecebimentoAssociativoExtratoInfo As RecebimentoAssociativoExtratoInfo)
        Try
            ValidaDados(objRecebimentoAssociativoExtratoInfo)
            If Me.RowCount <> 0 Then
                ' When the search finds the key, no row is added and the assignments below
                ' overwrite the found row.
                Me.FindByPrimaryKey(objRecebimentoAssociativoExtratoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' ID_rae is assigned as well, so on an added row the key comes from the Info object.
            Me.Banco_rae = objRecebimentoAssociativoExtratoInfo.Banco_rae
            Me.CodigoLancameno_rae = objRecebimentoAssociativoExtratoInfo.CodigoLancameno_rae
            Me.DescricaoLancamento_rae = objRecebimentoAssociativoExtratoInfo.DescricaoLancamento_rae
            Me.CreditoDebito_rae = objRecebimentoAssociativoExtratoInfo.CreditoDebito_rae
            Me.ID_rae = objRecebimentoAssociativoExtratoInfo.ID_rae

        Catch ex As System.Exception
            Throw
        End Try
    End Sub



    ''' <summary>
    ''' Validation runs before the base Insert, so a missing required string raises
    ''' ExceptionValoresInvalidos and the base is never called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objRecebimentoAssociativoExtratoInfo As RecebimentoAssociativoExtratoInfo)
        Try
            ValidaDados(objRecebimentoAssociativoExtratoInfo)
            MyBase.Insert(objRecebimentoAssociativoExtratoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the required-field check must pass before the base Alter runs.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRecebimentoAssociativoExtratoInfo As RecebimentoAssociativoExtratoInfo)
        Try
            ValidaDados(objRecebimentoAssociativoExtratoInfo)
            MyBase.Alter(objRecebimentoAssociativoExtratoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object holding only the key and delegates to the Info overload, which reads
    ''' nothing else from it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal ID_rae As Integer)
        Try
            ValidaDELETE(ID_rae)
            Dim objRecebimentoAssociativoExtratoInfo As New RecebimentoAssociativoExtratoInfo()
            objRecebimentoAssociativoExtratoInfo.ID_rae = ID_rae
            Me.Delete(objRecebimentoAssociativoExtratoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, the matching row is also removed from the locally loaded rows when
    ''' any are loaded, so the loaded rows no longer show it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRecebimentoAssociativoExtratoInfo As RecebimentoAssociativoExtratoInfo)
        Dim objObjetoFilho As New RecebimentoAssociativoExtrato
        Try
            ValidaDELETE(objRecebimentoAssociativoExtratoInfo.ID_rae)

            MyBase.Delete(objRecebimentoAssociativoExtratoInfo)
            If Me.RowCount <> 0 Then
                Dim objDadosDeletados As RecebimentoAssociativoExtratoInfo
                ' ArmazenarPosicaoEFiltro is called before FindByPrimaryKey moves the cursor, and
                ' RestaurarPosicaoFiltro is called after the local delete, so the two bracket the
                ' search.
                Me.ArmazenarPosicaoEFiltro()
                objDadosDeletados = New RecebimentoAssociativoExtratoInfo()
                objDadosDeletados.ID_rae = objRecebimentoAssociativoExtratoInfo.ID_rae

                ' A fresh Info with only the key is used for the search, so the other values in
                ' the caller's object play no part in locating the row.
                Me.FindByPrimaryKey(objDadosDeletados)
                If Me.DefaultView.EOF = False Then
                    ' Only the current row is deleted, and AcceptChanges is then called for that
                    ' same row.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' When the view has no current row (BOF or EOF true), an Info object with default values is
    ''' returned instead of raising an error. Otherwise the current row is copied.
    ''' </summary>
    Public Function GetInfoData() As RecebimentoAssociativoExtratoInfo
        Dim objReturn As New RecebimentoAssociativoExtratoInfo()

        If Not (Me.DefaultView.EOF = True Or Me.DefaultView.BOF = True) Then

            objReturn.Banco_rae = Me.Banco_rae
            objReturn.CodigoLancameno_rae = Me.CodigoLancameno_rae
            objReturn.DescricaoLancamento_rae = Me.DescricaoLancamento_rae
            objReturn.CreditoDebito_rae = Me.CreditoDebito_rae
            objReturn.ID_rae = Me.ID_rae

        End If

        Return objReturn
    End Function

End Class
