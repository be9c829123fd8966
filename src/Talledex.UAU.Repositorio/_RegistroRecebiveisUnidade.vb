' Maps the RegistroRecebiveisUnidade table onto a SqlClientEntity. Typed properties read and write
' columns of the current recordset row through GetField, and s_ properties give NULL-aware string
' views of the same columns. The nested WhereClause, AggregateClause and JoinClause classes
' register conditions on the entity's Query, each offering a cached property per column and a
' TearOff object that builds a new condition on every read. GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand build ADODB commands whose bindings depend on the order in which
' CreateParameters appends parameters, with Num_rru last. The info-object methods validate first,
' then call the base class, and for deletes they also update the loaded recordset; column names
' are spelled out in ColumnNames, RegistroRecebiveisUnidadeColumnNames, Parameters and several
' literals, all of which must agree.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Base data layer for the RegistroRecebiveisUnidade table, keyed by the identity column
''' Num_rru.
''' </summary>
Public MustInherit Class _RegistroRecebiveisUnidade
    Inherits SqlClientEntity

    ''' <summary>
    ''' The MyFields instance belongs to this entity alone. Every typed property, and every s_
    ''' getter on its non-NULL branch, passes one of its slots together with the matching column
    ''' name to GetField, so a new column needs a slot here as well as a property.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' QuerySource names the table for every statement this class builds and for every where
    ''' and join condition it registers.
    ''' </summary>
    Public Sub New()
        ' Derived constructors run this before their own body, so QuerySource is already set when
        ' a subclass constructor starts. The string must stay equal to the table-name literal used
        ' by TearOffJoinParameter.
        Me.QuerySource = "RegistroRecebiveisUnidade"
    End Sub

    ''' <summary>
    ''' This override only forwards to the base. The info-taking AddNew overload calls MyBase.AddNew
    ''' directly, which skips any override, so logic added here would not run when rows are added
    ''' through that overload.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder for this table. Each column property is created on first access,
    ''' registered once with the entity query and cached, so reading Where.X repeatedly refers
    ''' to a single condition. TearOff properties build and register a fresh condition on every
    ''' access, which is how two conditions are placed on one column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause
#Region "TearOff's class"

        ''' <summary>
        ''' Every property read adds a new Equal condition to the entity query and returns it;
        ''' nothing is cached here.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The clause is kept only to reach its private _entity, which this nested class is
            ''' allowed to read. Every property below goes through Me._clause._entity.Query.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_rru() As WhereParameter
                Get
                    ' Each read builds a condition keyed by the column name, bound to a newly
                    ' obtained "@Num_rru" parameter from Parameters, and starting with the Equal
                    ' operand. The same pattern repeats for every column property in this class.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rru, Parameters.Num_rru, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the query. Reading Where.TearOff.Num_rru twice leaves two separate
                    ' Num_rru entries registered under QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rru, Parameters.DataCad_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_rru, Parameters.UsrCad_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaUnid_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaUnid_rru, Parameters.EmpresaUnid_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProdUnid_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProdUnid_rru, Parameters.NumProdUnid_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPerUnid_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPerUnid_rru, Parameters.NumPerUnid_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_rru, Parameters.PayloadBody_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_rru, Parameters.PayloadResponse_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_rru, Parameters.TipoOperacao_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtEmpreendimento_rru, Parameters.RefExtEmpreendimento_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rru() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBodyCompleto_rru, Parameters.PayloadBodyCompleto_rru, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor from the owning WhereClause. No member here replaces it,
            ''' so a tear-off stays tied to one clause and one entity for its whole life.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The condition is registered with the query only on the first read after construction
        ''' or after WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_rru() As WhereParameter
            Get
                ' The cache slot decides whether this read registers anything. For example,
                ' reading Where.Num_rru three times registers one condition on the first read and
                ' returns that same object on the next two, so a value set on any of them changes
                ' the one registered condition.
                If _Num_rru_W Is Nothing Then
                    ' Going through TearOff performs the registration, so the cached property and
                    ' the tear-off produce identical conditions; only the caching differs.
                    _Num_rru_W = TearOff.Num_rru
                End If
                Return _Num_rru_W
            End Get
        End Property

        Public ReadOnly Property DataCad_rru() As WhereParameter
            Get
                If _DataCad_rru_W Is Nothing Then
                    _DataCad_rru_W = TearOff.DataCad_rru
                End If
                Return _DataCad_rru_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_rru() As WhereParameter
            Get
                If _UsrCad_rru_W Is Nothing Then
                    _UsrCad_rru_W = TearOff.UsrCad_rru
                End If
                Return _UsrCad_rru_W
            End Get
        End Property

        Public ReadOnly Property EmpresaUnid_rru() As WhereParameter
            Get
                If _EmpresaUnid_rru_W Is Nothing Then
                    _EmpresaUnid_rru_W = TearOff.EmpresaUnid_rru
                End If
                Return _EmpresaUnid_rru_W
            End Get
        End Property

        Public ReadOnly Property NumProdUnid_rru() As WhereParameter
            Get
                If _NumProdUnid_rru_W Is Nothing Then
                    _NumProdUnid_rru_W = TearOff.NumProdUnid_rru
                End If
                Return _NumProdUnid_rru_W
            End Get
        End Property

        Public ReadOnly Property NumPerUnid_rru() As WhereParameter
            Get
                If _NumPerUnid_rru_W Is Nothing Then
                    _NumPerUnid_rru_W = TearOff.NumPerUnid_rru
                End If
                Return _NumPerUnid_rru_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rru() As WhereParameter
            Get
                If _PayloadBody_rru_W Is Nothing Then
                    _PayloadBody_rru_W = TearOff.PayloadBody_rru
                End If
                Return _PayloadBody_rru_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rru() As WhereParameter
            Get
                If _PayloadResponse_rru_W Is Nothing Then
                    _PayloadResponse_rru_W = TearOff.PayloadResponse_rru
                End If
                Return _PayloadResponse_rru_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rru() As WhereParameter
            Get
                If _TipoOperacao_rru_W Is Nothing Then
                    _TipoOperacao_rru_W = TearOff.TipoOperacao_rru
                End If
                Return _TipoOperacao_rru_W
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rru() As WhereParameter
            Get
                If _RefExtEmpreendimento_rru_W Is Nothing Then
                    _RefExtEmpreendimento_rru_W = TearOff.RefExtEmpreendimento_rru
                End If
                Return _RefExtEmpreendimento_rru_W
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rru() As WhereParameter
            Get
                If _PayloadBodyCompleto_rru_W Is Nothing Then
                    _PayloadBodyCompleto_rru_W = TearOff.PayloadBodyCompleto_rru
                End If
                Return _PayloadBodyCompleto_rru_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the caches would leave the old conditions in
        ''' the query. Flushing only the query would leave cached parameters that are no longer
        ''' registered, so values set on them would filter nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' When a column is added, its slot must be added to this list as well. A slot left out
            ' would keep returning a parameter after the flush, and later reads of that property
            ' would never register it again.
            _Num_rru_W = Nothing
            _DataCad_rru_W = Nothing
            _UsrCad_rru_W = Nothing
            _EmpresaUnid_rru_W = Nothing
            _NumProdUnid_rru_W = Nothing
            _NumPerUnid_rru_W = Nothing
            _PayloadBody_rru_W = Nothing
            _PayloadResponse_rru_W = Nothing
            _TipoOperacao_rru_W = Nothing
            _RefExtEmpreendimento_rru_W = Nothing
            _PayloadBodyCompleto_rru_W = Nothing
            ' Conditions added through TearOff have no slot here, so this call is the only step of
            ' the reset that can affect them.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Nothing means this clause has registered no condition for the column since construction
        ''' or the last WhereClauseReset; the getters above test exactly this.
        ''' </summary>
        Private _Num_rru_W As WhereParameter = Nothing
        Private _DataCad_rru_W As WhereParameter = Nothing
        Private _UsrCad_rru_W As WhereParameter = Nothing
        Private _EmpresaUnid_rru_W As WhereParameter = Nothing
        Private _NumProdUnid_rru_W As WhereParameter = Nothing
        Private _NumPerUnid_rru_W As WhereParameter = Nothing
        Private _PayloadBody_rru_W As WhereParameter = Nothing
        Private _PayloadResponse_rru_W As WhereParameter = Nothing
        Private _TipoOperacao_rru_W As WhereParameter = Nothing
        Private _RefExtEmpreendimento_rru_W As WhereParameter = Nothing
        Private _PayloadBodyCompleto_rru_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every condition created through this clause.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' The Where property passes the owning entity itself, so conditions land in the Query of
        ''' the entity that exposes this clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter = Nothing
        ''' <summary>
        ''' One tear-off per clause is enough because it holds nothing but the back-reference. Every
        ''' condition it produces is still new; the caching only avoids rebuilding the tear-off
        ''' object.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate counterpart of WhereClause, with the same caching rules, but parameters go to
    ''' the query's aggregate list. Reading the same property twice adds one aggregate, while
    ''' TearOff adds one per access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause
