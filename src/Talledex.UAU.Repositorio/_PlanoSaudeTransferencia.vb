' Maps the PlanoSaudeTransferencia table onto an ADODB-backed SqlClientEntity, giving typed and
' string access to its five columns and building the SQL text for insert, update, delete and
' primary-key loads. Nested WhereClause, AggregateClause and JoinClause objects register filter,
' aggregate and join parameters on the entity's Query. Each is reached through a lazily created
' accessor that caches one parameter per column, while its TearOff variant adds a fresh parameter
' on every read. The Parameters class supplies the ADODB parameter definitions shared by the
' command builders, LoadByPrimaryKey and the clauses, and GetPrimaryKeyFields fixes the
' four-column key order used by delete and load. Record methods validate an info object, then
' either write it into the current recordset row or hand it to the base class; Delete also removes
' the matching loaded row and restores the cursor position and filter afterwards.
Option Strict On
Option Explicit On

Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports UAUADODB

Public MustInherit Class _PlanoSaudeTransferencia
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource names the table for every statement this class builds and for each where
        ' parameter it registers, so it must be set before any command or clause is used.
        Me.QuerySource = "PlanoSaudeTransferencia"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query, one per column. Reading a column property
    ''' the first time registers a WhereParameter; later reads return that same object without
    ''' registering again.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Each property read here creates a new WhereParameter and adds it to the query, with no
        ''' caching. Reading the same column twice gives two independent conditions, for example a
        ''' lower and an upper bound on DataTermino_pstra.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                _clause = clause
            End Sub

            Private _clause As WhereClause


        Public ReadOnly Property NumCapRh_pstra() As WhereParameter
            Get
                ' The operand starts as Equal. The returned object is the one already added to the
                ' query, so callers change its value or operand on it after this getter returns.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRh_pstra, Parameters.NumCapRh_pstra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumSeqTra_pstra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeqTra_pstra, Parameters.NumSeqTra_pstra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPlano_pstra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPlano_pstra, Parameters.CodPlano_pstra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPsb_pstra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPsb_pstra, Parameters.CodPsb_pstra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataTermino_pstra() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_pstra, Parameters.DataTermino_pstra, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        End Class

