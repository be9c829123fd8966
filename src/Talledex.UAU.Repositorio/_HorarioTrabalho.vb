' Maps the HorarioTrabalho table onto a recordset-backed entity. Typed and string-form properties
' read and write the current row. The Where, Aggregate and Joins builders register conditions,
' aggregates and joins into the base class's Query before a load. LoadAll and LoadByPrimaryKey
' build SELECT text for LoadFromSql, and the overridden Get...Command methods produce insert,
' update and delete commands from the shared Parameters definitions, with insert and update
' depending on CreateParameters' append order. The info-based AddNew, Insert, Alter, Delete and
' GetInfoData move values between a HorarioTrabalhoInfo and this entity, and the first three
' validate required columns before writing. State shared across calls is the per-column field
' slots, the lazily created clause objects and the joins proxy, each kept for the life of the
' entity.
Option Explicit On
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' Base class for the HorarioTrabalho table. It gathers typed column access, the where,
''' aggregate and join builders, and the ADO commands for insert, update and delete. It is
''' declared MustInherit, so it is used through a derived class such as HorarioTrabalho.
''' </summary>
Public MustInherit Class _HorarioTrabalho
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Each is passed to GetField together with the column name on
    ''' every read and write.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Nothing until Where is first read. No code here sets it back to Nothing, so clearing
    ''' conditions goes through WhereClauseReset rather than replacing this object.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Same lifecycle as _whereClause, driven by the Aggregate property and cleared only through
    ''' AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    Public Sub New()
        ' QuerySource names the table in the SELECT, INSERT and DELETE text and identifies it
        ' when where conditions are registered. Changing it retargets all of them.
        Me.QuerySource = "HorarioTrabalho"
    End Sub

    ' DECLARACAO DOS CAMPOS
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. The order of these declarations has no effect on any SQL,
        ''' because column order for insert and update comes from CreateParameters.
        ''' </summary>
        Public Property Num_HorTr As UAUADODB.Field
        Public Property Desc_HorTr As UAUADODB.Field
        Public Property TipoJorna_HorTr As UAUADODB.Field
        Public Property HorNoturDiaria_HorTr As UAUADODB.Field
        Public Property RegimeRevezamento_HorTr As UAUADODB.Field
        Public Property DescReduzida_HorTr As UAUADODB.Field
        Public Property Observacao_HorTr As UAUADODB.Field
        Public Property UsrAlt_HorTr As UAUADODB.Field
        Public Property DataAlt_HorTr As UAUADODB.Field
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this builder out of COM. It stores no conditions of its own;
    ''' everything it produces is registered on the owning entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause
        Private _entity As Talledex.UAU.DAL.BusinessEntity

        ''' <summary>
        ''' Where passes Me here, so every condition built by this clause lands on the entity that
        ''' owns it.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and reused. The tear-off itself holds no conditions; only
        ''' the parameters it registers do.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOffWhereParameter class"
        ''' <summary>
        ''' Every property read here has a side effect: it builds a new WhereParameter with the
        ''' Equal operand and registers it at once. Reading TearOff.Desc_HorTr twice therefore adds
        ''' two separate conditions on Desc_HorTr, which lets one column be tested more than once in
        ''' a query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_HorTr() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the parameter from Parameters,
                    ' which calls CriaADODBAParameter again on this read. The object passed to
                    ' AddWhereParemeter is the same one handed back to the caller.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_HorTr, Parameters.Num_HorTr, WhereParameter.Operand.Equal)
                    ' Registration happens before the caller sees the object, so even a read whose
                    ' result is discarded leaves an Equal condition on this column in the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property Desc_HorTr() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Desc_HorTr, Parameters.Desc_HorTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property TipoJorna_HorTr() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoJorna_HorTr, Parameters.TipoJorna_HorTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property HorNoturDiaria_HorTr() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.HorNoturDiaria_HorTr, Parameters.HorNoturDiaria_HorTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property RegimeRevezamento_HorTr() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.RegimeRevezamento_HorTr, Parameters.RegimeRevezamento_HorTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property DescReduzida_HorTr() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DescReduzida_HorTr, Parameters.DescReduzida_HorTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property Observacao_HorTr() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Observacao_HorTr, Parameters.Observacao_HorTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property UsrAlt_HorTr() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HorTr, Parameters.UsrAlt_HorTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property
            Public ReadOnly Property DataAlt_HorTr() As WhereParameter
                Get
                    ' Same pattern as the other columns; DataAlt_HorTr is the only column whose
                    ' parameter is typed DateTime.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HorTr, Parameters.DataAlt_HorTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning clause. Because this class is nested inside
            ''' WhereClause, it may read the clause's Private _entity field through it.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers a condition through TearOff; later reads return the same
        ''' cached object without adding another. Setting values through Where.Num_HorTr
        ''' therefore edits one condition, while TearOff.Num_HorTr adds a new one each time.
        ''' </summary>
        Public ReadOnly Property Num_HorTr() As WhereParameter
            Get
                ' Nothing means no condition has yet been registered for this column through the
                ' cache; the TearOff read below creates and registers it in one step.
                If _Num_HorTr_W Is Nothing Then
                    _Num_HorTr_W = TearOff.Num_HorTr
                End If
                Return _Num_HorTr_W
            End Get
        End Property
        Public ReadOnly Property Desc_HorTr() As WhereParameter
            Get
                If _Desc_HorTr_W Is Nothing Then
                    _Desc_HorTr_W = TearOff.Desc_HorTr
                End If
                Return _Desc_HorTr_W
            End Get
        End Property
        Public ReadOnly Property TipoJorna_HorTr() As WhereParameter
            Get
                If _TipoJorna_HorTr_W Is Nothing Then
                    _TipoJorna_HorTr_W = TearOff.TipoJorna_HorTr
                End If
                Return _TipoJorna_HorTr_W
            End Get
        End Property
        Public ReadOnly Property HorNoturDiaria_HorTr() As WhereParameter
            Get
                If _HorNoturDiaria_HorTr_W Is Nothing Then
                    _HorNoturDiaria_HorTr_W = TearOff.HorNoturDiaria_HorTr
                End If
                Return _HorNoturDiaria_HorTr_W
            End Get
        End Property
        Public ReadOnly Property RegimeRevezamento_HorTr() As WhereParameter
            Get
                If _RegimeRevezamento_HorTr_W Is Nothing Then
                    _RegimeRevezamento_HorTr_W = TearOff.RegimeRevezamento_HorTr
                End If
                Return _RegimeRevezamento_HorTr_W
            End Get
        End Property
        Public ReadOnly Property DescReduzida_HorTr() As WhereParameter
            Get
                If _DescReduzida_HorTr_W Is Nothing Then
                    _DescReduzida_HorTr_W = TearOff.DescReduzida_HorTr
                End If
                Return _DescReduzida_HorTr_W
            End Get
        End Property
        Public ReadOnly Property Observacao_HorTr() As WhereParameter
            Get
                If _Observacao_HorTr_W Is Nothing Then
                    _Observacao_HorTr_W = TearOff.Observacao_HorTr
                End If
                Return _Observacao_HorTr_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_HorTr() As WhereParameter
            Get
                If _UsrAlt_HorTr_W Is Nothing Then
                    _UsrAlt_HorTr_W = TearOff.UsrAlt_HorTr
                End If
                Return _UsrAlt_HorTr_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_HorTr() As WhereParameter
            Get
                If _DataAlt_HorTr_W Is Nothing Then
                    _DataAlt_HorTr_W = TearOff.DataAlt_HorTr
                End If
                Return _DataAlt_HorTr_W
            End Get
        End Property

        ''' <summary>
        ''' One cache per column, Nothing until the matching property is first read. Only
        ''' WhereClauseReset sets them back to Nothing.
        ''' </summary>
        Private _Num_HorTr_W As WhereParameter = Nothing
        Private _Desc_HorTr_W As WhereParameter = Nothing
        Private _TipoJorna_HorTr_W As WhereParameter = Nothing
        Private _HorNoturDiaria_HorTr_W As WhereParameter = Nothing
        Private _RegimeRevezamento_HorTr_W As WhereParameter = Nothing
        Private _DescReduzida_HorTr_W As WhereParameter = Nothing
        Private _Observacao_HorTr_W As WhereParameter = Nothing
        Private _UsrAlt_HorTr_W As WhereParameter = Nothing
        Private _DataAlt_HorTr_W As WhereParameter = Nothing


        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave the old conditions in
        ''' the query. Clearing only the query would leave cached objects that are no longer
        ''' registered, so later edits through these properties would have no effect on the SQL.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_HorTr_W = Nothing
            _Desc_HorTr_W = Nothing
            _TipoJorna_HorTr_W = Nothing
            _HorNoturDiaria_HorTr_W = Nothing
            _RegimeRevezamento_HorTr_W = Nothing
            _DescReduzida_HorTr_W = Nothing
            _Observacao_HorTr_W = Nothing
            _UsrAlt_HorTr_W = Nothing
            _DataAlt_HorTr_W = Nothing
            ' Conditions added straight through TearOff have no cache field above, so this flush
            ' on the entity's Query is the only step here that reaches them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Not touched by WhereClauseReset. The same tear-off keeps serving after a reset, since it
        ''' stores only the back-reference.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' Counterpart of WhereClause for aggregates, also hidden from COM. It writes into the owning
    ''' entity's Query rather than holding aggregates itself.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause
        Private _entity As Talledex.UAU.DAL.BusinessEntity

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            ' Aggregate passes Me, tying every aggregate built here to the entity that created
            ' this clause.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get

                ' Created lazily and kept through AggregateClauseReset, for the same reason as the
                ' where tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates and registers one more AggregateParameter. No operand is given here,
        ''' unlike the where tear-off, which fixes Equal.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_HorTr() As AggregateParameter
                Get
                    ' Only the column name and parameter are passed. AddAggregateParameter
                    ' receives no QuerySource, whereas where conditions are registered together
                    ' with it.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_HorTr, Parameters.Num_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Desc_HorTr() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Desc_HorTr, Parameters.Desc_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoJorna_HorTr() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoJorna_HorTr, Parameters.TipoJorna_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property HorNoturDiaria_HorTr() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.HorNoturDiaria_HorTr, Parameters.HorNoturDiaria_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property RegimeRevezamento_HorTr() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.RegimeRevezamento_HorTr, Parameters.RegimeRevezamento_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DescReduzida_HorTr() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DescReduzida_HorTr, Parameters.DescReduzida_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Observacao_HorTr() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_HorTr, Parameters.Observacao_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HorTr() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_HorTr, Parameters.UsrAlt_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataAlt_HorTr() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_HorTr, Parameters.DataAlt_HorTr)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used to reach the private _entity of the owning AggregateClause.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region	'AggregateParameter TearOff's

        ''' <summary>
        ''' Cached after the first read, as in WhereClause; TearOff adds a further aggregate on
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property Num_HorTr() As AggregateParameter
            Get
                If _Num_HorTr_W Is Nothing Then
                    _Num_HorTr_W = TearOff.Num_HorTr
                End If
                Return _Num_HorTr_W
            End Get
        End Property
        Public ReadOnly Property Desc_HorTr() As AggregateParameter
            Get
                If _Desc_HorTr_W Is Nothing Then
                    _Desc_HorTr_W = TearOff.Desc_HorTr
                End If
                Return _Desc_HorTr_W
            End Get
        End Property
        Public ReadOnly Property TipoJorna_HorTr() As AggregateParameter
            Get
                If _TipoJorna_HorTr_W Is Nothing Then
                    _TipoJorna_HorTr_W = TearOff.TipoJorna_HorTr
                End If
                Return _TipoJorna_HorTr_W
            End Get
        End Property
        Public ReadOnly Property HorNoturDiaria_HorTr() As AggregateParameter
            Get
                If _HorNoturDiaria_HorTr_W Is Nothing Then
                    _HorNoturDiaria_HorTr_W = TearOff.HorNoturDiaria_HorTr
                End If
                Return _HorNoturDiaria_HorTr_W
            End Get
        End Property
        Public ReadOnly Property RegimeRevezamento_HorTr() As AggregateParameter
            Get
                If _RegimeRevezamento_HorTr_W Is Nothing Then
                    _RegimeRevezamento_HorTr_W = TearOff.RegimeRevezamento_HorTr
                End If
                Return _RegimeRevezamento_HorTr_W
            End Get
        End Property
        Public ReadOnly Property DescReduzida_HorTr() As AggregateParameter
            Get
                If _DescReduzida_HorTr_W Is Nothing Then
                    _DescReduzida_HorTr_W = TearOff.DescReduzida_HorTr
                End If
                Return _DescReduzida_HorTr_W
            End Get
        End Property
        Public ReadOnly Property Observacao_HorTr() As AggregateParameter
            Get
                If _Observacao_HorTr_W Is Nothing Then
                    _Observacao_HorTr_W = TearOff.Observacao_HorTr
                End If
                Return _Observacao_HorTr_W
            End Get
        End Property
        Public ReadOnly Property UsrAlt_HorTr() As AggregateParameter
            Get
                If _UsrAlt_HorTr_W Is Nothing Then
                    _UsrAlt_HorTr_W = TearOff.UsrAlt_HorTr
                End If
                Return _UsrAlt_HorTr_W
            End Get
        End Property
        Public ReadOnly Property DataAlt_HorTr() As AggregateParameter
            Get
                If _DataAlt_HorTr_W Is Nothing Then
                    _DataAlt_HorTr_W = TearOff.DataAlt_HorTr
                End If
                Return _DataAlt_HorTr_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the aggregate properties; AggregateClauseReset is the only code
        ''' that returns them to Nothing.
        ''' </summary>
        Private _Num_HorTr_W As AggregateParameter = Nothing
        Private _Desc_HorTr_W As AggregateParameter = Nothing
        Private _TipoJorna_HorTr_W As AggregateParameter = Nothing
        Private _HorNoturDiaria_HorTr_W As AggregateParameter = Nothing
        Private _RegimeRevezamento_HorTr_W As AggregateParameter = Nothing
        Private _DescReduzida_HorTr_W As AggregateParameter = Nothing
        Private _Observacao_HorTr_W As AggregateParameter = Nothing
        Private _UsrAlt_HorTr_W As AggregateParameter = Nothing
        Private _DataAlt_HorTr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_HorTr_W = Nothing
            _Desc_HorTr_W = Nothing
            _TipoJorna_HorTr_W = Nothing
            _HorNoturDiaria_HorTr_W = Nothing
            _RegimeRevezamento_HorTr_W = Nothing
            _DescReduzida_HorTr_W = Nothing
            _Observacao_HorTr_W = Nothing
            _UsrAlt_HorTr_W = Nothing
            _DataAlt_HorTr_W = Nothing
            ' Aggregates added straight through TearOff are not cached above, so only this
            ' query-side flush reaches them.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Kept across AggregateClauseReset; it holds only the back-reference.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Unlike the where and aggregate clauses, it
    ''' keeps no entity. Conditions and result columns live in the JoinParameter and outlast this
    ''' wrapper, while the _J caches below belong to this wrapper only.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            ' JoinsProxy.Item passes in the stored JoinParameter, so every wrapper created for the
            ' same alias edits the same conditions.
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself rather than this clause, so
                    ' it works on the condition dictionary directly.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set. ClearResultColumn removes all
        ''' columns added this way.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Delegates to the JoinParameter, so the column stays recorded there after this
            ' wrapper is discarded.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            ' Clears result columns only. Join conditions are left untouched and need
            ' ClearJoinConditions.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's condition dictionary and the caches together. A cache left
        ''' set would keep handing back a condition that is no longer in the dictionary. Because it
        ''' is Protected, only JoinClause and its subclasses can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_HorTr_J = Nothing
            _Desc_HorTr_J = Nothing
            _TipoJorna_HorTr_J = Nothing
            _HorNoturDiaria_HorTr_J = Nothing
            _RegimeRevezamento_HorTr_J = Nothing
            _DescReduzida_HorTr_J = Nothing
            _Observacao_HorTr_J = Nothing
            _UsrAlt_HorTr_J = Nothing
            _DataAlt_HorTr_J = Nothing
        End Sub
        ''' <summary>
        ''' Finds or adds a join condition keyed by column text. The key is the parameter name
        ''' without "@", optionally qualified by another join's alias. A new condition stores the
        ''' given parameter and the Operand, which defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim join As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' Without a source clause the key is the bare column, e.g. "@Num_HorTr" becomes
                ' "Num_HorTr". That is the same key the TearOff properties use, so
                ' AddJoinCondition(Nothing, Parameters.Num_HorTr) and a later read of Num_HorTr
                ' return one shared condition.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is, say, H, the key becomes
                ' "[H].[Num_HorTr]". It differs from the bare key, so a qualified and an
                ' unqualified condition on the same column can coexist.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A duplicate key returns the existing condition as it is. The Operand and parameter
            ' passed on this call are then not applied.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                join = _joinparameter.JoinConditions(ColumnName)
            Else
                join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If
            Return join
        End Function

        ''' <summary>
        ''' The cache saves only a dictionary lookup. TearOffJoinParameter already finds an existing
        ''' condition by key, so while the condition stays registered, reading through TearOff or
        ''' through this property yields the same object.
        ''' </summary>
        Public ReadOnly Property Num_HorTr() As JoinCondition
            Get
                If _Num_HorTr_J Is Nothing Then
                    _Num_HorTr_J = TearOff.Num_HorTr
                End If
                Return _Num_HorTr_J
            End Get
        End Property
        Public ReadOnly Property Desc_HorTr() As JoinCondition
            Get
                If _Desc_HorTr_J Is Nothing Then
                    _Desc_HorTr_J = TearOff.Desc_HorTr
                End If
                Return _Desc_HorTr_J
            End Get
        End Property
        Public ReadOnly Property TipoJorna_HorTr() As JoinCondition
            Get
                If _TipoJorna_HorTr_J Is Nothing Then
                    _TipoJorna_HorTr_J = TearOff.TipoJorna_HorTr
                End If
                Return _TipoJorna_HorTr_J
            End Get
        End Property
        Public ReadOnly Property HorNoturDiaria_HorTr() As JoinCondition
            Get
                If _HorNoturDiaria_HorTr_J Is Nothing Then
                    _HorNoturDiaria_HorTr_J = TearOff.HorNoturDiaria_HorTr
                End If
                Return _HorNoturDiaria_HorTr_J
            End Get
        End Property
        Public ReadOnly Property RegimeRevezamento_HorTr() As JoinCondition
            Get
                If _RegimeRevezamento_HorTr_J Is Nothing Then
                    _RegimeRevezamento_HorTr_J = TearOff.RegimeRevezamento_HorTr
                End If
                Return _RegimeRevezamento_HorTr_J
            End Get
        End Property
        Public ReadOnly Property DescReduzida_HorTr() As JoinCondition
            Get
                If _DescReduzida_HorTr_J Is Nothing Then
                    _DescReduzida_HorTr_J = TearOff.DescReduzida_HorTr
                End If
                Return _DescReduzida_HorTr_J
            End Get
        End Property
        Public ReadOnly Property Observacao_HorTr() As JoinCondition
            Get
                If _Observacao_HorTr_J Is Nothing Then
                    _Observacao_HorTr_J = TearOff.Observacao_HorTr
                End If
                Return _Observacao_HorTr_J
            End Get
        End Property
        Public ReadOnly Property UsrAlt_HorTr() As JoinCondition
            Get
                If _UsrAlt_HorTr_J Is Nothing Then
                    _UsrAlt_HorTr_J = TearOff.UsrAlt_HorTr
                End If
                Return _UsrAlt_HorTr_J
            End Get
        End Property
        Public ReadOnly Property DataAlt_HorTr() As JoinCondition
            Get
                If _DataAlt_HorTr_J Is Nothing Then
                    _DataAlt_HorTr_J = TearOff.DataAlt_HorTr
                End If
                Return _DataAlt_HorTr_J
            End Get
        End Property


        ''' <summary>
        ''' Caches for this wrapper only. A new JoinClause from Joins(alias) starts with all of them
        ''' Nothing.
        ''' </summary>
        Private _Num_HorTr_J As JoinCondition = Nothing
        Private _Desc_HorTr_J As JoinCondition = Nothing
        Private _TipoJorna_HorTr_J As JoinCondition = Nothing
        Private _HorNoturDiaria_HorTr_J As JoinCondition = Nothing
        Private _RegimeRevezamento_HorTr_J As JoinCondition = Nothing
        Private _DescReduzida_HorTr_J As JoinCondition = Nothing
        Private _Observacao_HorTr_J As JoinCondition = Nothing
        Private _UsrAlt_HorTr_J As JoinCondition = Nothing
        Private _DataAlt_HorTr_J As JoinCondition = Nothing

        ''' <summary>
        ''' Created on the first read of TearOff and never reset, not even by ClearJoinConditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The JoinParameter supplied by JoinsProxy; every piece of state that outlives this
        ''' wrapper is held there.
        ''' </summary>
        Private _joinparameter As JoinParameter


#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties find or create. Each column
        ''' maps to at most one condition under its plain ColumnNames key, so repeated reads never
        ''' add duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_HorTr() As JoinCondition
                Get
                    ' The lookup key is the ColumnNames constant, the same key AddJoinCondition
                    ' builds when no source clause is given.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.Num_HorTr)
                    Else
                        ' The last argument names this table, "HorarioTrabalho", for the
                        ' condition. AddJoinCondition passes Nothing in that position.
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.Num_HorTr, Parameters.Num_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property
            Public ReadOnly Property Desc_HorTr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Desc_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.Desc_HorTr)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.Desc_HorTr, Parameters.Desc_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property
            Public ReadOnly Property TipoJorna_HorTr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoJorna_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.TipoJorna_HorTr)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.TipoJorna_HorTr, Parameters.TipoJorna_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property
            Public ReadOnly Property HorNoturDiaria_HorTr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.HorNoturDiaria_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.HorNoturDiaria_HorTr)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.HorNoturDiaria_HorTr, Parameters.HorNoturDiaria_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property
            Public ReadOnly Property RegimeRevezamento_HorTr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.RegimeRevezamento_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.RegimeRevezamento_HorTr)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.RegimeRevezamento_HorTr, Parameters.RegimeRevezamento_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property
            Public ReadOnly Property DescReduzida_HorTr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescReduzida_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.DescReduzida_HorTr)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.DescReduzida_HorTr, Parameters.DescReduzida_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property
            Public ReadOnly Property Observacao_HorTr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Observacao_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.Observacao_HorTr)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.Observacao_HorTr, Parameters.Observacao_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property
            Public ReadOnly Property UsrAlt_HorTr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.UsrAlt_HorTr)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_HorTr, Parameters.UsrAlt_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property
            Public ReadOnly Property DataAlt_HorTr() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_HorTr) Then
                        Return _clause.JoinConditions(ColumnNames.DataAlt_HorTr)
                    Else
                        Dim join As JoinCondition = New JoinCondition(ColumnNames.DataAlt_HorTr, Parameters.DataAlt_HorTr, "", WhereParameter.Operand.Equal, False, Nothing, "HorarioTrabalho")
                        _clause.AddJoinCondition(join)
                        Return join
                    End If

                End Get
            End Property


            ''' <summary>
            ''' Holds the JoinParameter itself; the field name does not refer to a JoinClause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region	'JoinParameter TearOff's

    End Class

    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read, with "@" plus the column name,
    ''' the SQL type and a size. GetInsertCommand and AddJoinCondition strip the "@" to recover the
    ''' column name, so each name must stay "@" plus the column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Num_HorTr() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width types Int, TinyInt and DateTime; only the
                ' VarChar parameters carry a length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_HorTr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_HorTr() As UAUADODB.Parameter
            Get
                ' VarChar of length 20. The other text columns use 50, 80, 255 and 8.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Desc_HorTr", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property TipoJorna_HorTr() As UAUADODB.Parameter
            Get
                ' TinyInt pairs with the Byte property type, so both cover 0 to 255.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoJorna_HorTr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HorNoturDiaria_HorTr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HorNoturDiaria_HorTr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RegimeRevezamento_HorTr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RegimeRevezamento_HorTr", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property DescReduzida_HorTr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescReduzida_HorTr", System.Data.SqlDbType.VarChar, 80)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_HorTr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Observacao_HorTr", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_HorTr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HorTr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_HorTr() As UAUADODB.Parameter
            Get
                ' DateTime parameter, matching the DateTime typed property for the same column.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_HorTr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Plain pass-through to the base row insert. The overload taking a HorarioTrabalhoInfo adds
    ''' validation and field copying on top of it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' No parameters are passed, so the plain text is run as is against QuerySource.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        ' Returns whatever LoadFromSql returns. adCmdText makes the string run as SQL text rather
        ' than as a stored procedure name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The text is the parameter declaration from CriaDeclaracaoParametros, followed by the
    ''' SELECT and the WHERE built by GetWherePrimaryKey from GetPrimaryKeyFields. The list
    ''' supplies the value for that single key column, Num_HorTr.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_HorTr As Int32) As Boolean

        ' Keys are ADO parameter objects and values are what binds to them.
        ' CriaDeclaracaoParametros and LoadFromSql both read this same list.
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim sql As String = ""

        ' Only the key parameter is added, paired with the argument; for example, Num_HorTr 7
        ' binds 7 to @Num_HorTr.
        listaParametros.Add(_HorarioTrabalho.Parameters.Num_HorTr, Num_HorTr)

        sql = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' The table name is bracketed here, and the trailing space after WHERE lets the key
        ' condition be appended directly.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE "

        Dim whereSql As String = MyBase.GetWherePrimaryKey()

        ' The order matters: declaration text, then the SELECT, then the key condition, all run as
        ' one adCmdText string with the same parameter list.
        Return MyBase.LoadFromSql(sql + whereSql, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Built lazily by ColumnNamesCOM and reused on later calls.
    ''' </summary>
    Private _wd As HorarioTrabalhoColumnNames
    ''' <summary>
    ''' Gives COM callers the column names as instance properties, since ColumnNames is hidden from
    ''' COM and holds only constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As HorarioTrabalhoColumnNames

        If (_wd Is Nothing) Then
            _wd = New HorarioTrabalhoColumnNames()
        End If

        Return _wd

    End Function

    ''' <summary>
    ''' Typed accessors act on the current row of the recordset. Their types are value types for
    ''' the numeric and date columns, so NULL is read and written through the matching s_
    ''' property or SetColumnNull.
    ''' </summary>
    Public Overridable Property [Num_HorTr]() As System.Int32
        Get
            ' Reads the current row. GetField receives the cached slot and the column name, and
            ' GetInteger converts the field value to Int32.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_HorTr, "Num_HorTr"))
        End Get
        Set(Value As System.Int32)
            ' Writes into the same field slot of the current row that the getter reads.
            MyBase.SetInteger(MyBase.GetField(fields.Num_HorTr, "Num_HorTr"), Value)
        End Set
    End Property

    Public Overridable Property [Desc_HorTr]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Desc_HorTr, "Desc_HorTr"))
        End Get
        Set(Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Desc_HorTr, "Desc_HorTr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte property for a TinyInt column. Values outside 0 to 255 cannot even be passed, because
    ''' the setter takes System.Byte.
    ''' </summary>
    Public Overridable Property [TipoJorna_HorTr]() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoJorna_HorTr, "TipoJorna_HorTr"))
        End Get
        Set(Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoJorna_HorTr, "TipoJorna_HorTr"), Value)
        End Set
    End Property

    Public Overridable Property [HorNoturDiaria_HorTr]() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.HorNoturDiaria_HorTr, "HorNoturDiaria_HorTr"))
        End Get
        Set(Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.HorNoturDiaria_HorTr, "HorNoturDiaria_HorTr"), Value)
        End Set
    End Property

    Public Overridable Property [RegimeRevezamento_HorTr]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.RegimeRevezamento_HorTr, "RegimeRevezamento_HorTr"))
        End Get
        Set(Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.RegimeRevezamento_HorTr, "RegimeRevezamento_HorTr"), Value)
        End Set
    End Property

    Public Overridable Property [DescReduzida_HorTr]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescReduzida_HorTr, "DescReduzida_HorTr"))
        End Get
        Set(Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.DescReduzida_HorTr, "DescReduzida_HorTr"), Value)
        End Set
    End Property

    Public Overridable Property [Observacao_HorTr]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_HorTr, "Observacao_HorTr"))
        End Get
        Set(Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_HorTr, "Observacao_HorTr"), Value)
        End Set
    End Property

    Public Overridable Property [UsrAlt_HorTr]() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_HorTr, "UsrAlt_HorTr"))
        End Get
        Set(Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_HorTr, "UsrAlt_HorTr"), Value)
        End Set
    End Property

    Public Overridable Property [DataAlt_HorTr]() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_HorTr, "DataAlt_HorTr"))
        End Get
        Set(Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_HorTr, "DataAlt_HorTr"), Value)
        End Set
    End Property


    ''' <summary>
    ''' In the s_ properties an empty string stands for NULL in both directions. Reading a NULL
    ''' column gives "", and writing "" stores NULL. So an empty string value cannot be written
    ''' to a string column through s_. Any other text goes through the typed property, for
    ''' example "42" stored as the integer 42.
    ''' </summary>
    Public Overridable Property [s_Num_HorTr]() As System.String
        Get
            ' The NULL test comes first and goes by column name, so the typed conversion below
            ' never runs on a NULL field.
            If MyBase.IsColumnNull("Num_HorTr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_HorTr, "Num_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' here also stores NULL.
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_HorTr")
            Else
                ' Non-empty text is converted by SetIntegerAsString and written through the typed
                ' setter, so it lands in the same field slot as a direct assignment.
                Num_HorTr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Desc_HorTr]() As System.String
        Get
            If MyBase.IsColumnNull("Desc_HorTr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_HorTr, "Desc_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Desc_HorTr")
            Else
                ' A single space is not empty, so it passes this test and goes to the setter
                ' instead of SetColumnNull.
                Desc_HorTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_TipoJorna_HorTr]() As System.String
        Get
            If MyBase.IsColumnNull("TipoJorna_HorTr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoJorna_HorTr, "TipoJorna_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoJorna_HorTr")
            Else
                ' SetByteAsString feeds the Byte setter, so the converted value has to fit 0 to
                ' 255.
                TipoJorna_HorTr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_HorNoturDiaria_HorTr]() As System.String
        Get
            If MyBase.IsColumnNull("HorNoturDiaria_HorTr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.HorNoturDiaria_HorTr, "HorNoturDiaria_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("HorNoturDiaria_HorTr")
            Else
                HorNoturDiaria_HorTr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_RegimeRevezamento_HorTr]() As System.String
        Get
            If MyBase.IsColumnNull("RegimeRevezamento_HorTr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.RegimeRevezamento_HorTr, "RegimeRevezamento_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("RegimeRevezamento_HorTr")
            Else
                RegimeRevezamento_HorTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_DescReduzida_HorTr]() As System.String
        Get
            If MyBase.IsColumnNull("DescReduzida_HorTr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescReduzida_HorTr, "DescReduzida_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DescReduzida_HorTr")
            Else
                DescReduzida_HorTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Observacao_HorTr]() As System.String
        Get
            If MyBase.IsColumnNull("Observacao_HorTr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_HorTr, "Observacao_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Observacao_HorTr")
            Else
                Observacao_HorTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_UsrAlt_HorTr]() As System.String
        Get
            If MyBase.IsColumnNull("UsrAlt_HorTr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_HorTr, "UsrAlt_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrAlt_HorTr")
            Else
                UsrAlt_HorTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_DataAlt_HorTr]() As System.String
        Get
            If MyBase.IsColumnNull("DataAlt_HorTr") Then
                Return String.Empty
            Else
                ' GetDateTimeAsString renders the stored DateTime as text; the format comes from
                ' that base helper.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_HorTr, "DataAlt_HorTr"))
            End If
        End Get
        Set(Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataAlt_HorTr")
            Else
                ' The text becomes a DateTime through SetDateTimeAsString before it reaches the
                ' typed setter.
                DataAlt_HorTr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Num_HorTr is left out of the INSERT column list and instead receives the new key through
    ''' SCOPE_IDENTITY(). The check at 1042 matches it by parameter name, so a rename in
    ''' Parameters must keep "@" plus the column name.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command object is built on each call, so its Parameters collection starts empty
        ' before CreateParameters fills it.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strInsert As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appending must come first, because the loop below and the later lookup by name both read
        ' cmd.Parameters.
        CreateParameters(cmd)

        ' Of the nine parameters, eight pass the name test. That gives eight bracketed columns and
        ' eight "?" markers, in CreateParameters order.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            ' Parameter names are "@" plus the column name. Stripping the "@" gives the
            ' bracketed column, for example "@Desc_HorTr" becomes "[Desc_HorTr]".
            If parameter.Name <> Parameters.Num_HorTr.Name Then
                strInsert.Append("[")
                strInsert.Append(parameter.Name.Replace("@", "").ToString())
                strInsert.Append("],")
                ' One marker per column, in the same order as the column list, because ADO binds
                ' "?" by position.
                strValues.Append("?,")
            End If
        Next

        Dim returnID As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Looks up the key parameter by its name "@Num_HorTr" in the collection filled by
        ' CreateParameters, so the direction change applies to the object actually appended.
        returnID = cmd.Parameters(Parameters.Num_HorTr.Name)
        ' Output direction lets the value selected from SCOPE_IDENTITY() come back through
        ' this parameter after execution, rather than being sent as input.
        returnID.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput


        ' The last "?" binds to Num_HorTr because ADO fills "?" markers by position and
        ' CreateParameters appends Num_HorTr last. With the eight data columns the text reads
        ' "INSERT INTO [HorarioTrabalho] ([Desc_HorTr],...,[DataAlt_HorTr]) VALUES
        ' (?,?,?,?,?,?,?,?)  SELECT ? = SCOPE_IDENTITY()". That is nine markers for nine
        ' parameters. ToString(0, Length - 1) drops the trailing comma left by the loop.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strInsert.ToString(0, strInsert.Length() - 1), strValues.ToString(0, strValues.Length() - 1), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Shares CreateParameters with insert, so the update sees the same parameter collection in
    ''' the same order, key last. The SQL text itself comes from GetSQLUpdate in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' Built fresh on each call, like the insert command.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' GetSQLUpdate receives the whole collection, key last, and the statement text is produced
        ' from it.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The declaration text comes first, followed by a
    ''' DELETE whose WHERE is built from GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strDelete As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key goes into the collection, so the delete text can refer to nothing but
        ' Num_HorTr.
        cmd.Parameters.Append(Parameters.Num_HorTr)

        ' This overload takes the command, whereas LoadByPrimaryKey passes a ListDictionary. Both
        ' place the parameter declaration ahead of the statement.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' &= appends after the declaration; assigning with = would drop it.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The order of these appends is part of the contract. GetInsertCommand relies on Num_HorTr
    ''' coming last, so that its positional "?" in the trailing SELECT lines up with the output
    ''' parameter. GetUpdateCommand builds its text from the same collection. Move Num_HorTr
    ''' earlier and every value after it binds to the wrong column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Data columns are appended first. Desc_HorTr is therefore the first column and the first
        ' "?" in the insert text.
        cmd.Parameters.Append(Parameters.Desc_HorTr)
        cmd.Parameters.Append(Parameters.TipoJorna_HorTr)
        cmd.Parameters.Append(Parameters.HorNoturDiaria_HorTr)
        cmd.Parameters.Append(Parameters.RegimeRevezamento_HorTr)
        cmd.Parameters.Append(Parameters.DescReduzida_HorTr)
        cmd.Parameters.Append(Parameters.Observacao_HorTr)
        cmd.Parameters.Append(Parameters.UsrAlt_HorTr)
        cmd.Parameters.Append(Parameters.DataAlt_HorTr)
        cmd.Parameters.Append(Parameters.Num_HorTr)
    End Sub

    ''' <summary>
    ''' The single key column. The names here must match the "@"-stripped parameter names used
    ''' by LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' GetWherePrimaryKey draws on this list for the WHERE of LoadByPrimaryKey and
        ' GetDeleteCommand. Adding a second name would need a matching parameter appended in both.
        Return New String() {"Num_HorTr"}
    End Function

    ''' <summary>
    ''' GetInsertCommand excludes Num_HorTr by comparing parameter names directly. Changing the
    ''' identity column therefore means changing both places.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_HorTr"
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
    ''' With RowCount 3: Index 1 gives Rewind plus one MoveNext, which is the second row. Index
    ''' 0 or below stays on the first row. Index 5 steps twice, to the last row's position.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An out-of-range index goes to the last row: Rewind, then RowCount - 1 steps. With
        ' RowCount 1 the loop runs 0 To -1, which is no steps, so the only row stays current. With
        ' RowCount 0, any Index of 0 or more lands here and stays rewound.
        If Index >= MyBase.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            ' Zero and negative indexes both mean the first row; Index -3 behaves as Index 0.
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' Steps forward from the first row. Index 2 calls MoveNext twice and lands on the
                ' third row.
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column-name constants used for where and aggregate columns and as join condition keys.
    ''' Hidden from COM, which reads them through HorarioTrabalhoColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_HorTr As System.String = "Num_HorTr"
        Public Const Desc_HorTr As System.String = "Desc_HorTr"
        Public Const TipoJorna_HorTr As System.String = "TipoJorna_HorTr"
        Public Const HorNoturDiaria_HorTr As System.String = "HorNoturDiaria_HorTr"
        Public Const RegimeRevezamento_HorTr As System.String = "RegimeRevezamento_HorTr"
        Public Const DescReduzida_HorTr As System.String = "DescReduzida_HorTr"
        Public Const Observacao_HorTr As System.String = "Observacao_HorTr"
        Public Const UsrAlt_HorTr As System.String = "UsrAlt_HorTr"
        Public Const DataAlt_HorTr As System.String = "DataAlt_HorTr"

    End Class

    ''' <summary>
    ''' ComClass exposes these read-only properties to COM, each returning the matching ColumnNames
    ''' constant.
    ''' </summary>
    <ComClass()> _
    Public Class HorarioTrabalhoColumnNames
        Public ReadOnly Property Num_HorTr() As String
            Get
                Return ColumnNames.Num_HorTr
            End Get
        End Property
        Public ReadOnly Property Desc_HorTr() As String
            Get
                Return ColumnNames.Desc_HorTr
            End Get
        End Property
        Public ReadOnly Property TipoJorna_HorTr() As String
            Get
                Return ColumnNames.TipoJorna_HorTr
            End Get
        End Property
        Public ReadOnly Property HorNoturDiaria_HorTr() As String
            Get
                Return ColumnNames.HorNoturDiaria_HorTr
            End Get
        End Property
        Public ReadOnly Property RegimeRevezamento_HorTr() As String
            Get
                Return ColumnNames.RegimeRevezamento_HorTr
            End Get
        End Property
        Public ReadOnly Property DescReduzida_HorTr() As String
            Get
                Return ColumnNames.DescReduzida_HorTr
            End Get
        End Property
        Public ReadOnly Property Observacao_HorTr() As String
            Get
                Return ColumnNames.Observacao_HorTr
            End Get
        End Property
        Public ReadOnly Property UsrAlt_HorTr() As String
            Get
                Return ColumnNames.UsrAlt_HorTr
            End Get
        End Property
        Public ReadOnly Property DataAlt_HorTr() As String
            Get
                Return ColumnNames.DataAlt_HorTr
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Alias-keyed list of joins inherited from ListJoinsParameter; this subclass adds only the
    ''' typed indexer below.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns a fresh wrapper over the stored JoinParameter each time. An unknown alias
        ''' gives Nothing, so chaining a column property straight onto Joins(alias) fails for an
        ''' alias not yet added.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The base Item is consulted only for aliases that Contains reports as present.
                If Me.Contains(JoinedAlias) Then
                    Dim join As JoinParameter = MyBase.Item(JoinedAlias)
                    ' Because each read builds a new JoinClause, its _J caches start empty every
                    ' time. The conditions themselves live in the shared JoinParameter, so TearOff
                    ' finds them again.
                    Return New JoinClause(join)
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first use. Its cached conditions stay registered
    ''' across loads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region	' Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' One AggregateClause per entity, created on first use. It keeps its aggregates until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region '	Aggregate Clause

#Region "ReadOnly Property Joins"
    ''' <summary>
    ''' The first read creates the proxy and registers it with the query through SetJoins. Later
    ''' reads return that same instance, so joins added through it belong to this entity's
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins runs once, at creation, so the query keeps pointing at this one proxy.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

    ''' <summary>
    ''' Runs before Insert, Alter and AddNew. The not-null checks are currently the only rule
    ''' applied.
    ''' </summary>
    Private Sub ValidaDados(objHorarioTrabalhoInfo As HorarioTrabalhoInfo)
        ' The Catch only rethrows with a bare Throw, which keeps the original exception and its
        ' stack trace; the block adds no handling of its own.
        Try
            ValidaDadosNotNull(objHorarioTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(Num_HorTr As Integer)

    End Sub
    ''' <summary>
    ''' Collects every missing required column into one comma-separated list before throwing
    ''' once, so the caller sees all failures together. The list keeps its trailing comma, for
    ''' example "UsrAlt_HorTr,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objHorarioTrabalhoInfo As HorarioTrabalhoInfo)
        ' Collects column names and stays empty when every check passes.
        Dim Coluna As String = ""
        Try
            ' UsrAlt_HorTr is required. Nothing is reported, while an empty string passes this
            ' check.
            If objHorarioTrabalhoInfo.UsrAlt_HorTr Is Nothing Then
                ' Appended with a comma even when it is the last entry; both checks failing gives
                ' "UsrAlt_HorTr,DataAlt_HorTr,".
                Coluna += "UsrAlt_HorTr,"
            End If
            If objHorarioTrabalhoInfo.DataAlt_HorTr = "#12:00:00 AM#" Then
                Coluna += "DataAlt_HorTr,"
            End If
            If Coluna <> "" Then
                ' Thrown only when at least one check added a name; the collected list goes in the
                ' second argument.
                Throw New ExceptionValoresInvalidos("", Coluna)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes the info into the in-memory recordset as an upsert. When rows are loaded,
    ''' FindByPrimaryKey positions the cursor. If no row matches (EOF), a new row is appended;
    ''' if one matches, that row's fields are overwritten in place. With zero rows a new row is
    ''' always appended. Num_HorTr is never assigned here.
    ''' </summary>
    Public Overloads Sub AddNew(objHorarioTrabalhoInfo As HorarioTrabalhoInfo)
        Try
            Dim Registros As Integer
            ' Validation comes first, so a failed check throws before the cursor moves or any row
            ' is added.
            ValidaDados(objHorarioTrabalhoInfo)
            Registros = MyBase.RowCount
            If Registros <> 0 Then
                ' Moves the cursor to the matching row, or past the end when no row matches; the
                ' EOF test below tells the two apart.
                MyBase.FindByPrimaryKey(objHorarioTrabalhoInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Nullable columns copy the info's NULL state instead of its value.
            ' TipoJorna_HorTr, UsrAlt_HorTr and DataAlt_HorTr are always copied as values.
            If objHorarioTrabalhoInfo.IsColumnNull(objHorarioTrabalhoInfo.ColumnNames().Desc_HorTr) Then
                MyBase.SetColumnNull(objHorarioTrabalhoInfo.ColumnNames().Desc_HorTr)
            Else
                Desc_HorTr = objHorarioTrabalhoInfo.Desc_HorTr
            End If
            TipoJorna_HorTr = objHorarioTrabalhoInfo.TipoJorna_HorTr
            If objHorarioTrabalhoInfo.IsColumnNull(objHorarioTrabalhoInfo.ColumnNames().HorNoturDiaria_HorTr) Then
                MyBase.SetColumnNull(objHorarioTrabalhoInfo.ColumnNames().HorNoturDiaria_HorTr)
            Else
                HorNoturDiaria_HorTr = objHorarioTrabalhoInfo.HorNoturDiaria_HorTr
            End If
            If objHorarioTrabalhoInfo.IsColumnNull(objHorarioTrabalhoInfo.ColumnNames().RegimeRevezamento_HorTr) Then
                MyBase.SetColumnNull(objHorarioTrabalhoInfo.ColumnNames().RegimeRevezamento_HorTr)
            Else
                RegimeRevezamento_HorTr = objHorarioTrabalhoInfo.RegimeRevezamento_HorTr
            End If
            If objHorarioTrabalhoInfo.IsColumnNull(objHorarioTrabalhoInfo.ColumnNames().DescReduzida_HorTr) Then
                MyBase.SetColumnNull(objHorarioTrabalhoInfo.ColumnNames().DescReduzida_HorTr)
            Else
                DescReduzida_HorTr = objHorarioTrabalhoInfo.DescReduzida_HorTr
            End If
            If objHorarioTrabalhoInfo.IsColumnNull(objHorarioTrabalhoInfo.ColumnNames().Observacao_HorTr) Then
                MyBase.SetColumnNull(objHorarioTrabalhoInfo.ColumnNames().Observacao_HorTr)
            Else
                Observacao_HorTr = objHorarioTrabalhoInfo.Observacao_HorTr
            End If
            ' Copied without a NULL check. ValidaDados has already rejected an info whose
            ' UsrAlt_HorTr is Nothing.
            UsrAlt_HorTr = objHorarioTrabalhoInfo.UsrAlt_HorTr
            DataAlt_HorTr = objHorarioTrabalhoInfo.DataAlt_HorTr
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before anything reaches the base insert. The returned key is whatever
    ''' Num_HorTr holds on the info after MyBase.Insert returns.
    ''' </summary>
    Public Function Insert(objHorarioTrabalhoInfo As HorarioTrabalhoInfo) As Integer
        Try
            ' A validation failure throws before the base insert runs, so nothing reaches it.
            ValidaDados(objHorarioTrabalhoInfo)
            MyBase.Insert(objHorarioTrabalhoInfo)
            Return objHorarioTrabalhoInfo.Num_HorTr
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Validation runs first, so an info missing UsrAlt_HorTr never reaches the base update.
    ''' </summary>
    Public Sub Alter(objHorarioTrabalhoInfo As HorarioTrabalhoInfo)
        Try
            ValidaDados(objHorarioTrabalhoInfo)
            MyBase.Alter(objHorarioTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an info with only Num_HorTr set and hands it to the overload below. The other
    ''' fields keep their defaults.
    ''' </summary>
    Public Sub Delete(Num_HorTr As Integer)
        Try
            ' Called here and again inside the overload, so the same key passes through it twice.
            ValidaDELETE(Num_HorTr)
            Dim objHorarioTrabalhoInfo As HorarioTrabalhoInfo = New HorarioTrabalhoInfo()
            objHorarioTrabalhoInfo.Num_HorTr = Num_HorTr
            ' Hands over to the info overload, which performs the base delete and the in-memory
            ' cleanup.
            Delete(objHorarioTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' After the base delete, the same row is also removed from the recordset held by this
    ''' instance, if it is loaded. Position and filter are stored first and restored afterwards,
    ''' so the caller's cursor and filter survive the search.
    ''' </summary>
    Public Sub Delete(objHorarioTrabalhoInfo As HorarioTrabalhoInfo)

        Dim clHorarioTrabalho As New HorarioTrabalho()
        Try
            ValidaDELETE(objHorarioTrabalhoInfo.Num_HorTr)
            ' The base delete runs before any recordset search, so the local row is removed only
            ' if this call returns without throwing.
            MyBase.Delete(objHorarioTrabalhoInfo)
            ' An empty recordset has nothing to clean up, and its position and filter are left
            ' alone.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a separate info holding only the key, so FindByPrimaryKey
                ' matches on Num_HorTr alone.
                Dim corretorHorarioTrabalhoInfo As HorarioTrabalhoInfo = New HorarioTrabalhoInfo()
                corretorHorarioTrabalhoInfo.Num_HorTr = objHorarioTrabalhoInfo.Num_HorTr
                ' Moves the cursor to the matching row, or to EOF when the key is not loaded in
                ' this instance.
                MyBase.FindByPrimaryKey(corretorHorarioTrabalhoInfo)
                If Not DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the accept to the row found
                    ' by the search. Other pending changes in the recordset are left as they
                    ' are.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not the row was found, so the cursor and filter return to their
                ' earlier state after every search.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row into a new info. Data is read unless the recordset is at BOF or
    ''' EOF, which means no current row; in that case a blank info is returned. Columns that are
    ''' NULL in the row are left unset on the info.
    ''' </summary>
    Public Function GetInfoData() As HorarioTrabalhoInfo
        Dim objHorarioTrabalho As HorarioTrabalhoInfo = New HorarioTrabalhoInfo()
        ' Both flags are tested because at BOF or EOF there is no current row, and ADO raises an
        ' error on field access there.
        If (Not DefaultView.EOF) AndAlso (Not DefaultView.BOF) Then
            ' The key is copied without a NULL check.
            objHorarioTrabalho.Num_HorTr = Num_HorTr
            If Not MyBase.IsColumnNull("Desc_HorTr") Then
                objHorarioTrabalho.Desc_HorTr = Desc_HorTr
            End If
            ' TipoJorna_HorTr, UsrAlt_HorTr and DataAlt_HorTr are copied without NULL checks,
            ' matching how AddNew writes them as plain values.
            objHorarioTrabalho.TipoJorna_HorTr = TipoJorna_HorTr
            If Not MyBase.IsColumnNull("HorNoturDiaria_HorTr") Then
                objHorarioTrabalho.HorNoturDiaria_HorTr = HorNoturDiaria_HorTr
            End If
            If Not MyBase.IsColumnNull("RegimeRevezamento_HorTr") Then
                objHorarioTrabalho.RegimeRevezamento_HorTr = RegimeRevezamento_HorTr
            End If
            If Not MyBase.IsColumnNull("DescReduzida_HorTr") Then
                objHorarioTrabalho.DescReduzida_HorTr = DescReduzida_HorTr
            End If
            If Not MyBase.IsColumnNull("Observacao_HorTr") Then
                objHorarioTrabalho.Observacao_HorTr = Observacao_HorTr
            End If
            objHorarioTrabalho.UsrAlt_HorTr = UsrAlt_HorTr
            objHorarioTrabalho.DataAlt_HorTr = DataAlt_HorTr

        End If
        Return objHorarioTrabalho
    End Function


End Class