#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, no table name goes with these parameters and no operand is
        ''' set. AddAggregateParameter receives only the parameter object.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_rru() As AggregateParameter
                Get
                    ' The local is named where, as in the where tear-off, but it holds an
                    ' AggregateParameter built from the column name and a newly obtained
                    ' parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rru, Parameters.Num_rru)
                    ' Registration happens on read. Aggregate.TearOff.EmpresaUnid_rru read twice
                    ' therefore puts two EmpresaUnid_rru aggregates in the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rru, Parameters.DataCad_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_rru, Parameters.UsrCad_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaUnid_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaUnid_rru, Parameters.EmpresaUnid_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProdUnid_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProdUnid_rru, Parameters.NumProdUnid_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPerUnid_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPerUnid_rru, Parameters.NumPerUnid_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_rru, Parameters.PayloadBody_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_rru, Parameters.PayloadResponse_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_rru, Parameters.TipoOperacao_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtEmpreendimento_rru, Parameters.RefExtEmpreendimento_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rru() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBodyCompleto_rru, Parameters.PayloadBodyCompleto_rru)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor. It gives each property access to the clause's private
            ''' _entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property Num_rru() As AggregateParameter
            Get
                ' This is the same test as in the where clause. Nothing means no aggregate for
                ' this column has been added through the cached path since construction or the
                ' last AggregateClauseReset.
                If _Num_rru_W Is Nothing Then
                    _Num_rru_W = TearOff.Num_rru
                End If
                Return _Num_rru_W
            End Get
        End Property

        Public ReadOnly Property DataCad_rru() As AggregateParameter
            Get
                If _DataCad_rru_W Is Nothing Then
                    _DataCad_rru_W = TearOff.DataCad_rru
                End If
                Return _DataCad_rru_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_rru() As AggregateParameter
            Get
                If _UsrCad_rru_W Is Nothing Then
                    _UsrCad_rru_W = TearOff.UsrCad_rru
                End If
                Return _UsrCad_rru_W
            End Get
        End Property

        Public ReadOnly Property EmpresaUnid_rru() As AggregateParameter
            Get
                If _EmpresaUnid_rru_W Is Nothing Then
                    _EmpresaUnid_rru_W = TearOff.EmpresaUnid_rru
                End If
                Return _EmpresaUnid_rru_W
            End Get
        End Property

        Public ReadOnly Property NumProdUnid_rru() As AggregateParameter
            Get
                If _NumProdUnid_rru_W Is Nothing Then
                    _NumProdUnid_rru_W = TearOff.NumProdUnid_rru
                End If
                Return _NumProdUnid_rru_W
            End Get
        End Property

        Public ReadOnly Property NumPerUnid_rru() As AggregateParameter
            Get
                If _NumPerUnid_rru_W Is Nothing Then
                    _NumPerUnid_rru_W = TearOff.NumPerUnid_rru
                End If
                Return _NumPerUnid_rru_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rru() As AggregateParameter
            Get
                If _PayloadBody_rru_W Is Nothing Then
                    _PayloadBody_rru_W = TearOff.PayloadBody_rru
                End If
                Return _PayloadBody_rru_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rru() As AggregateParameter
            Get
                If _PayloadResponse_rru_W Is Nothing Then
                    _PayloadResponse_rru_W = TearOff.PayloadResponse_rru
                End If
                Return _PayloadResponse_rru_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rru() As AggregateParameter
            Get
                If _TipoOperacao_rru_W Is Nothing Then
                    _TipoOperacao_rru_W = TearOff.TipoOperacao_rru
                End If
                Return _TipoOperacao_rru_W
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rru() As AggregateParameter
            Get
                If _RefExtEmpreendimento_rru_W Is Nothing Then
                    _RefExtEmpreendimento_rru_W = TearOff.RefExtEmpreendimento_rru
                End If
                Return _RefExtEmpreendimento_rru_W
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rru() As AggregateParameter
            Get
                If _PayloadBodyCompleto_rru_W Is Nothing Then
                    _PayloadBodyCompleto_rru_W = TearOff.PayloadBodyCompleto_rru
                End If
                Return _PayloadBodyCompleto_rru_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregates together, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' As with the where reset, a new column's slot must be added to this list along with
            ' its property, or its cached aggregate would outlive the flush below.
            _Num_rru_W = Nothing
            _DataCad_rru_W = Nothing
            _UsrCad_rru_W = Nothing
            _EmpresaUnid_rru_W = Nothing
            _NumProdUnid_rru_W = Nothing
            _NumPerUnid_rru_W = Nothing
            _PayloadBody_rru_W = Nothing
            _PayloadResponse_rru_W = Nothing
            _TipoOperacao_rru_W = Nothing
            _RefExtEmpreendimento_rru_W = Nothing
            _PayloadBodyCompleto_rru_W = Nothing
            ' Aggregates created through TearOff have no slot to clear, so this call is the only
            ' part of the reset that can affect them.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_rru_W As AggregateParameter = Nothing
        Private _DataCad_rru_W As AggregateParameter = Nothing
        Private _UsrCad_rru_W As AggregateParameter = Nothing
        Private _EmpresaUnid_rru_W As AggregateParameter = Nothing
        Private _NumProdUnid_rru_W As AggregateParameter = Nothing
        Private _NumPerUnid_rru_W As AggregateParameter = Nothing
        Private _PayloadBody_rru_W As AggregateParameter = Nothing
        Private _PayloadResponse_rru_W As AggregateParameter = Nothing
        Private _TipoOperacao_rru_W As AggregateParameter = Nothing
        Private _RefExtEmpreendimento_rru_W As AggregateParameter = Nothing
        Private _PayloadBodyCompleto_rru_W As AggregateParameter = Nothing

        ''' <summary>
        ''' This is the owning entity. Both the cached properties and the tear-off reach the Query
        ''' through it.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' The Aggregate property passes the entity itself, so one AggregateClause exists per
        ''' entity and its caches live as long as the entity does.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        ''' <summary>
        ''' Built on first read and reused afterwards; it holds only the back-reference to this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region