#End Region

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and kept, so every cached column property below goes
        ''' through the same tear-off instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Caching on first read makes repeated use of Where.NumCapRh_pstra refer to a single
        ''' condition. Use TearOff.NumCapRh_pstra when a second condition on the same column is
        ''' wanted.
        ''' </summary>
        Public ReadOnly Property NumCapRh_pstra() As WhereParameter
            Get
                If _NumCapRh_pstra_W Is Nothing Then
                    _NumCapRh_pstra_W = TearOff.NumCapRh_pstra
                End If
                Return _NumCapRh_pstra_W
            End Get
        End Property

        Public ReadOnly Property NumSeqTra_pstra() As WhereParameter
            Get
                If _NumSeqTra_pstra_W Is Nothing Then
                    _NumSeqTra_pstra_W = TearOff.NumSeqTra_pstra
                End If
                Return _NumSeqTra_pstra_W
            End Get
        End Property

        Public ReadOnly Property CodPlano_pstra() As WhereParameter
            Get
                If _CodPlano_pstra_W Is Nothing Then
                    _CodPlano_pstra_W = TearOff.CodPlano_pstra
                End If
                Return _CodPlano_pstra_W
            End Get
        End Property

        Public ReadOnly Property CodPsb_pstra() As WhereParameter
            Get
                If _CodPsb_pstra_W Is Nothing Then
                    _CodPsb_pstra_W = TearOff.CodPsb_pstra
                End If
                Return _CodPsb_pstra_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_pstra() As WhereParameter
            Get
                If _DataTermino_pstra_W Is Nothing Then
                    _DataTermino_pstra_W = TearOff.DataTermino_pstra
                End If
                Return _DataTermino_pstra_W
            End Get
        End Property

        ''' <summary>
        ''' One cached parameter per column; Nothing means the column has no condition registered
        ''' through the cached accessors yet.
        ''' </summary>
        Private _NumCapRh_pstra_W As WhereParameter = Nothing
        Private _NumSeqTra_pstra_W As WhereParameter = Nothing
        Private _CodPlano_pstra_W As WhereParameter = Nothing
        Private _CodPsb_pstra_W As WhereParameter = Nothing
        Private _DataTermino_pstra_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides of the state: the cached parameters here and the parameters stored on
        ''' the query. Clearing only the query would leave stale cached objects that are no longer
        ''' part of it, so a later read would return them without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumCapRh_pstra_W = Nothing
        _NumSeqTra_pstra_W = Nothing
        _CodPlano_pstra_W = Nothing
        _CodPsb_pstra_W = Nothing
        _DataTermino_pstra_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' The entity keeps a single WhereClause, created on first access, so every caller shares the
    ''' same cached column conditions.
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
    ''' Mirrors WhereClause for aggregates: the cached column properties add one AggregateParameter
    ''' per column to the query, and the TearOff variants add a new one on every read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off instance per AggregateClause, shared by all the cached column properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' First read registers the aggregate for NumCapRh_pstra; later reads return that object
        ''' unchanged until AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property NumCapRh_pstra() As AggregateParameter
            Get
                If _NumCapRh_pstra_W Is Nothing Then
                    _NumCapRh_pstra_W = TearOff.NumCapRh_pstra
                End If
                Return _NumCapRh_pstra_W
            End Get
        End Property

        Public ReadOnly Property NumSeqTra_pstra() As AggregateParameter
            Get
                If _NumSeqTra_pstra_W Is Nothing Then
                    _NumSeqTra_pstra_W = TearOff.NumSeqTra_pstra
                End If
                Return _NumSeqTra_pstra_W
            End Get
        End Property

        Public ReadOnly Property CodPlano_pstra() As AggregateParameter
            Get
                If _CodPlano_pstra_W Is Nothing Then
                    _CodPlano_pstra_W = TearOff.CodPlano_pstra
                End If
                Return _CodPlano_pstra_W
            End Get
        End Property

        Public ReadOnly Property CodPsb_pstra() As AggregateParameter
            Get
                If _CodPsb_pstra_W Is Nothing Then
                    _CodPsb_pstra_W = TearOff.CodPsb_pstra
                End If
                Return _CodPsb_pstra_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_pstra() As AggregateParameter
            Get
                If _DataTermino_pstra_W Is Nothing Then
                    _DataTermino_pstra_W = TearOff.DataTermino_pstra
                End If
                Return _DataTermino_pstra_W
            End Get
        End Property

        Private _NumCapRh_pstra_W As AggregateParameter = Nothing
        Private _NumSeqTra_pstra_W As AggregateParameter = Nothing
        Private _CodPlano_pstra_W As AggregateParameter = Nothing
        Private _CodPsb_pstra_W As AggregateParameter = Nothing
        Private _DataTermino_pstra_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Drops the cached aggregate parameters and flushes those held by the query, keeping the
        ''' two in step; afterwards the next property read registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumCapRh_pstra_W = Nothing
        _NumSeqTra_pstra_W = Nothing
        _CodPlano_pstra_W = Nothing
        _CodPsb_pstra_W = Nothing
        _DataTermino_pstra_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Unlike the where tear-off, aggregates are added to the query without the table name, so
        ''' the query decides how they are qualified.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRh_pstra() As AggregateParameter
                Get
                    ' Every read constructs and registers another AggregateParameter, so reading
                    ' this property twice adds two aggregates on the same column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRh_pstra, Parameters.NumCapRh_pstra)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeqTra_pstra() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeqTra_pstra, Parameters.NumSeqTra_pstra)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPlano_pstra() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPlano_pstra, Parameters.CodPlano_pstra)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPsb_pstra() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPsb_pstra, Parameters.CodPsb_pstra)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_pstra() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_pstra, Parameters.DataTermino_pstra)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Lazily created and kept for the life of the entity, like Where.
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
    ''' Builds a positional INSERT over the five columns in the order CreateParameters appends them.
    ''' With those five parameters the text becomes INSERT INTO [PlanoSaudeTransferencia]
    ''' ([NumCapRh_pstra],[NumSeqTra_pstra],[CodPlano_pstra],[CodPsb_pstra],[DataTermino_pstra])
    ''' VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim fields As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Column names come from the parameter names with the @ stripped, so each Parameters entry
        ' must be named @ followed by the exact column name.
        For Each tmpParam As Parameter In cmd.Parameters
            fields.Append("[")
            fields.Append(tmpParam.Name.Replace("@", ""))
            fields.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends five parameters, so neither builder is empty at this point.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same five parameters as insert and lets the base class turn them into the UPDATE
    ''' text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key columns are bound, in the same order as GetPrimaryKeyFields and
    ''' LoadByPrimaryKey; DataTermino_pstra plays no part in locating the row to delete.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim wherePK As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodPlano_pstra)
        cmd.Parameters.Append(Parameters.CodPsb_pstra)
        cmd.Parameters.Append(Parameters.NumCapRh_pstra)
        cmd.Parameters.Append(Parameters.NumSeqTra_pstra)
        ' The parameter declaration text built from the command's parameters is placed first, and
        ' the DELETE statement is appended after it in the same command text.
        cmd.CommandText = CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This append order fixes the column order in the INSERT text and the order of the ?
    ''' placeholders, so changing it changes which value lands in which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumCapRh_pstra)
        cmd.Parameters.Append(Parameters.NumSeqTra_pstra)
        cmd.Parameters.Append(Parameters.CodPlano_pstra)
        cmd.Parameters.Append(Parameters.CodPsb_pstra)
        cmd.Parameters.Append(Parameters.DataTermino_pstra)
    End Sub

#Region "Mapping"
    ''' <summary>
    ''' Column names as compile-time constants, used for null checks, where and aggregate parameters
    ''' and join keys. They must match the parameter names minus the @.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const NumCapRh_pstra As String = "NumCapRh_pstra"
        Public Const NumSeqTra_pstra As String = "NumSeqTra_pstra"
        Public Const CodPlano_pstra As String = "CodPlano_pstra"
        Public Const CodPsb_pstra As String = "CodPsb_pstra"
        Public Const DataTermino_pstra As String = "DataTermino_pstra"
    End Class

    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again instead of returning a stored instance.
    ''' The four key columns are Int and DataTermino_pstra is DateTime, and all pass 0 as the last
    ''' argument.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property NumCapRh_pstra As Parameter
            Get
                Return CriaADODBAParameter("@NumCapRh_pstra", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSeqTra_pstra As Parameter
            Get
                Return CriaADODBAParameter("@NumSeqTra_pstra", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPlano_pstra As Parameter
            Get
                Return CriaADODBAParameter("@CodPlano_pstra", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPsb_pstra As Parameter
            Get
                Return CriaADODBAParameter("@CodPsb_pstra", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_pstra As Parameter
            Get
                Return CriaADODBAParameter("@DataTermino_pstra", SqlDbType.DateTime, 0)
            End Get
        End Property

	End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins list and exposes its join conditions per
    ''' column, with a cached and a TearOff form like the other clauses.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause. JoinsProxy builds a new JoinClause on every indexer read,
        ''' so this cache and the cached condition fields last only as long as the caller keeps that
        ''' JoinClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Result columns are added to and cleared from the JoinParameter itself, so they outlive
        ''' this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the join's condition dictionary and the cached fields together; clearing only
        ''' the dictionary would leave cached conditions that the join no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCapRh_pstra_J = Nothing
            _NumSeqTra_pstra_J = Nothing
            _CodPlano_pstra_J = Nothing
            _CodPsb_pstra_J = Nothing
            _DataTermino_pstra_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks up or creates a condition keyed by a name derived from the column parameter, so
        ''' adding the same column twice returns the first condition. When an existing condition is
        ''' found, the Operand argument is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinCond As JoinCondition
            Dim JoinCondName As String
            ' With no source clause the key is the bare column name. For example @CodPlano_pstra
            ' becomes CodPlano_pstra, the same key the TearOff properties use, so both routes
            ' share one condition.
            If FromJoinClause Is Nothing Then
               JoinCondName = ColumnParameter.Name.Replace("@", "")
            Else
               ' With a source clause the key is qualified by that join's alias. For alias T2 and
               ' @CodPsb_pstra it becomes [T2].[CodPsb_pstra].
               JoinCondName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(JoinCondName) Then
                JoinCond = _joinparameter.JoinConditions.Item(JoinCondName)
            Else
                ' The new condition is created with Equal unless the caller passed another
                ' operand, and is registered on the JoinParameter before it is returned.
                JoinCond = New JoinCondition(JoinCondName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinCond)
            End If
            Return JoinCond
        End Function

        ''' <summary>
        ''' Cached on this JoinClause; because the TearOff getter reuses any existing entry in
        ''' JoinConditions, even a new JoinClause from Joins(alias) finds a condition already added
        ''' there instead of adding a second one.
        ''' </summary>
        Public ReadOnly Property NumCapRh_pstra() As JoinCondition
            Get
                If _NumCapRh_pstra_J Is Nothing Then
                    _NumCapRh_pstra_J = TearOff.NumCapRh_pstra
                End If
                Return _NumCapRh_pstra_J
            End Get
        End Property

        Public ReadOnly Property NumSeqTra_pstra() As JoinCondition
            Get
                If _NumSeqTra_pstra_J Is Nothing Then
                    _NumSeqTra_pstra_J = TearOff.NumSeqTra_pstra
                End If
                Return _NumSeqTra_pstra_J
            End Get
        End Property

        Public ReadOnly Property CodPlano_pstra() As JoinCondition
            Get
                If _CodPlano_pstra_J Is Nothing Then
                    _CodPlano_pstra_J = TearOff.CodPlano_pstra
                End If
                Return _CodPlano_pstra_J
            End Get
        End Property

        Public ReadOnly Property CodPsb_pstra() As JoinCondition
            Get
                If _CodPsb_pstra_J Is Nothing Then
                    _CodPsb_pstra_J = TearOff.CodPsb_pstra
                End If
                Return _CodPsb_pstra_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_pstra() As JoinCondition
            Get
                If _DataTermino_pstra_J Is Nothing Then
                    _DataTermino_pstra_J = TearOff.DataTermino_pstra
                End If
                Return _DataTermino_pstra_J
            End Get
        End Property

        Private _NumCapRh_pstra_J As JoinCondition = Nothing
        Private _NumSeqTra_pstra_J As JoinCondition = Nothing
        Private _CodPlano_pstra_J As JoinCondition = Nothing
        Private _CodPsb_pstra_J As JoinCondition = Nothing
        Private _DataTermino_pstra_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Works directly on the JoinParameter's condition dictionary and does not cache anything
        ''' itself. Each property returns the existing condition for its column name, or adds one
        ''' that carries this table's name.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumCapRh_pstra() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name, so at most one unqualified condition per
                    ' column exists in a join, whichever accessor created it.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRh_pstra) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumCapRh_pstra)
                    Else
                        where = New JoinCondition(ColumnNames.NumCapRh_pstra, _PlanoSaudeTransferencia.Parameters.NumCapRh_pstra, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTransferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSeqTra_pstra() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSeqTra_pstra) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumSeqTra_pstra)
                    Else
                        where = New JoinCondition(ColumnNames.NumSeqTra_pstra, _PlanoSaudeTransferencia.Parameters.NumSeqTra_pstra, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTransferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPlano_pstra() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPlano_pstra) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodPlano_pstra)
                    Else
                        where = New JoinCondition(ColumnNames.CodPlano_pstra, _PlanoSaudeTransferencia.Parameters.CodPlano_pstra, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTransferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPsb_pstra() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPsb_pstra) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodPsb_pstra)
                    Else
                        where = New JoinCondition(ColumnNames.CodPsb_pstra, _PlanoSaudeTransferencia.Parameters.CodPsb_pstra, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTransferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_pstra() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_pstra) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataTermino_pstra)
                    Else
                        where = New JoinCondition(ColumnNames.DataTermino_pstra, _PlanoSaudeTransferencia.Parameters.DataTermino_pstra, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTransferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

#End Region

#Region "Joins"
    ''' <summary>
    ''' Typed list of joins for this entity. The indexer wraps the stored JoinParameter for an alias
    ''' in a new JoinClause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _PlanoSaudeTransferencia.JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                   ' A new wrapper is returned on each read. Its state lives in the shared
                   ' JoinParameter, so two reads for the same alias operate on the same join.
                   Return New _PlanoSaudeTransferencia.JoinClause(MyBase.Item(JoinedAlias))
                Else
                   ' An unknown alias yields Nothing rather than an exception, so callers must
                   ' check the result before using it.
                   Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Moves the cursor to row Index by rewinding and stepping forward. For example, with RowCount
    ''' 3, Index 2 takes two MoveNext calls and lands on the third row. Index 5 takes two steps and
    ''' ends on the last row. Zero or a negative Index stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' When RowCount is 0, any Index of 0 or more takes this branch and the loop from 0 to -2
        ' makes no MoveNext calls.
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
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created on first access and handed to the query through SetJoins, so joins added through
    ''' this proxy are the ones the query sees; later reads return the same instance without
    ''' registering it again.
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

#Region "Funcoes Alteracao, Insercao, Deleção e Comparação"

    ''' <summary>
    ''' Single validation entry used by AddNew, Insert and Alter. Catching and rethrowing with a
    ''' bare Throw keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlanoSaudeTransferenciaInfo As PlanoSaudeTransferenciaInfo)
        Try
            ValidaDadosNotNull(objPlanoSaudeTransferenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPlano_pstra As Integer, ByVal CodPsb_pstra As Integer, ByVal NumCapRh_pstra As Integer, ByVal NumSeqTra_pstra As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objPlanoSaudeTransferenciaInfo As PlanoSaudeTransferenciaInfo)

        Dim strMessage As String

        strMessage = ""

        Try
            If strMessage <> "" Then
                Throw New ExceptionValoresInvalidos("", strMessage)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works on the loaded recordset rather than the database. If a row with the same key is
    ''' already loaded, that row is overwritten in place; otherwise a new row is added and filled.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanoSaudeTransferenciaInfo As PlanoSaudeTransferenciaInfo)
        Try
            ValidaDados(objPlanoSaudeTransferenciaInfo)

            ' Para garantir que uma chave duplicada não será criada.
            If Me.RowCount <> 0 Then
                ' The search only runs when rows are loaded. If FindByPrimaryKey lands on EOF no
                ' match exists and a row is added; on a match the cursor stays on it and the
                ' assignments below update it.
                MyBase.FindByPrimaryKey(objPlanoSaudeTransferenciaInfo)
                If DirectCast(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

        ' The four key columns are always copied. For example info (NumCapRh 7, NumSeqTra 1,
        ' CodPlano 10, CodPsb 3) either fills the new row or rewrites the found row with those
        ' same values.
        Me.NumCapRh_pstra = objPlanoSaudeTransferenciaInfo.NumCapRh_pstra
        Me.NumSeqTra_pstra = objPlanoSaudeTransferenciaInfo.NumSeqTra_pstra
        Me.CodPlano_pstra = objPlanoSaudeTransferenciaInfo.CodPlano_pstra
        Me.CodPsb_pstra = objPlanoSaudeTransferenciaInfo.CodPsb_pstra

            ' A null DataTermino_pstra on the info is carried over as a null column; reading the
            ' info's DateTime property instead would lose that null.
            If objPlanoSaudeTransferenciaInfo.IsColumnNull(objPlanoSaudeTransferenciaInfo.ColumnNames().DataTermino_pstra) Then
                Me.SetColumnNull(objPlanoSaudeTransferenciaInfo.ColumnNames().DataTermino_pstra)
            Else
                Me.DataTermino_pstra = objPlanoSaudeTransferenciaInfo.DataTermino_pstra
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then leaves the database insert to the base class; nothing is changed in the
    ''' loaded rows here.
    ''' </summary>
    Public Sub Insert(ByVal objPlanoSaudeTransferenciaInfo As PlanoSaudeTransferenciaInfo)
        Try
            ValidaDados(objPlanoSaudeTransferenciaInfo)
            MyBase.Insert(objPlanoSaudeTransferenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Insert: validation first, then the base class performs the update from the
    ''' info object.
    ''' </summary>
    Public Sub Alter(ByVal objPlanoSaudeTransferenciaInfo As PlanoSaudeTransferenciaInfo)
        Try
            ValidaDados(objPlanoSaudeTransferenciaInfo)
            MyBase.Alter(objPlanoSaudeTransferenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload. Only the four key fields are set on the info, so DataTermino_pstra
    ''' keeps its default, which the key-based delete does not read.
    ''' </summary>
    Public Sub Delete(ByVal CodPlano_pstra As Integer, ByVal CodPsb_pstra As Integer, ByVal NumCapRh_pstra As Integer, ByVal NumSeqTra_pstra As Integer)
        Try
            ValidaDELETE(CodPlano_pstra, CodPsb_pstra, NumCapRh_pstra, NumSeqTra_pstra)
            Dim objPlanoSaudeTransferenciaInfo As PlanoSaudeTransferenciaInfo = New PlanoSaudeTransferenciaInfo()
            objPlanoSaudeTransferenciaInfo.CodPlano_pstra = CodPlano_pstra
            objPlanoSaudeTransferenciaInfo.CodPsb_pstra = CodPsb_pstra
            objPlanoSaudeTransferenciaInfo.NumCapRh_pstra = NumCapRh_pstra
            objPlanoSaudeTransferenciaInfo.NumSeqTra_pstra = NumSeqTra_pstra

            Delete(objPlanoSaudeTransferenciaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then keeps the loaded recordset consistent by removing the
    ''' matching row from it as well.
    ''' </summary>
    Public Sub Delete(ByVal objPlanoSaudeTransferenciaInfo As PlanoSaudeTransferenciaInfo)
        Dim objPlanoSaudeTransferencia As PlanoSaudeTransferencia = New PlanoSaudeTransferencia()
        Try
            ValidaDELETE(objPlanoSaudeTransferenciaInfo.CodPlano_pstra, objPlanoSaudeTransferenciaInfo.CodPsb_pstra, objPlanoSaudeTransferenciaInfo.NumCapRh_pstra, objPlanoSaudeTransferenciaInfo.NumSeqTra_pstra)
            MyBase.Delete(objPlanoSaudeTransferenciaInfo)
            ' With no rows loaded there is nothing to remove locally, so the position and filter
            ' handling is skipped.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey below moves the cursor, so the current position and filter are
                ' saved first and restored once the local row is gone.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate info carrying only the four key fields is used for the lookup.
                Dim objPlanoSaudeTransferenciaInfoTemp As PlanoSaudeTransferenciaInfo = New PlanoSaudeTransferenciaInfo()
                objPlanoSaudeTransferenciaInfoTemp.CodPlano_pstra = objPlanoSaudeTransferenciaInfo.CodPlano_pstra
                objPlanoSaudeTransferenciaInfoTemp.CodPsb_pstra = objPlanoSaudeTransferenciaInfo.CodPsb_pstra
                objPlanoSaudeTransferenciaInfoTemp.NumCapRh_pstra = objPlanoSaudeTransferenciaInfo.NumCapRh_pstra
                objPlanoSaudeTransferenciaInfoTemp.NumSeqTra_pstra = objPlanoSaudeTransferenciaInfo.NumSeqTra_pstra
                MyBase.FindByPrimaryKey(objPlanoSaudeTransferenciaInfoTemp)
                ' EOF means the row was not loaded, in which case nothing is removed. Otherwise
                ' only the current row is deleted and its change accepted, leaving other pending
                ' edits in the recordset untouched.
                If Not DirectCast(Me.DefaultView, RecordsetClass).EOF Then
                    DirectCast(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Restores the cursor and filter saved earlier, so callers see the recordset
                ' positioned as before the delete.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

	' Esta funcao retorna um objeto do tipo PlanoSaudeTransferenciaInfo correspondente ao registro corrente.
    Public Function GetInfoData() As PlanoSaudeTransferenciaInfo
        Dim objPlanoSaudeTransferenciaInfo As PlanoSaudeTransferenciaInfo = New PlanoSaudeTransferenciaInfo()

		' Fields are copied only when there is a current row, that is, when the recordset is at
		' neither BOF nor EOF. Otherwise an info object with default values is returned.
		If Not DirectCast(Me.DefaultView, RecordsetClass).EOF AndAlso Not DirectCast(Me.DefaultView, RecordsetClass).BOF Then
			objPlanoSaudeTransferenciaInfo.NumCapRh_pstra =  Me.NumCapRh_pstra
			objPlanoSaudeTransferenciaInfo.NumSeqTra_pstra =  Me.NumSeqTra_pstra
			objPlanoSaudeTransferenciaInfo.CodPlano_pstra =  Me.CodPlano_pstra
			objPlanoSaudeTransferenciaInfo.CodPsb_pstra =  Me.CodPsb_pstra

			' When the column is null the info's DataTermino_pstra is left unassigned; callers
			' that need to tell null apart from a value should check the entity's IsColumnNull
			' instead of the info.
			If Not Me.IsColumnNull(ColumnNames.DataTermino_pstra) Then
				objPlanoSaudeTransferenciaInfo.DataTermino_pstra =  Me.DataTermino_pstra
			End If

		End If

		Return objPlanoSaudeTransferenciaInfo
    End Function

#End Region

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. parms is Nothing because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ' Chave Primaria, carrega com os dados do valor passado como parametro.
    Public Overridable Function LoadByPrimaryKey(ByVal CodPlano_pstra As Integer, ByVal CodPsb_pstra As Integer, ByVal NumCapRh_pstra As Integer, ByVal NumSeqTra_pstra As Integer) As Boolean
        ' The ListDictionary is keyed by Parameter objects in key order (CodPlano, CodPsb,
        ' NumCapRh, NumSeqTra), matching GetPrimaryKeyFields. A call such as LoadByPrimaryKey(10,
        ' 3, 7, 1) binds 10 to CodPlano_pstra and 1 to NumSeqTra_pstra.
        Dim parms As ListDictionary = New ListDictionary()
        Dim sql As String = ""

       parms.Add(Parameters.CodPlano_pstra, CodPlano_pstra)
       parms.Add(Parameters.CodPsb_pstra, CodPsb_pstra)
       parms.Add(Parameters.NumCapRh_pstra, NumCapRh_pstra)
       parms.Add(Parameters.NumSeqTra_pstra, NumSeqTra_pstra)
        ' The declaration text built from parms goes before the SELECT, so the WHERE text from
        ' GetWherePrimaryKey can refer to these four parameters.
        sql = CriaDeclaracaoParametros(parms)
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
        sql += MyBase.GetWherePrimaryKey()
        ' The Boolean comes from LoadFromSql in the base class, which also replaces the loaded
        ' rows.
        Return MyBase.LoadFromSql(sql, parms, CommandTypeEnum.adCmdText)
    End Function

    Private _PlanoSaudeTransferenciaColumnNames As PlanoSaudeTransferenciaColumnNames
    ''' <summary>
    ''' Created once and kept. It returns a PlanoSaudeTransferenciaColumnNames, which is marked as a
    ''' COM class, whereas the nested ColumnNames constants are not COM visible.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanoSaudeTransferenciaColumnNames
        If _PlanoSaudeTransferenciaColumnNames Is Nothing Then
            _PlanoSaudeTransferenciaColumnNames = New PlanoSaudeTransferenciaColumnNames()
        End If
        Return _PlanoSaudeTransferenciaColumnNames
    End Function

    ''' <summary>
    ''' One MyFields per entity, holding a Field reference per column, all Nothing at the start.
    ''' Every typed property passes its Field together with the column name to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    Private Class MyFields

        Private _NumCapRh_pstra As Field
        Private _NumSeqTra_pstra As Field
        Private _CodPlano_pstra As Field
        Private _CodPsb_pstra As Field
        Private _DataTermino_pstra As Field

        Public Property NumCapRh_pstra() As Field
            Get
                Return _NumCapRh_pstra
            End Get
            Set(ByVal value As Field)
                _NumCapRh_pstra = value
            End Set
        End Property

        Public Property NumSeqTra_pstra() As Field
            Get
                Return _NumSeqTra_pstra
            End Get
            Set(ByVal value As Field)
                _NumSeqTra_pstra = value
            End Set
        End Property

        Public Property CodPlano_pstra() As Field
            Get
                Return _CodPlano_pstra
            End Get
            Set(ByVal value As Field)
                _CodPlano_pstra = value
            End Set
        End Property

        Public Property CodPsb_pstra() As Field
            Get
                Return _CodPsb_pstra
            End Get
            Set(ByVal value As Field)
                _CodPsb_pstra = value
            End Set
        End Property

        Public Property DataTermino_pstra() As Field
            Get
                Return _DataTermino_pstra
            End Get
            Set(ByVal value As Field)
                _DataTermino_pstra = value
            End Set
        End Property

    End Class


#Region "Propriedades de Acesso aos Campos do Objeto"
    ''' <summary>
    ''' Integer view of the column through the base class helpers. For a null column use
    ''' IsColumnNull or s_NumCapRh_pstra, since this property has no null form.
    ''' </summary>
    Public Overridable Property NumCapRh_pstra() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRh_pstra, "NumCapRh_pstra"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRh_pstra, "NumCapRh_pstra"), value)
        End Set
    End Property

    Public Overridable Property NumSeqTra_pstra() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSeqTra_pstra, "NumSeqTra_pstra"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumSeqTra_pstra, "NumSeqTra_pstra"), value)
        End Set
    End Property

    Public Overridable Property CodPlano_pstra() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPlano_pstra, "CodPlano_pstra"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPlano_pstra, "CodPlano_pstra"), value)
        End Set
    End Property

    Public Overridable Property CodPsb_pstra() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPsb_pstra, "CodPsb_pstra"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPsb_pstra, "CodPsb_pstra"), value)
        End Set
    End Property

    ''' <summary>
    ''' The DateTime counterpart of the integer properties; a null DataTermino_pstra should be
    ''' tested with IsColumnNull before reading here.
    ''' </summary>
    Public Overridable Property DataTermino_pstra() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_pstra, "DataTermino_pstra"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_pstra, "DataTermino_pstra"), value)
        End Set
    End Property


    ''' <summary>
    ''' String view with empty string standing for null in both directions. Reading a null column
    ''' gives "", and assigning "" sets the column null instead of parsing it.
    ''' </summary>
    Public Overridable Property s_NumCapRh_pstra() As String
        Get
            If IsColumnNull(ColumnNames.NumCapRh_pstra) Then
                Return String.Empty
            End If
            Return GetIntegerAsString(MyBase.GetField(fields.NumCapRh_pstra, "NumCapRh_pstra"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.NumCapRh_pstra)
            Else
                ' A non-empty string is converted by SetIntegerAsString and written through the
                ' typed property, so the same field access path is used as for a direct Integer
                ' assignment.
                Me.NumCapRh_pstra = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSeqTra_pstra() As String
        Get
            If IsColumnNull(ColumnNames.NumSeqTra_pstra) Then
                Return String.Empty
            End If
            Return GetIntegerAsString(MyBase.GetField(fields.NumSeqTra_pstra, "NumSeqTra_pstra"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.NumSeqTra_pstra)
            Else
                Me.NumSeqTra_pstra = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPlano_pstra() As String
        Get
            If IsColumnNull(ColumnNames.CodPlano_pstra) Then
                Return String.Empty
            End If
            Return GetIntegerAsString(MyBase.GetField(fields.CodPlano_pstra, "CodPlano_pstra"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CodPlano_pstra)
            Else
                Me.CodPlano_pstra = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPsb_pstra() As String
        Get
            If IsColumnNull(ColumnNames.CodPsb_pstra) Then
                Return String.Empty
            End If
            Return GetIntegerAsString(MyBase.GetField(fields.CodPsb_pstra, "CodPsb_pstra"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CodPsb_pstra)
            Else
                Me.CodPsb_pstra = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example s_DataTermino_pstra = "" makes the column null, and reading it back then returns
    ''' "" rather than a formatted date.
    ''' </summary>
    Public Overridable Property s_DataTermino_pstra() As String
        Get
            If IsColumnNull(ColumnNames.DataTermino_pstra) Then
                Return String.Empty
            End If
            Return GetDateTimeAsString(MyBase.GetField(fields.DataTermino_pstra, "DataTermino_pstra"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull(ColumnNames.DataTermino_pstra)
            Else
                ' Non-empty text is converted by SetDateTimeAsString before being stored through
                ' DataTermino_pstra.
                Me.DataTermino_pstra = SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Key order CodPlano_pstra, CodPsb_pstra, NumCapRh_pstra, NumSeqTra_pstra. GetDeleteCommand
    ''' and LoadByPrimaryKey append their parameters in this same order, unlike the column order
    ''' used for insert and update.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.CodPlano_pstra, ColumnNames.CodPsb_pstra, ColumnNames.NumCapRh_pstra, ColumnNames.NumSeqTra_pstra}
    End Function
#End Region
#Region "ColumnNames"
	''' <summary>
	''' Instance properties returning the same names as the ColumnNames constants. Both sets must
	''' stay identical, since AddNew reads names from the info object's ColumnNames while
	''' GetInfoData uses the constants here.
	''' </summary>
	<ComClass()> Public Class PlanoSaudeTransferenciaColumnNames

		Public ReadOnly Property NumCapRh_pstra() As String
			Get
				Return "NumCapRh_pstra"
			End Get
		End Property

		Public ReadOnly Property NumSeqTra_pstra() As String
			Get
				Return "NumSeqTra_pstra"
			End Get
		End Property

		Public ReadOnly Property CodPlano_pstra() As String
			Get
				Return "CodPlano_pstra"
			End Get
		End Property

		Public ReadOnly Property CodPsb_pstra() As String
			Get
				Return "CodPsb_pstra"
			End Get
		End Property

		Public ReadOnly Property DataTermino_pstra() As String
			Get
				Return "DataTermino_pstra"
			End Get
		End Property

	End Class
#End Region

End Class