#Region "Where Clause Join Proxy Class"

    ''' <summary>
    ''' This class was created solely to provide a common Join object
    ''' for all the JoinsProxy.  Problems occured during compilation when
    ''' different return types where used for Queries and Entities where
    ''' both have the same ones.  This Join object is used instead of
    ''' specific Query, Entity JoinClauses.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Delegates to the wrapped JoinParameter, which JoinsProxy stores and hands to each new
        ''' wrapper. A column added here is therefore still present when another JoinClause is later
        ''' obtained for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Acts on the wrapped JoinParameter, so it affects result columns added through any
        ''' wrapper of that join, not only through this one.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

#Region "where clause methods"

#Region "TearOff's class"

        ''' <summary>
        ''' Unlike the where tear-off, this reuses a condition already stored under the same
        ''' column name, so repeated access never adds a duplicate join condition. New
        ''' conditions are tied to the RegistroRecebiveisUnidade table name.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter itself rather than the JoinClause. It therefore works
            ''' directly on the join's condition dictionary, the same one that AddJoinCondition and
            ''' ClearJoinConditions use.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup key is the bare column name, e.g. "Num_rru", which is the same
                    ' string passed as the first constructor argument below. Reuse therefore
                    ' relies on the join storing conditions under that first argument. A condition
                    ' added by AddJoinCondition under a bracketed alias key is a different entry.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_rru)
                    Else
                        ' The table name is a literal here because this nested class has no
                        ' reference to the entity or its QuerySource. It must be kept equal to the
                        ' value set in the entity constructor.
                        where = New JoinCondition(ColumnNames.Num_rru, Parameters.Num_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_rru)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_rru, Parameters.DataCad_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_rru)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_rru, Parameters.UsrCad_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaUnid_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaUnid_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.EmpresaUnid_rru)
                    Else
                        where = New JoinCondition(ColumnNames.EmpresaUnid_rru, Parameters.EmpresaUnid_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProdUnid_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProdUnid_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumProdUnid_rru)
                    Else
                        where = New JoinCondition(ColumnNames.NumProdUnid_rru, Parameters.NumProdUnid_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPerUnid_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPerUnid_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumPerUnid_rru)
                    Else
                        where = New JoinCondition(ColumnNames.NumPerUnid_rru, Parameters.NumPerUnid_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadBody_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.PayloadBody_rru)
                    Else
                        where = New JoinCondition(ColumnNames.PayloadBody_rru, Parameters.PayloadBody_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadResponse_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.PayloadResponse_rru)
                    Else
                        where = New JoinCondition(ColumnNames.PayloadResponse_rru, Parameters.PayloadResponse_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoOperacao_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoOperacao_rru)
                    Else
                        where = New JoinCondition(ColumnNames.TipoOperacao_rru, Parameters.TipoOperacao_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.RefExtEmpreendimento_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.RefExtEmpreendimento_rru)
                    Else
                        where = New JoinCondition(ColumnNames.RefExtEmpreendimento_rru, Parameters.RefExtEmpreendimento_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rru() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadBodyCompleto_rru) Then
                        where = Me._clause.JoinConditions(ColumnNames.PayloadBodyCompleto_rru)
                    Else
                        where = New JoinCondition(ColumnNames.PayloadBodyCompleto_rru, Parameters.PayloadBodyCompleto_rru, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisUnidade")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor. All lookups and additions in this class go to this
            ''' JoinParameter's conditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Two levels of reuse meet here. The J slot caches the condition for this wrapper, and the
        ''' tear-off finds an existing condition in the join's dictionary. A fresh JoinClause from
        ''' Joins(alias) starts with empty slots but still gets the stored condition back from the
        ''' dictionary.
        ''' </summary>
        Public ReadOnly Property Num_rru() As JoinCondition
            Get
                If _Num_rru_J Is Nothing Then
                    _Num_rru_J = TearOff.Num_rru
                End If
                Return _Num_rru_J
            End Get
        End Property

        Public ReadOnly Property DataCad_rru() As JoinCondition
            Get
                If _DataCad_rru_J Is Nothing Then
                    _DataCad_rru_J = TearOff.DataCad_rru
                End If
                Return _DataCad_rru_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_rru() As JoinCondition
            Get
                If _UsrCad_rru_J Is Nothing Then
                    _UsrCad_rru_J = TearOff.UsrCad_rru
                End If
                Return _UsrCad_rru_J
            End Get
        End Property

        Public ReadOnly Property EmpresaUnid_rru() As JoinCondition
            Get
                If _EmpresaUnid_rru_J Is Nothing Then
                    _EmpresaUnid_rru_J = TearOff.EmpresaUnid_rru
                End If
                Return _EmpresaUnid_rru_J
            End Get
        End Property

        Public ReadOnly Property NumProdUnid_rru() As JoinCondition
            Get
                If _NumProdUnid_rru_J Is Nothing Then
                    _NumProdUnid_rru_J = TearOff.NumProdUnid_rru
                End If
                Return _NumProdUnid_rru_J
            End Get
        End Property

        Public ReadOnly Property NumPerUnid_rru() As JoinCondition
            Get
                If _NumPerUnid_rru_J Is Nothing Then
                    _NumPerUnid_rru_J = TearOff.NumPerUnid_rru
                End If
                Return _NumPerUnid_rru_J
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rru() As JoinCondition
            Get
                If _PayloadBody_rru_J Is Nothing Then
                    _PayloadBody_rru_J = TearOff.PayloadBody_rru
                End If
                Return _PayloadBody_rru_J
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rru() As JoinCondition
            Get
                If _PayloadResponse_rru_J Is Nothing Then
                    _PayloadResponse_rru_J = TearOff.PayloadResponse_rru
                End If
                Return _PayloadResponse_rru_J
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rru() As JoinCondition
            Get
                If _TipoOperacao_rru_J Is Nothing Then
                    _TipoOperacao_rru_J = TearOff.TipoOperacao_rru
                End If
                Return _TipoOperacao_rru_J
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rru() As JoinCondition
            Get
                If _RefExtEmpreendimento_rru_J Is Nothing Then
                    _RefExtEmpreendimento_rru_J = TearOff.RefExtEmpreendimento_rru
                End If
                Return _RefExtEmpreendimento_rru_J
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rru() As JoinCondition
            Get
                If _PayloadBodyCompleto_rru_J Is Nothing Then
                    _PayloadBodyCompleto_rru_J = TearOff.PayloadBodyCompleto_rru
                End If
                Return _PayloadBodyCompleto_rru_J
            End Get
        End Property

        Public Function AddJoinCondition(FromJoinClause As JoinClause, columnParameter As UAUADODB.Parameter, Optional operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _joincondition As JoinCondition
            Dim key As String
            If FromJoinClause Is Nothing Then
                ' columnParameter is dereferenced in both branches, so it must not be Nothing.
                ' Replace removes every "@" in the name, not only a leading one.
                key = columnParameter.Name.Replace("@", "")
            Else
                ' The alias is read from the other wrapper's JoinParameter, so the key carries
                ' that join's alias rather than this one's.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & columnParameter.Name.Replace("@", "") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                _joincondition = Me._joinparameter.JoinConditions(key)
            Else
                ' Unlike in the tear-off, the last argument is Nothing instead of the table name.
                ' The key, bracketed or not, is also what the condition is created with.
                _joincondition = New JoinCondition(key, columnParameter, "", operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_joincondition)
            End If
            Return _joincondition
        End Function

        ''' <summary>
        ''' The dictionary and the J slots are cleared together. Clearing only the slots would let
        ''' the next property read find the old condition again in the dictionary. Clearing only the
        ''' dictionary would leave slots pointing at conditions the join no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_rru_J = Nothing
            Me._DataCad_rru_J = Nothing
            Me._UsrCad_rru_J = Nothing
            Me._EmpresaUnid_rru_J = Nothing
            Me._NumProdUnid_rru_J = Nothing
            Me._NumPerUnid_rru_J = Nothing
            Me._PayloadBody_rru_J = Nothing
            Me._PayloadResponse_rru_J = Nothing
            Me._TipoOperacao_rru_J = Nothing
            Me._RefExtEmpreendimento_rru_J = Nothing
            Me._PayloadBodyCompleto_rru_J = Nothing
        End Sub

        ''' <summary>
        ''' A slot is Nothing until its property is first read on this wrapper, and becomes Nothing
        ''' again after ClearJoinConditions.
        ''' </summary>
        Private _Num_rru_J As JoinCondition = Nothing
        Private _DataCad_rru_J As JoinCondition = Nothing
        Private _UsrCad_rru_J As JoinCondition = Nothing
        Private _EmpresaUnid_rru_J As JoinCondition = Nothing
        Private _NumProdUnid_rru_J As JoinCondition = Nothing
        Private _NumPerUnid_rru_J As JoinCondition = Nothing
        Private _PayloadBody_rru_J As JoinCondition = Nothing
        Private _PayloadResponse_rru_J As JoinCondition = Nothing
        Private _TipoOperacao_rru_J As JoinCondition = Nothing
        Private _RefExtEmpreendimento_rru_J As JoinCondition = Nothing
        Private _PayloadBodyCompleto_rru_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapper holds no copy of the join's state. Conditions, result columns and the alias
        ''' all stay on JParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter = Nothing
        ''' <summary>
        ''' Built lazily with the wrapped JoinParameter, not with this wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Shared with every other wrapper that JoinsProxy creates for the same alias, and with the
        ''' TearOffJoinParameter built from it.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' This is the join collection that the Query receives through SetJoins. Storage is inherited
    ''' from ListJoinsParameter; only what indexing returns is changed here.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each call wraps the stored join in a new JoinClause, so the cached conditions of one
        ''' wrapper are not shared with the next. An unknown alias yields Nothing rather than an
        ''' error.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so the base indexer is only called for an alias the
                ' list holds.
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read allocates a new wrapper. Keeping a reference to one wrapper
                    ' preserves its J slots, which a new read would not have.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Callers must test for Nothing before using the result. For example,
                    ' Joins("X").Num_rru on an unknown alias raises a null reference error.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created on first access and registered with the query once through SetJoins; later reads
    ''' return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' _joins is assigned before SetJoins, so the proxy registered with the query and
                ' the one later reads return are the same object. SetJoins is not called again on
                ' later reads.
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

#Region "Properties"
    ''' <summary>
    ''' Typed accessors go straight to GetLong and SetLong without testing IsColumnNull. Code that
    ''' may meet a NULL column should read s_Num_rru, which checks first.
    ''' </summary>
    Public Overridable Property Num_rru As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_rru, ColumnNames.Num_rru))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.Num_rru, ColumnNames.Num_rru), Value)
        End Set
    End Property

    Public Overridable Property DataCad_rru As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rru, ColumnNames.DataCad_rru))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rru, ColumnNames.DataCad_rru), Value)
        End Set
    End Property

    ''' <summary>
    ''' The parameter for this column is a VarChar with size 8.
    ''' </summary>
    Public Overridable Property UsrCad_rru As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_rru, ColumnNames.UsrCad_rru))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_rru, ColumnNames.UsrCad_rru), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 matches the SmallInt parameter, so the property holds values from -32768 to 32767. A
    ''' wider value has to be converted by the caller before assignment.
    ''' </summary>
    Public Overridable Property EmpresaUnid_rru As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaUnid_rru, ColumnNames.EmpresaUnid_rru))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaUnid_rru, ColumnNames.EmpresaUnid_rru), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer matches the Int parameter. NumPerUnid_rru below uses the same pairing.
    ''' </summary>
    Public Overridable Property NumProdUnid_rru As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProdUnid_rru, ColumnNames.NumProdUnid_rru))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProdUnid_rru, ColumnNames.NumProdUnid_rru), Value)
        End Set
    End Property

    Public Overridable Property NumPerUnid_rru As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPerUnid_rru, ColumnNames.NumPerUnid_rru))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPerUnid_rru, ColumnNames.NumPerUnid_rru), Value)
        End Set
    End Property

    Public Overridable Property PayloadBody_rru As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.PayloadBody_rru, ColumnNames.PayloadBody_rru))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadBody_rru, ColumnNames.PayloadBody_rru), Value)
        End Set
    End Property

    Public Overridable Property PayloadResponse_rru As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.PayloadResponse_rru, ColumnNames.PayloadResponse_rru))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadResponse_rru, ColumnNames.PayloadResponse_rru), Value)
        End Set
    End Property

    ''' <summary>
    ''' The parameter for this column is a VarChar of size 1, the narrowest column here.
    ''' </summary>
    Public Overridable Property TipoOperacao_rru As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoOperacao_rru, ColumnNames.TipoOperacao_rru))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoOperacao_rru, ColumnNames.TipoOperacao_rru), Value)
        End Set
    End Property

    ''' <summary>
    ''' The parameter for this column is a VarChar of size 36.
    ''' </summary>
    Public Overridable Property RefExtEmpreendimento_rru As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.RefExtEmpreendimento_rru, ColumnNames.RefExtEmpreendimento_rru))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.RefExtEmpreendimento_rru, ColumnNames.RefExtEmpreendimento_rru), Value)
        End Set
    End Property

    Public Overridable Property PayloadBodyCompleto_rru As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.PayloadBodyCompleto_rru, ColumnNames.PayloadBodyCompleto_rru))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadBodyCompleto_rru, ColumnNames.PayloadBodyCompleto_rru), Value)
        End Set
    End Property

    ''' <summary>
    ''' String views of the columns. A NULL column reads as "" instead of going through the
    ''' typed getter.
    ''' </summary>
    Public Overridable Property s_Num_rru As String
        Get
            ' The NULL test comes before GetField, so the typed getter is never reached for a NULL
            ' column.
            If MyBase.IsColumnNull(ColumnNames.Num_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rru, ColumnNames.Num_rru))
            End If
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, comparing with String.Empty is also True for Nothing, so both
            ' Nothing and "" store NULL. Reading a NULL back returns "", so the s_ properties
            ' cannot tell an empty value from a missing one. The same holds for every s_
            ' property below.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_rru)
            Else
                ' The text is converted by SetLongAsString and then assigned through the
                ' Overridable Num_rru property rather than through SetLong. A derived class that
                ' overrides Num_rru therefore also runs for string writes.
                Me.Num_rru = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rru, ColumnNames.DataCad_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_rru)
            Else
                ' Follows the same route as s_Num_rru: SetDateTimeAsString converts the text, and
                ' the DataCad_rru property stores it.
                Me.DataCad_rru = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_rru, ColumnNames.UsrCad_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_rru)
            Else
                ' Even for string columns, the value passes through SetStringAsString and the
                ' typed property, which keeps every s_ setter on the same path.
                Me.UsrCad_rru = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaUnid_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmpresaUnid_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaUnid_rru, ColumnNames.EmpresaUnid_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.EmpresaUnid_rru)
            Else
                Me.EmpresaUnid_rru = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProdUnid_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProdUnid_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProdUnid_rru, ColumnNames.NumProdUnid_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProdUnid_rru)
            Else
                Me.NumProdUnid_rru = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPerUnid_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumPerUnid_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPerUnid_rru, ColumnNames.NumPerUnid_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumPerUnid_rru)
            Else
                Me.NumPerUnid_rru = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PayloadBody_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PayloadBody_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBody_rru, ColumnNames.PayloadBody_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PayloadBody_rru)
            Else
                Me.PayloadBody_rru = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PayloadResponse_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PayloadResponse_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadResponse_rru, ColumnNames.PayloadResponse_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PayloadResponse_rru)
            Else
                Me.PayloadResponse_rru = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoOperacao_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoOperacao_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoOperacao_rru, ColumnNames.TipoOperacao_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoOperacao_rru)
            Else
                Me.TipoOperacao_rru = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RefExtEmpreendimento_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.RefExtEmpreendimento_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.RefExtEmpreendimento_rru, ColumnNames.RefExtEmpreendimento_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.RefExtEmpreendimento_rru)
            Else
                Me.RefExtEmpreendimento_rru = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PayloadBodyCompleto_rru As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PayloadBodyCompleto_rru) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBodyCompleto_rru, ColumnNames.PayloadBodyCompleto_rru))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PayloadBodyCompleto_rru)
            Else
                Me.PayloadBodyCompleto_rru = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' One WhereClause exists per entity and is built on first read. Its cache slots therefore
    ''' persist for the life of the entity unless WhereClauseReset clears them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Uses the same lazy pattern as Where. The AggregateClause gets Me, so its parameters go to
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Backing fields for Where and Aggregate; each is Nothing until first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Fields Methods"

    ''' <summary>
    ''' Builds the insert so that the identity column never receives a value and the generated
    ''' key comes back through the Num_rru output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command is built on every call, so no parameters or text carry over from a
        ' previous insert.
        Dim com As UAUADODB.Command = New UAUADODB.CommandClass

        ' Both builders grow by one entry per non-key parameter. With the ten non-key columns,
        ' they end up holding ten bracketed names and ten "?" markers.
        Dim columnName As New System.Text.StringBuilder
        Dim parameterName As New System.Text.StringBuilder

        com.CommandType = (UAUADODB.CommandTypeEnum.adCmdText)
        ' Filling the command first lets the column list be read back from com.Parameters, so the
        ' statement text cannot list a column that has no bound parameter.
        Me.CreateParameters(com)

        Dim p As UAUADODB.Parameter
        ' Columns are listed in the order CreateParameters appends them, skipping the identity
        ' key. This keeps the bracketed column list and the "?" list aligned one to one.
        For Each p In com.Parameters

            ' The key is recognised by its name, "@Num_rru", taken from a newly obtained
            ' Parameters.Num_rru. The comparison is on names, not on object identity.
            If p.Name <> Parameters.Num_rru.Name Then
                columnName.Append("[")
                ' Removing "@" turns the parameter name into the column name; for example,
                ' "@DataCad_rru" becomes "[DataCad_rru],". This relies on every parameter name
                ' being "@" followed by the exact column name.
                columnName.Append(p.Name.Replace("@", ""))
                columnName.Append("],")
                parameterName.Append("?,")
            End If
        Next

        ' para fazer um insert e receber de volta o ID onde a coluna é uma COLUMN_IDENTITY
        ' voce tem q declarar a coluna que recebe o ID como parametro de 'output' na hora
        ' de fazer o insert e ler o valor depois de executar o comando.
        Dim IdentityKey As New UAUADODB.Parameter
        ' The parameter is fetched by name from the command, so the output direction applies
        ' to the parameter already bound to the final placeholder. No extra parameter is
        ' added.
        IdentityKey = com.Parameters.Item(Parameters.Num_rru.Name)
        IdentityKey.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' With the ten non-key columns, the text reads INSERT INTO [RegistroRecebiveisUnidade]
        ' ([DataCad_rru],…,[PayloadBodyCompleto_rru]) VALUES (?,…,?) SELECT ? =
        ' SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing comma from each list,
        ' so at least one column is required. SCOPE_IDENTITY returns the identity generated in
        ' this scope, so an identity created by a trigger on another table does not end up in
        ' Num_rru.
        com.CommandText = System.String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                    " SELECT {3} = SCOPE_IDENTITY()  ", _
                    Me.QuerySource, columnName.ToString(0, columnName.Length - 1), parameterName.ToString(0, parameterName.Length - 1), "?")

        ' Nothing is executed here. The output parameter holds the generated key only after the
        ' command runs.
        Return com
    End Function

    ''' <summary>
    ''' Binds every column through CreateParameters, with the key last, and passes that
    ''' parameter list to GetSQLUpdate for the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' A fresh command is built per call, as with the insert.
        Dim com As UAUADODB.Command = New UAUADODB.CommandClass

        com.CommandType = (UAUADODB.CommandTypeEnum.adCmdText)
        Me.CreateParameters(com)

        ' The collection passed is the one CreateParameters just filled. The update text and the
        ' bindings therefore come from the same ordered list, with Num_rru in last place.
        com.CommandText = MyBase.GetSQLUpdate(com.Parameters)
        Return com
    End Function

    ''' <summary>
    ''' Binds only Num_rru, the table's single primary-key field. The DELETE is appended after
    ''' the text produced for that parameter.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlWhere As New System.Text.StringBuilder
        Dim com As UAUADODB.Command = New UAUADODB.CommandClass

        com.CommandType = (UAUADODB.CommandTypeEnum.adCmdText)
        ' Only the key is bound, so a delete ignores every other column value on the entity.
        com.Parameters.Append(Parameters.Num_rru)
        com.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(com)

        ' GetWherePrimaryKey has to refer to the key bound above, and GetPrimaryKeyFields names
        ' only Num_rru. Adding a key column would mean changing both this binding and
        ' GetPrimaryKeyFields.
        com.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return com
    End Function

    ''' <summary>
    ''' Used by both the insert and the update builders. The first ten appends fix the column order
    ''' of the insert's column list and of its VALUES list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.DataCad_rru)
        cmd.Parameters.Append(Parameters.UsrCad_rru)
        cmd.Parameters.Append(Parameters.EmpresaUnid_rru)
        cmd.Parameters.Append(Parameters.NumProdUnid_rru)
        cmd.Parameters.Append(Parameters.NumPerUnid_rru)
        cmd.Parameters.Append(Parameters.PayloadBody_rru)
        cmd.Parameters.Append(Parameters.PayloadResponse_rru)
        cmd.Parameters.Append(Parameters.TipoOperacao_rru)
        cmd.Parameters.Append(Parameters.RefExtEmpreendimento_rru)
        cmd.Parameters.Append(Parameters.PayloadBodyCompleto_rru)
        ' Num_rru must stay the last parameter appended. The insert text binds its ten VALUES
        ' placeholders to the first ten parameters in order, and the final "?" of SELECT ? =
        ' SCOPE_IDENTITY() to this one. Moving it would shift every value into the wrong
        ' column.
        cmd.Parameters.Append(Parameters.Num_rru)
    End Sub

    ''' <summary>
    ''' A single-column key. It matches the identity field below and the only parameter bound by
    ''' GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The literal must equal ColumnNames.Num_rru. The identity field below names the same
        ' column, so the key is both the lookup key and the identity column.
        Return New String() {"Num_rru"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' Tells the base class which column is the identity. It must match the column that
        ' GetInsertCommand leaves out of the column list and reads back through SCOPE_IDENTITY.
        Return "Num_rru"
    End Function

#End Region

#Region "Find By ..."

    ''' <summary>
    ''' Moves to the zero-based row Index by rewinding and stepping forward. For example, Index
    ''' 3 means Rewind followed by three MoveNext calls, landing on the fourth row. An Index of
    ''' 0 or less lands on the first row. An Index of RowCount or more steps RowCount - 1 times
    ''' and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' With RowCount 5 and Index 7, the loop runs i = 0 to 3, making four MoveNext calls from
        ' the first row and ending on the fifth and last row. With RowCount 0, any Index of 0 or
        ' more enters here; the loop from 0 to -2 does not run, and only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return
        End If

        ' Negative indexes are treated like 0 rather than raising an error.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        ' Rewinding before stepping makes the result independent of the current position.
        Me.Rewind()
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter and no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing is passed for the parameter list because the statement has no parameters.
        Dim listParams As ListDictionary = Nothing

        Dim sql As String = "SELECT * FROM " + Me.QuerySource

        Return MyBase.LoadFromSql(sql, listParams, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose identity key equals Num_rru and returns the result of
    ''' LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_rru As Long) As Boolean

        ' The dictionary maps a newly obtained "@Num_rru" parameter to the key value. Both
        ' CriaDeclaracaoParametros and LoadFromSql receive it.
        Dim listParams As ListDictionary = New ListDictionary()
        Dim extraWhere As String = ""
        listParams.Add(Parameters.Num_rru, Num_rru)

        ' The declaration text is built from the dictionary and placed before the SELECT, as in
        ' GetDeleteCommand.
        Dim sqlDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
        ' The statement is composed while extraWhere is still empty, so sql ends with "WHERE
        ' ". The primary-key condition is appended in the LoadFromSql call below.
        Dim sql As String = sqlDeclaration & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & extraWhere

        ' GetWherePrimaryKey supplies the key condition, the same call that GetDeleteCommand uses.
        extraWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & extraWhere, listParams, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "Criação de um objeto para cada Combinação de FlagsColum"

    ''' <summary>
    ''' One instance is created on first call and reused afterwards.
    ''' </summary>
    Private _columnNamesCOM As RegistroRecebiveisUnidadeColumnNames = Nothing
    Public Function ColumnNamesCOM() As RegistroRecebiveisUnidadeColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New RegistroRecebiveisUnidadeColumnNames
        End If

        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' ColumnNames is hidden from COM. This COM-visible class returns the same names as
    ''' properties and must stay in step with ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class RegistroRecebiveisUnidadeColumnNames

        ''' <summary>
        ''' Each getter returns a literal rather than ColumnNames.Num_rru, so a renamed column has
        ''' to be changed here and in ColumnNames separately.
        ''' </summary>
        Public ReadOnly Property Num_rru() As String
            Get
                Return "Num_rru"
            End Get
        End Property

        Public ReadOnly Property DataCad_rru() As String
            Get
                Return "DataCad_rru"
            End Get
        End Property

        Public ReadOnly Property UsrCad_rru() As String
            Get
                Return "UsrCad_rru"
            End Get
        End Property

        Public ReadOnly Property EmpresaUnid_rru() As String
            Get
                Return "EmpresaUnid_rru"
            End Get
        End Property

        Public ReadOnly Property NumProdUnid_rru() As String
            Get
                Return "NumProdUnid_rru"
            End Get
        End Property

        Public ReadOnly Property NumPerUnid_rru() As String
            Get
                Return "NumPerUnid_rru"
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rru() As String
            Get
                Return "PayloadBody_rru"
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rru() As String
            Get
                Return "PayloadResponse_rru"
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rru() As String
            Get
                Return "TipoOperacao_rru"
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rru() As String
            Get
                Return "RefExtEmpreendimento_rru"
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rru() As String
            Get
                Return "PayloadBodyCompleto_rru"
            End Get
        End Property

    End Class
#End Region

#Region "Propriedades Somente Leitura do Tipo ColumnNames"

    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These constants key the where, aggregate and tear-off join conditions, and they are the
        ''' names passed to GetField and IsColumnNull. A spelling change here alters all of those at
        ''' once.
        ''' </summary>
        Public Const Num_rru As String = "Num_rru"
        Public Const DataCad_rru As String = "DataCad_rru"
        Public Const UsrCad_rru As String = "UsrCad_rru"
        Public Const EmpresaUnid_rru As String = "EmpresaUnid_rru"
        Public Const NumProdUnid_rru As String = "NumProdUnid_rru"
        Public Const NumPerUnid_rru As String = "NumPerUnid_rru"
        Public Const PayloadBody_rru As String = "PayloadBody_rru"
        Public Const PayloadResponse_rru As String = "PayloadResponse_rru"
        Public Const TipoOperacao_rru As String = "TipoOperacao_rru"
        Public Const RefExtEmpreendimento_rru As String = "RefExtEmpreendimento_rru"
        Public Const PayloadBodyCompleto_rru As String = "PayloadBodyCompleto_rru"
    End Class

#End Region

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of holding a stored
    ''' parameter. Names carry the "@" prefix, which the insert and join code strip to get
    ''' column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' BigInt pairs with the Long Num_rru property. The size argument is 0 for the fixed-size
        ''' numeric and date types here, and is a length only for the VarChar and Text columns.
        ''' </summary>
        Public Shared ReadOnly Property Num_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_rru", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rru", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rru", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaUnid_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaUnid_rru", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProdUnid_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProdUnid_rru", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPerUnid_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPerUnid_rru", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadBody_rru As UAUADODB.Parameter
            Get
                ' 2147483647 is Int32.MaxValue, the largest length the size argument can hold.
                ' It is used for the three Text payload columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rru", System.Data.SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadResponse_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rru", System.Data.SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property TipoOperacao_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_rru", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property RefExtEmpreendimento_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RefExtEmpreendimento_rru", System.Data.SqlDbType.VarChar, 36)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadBodyCompleto_rru As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBodyCompleto_rru", System.Data.SqlDbType.Text, 2147483647)
            End Get
        End Property

    End Class

#Region "Join Parameters"
    ''' <summary>
    ''' Holds one ADODB Field reference per column. Each typed property passes it to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing and changes only through its property setter. GetField
        ''' receives the slot as it stands.
        ''' </summary>
        Private _Num_rru As UAUADODB.Field
        Private _DataCad_rru As UAUADODB.Field
        Private _UsrCad_rru As UAUADODB.Field
        Private _EmpresaUnid_rru As UAUADODB.Field
        Private _NumProdUnid_rru As UAUADODB.Field
        Private _NumPerUnid_rru As UAUADODB.Field
        Private _PayloadBody_rru As UAUADODB.Field
        Private _PayloadResponse_rru As UAUADODB.Field
        Private _TipoOperacao_rru As UAUADODB.Field
        Private _RefExtEmpreendimento_rru As UAUADODB.Field
        Private _PayloadBodyCompleto_rru As UAUADODB.Field

        Public Property Num_rru() As UAUADODB.Field
            Get
                Return _Num_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_rru = Value
            End Set
        End Property

        Public Property DataCad_rru() As UAUADODB.Field
            Get
                Return _DataCad_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_rru = Value
            End Set
        End Property

        Public Property UsrCad_rru() As UAUADODB.Field
            Get
                Return _UsrCad_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_rru = Value
            End Set
        End Property

        Public Property EmpresaUnid_rru() As UAUADODB.Field
            Get
                Return _EmpresaUnid_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EmpresaUnid_rru = Value
            End Set
        End Property

        Public Property NumProdUnid_rru() As UAUADODB.Field
            Get
                Return _NumProdUnid_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProdUnid_rru = Value
            End Set
        End Property

        Public Property NumPerUnid_rru() As UAUADODB.Field
            Get
                Return _NumPerUnid_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPerUnid_rru = Value
            End Set
        End Property

        Public Property PayloadBody_rru() As UAUADODB.Field
            Get
                Return _PayloadBody_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PayloadBody_rru = Value
            End Set
        End Property

        Public Property PayloadResponse_rru() As UAUADODB.Field
            Get
                Return _PayloadResponse_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PayloadResponse_rru = Value
            End Set
        End Property

        Public Property TipoOperacao_rru() As UAUADODB.Field
            Get
                Return _TipoOperacao_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoOperacao_rru = Value
            End Set
        End Property

        Public Property RefExtEmpreendimento_rru() As UAUADODB.Field
            Get
                Return _RefExtEmpreendimento_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _RefExtEmpreendimento_rru = Value
            End Set
        End Property

        Public Property PayloadBodyCompleto_rru() As UAUADODB.Field
            Get
                Return _PayloadBodyCompleto_rru
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _PayloadBodyCompleto_rru = Value
            End Set
        End Property
    End Class
#End Region

#Region "When Clause"
    ''' <summary>
    ''' Validates the info object, positions on an existing or new row, and copies every non-key
    ''' column into it. Num_rru is never assigned here because the database generates it.
    ''' </summary>
    Public Overloads Sub AddNew(objRegistroRecebiveisUnidadeInfo As RegistroRecebiveisUnidadeInfo)
        Try
            ' Validation comes before any move or AddNew, so a rejected info object leaves the
            ' recordset position and contents unchanged.
            ValidaDados(objRegistroRecebiveisUnidadeInfo)
            ' A loaded row with the same key is reused and overwritten. A new row is added
            ' only when the recordset is empty or the key is not found among the loaded rows.
            If Me.RowCount <> 0 Then
                ' Matching is done on the key, so the info's Num_rru has to be set for an existing
                ' loaded row to be found.
                Me.FindByPrimaryKey(objRegistroRecebiveisUnidadeInfo)
                ' EOF right after FindByPrimaryKey means no loaded row carries this key.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty recordset skips the search entirely, since there is no row to match.
                MyBase.AddNew()
            End If
            ' Each assignment goes through the typed property, so derived overrides of these
            ' properties also run here.
            Me.DataCad_rru = objRegistroRecebiveisUnidadeInfo.DataCad_rru
            Me.UsrCad_rru = objRegistroRecebiveisUnidadeInfo.UsrCad_rru
            Me.EmpresaUnid_rru = objRegistroRecebiveisUnidadeInfo.EmpresaUnid_rru
            Me.NumProdUnid_rru = objRegistroRecebiveisUnidadeInfo.NumProdUnid_rru
            Me.NumPerUnid_rru = objRegistroRecebiveisUnidadeInfo.NumPerUnid_rru
            Me.PayloadBody_rru = objRegistroRecebiveisUnidadeInfo.PayloadBody_rru
            Me.PayloadResponse_rru = objRegistroRecebiveisUnidadeInfo.PayloadResponse_rru
            Me.TipoOperacao_rru = objRegistroRecebiveisUnidadeInfo.TipoOperacao_rru
            Me.RefExtEmpreendimento_rru = objRegistroRecebiveisUnidadeInfo.RefExtEmpreendimento_rru
            Me.PayloadBodyCompleto_rru = objRegistroRecebiveisUnidadeInfo.PayloadBodyCompleto_rru
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace, so the
            ' Try block adds no handling. The same holds for the other Catch blocks below.
            Throw
        End Try
    End Sub

    Public Function Insert(objRegistroRecebiveisUnidadeInfo As RegistroRecebiveisUnidadeInfo) As Integer
        Try
            ValidaDados(objRegistroRecebiveisUnidadeInfo)
            ' The value returned below is read from the info object after the base insert
            ' completes, so it is whatever key the info holds at that point.
            MyBase.Insert(objRegistroRecebiveisUnidadeInfo)
            ' The key on the info object is a Long. CInt raises OverflowException once it
            ' passes 2,147,483,647.
            Return CInt(objRegistroRecebiveisUnidadeInfo.Num_rru)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(objRegistroRecebiveisUnidadeInfo As RegistroRecebiveisUnidadeInfo)
        Try
            ' Alter runs the same not-null rules as Insert, so an update must carry every required
            ' value, not just the changed ones.
            ValidaDados(objRegistroRecebiveisUnidadeInfo)
            MyBase.Alter(objRegistroRecebiveisUnidadeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The info object carries only the key, which is the only value the delete path reads.
    ''' </summary>
    Public Sub Delete(Num_rru As Long)
        Try
            ValidaDELETE(Num_rru)
            Dim ob As New RegistroRecebiveisUnidadeInfo
            ' Only the key is set, and every other field of ob keeps its default. The not-null
            ' checks would reject those defaults, but the delete path does not run them.
            ob.Num_rru = Num_rru
            ' This call resolves to the info overload below, so deleting by key also removes the
            ' row from the loaded recordset.
            Me.Delete(ob)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row from the table through the base class. Then, when rows are loaded, it
    ''' also removes the same row from the in-memory recordset so that it no longer shows there.
    ''' </summary>
    Public Sub Delete(objRegistroRecebiveisUnidadeInfo As RegistroRecebiveisUnidadeInfo)
        Dim toBusiness As New RegistroRecebiveisUnidade
        Try
            ValidaDELETE(objRegistroRecebiveisUnidadeInfo.Num_rru)

            ' The database delete comes first. If it throws, the Catch rethrows before the loaded
            ' recordset is touched.
            MyBase.Delete(objRegistroRecebiveisUnidadeInfo)
            If Me.RowCount <> 0 Then
                ' Position and filter are saved first because FindByPrimaryKey changes what
                ' DefaultView points at, as the EOF check below shows. RestaurarPosicaoFiltro
                ' puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate info object carrying only the key is used for the search, so the
                ' search depends only on Num_rru.
                Dim reg As New RegistroRecebiveisUnidadeInfo
                reg.Num_rru = objRegistroRecebiveisUnidadeInfo.Num_rru
                Me.FindByPrimaryKey(reg)
                ' Not EOF means the deleted key was among the loaded rows; otherwise the local
                ' set is left as it is.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' adAffectCurrent limits the delete to the row that FindByPrimaryKey landed
                    ' on.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting only the current record leaves any other pending edits in the
                    ' recordset untouched.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restoring runs only on the normal path. If the local delete throws, position and
                ' filter stay as FindByPrimaryKey left them.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new info object filled from the current row. The copy is skipped when the
    ''' cursor is at BOF or EOF, which in an ADO recordset means there is no current row. In
    ''' that case every field keeps its default.
    ''' </summary>
    Public Function GetInfoData() As RegistroRecebiveisUnidadeInfo
        Dim result As New RegistroRecebiveisUnidadeInfo()
        ' AndAlso stops at the EOF test, so BOF is read only when EOF is False. An empty ADO
        ' recordset has both flags set, and in that case the method returns an all-default object.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' Each value comes through the typed properties, which do not test for NULL. A NULL
            ' column reaches the info object as whatever the typed getter yields for it.
            result.Num_rru = Num_rru
            result.DataCad_rru = DataCad_rru
            result.UsrCad_rru = UsrCad_rru
            result.EmpresaUnid_rru = EmpresaUnid_rru
            result.NumProdUnid_rru = NumProdUnid_rru
            result.NumPerUnid_rru = NumPerUnid_rru
            result.PayloadBody_rru = PayloadBody_rru
            result.PayloadResponse_rru = PayloadResponse_rru
            result.TipoOperacao_rru = TipoOperacao_rru
            result.RefExtEmpreendimento_rru = RefExtEmpreendimento_rru
            result.PayloadBodyCompleto_rru = PayloadBodyCompleto_rru
        End If
        Return result
    End Function
#End Region

#Region "ValidaDados"
    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(objRegistroRecebiveisUnidadeInfo As RegistroRecebiveisUnidadeInfo)
        Try
            ' Checks added here reach AddNew, Insert and Alter at once.
            ValidaDadosNotNull(objRegistroRecebiveisUnidadeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_rru As Long)
    End Sub

    ''' <summary>
    ''' Collects every missing column before throwing, so a single ExceptionValoresInvalidos
    ''' lists all of them, each followed by a comma, e.g. "UsrCad_rru,TipoOperacao_rru,". For
    ''' strings only Nothing counts as missing, and "" passes. EmpresaUnid_rru, NumProdUnid_rru
    ''' and NumPerUnid_rru are value types and are not checked. Num_rru is left out because the
    ''' database assigns it.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objRegistroRecebiveisUnidadeInfo As RegistroRecebiveisUnidadeInfo)
        ' campos collects the names in check order. For example, an info object with an unset date
        ' and a Nothing TipoOperacao_rru gives "DataCad_rru,TipoOperacao_rru,".
        Dim campos As String = ""
        Try
            ' An unset date is detected by comparing it with this midnight literal.
            If objRegistroRecebiveisUnidadeInfo.DataCad_rru = CDate("#12:00:00 AM#") Then campos &= "DataCad_rru,"
            If objRegistroRecebiveisUnidadeInfo.UsrCad_rru Is Nothing Then campos &= "UsrCad_rru,"
            If objRegistroRecebiveisUnidadeInfo.PayloadBody_rru Is Nothing Then campos &= "PayloadBody_rru,"
            If objRegistroRecebiveisUnidadeInfo.PayloadResponse_rru Is Nothing Then campos &= "PayloadResponse_rru,"
            If objRegistroRecebiveisUnidadeInfo.TipoOperacao_rru Is Nothing Then campos &= "TipoOperacao_rru,"
            If objRegistroRecebiveisUnidadeInfo.RefExtEmpreendimento_rru Is Nothing Then campos &= "RefExtEmpreendimento_rru,"
            If objRegistroRecebiveisUnidadeInfo.PayloadBodyCompleto_rru Is Nothing Then campos &= "PayloadBodyCompleto_rru,"

            If campos <> "" Then
                ' campos is passed exactly as built, trailing comma included.
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
End Class
