' Maps the ObraAprovacoes table, keyed by Empresa_oa and Obra_oa, onto an ADODB-backed entity.
' Typed and string properties read and write the current row, while the Load, AddNew, Insert,
' Alter and Delete members move rows between that recordset and the database. Where, Aggregate and
' Joins are lazily created clause objects whose column properties build WhereParameter,
' AggregateParameter and JoinCondition objects and hand them to the entity's Query.
' CreateParameters fixes the column order that the generated INSERT placeholders depend on. The
' constructor sets QuerySource to the table name, and the INSERT, DELETE and SELECT text built
' here reads it.
Imports System
Imports System.Data
Imports System.Text

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so the entity is used through a derived class; Delete below creates an
''' ObraAprovacoes, which is that derived type. All SQL, filtering and recordset navigation come
''' from SqlClientEntity; this class adds the column layout, the composite key and the per-column
''' accessors.
''' </summary>
Public MustInherit Class _ObraAprovacoes
    Inherits SqlClientEntity

#Region "Where Clause"

    ''' <summary>
    ''' Filter builder reached through the entity's Where property. Its column properties cache one
    ''' WhereParameter each, so reading Where.Obra_oa twice sets the value of a single condition
    ''' instead of adding two. The caches live here, while the conditions themselves live in the
    ''' entity's Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Uncached companion of WhereClause. Each read of one of its properties builds and
        ''' registers a fresh condition, so it is the way to put two conditions on the same column,
        ''' for example a lower and an upper bound.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Builds an Equal condition on Empresa_oa with a new copy of its ADODB parameter and
            ''' registers it against QuerySource before returning it. The caller then sets the value
            ''' or changes the operand on the returned object, which is the same instance the Query
            ''' holds. The other eleven properties in this class follow the same pattern for their
            ''' own columns.
            ''' </summary>
            Public ReadOnly Property Empresa_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_oa, Parameters.Empresa_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_oa, Parameters.Obra_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovItemPedido_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovItemPedido_oa, Parameters.NumAprovItemPedido_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovSimulacao_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovSimulacao_oa, Parameters.NumAprovSimulacao_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovContrato_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovContrato_oa, Parameters.NumAprovContrato_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovMedicao_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovMedicao_oa, Parameters.NumAprovMedicao_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovSolicitacaoPlan_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovSolicitacaoPlan_oa, Parameters.NumAprovSolicitacaoPlan_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovAcordoCorporativo_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovAcordoCorporativo_oa, Parameters.NumAprovAcordoCorporativo_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovItemExtrapolado_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovItemExtrapolado_oa, Parameters.NumAprovItemExtrapolado_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovItemReqCompra_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovItemReqCompra_oa, Parameters.NumAprovItemReqCompra_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovFechaCompra_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovFechaCompra_oa, Parameters.NumAprovFechaCompra_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovFaturamentoDireto_oa() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovFaturamentoDireto_oa, Parameters.NumAprovFaturamentoDireto_oa, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning WhereClause. Through it the properties reach the
            ''' private _entity field, which VB allows a nested class to read.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The entity passed here owns the Query that every condition is added to and flushed from;
        ''' Where passes the entity itself.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused. The TearOff object has no cache of its own, so
        ''' reusing it saves allocations but does not stop duplicate conditions.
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
        ''' On first read, asks TearOff for a registered condition and keeps it; later reads return
        ''' the kept object without touching the Query. The cache is cleared only by
        ''' WhereClauseReset, so after a reset the next read registers a new condition. The eleven
        ''' properties that follow work the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_oa() As WhereParameter 
            Get
                If _Empresa_oa_W Is Nothing Then
                    _Empresa_oa_W = TearOff.Empresa_oa
                End If
                Return _Empresa_oa_W
            End Get
        End Property

        Public ReadOnly Property Obra_oa() As WhereParameter 
            Get
                If _Obra_oa_W Is Nothing Then
                    _Obra_oa_W = TearOff.Obra_oa
                End If
                Return _Obra_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovItemPedido_oa() As WhereParameter 
            Get
                If _NumAprovItemPedido_oa_W Is Nothing Then
                    _NumAprovItemPedido_oa_W = TearOff.NumAprovItemPedido_oa
                End If
                Return _NumAprovItemPedido_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovSimulacao_oa() As WhereParameter 
            Get
                If _NumAprovSimulacao_oa_W Is Nothing Then
                    _NumAprovSimulacao_oa_W = TearOff.NumAprovSimulacao_oa
                End If
                Return _NumAprovSimulacao_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovContrato_oa() As WhereParameter 
            Get
                If _NumAprovContrato_oa_W Is Nothing Then
                    _NumAprovContrato_oa_W = TearOff.NumAprovContrato_oa
                End If
                Return _NumAprovContrato_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovMedicao_oa() As WhereParameter 
            Get
                If _NumAprovMedicao_oa_W Is Nothing Then
                    _NumAprovMedicao_oa_W = TearOff.NumAprovMedicao_oa
                End If
                Return _NumAprovMedicao_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovSolicitacaoPlan_oa() As WhereParameter 
            Get
                If _NumAprovSolicitacaoPlan_oa_W Is Nothing Then
                    _NumAprovSolicitacaoPlan_oa_W = TearOff.NumAprovSolicitacaoPlan_oa
                End If
                Return _NumAprovSolicitacaoPlan_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovAcordoCorporativo_oa() As WhereParameter 
            Get
                If _NumAprovAcordoCorporativo_oa_W Is Nothing Then
                    _NumAprovAcordoCorporativo_oa_W = TearOff.NumAprovAcordoCorporativo_oa
                End If
                Return _NumAprovAcordoCorporativo_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovItemExtrapolado_oa() As WhereParameter 
            Get
                If _NumAprovItemExtrapolado_oa_W Is Nothing Then
                    _NumAprovItemExtrapolado_oa_W = TearOff.NumAprovItemExtrapolado_oa
                End If
                Return _NumAprovItemExtrapolado_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovItemReqCompra_oa() As WhereParameter 
            Get
                If _NumAprovItemReqCompra_oa_W Is Nothing Then
                    _NumAprovItemReqCompra_oa_W = TearOff.NumAprovItemReqCompra_oa
                End If
                Return _NumAprovItemReqCompra_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovFechaCompra_oa() As WhereParameter 
            Get
                If _NumAprovFechaCompra_oa_W Is Nothing Then
                    _NumAprovFechaCompra_oa_W = TearOff.NumAprovFechaCompra_oa
                End If
                Return _NumAprovFechaCompra_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovFaturamentoDireto_oa() As WhereParameter 
            Get
                If _NumAprovFaturamentoDireto_oa_W Is Nothing Then
                    _NumAprovFaturamentoDireto_oa_W = TearOff.NumAprovFaturamentoDireto_oa
                End If
                Return _NumAprovFaturamentoDireto_oa_W
            End Get
        End Property

        ''' <summary>
        ''' One slot per column, Nothing until the matching property is first read. A slot that is
        ''' not Nothing means that condition is already registered in the Query.
        ''' </summary>
        Private _Empresa_oa_W As WhereParameter = Nothing
        Private _Obra_oa_W As WhereParameter = Nothing
        Private _NumAprovItemPedido_oa_W As WhereParameter = Nothing
        Private _NumAprovSimulacao_oa_W As WhereParameter = Nothing
        Private _NumAprovContrato_oa_W As WhereParameter = Nothing
        Private _NumAprovMedicao_oa_W As WhereParameter = Nothing
        Private _NumAprovSolicitacaoPlan_oa_W As WhereParameter = Nothing
        Private _NumAprovAcordoCorporativo_oa_W As WhereParameter = Nothing
        Private _NumAprovItemExtrapolado_oa_W As WhereParameter = Nothing
        Private _NumAprovItemReqCompra_oa_W As WhereParameter = Nothing
        Private _NumAprovFechaCompra_oa_W As WhereParameter = Nothing
        Private _NumAprovFaturamentoDireto_oa_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears the cached conditions and the Query's where list together. Clearing only the
        ''' slots would leave the old conditions active in the Query. Flushing only the Query would
        ''' leave slots pointing at conditions the Query no longer holds, and later property reads
        ''' would then change objects that no longer take part in the filter.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_oa_W = Nothing
            _Obra_oa_W = Nothing
            _NumAprovItemPedido_oa_W = Nothing
            _NumAprovSimulacao_oa_W = Nothing
            _NumAprovContrato_oa_W = Nothing
            _NumAprovMedicao_oa_W = Nothing
            _NumAprovSolicitacaoPlan_oa_W = Nothing
            _NumAprovAcordoCorporativo_oa_W = Nothing
            _NumAprovItemExtrapolado_oa_W = Nothing
            _NumAprovItemReqCompra_oa_W = Nothing
            _NumAprovFechaCompra_oa_W = Nothing
            _NumAprovFaturamentoDireto_oa_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Lazily builds a single WhereClause bound to this entity and keeps it for the life of the
    ''' object, so conditions set through Where persist across calls until WhereClauseReset runs.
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
    ''' Counterpart of WhereClause for aggregates. Each column property registers an
    ''' AggregateParameter with the Query once and caches it, and AggregateClauseReset clears both
    ''' the caches and the Query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Uncached builder: every property read adds one more AggregateParameter to the Query,
        ''' which allows two aggregates over one column, for example a sum and a count.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Creates the aggregate for Empresa_oa from its column name and a new ADODB parameter.
            ''' Unlike the where builder, no QuerySource or operand is passed here. The other
            ''' properties in this class repeat the pattern for their columns.
            ''' </summary>
            Public ReadOnly Property Empresa_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_oa, Parameters.Empresa_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_oa, Parameters.Obra_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovItemPedido_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovItemPedido_oa, Parameters.NumAprovItemPedido_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovSimulacao_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovSimulacao_oa, Parameters.NumAprovSimulacao_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovContrato_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovContrato_oa, Parameters.NumAprovContrato_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovMedicao_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovMedicao_oa, Parameters.NumAprovMedicao_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovSolicitacaoPlan_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovSolicitacaoPlan_oa, Parameters.NumAprovSolicitacaoPlan_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovAcordoCorporativo_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovAcordoCorporativo_oa, Parameters.NumAprovAcordoCorporativo_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovItemExtrapolado_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovItemExtrapolado_oa, Parameters.NumAprovItemExtrapolado_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovItemReqCompra_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovItemReqCompra_oa, Parameters.NumAprovItemReqCompra_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovFechaCompra_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovFechaCompra_oa, Parameters.NumAprovFechaCompra_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAprovFaturamentoDireto_oa() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovFaturamentoDireto_oa, Parameters.NumAprovFaturamentoDireto_oa)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Owning AggregateClause, used to reach its private _entity and so the entity's Query.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause; it holds no state beyond the back-reference.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Registers the Empresa_oa aggregate through TearOff on first read and returns that same
        ''' object afterwards. The remaining properties follow the same caching, so reading any of
        ''' them again after AggregateClauseReset adds a fresh aggregate.
        ''' </summary>
        Public ReadOnly Property Empresa_oa() As AggregateParameter 
            Get
                If _Empresa_oa_W Is Nothing Then
                    _Empresa_oa_W = TearOff.Empresa_oa
                End If
                Return _Empresa_oa_W
            End Get
        End Property

        Public ReadOnly Property Obra_oa() As AggregateParameter 
            Get
                If _Obra_oa_W Is Nothing Then
                    _Obra_oa_W = TearOff.Obra_oa
                End If
                Return _Obra_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovItemPedido_oa() As AggregateParameter 
            Get
                If _NumAprovItemPedido_oa_W Is Nothing Then
                    _NumAprovItemPedido_oa_W = TearOff.NumAprovItemPedido_oa
                End If
                Return _NumAprovItemPedido_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovSimulacao_oa() As AggregateParameter 
            Get
                If _NumAprovSimulacao_oa_W Is Nothing Then
                    _NumAprovSimulacao_oa_W = TearOff.NumAprovSimulacao_oa
                End If
                Return _NumAprovSimulacao_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovContrato_oa() As AggregateParameter 
            Get
                If _NumAprovContrato_oa_W Is Nothing Then
                    _NumAprovContrato_oa_W = TearOff.NumAprovContrato_oa
                End If
                Return _NumAprovContrato_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovMedicao_oa() As AggregateParameter 
            Get
                If _NumAprovMedicao_oa_W Is Nothing Then
                    _NumAprovMedicao_oa_W = TearOff.NumAprovMedicao_oa
                End If
                Return _NumAprovMedicao_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovSolicitacaoPlan_oa() As AggregateParameter 
            Get
                If _NumAprovSolicitacaoPlan_oa_W Is Nothing Then
                    _NumAprovSolicitacaoPlan_oa_W = TearOff.NumAprovSolicitacaoPlan_oa
                End If
                Return _NumAprovSolicitacaoPlan_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovAcordoCorporativo_oa() As AggregateParameter 
            Get
                If _NumAprovAcordoCorporativo_oa_W Is Nothing Then
                    _NumAprovAcordoCorporativo_oa_W = TearOff.NumAprovAcordoCorporativo_oa
                End If
                Return _NumAprovAcordoCorporativo_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovItemExtrapolado_oa() As AggregateParameter 
            Get
                If _NumAprovItemExtrapolado_oa_W Is Nothing Then
                    _NumAprovItemExtrapolado_oa_W = TearOff.NumAprovItemExtrapolado_oa
                End If
                Return _NumAprovItemExtrapolado_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovItemReqCompra_oa() As AggregateParameter 
            Get
                If _NumAprovItemReqCompra_oa_W Is Nothing Then
                    _NumAprovItemReqCompra_oa_W = TearOff.NumAprovItemReqCompra_oa
                End If
                Return _NumAprovItemReqCompra_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovFechaCompra_oa() As AggregateParameter 
            Get
                If _NumAprovFechaCompra_oa_W Is Nothing Then
                    _NumAprovFechaCompra_oa_W = TearOff.NumAprovFechaCompra_oa
                End If
                Return _NumAprovFechaCompra_oa_W
            End Get
        End Property

        Public ReadOnly Property NumAprovFaturamentoDireto_oa() As AggregateParameter 
            Get
                If _NumAprovFaturamentoDireto_oa_W Is Nothing Then
                    _NumAprovFaturamentoDireto_oa_W = TearOff.NumAprovFaturamentoDireto_oa
                End If
                Return _NumAprovFaturamentoDireto_oa_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the aggregates, one per column; Nothing means the column has no
        ''' aggregate registered through this clause.
        ''' </summary>
        Private _Empresa_oa_W As AggregateParameter = Nothing
        Private _Obra_oa_W As AggregateParameter = Nothing
        Private _NumAprovItemPedido_oa_W As AggregateParameter = Nothing
        Private _NumAprovSimulacao_oa_W As AggregateParameter = Nothing
        Private _NumAprovContrato_oa_W As AggregateParameter = Nothing
        Private _NumAprovMedicao_oa_W As AggregateParameter = Nothing
        Private _NumAprovSolicitacaoPlan_oa_W As AggregateParameter = Nothing
        Private _NumAprovAcordoCorporativo_oa_W As AggregateParameter = Nothing
        Private _NumAprovItemExtrapolado_oa_W As AggregateParameter = Nothing
        Private _NumAprovItemReqCompra_oa_W As AggregateParameter = Nothing
        Private _NumAprovFechaCompra_oa_W As AggregateParameter = Nothing
        Private _NumAprovFaturamentoDireto_oa_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the cache slots first and then flushes the Query's aggregates, keeping the cache
        ''' and the Query consistent in the same way as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_oa_W = Nothing
            _Obra_oa_W = Nothing
            _NumAprovItemPedido_oa_W = Nothing
            _NumAprovSimulacao_oa_W = Nothing
            _NumAprovContrato_oa_W = Nothing
            _NumAprovMedicao_oa_W = Nothing
            _NumAprovSolicitacaoPlan_oa_W = Nothing
            _NumAprovAcordoCorporativo_oa_W = Nothing
            _NumAprovItemExtrapolado_oa_W = Nothing
            _NumAprovItemReqCompra_oa_W = Nothing
            _NumAprovFechaCompra_oa_W = Nothing
            _NumAprovFaturamentoDireto_oa_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Lazily created and held for the entity's lifetime, as Where is.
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
    ''' Builds a positional INSERT over all twelve columns. Column names come from the parameter
    ''' names with the "@" removed, and each column adds one "?" placeholder, so the values bind in
    ''' the order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = new Command()

        Dim sqlColunas As StringBuilder = new StringBuilder(), sqlParams as StringBuilder = new StringBuilder()
        	
        cmd.CommandType = CommandType.Text
        
        ' Filling the parameters first is what makes the loop below produce the column list;
        ' CreateParameters appends twelve, so the builders are never empty and trimming the last
        ' character is safe.
        CreateParameters(cmd)
        
        ' Example: the first two parameters @Empresa_oa and @Obra_oa give
        ' "[Empresa_oa],[Obra_oa]," and "?,?,"; the final trailing comma of each list is cut
        ' below.
        For Each param As Parameter in cmd.Parameters
            sqlColunas.Append("[")
            sqlColunas.Append(param.Name.Replace("@",""))
            sqlColunas.Append("],")
            	
            sqlParams.Append("?,")
        Next
        	
        ' The result has the form INSERT INTO [ObraAprovacoes]
        ' ([Empresa_oa],...,[NumAprovFaturamentoDireto_oa]) VALUES (?,...,?), with twelve columns
        ' and twelve placeholders.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", 
        	Me.QuerySource, 
        	sqlColunas.ToString(0, sqlColunas.Length - 1), 
        	sqlParams.ToString(0, sqlParams.Length - 1))

        Return cmd
    
    End Function

    ''' <summary>
    ''' Passes all twelve parameters to the base GetSQLUpdate, which produces the UPDATE text from
    ''' that collection; changing CreateParameters changes the UPDATE as well as the INSERT.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = new Command()

        cmd.CommandType = CommandType.Text

        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    
    End Function

    ''' <summary>
    ''' Deletes by the composite key only. The two key parameters are appended in the same order as
    ''' GetPrimaryKeyFields lists the key columns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlPK As StringBuilder = new StringBuilder()

        Dim cmd As Command = new Command()

        cmd.CommandType = CommandType.Text

        cmd.Parameters.Append(Parameters.Empresa_oa)
        cmd.Parameters.Append(Parameters.Obra_oa)
        ' The parameter declaration text built from the command comes first, and the DELETE
        ' statement is appended after it, so the key parameters must be in the command before this
        ' call.
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE text comes from the base GetWherePrimaryKey, which shares the key definition
        ' with LoadByPrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
    
        Return cmd
    
    End Function

    ''' <summary>
    ''' Sole source of the column order for INSERT and UPDATE: the two key columns first, then the
    ''' ten TinyInt columns. Each Parameters property read calls CriaADODBAParameter again instead
    ''' of returning a stored object.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_oa)
        cmd.Parameters.Append(Parameters.Obra_oa)
        cmd.Parameters.Append(Parameters.NumAprovItemPedido_oa)
        cmd.Parameters.Append(Parameters.NumAprovSimulacao_oa)
        cmd.Parameters.Append(Parameters.NumAprovContrato_oa)
        cmd.Parameters.Append(Parameters.NumAprovMedicao_oa)
        cmd.Parameters.Append(Parameters.NumAprovSolicitacaoPlan_oa)
        cmd.Parameters.Append(Parameters.NumAprovAcordoCorporativo_oa)
        cmd.Parameters.Append(Parameters.NumAprovItemExtrapolado_oa)
        cmd.Parameters.Append(Parameters.NumAprovItemReqCompra_oa)
        cmd.Parameters.Append(Parameters.NumAprovFechaCompra_oa)
        cmd.Parameters.Append(Parameters.NumAprovFaturamentoDireto_oa)

    End Sub

    ''' <summary>
    ''' Composite key: a row is identified by Empresa_oa together with Obra_oa, and neither column
    ''' alone is enough.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return new String() { ColumnNames.Empresa_oa, ColumnNames.Obra_oa }
    End Function

    ''' <summary>
    ''' Positions the recordset on the row at the zero-based Index by rewinding and stepping
    ''' forward. The cost grows with Index, because each call starts again from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)
        ' An Index of RowCount or more steps exactly RowCount - 1 times. With 3 rows, Index 3
        ' and Index 10 both make 2 moves, on the third row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For c as Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else If Index <= 0 Then
            ' Zero or a negative Index selects the first row. With no rows, Index 0 falls into the
            ' first branch instead, where the loop from 0 to -2 makes no moves.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index moves from the first row. Example: RowCount 5 and Index 2 run c = 0 and 1, two
            ' MoveNext calls, and end on the third row.
            For c as Integer = 0 To Index-1
                Me.MoveNext()
            Next
        End if
    End Sub

    ''' <summary>
    ''' Wraps one JoinParameter of the query and offers typed access to join conditions on this
    ''' table's columns. JoinsProxy builds a new JoinClause on each lookup, so the cached fields
    ''' here last only as long as the caller keeps the object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Adds a column of the joined table to the result set; ClearResultColumn removes the
        ''' columns added this way.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the underlying join-condition dictionary and the cached conditions together, so
        ''' that no cached property returns a condition that is no longer in the join. It is
        ''' Protected, so only a derived class can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_oa_J = Nothing
            Me._Obra_oa_J = Nothing
            Me._NumAprovItemPedido_oa_J = Nothing
            Me._NumAprovSimulacao_oa_J = Nothing
            Me._NumAprovContrato_oa_J = Nothing
            Me._NumAprovMedicao_oa_J = Nothing
            Me._NumAprovSolicitacaoPlan_oa_J = Nothing
            Me._NumAprovAcordoCorporativo_oa_J = Nothing
            Me._NumAprovItemExtrapolado_oa_J = Nothing
            Me._NumAprovItemReqCompra_oa_J = Nothing
            Me._NumAprovFechaCompra_oa_J = Nothing
            Me._NumAprovFaturamentoDireto_oa_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a join condition or returns the existing one for the same source column. When a
        ''' condition with that key already exists, it is returned as it is, and the Operand passed
        ''' in this call is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition( _
            ByVal FromJoinClause As JoinClause, _
            ByVal ColumnParameter As Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
        ) As JoinCondition

            Dim FromJoinedTableColumn As String
            ' Without a source clause, the bare column name is used, for example "Empresa_oa" from
            ' the parameter name "@Empresa_oa".
            If FromJoinClause Is Nothing Then
                FromJoinedTableColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key is alias-qualified and bracketed, for example
                ' "[E].[Obra_oa]" when the other clause's JoinedAlias is "E" and the parameter is
                ' @Obra_oa.
                FromJoinedTableColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim J As JoinCondition
            ' Looking up by the built key prevents duplicates: asking twice for the same column
            ' from the same alias yields one condition.
            If Me._joinparameter.JoinConditions.ContainsKey(FromJoinedTableColumn) Then
                J = Me._joinparameter.JoinConditions(FromJoinedTableColumn)
            Else
                J = New JoinCondition(FromJoinedTableColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(J)
            End If

            Return J

        End Function


        ''' <summary>
        ''' Builds join conditions on this table's columns inside a given JoinParameter. Unlike the
        ''' where and aggregate builders, each property first looks up an existing condition, so
        ''' repeated reads do not add duplicates even without a cache.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    ' The lookup key is the literal column name, matching the value of
                    ' ColumnNames.Empresa_oa used to build the condition. The other properties use
                    ' their own column names the same way.
                    If (_clause.JoinConditions.ContainsKey("Empresa_oa")) Then
                      where = _clause.JoinConditions("Empresa_oa")
                    Else
                      ' Equal by default and tagged with the table name "ObraAprovacoes". The
                      ' condition is added to the JoinParameter before it is returned, so changes
                      ' the caller makes to it are seen by the join.
                      where = New JoinCondition(ColumnNames.Empresa_oa, Parameters.Empresa_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property Obra_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("Obra_oa")) Then
                      where = _clause.JoinConditions("Obra_oa")
                    Else
                      where = New JoinCondition(ColumnNames.Obra_oa, Parameters.Obra_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovItemPedido_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovItemPedido_oa")) Then
                      where = _clause.JoinConditions("NumAprovItemPedido_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovItemPedido_oa, Parameters.NumAprovItemPedido_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovSimulacao_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovSimulacao_oa")) Then
                      where = _clause.JoinConditions("NumAprovSimulacao_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovSimulacao_oa, Parameters.NumAprovSimulacao_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovContrato_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovContrato_oa")) Then
                      where = _clause.JoinConditions("NumAprovContrato_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovContrato_oa, Parameters.NumAprovContrato_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovMedicao_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovMedicao_oa")) Then
                      where = _clause.JoinConditions("NumAprovMedicao_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovMedicao_oa, Parameters.NumAprovMedicao_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovSolicitacaoPlan_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovSolicitacaoPlan_oa")) Then
                      where = _clause.JoinConditions("NumAprovSolicitacaoPlan_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovSolicitacaoPlan_oa, Parameters.NumAprovSolicitacaoPlan_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovAcordoCorporativo_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovAcordoCorporativo_oa")) Then
                      where = _clause.JoinConditions("NumAprovAcordoCorporativo_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovAcordoCorporativo_oa, Parameters.NumAprovAcordoCorporativo_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovItemExtrapolado_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovItemExtrapolado_oa")) Then
                      where = _clause.JoinConditions("NumAprovItemExtrapolado_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovItemExtrapolado_oa, Parameters.NumAprovItemExtrapolado_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovItemReqCompra_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovItemReqCompra_oa")) Then
                      where = _clause.JoinConditions("NumAprovItemReqCompra_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovItemReqCompra_oa, Parameters.NumAprovItemReqCompra_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovFechaCompra_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovFechaCompra_oa")) Then
                      where = _clause.JoinConditions("NumAprovFechaCompra_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovFechaCompra_oa, Parameters.NumAprovFechaCompra_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property

            Public ReadOnly Property NumAprovFaturamentoDireto_oa() As JoinCondition
                Get

                    Dim where As JoinCondition

                    If (_clause.JoinConditions.ContainsKey("NumAprovFaturamentoDireto_oa")) Then
                      where = _clause.JoinConditions("NumAprovFaturamentoDireto_oa")
                    Else
                      where = New JoinCondition(ColumnNames.NumAprovFaturamentoDireto_oa, Parameters.NumAprovFaturamentoDireto_oa, "", WhereParameter.Operand.Equal, False, Nothing, "ObraAprovacoes")
                      _clause.AddJoinCondition(where)
                    End If

                    Return where

                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose condition dictionary is searched and added to; it is shared
            ''' with the owning JoinClause.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

    #Region "JoinClause TearOff"
        ''' <summary>
        ''' Created lazily over the same JoinParameter that the JoinClause wraps, so conditions made
        ''' through either path end up in one dictionary.
        ''' </summary>
        Public ReadOnly Property [TearOff]() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

    #End Region

        ''' <summary>
        ''' Caches the condition returned by TearOff. Because TearOff already reuses conditions by
        ''' key, this cache saves lookups and does not change which object is returned. The
        ''' properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_oa() As JoinCondition
            Get
                If _Empresa_oa_J Is Nothing Then
                    _Empresa_oa_J = TearOff.Empresa_oa
                End If

                Return _Empresa_oa_J

            End Get
        End Property

        Public ReadOnly Property Obra_oa() As JoinCondition
            Get
                If _Obra_oa_J Is Nothing Then
                    _Obra_oa_J = TearOff.Obra_oa
                End If

                Return _Obra_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovItemPedido_oa() As JoinCondition
            Get
                If _NumAprovItemPedido_oa_J Is Nothing Then
                    _NumAprovItemPedido_oa_J = TearOff.NumAprovItemPedido_oa
                End If

                Return _NumAprovItemPedido_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovSimulacao_oa() As JoinCondition
            Get
                If _NumAprovSimulacao_oa_J Is Nothing Then
                    _NumAprovSimulacao_oa_J = TearOff.NumAprovSimulacao_oa
                End If

                Return _NumAprovSimulacao_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovContrato_oa() As JoinCondition
            Get
                If _NumAprovContrato_oa_J Is Nothing Then
                    _NumAprovContrato_oa_J = TearOff.NumAprovContrato_oa
                End If

                Return _NumAprovContrato_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovMedicao_oa() As JoinCondition
            Get
                If _NumAprovMedicao_oa_J Is Nothing Then
                    _NumAprovMedicao_oa_J = TearOff.NumAprovMedicao_oa
                End If

                Return _NumAprovMedicao_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovSolicitacaoPlan_oa() As JoinCondition
            Get
                If _NumAprovSolicitacaoPlan_oa_J Is Nothing Then
                    _NumAprovSolicitacaoPlan_oa_J = TearOff.NumAprovSolicitacaoPlan_oa
                End If

                Return _NumAprovSolicitacaoPlan_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovAcordoCorporativo_oa() As JoinCondition
            Get
                If _NumAprovAcordoCorporativo_oa_J Is Nothing Then
                    _NumAprovAcordoCorporativo_oa_J = TearOff.NumAprovAcordoCorporativo_oa
                End If

                Return _NumAprovAcordoCorporativo_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovItemExtrapolado_oa() As JoinCondition
            Get
                If _NumAprovItemExtrapolado_oa_J Is Nothing Then
                    _NumAprovItemExtrapolado_oa_J = TearOff.NumAprovItemExtrapolado_oa
                End If

                Return _NumAprovItemExtrapolado_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovItemReqCompra_oa() As JoinCondition
            Get
                If _NumAprovItemReqCompra_oa_J Is Nothing Then
                    _NumAprovItemReqCompra_oa_J = TearOff.NumAprovItemReqCompra_oa
                End If

                Return _NumAprovItemReqCompra_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovFechaCompra_oa() As JoinCondition
            Get
                If _NumAprovFechaCompra_oa_J Is Nothing Then
                    _NumAprovFechaCompra_oa_J = TearOff.NumAprovFechaCompra_oa
                End If

                Return _NumAprovFechaCompra_oa_J

            End Get
        End Property

        Public ReadOnly Property NumAprovFaturamentoDireto_oa() As JoinCondition
            Get
                If _NumAprovFaturamentoDireto_oa_J Is Nothing Then
                    _NumAprovFaturamentoDireto_oa_J = TearOff.NumAprovFaturamentoDireto_oa
                End If

                Return _NumAprovFaturamentoDireto_oa_J

            End Get
        End Property

        ''' <summary>
        ''' Cached conditions, cleared by ClearJoinConditions together with the dictionary they came
        ''' from.
        ''' </summary>
        Private _Empresa_oa_J As JoinCondition = Nothing
        Private _Obra_oa_J As JoinCondition = Nothing
        Private _NumAprovItemPedido_oa_J As JoinCondition = Nothing
        Private _NumAprovSimulacao_oa_J As JoinCondition = Nothing
        Private _NumAprovContrato_oa_J As JoinCondition = Nothing
        Private _NumAprovMedicao_oa_J As JoinCondition = Nothing
        Private _NumAprovSolicitacaoPlan_oa_J As JoinCondition = Nothing
        Private _NumAprovAcordoCorporativo_oa_J As JoinCondition = Nothing
        Private _NumAprovItemExtrapolado_oa_J As JoinCondition = Nothing
        Private _NumAprovItemReqCompra_oa_J As JoinCondition = Nothing
        Private _NumAprovFechaCompra_oa_J As JoinCondition = Nothing
        Private _NumAprovFaturamentoDireto_oa_J As JoinCondition = Nothing

        Private _joinparameter as JoinParameter

    End Class

    ''' <summary>
    ''' List of the query's joins, indexed by alias. It inherits ListJoinsParameter and wraps each
    ''' found JoinParameter in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new JoinClause on every read, for example Joins("E") twice gives two wrappers
        ''' over the same JoinParameter. Conditions stay shared because they live in that
        ''' JoinParameter.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that is not in the list yields Nothing instead of an exception, so
                    ' callers must check the result before using it.
                    Return Nothing
                End If
            End Get

        End Property

    End Class

    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins at that moment. Later reads return
    ''' the same list, so joins added through it stay attached to the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing



    ''' <summary>
    ''' Single validation entry used by AddNew, Insert and Alter; at present it runs only the
    ''' not-null check. The Catch rethrows with Throw, which keeps the original exception and stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(objObraAprovacoesInfo As ObraAprovacoesInfo)
        Try
             ValidaDadosNotNull(objObraAprovacoesInfo)
        
        Catch ex as Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Empresa_oa As Int16, Obra_oa As String)

    End Sub

    ''' <summary>
    ''' Collects the names of required members that are Nothing into a comma-terminated list and
    ''' throws once with all of them. Only Obra_oa is checked: Empresa_oa is an Int16, a value type
    ''' that cannot be Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objObraAprovacoesInfo As ObraAprovacoesInfo)
        Dim vNulos As String = ""

        Try

            ' Only Nothing fails. An empty string passes this check, so Obra_oa = "" reaches the
            ' recordset unchanged.
            If objObraAprovacoesInfo.Obra_oa Is Nothing Then
                vNulos = vNulos & "Obra_oa,"  
            End If

            If vNulos <> "" then
                ' Example: with Obra_oa Nothing, vNulos becomes "Obra_oa," and that string is
                ' passed as the second argument of ExceptionValoresInvalidos.
                Throw new ExceptionValoresInvalidos("", vNulos)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row from an info object or, when a loaded row already has the same key, overwrites
    ''' that row in memory. The key columns are written first, then each nullable column gets either
    ''' its value or a null, following the info object's own null flags.
    ''' </summary>
    Public Overloads Sub AddNew(objObraAprovacoesInfo As ObraAprovacoesInfo)
        Try
            ValidaDados(objObraAprovacoesInfo) 


            ' The key search runs only when rows are loaded. Example: with a loaded row (1,
            ' "A01"), AddNew for 1 and "A01" finds it and writes over it, while 1 and "A02" leads
            ' to EOF and a new row.
            if RowCount <> 0 
                Me.FindByPrimaryKey(objObraAprovacoesInfo)
                ' After FindByPrimaryKey, EOF on the default view means no loaded row has the key.
                ' Otherwise the row left current by the search receives the values below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End if
            Else
                ' With nothing loaded there is nothing to search, so a new row is added straight
                ' away.
                MyBase.AddNew()
            End If

            ' The key columns are copied without a null check; ValidaDados has already rejected a
            ' Nothing Obra_oa.
            Empresa_oa = objObraAprovacoesInfo.Empresa_oa 
            Obra_oa = objObraAprovacoesInfo.Obra_oa 
            ' A null flag on the info object becomes a database null instead of the Byte default
            ' 0, so a missing value and a stored zero stay distinct. The nine blocks below treat
            ' their columns the same way.
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovItemPedido_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovItemPedido_oa)
            Else
                NumAprovItemPedido_oa = objObraAprovacoesInfo.NumAprovItemPedido_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovSimulacao_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovSimulacao_oa)
            Else
                NumAprovSimulacao_oa = objObraAprovacoesInfo.NumAprovSimulacao_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovContrato_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovContrato_oa)
            Else
                NumAprovContrato_oa = objObraAprovacoesInfo.NumAprovContrato_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovMedicao_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovMedicao_oa)
            Else
                NumAprovMedicao_oa = objObraAprovacoesInfo.NumAprovMedicao_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovSolicitacaoPlan_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovSolicitacaoPlan_oa)
            Else
                NumAprovSolicitacaoPlan_oa = objObraAprovacoesInfo.NumAprovSolicitacaoPlan_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovAcordoCorporativo_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovAcordoCorporativo_oa)
            Else
                NumAprovAcordoCorporativo_oa = objObraAprovacoesInfo.NumAprovAcordoCorporativo_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovItemExtrapolado_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovItemExtrapolado_oa)
            Else
                NumAprovItemExtrapolado_oa = objObraAprovacoesInfo.NumAprovItemExtrapolado_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovItemReqCompra_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovItemReqCompra_oa)
            Else
                NumAprovItemReqCompra_oa = objObraAprovacoesInfo.NumAprovItemReqCompra_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovFechaCompra_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovFechaCompra_oa)
            Else
                NumAprovFechaCompra_oa = objObraAprovacoesInfo.NumAprovFechaCompra_oa 
            End If
            If objObraAprovacoesInfo.IsColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovFaturamentoDireto_oa) Then
                SetColumnNull(objObraAprovacoesInfo.ColumnNames.NumAprovFaturamentoDireto_oa)
            Else
                NumAprovFaturamentoDireto_oa = objObraAprovacoesInfo.NumAprovFaturamentoDireto_oa 
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the info object to the base Insert. An invalid object throws before
    ''' any base call is made.
    ''' </summary>
    Public Sub Insert(objObraAprovacoesInfo As ObraAprovacoesInfo)
        Try

            ValidaDados(objObraAprovacoesInfo)

            MyBase.Insert(objObraAprovacoesInfo)


        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter with the whole info object.
    ''' </summary>
    Public Sub Alter(objObraAprovacoesInfo As ObraAprovacoesInfo)
        Try

            ValidaDados(objObraAprovacoesInfo)

            MyBase.Alter(objObraAprovacoesInfo)

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Convenience overload: wraps the two key values in an info object with only the key set and
    ''' forwards to the other Delete overload.
    ''' </summary>
    Public Sub Delete(Empresa_oa As Int16, Obra_oa As String)
        Try
            ValidaDELETE(Empresa_oa, Obra_oa)

            Dim objObraAprovacoesInfo as new ObraAprovacoesInfo()

            objObraAprovacoesInfo.Empresa_oa = Empresa_oa
            objObraAprovacoesInfo.Obra_oa = Obra_oa


            Delete(objObraAprovacoesInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then also removes the matching row from the loaded
    ''' recordset, so that the in-memory rows reflect the deletion.
    ''' </summary>
    Public Sub Delete(objObraAprovacoesInfo As ObraAprovacoesInfo)
        Dim objObraAprovacoes As new ObraAprovacoes()

        Try
            ValidaDELETE(objObraAprovacoesInfo.Empresa_oa, objObraAprovacoesInfo.Obra_oa)

            ' The base Delete runs first; if it throws, the loaded rows are left untouched because
            ' the rethrow skips the local removal.
            MyBase.Delete(objObraAprovacoesInfo)

            ' With nothing loaded there is no local copy to remove, so the search and the saving
            ' of position and filter are skipped.
            If RowCount <> 0 Then
                
                ' Saves the cursor position and filter before FindByPrimaryKey moves the cursor,
                ' so that RestaurarPosicaoFiltro can return the caller to where they were.
                ArmazenarPosicaoEFiltro()
                
                ' The search uses a fresh object holding only the two key values, so other members
                ' set on the caller's object do not take part in it.
                Dim objObraAprovacoesInfoDelete as new ObraAprovacoesInfo()
                
                objObraAprovacoesInfoDelete.Empresa_oa = objObraAprovacoesInfo.Empresa_oa 
                objObraAprovacoesInfoDelete.Obra_oa = objObraAprovacoesInfo.Obra_oa 
                Me.FindByPrimaryKey(objObraAprovacoesInfoDelete)
                
                If Not Me.DefaultView.EOF Then
                    ' Removes the current row and accepts only that change, so the removal is not
                    ' left pending in the recordset. When the key is not loaded, the view is at
                    ' EOF and nothing is removed.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()

            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object, the reverse of AddNew. Position the view
    ''' first, for example with LoadByPrimaryKey, LoadAll or Item.
    ''' </summary>
    Public Function GetInfoData() As ObraAprovacoesInfo
        Dim objObraAprovacoesInfo as new ObraAprovacoesInfo()

        ' Skipped when BOF or EOF is true, that is, when there is no current row; then the
        ' returned object keeps its defaults.
        If not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The key columns are always copied when there is a current row.
            objObraAprovacoesInfo.Empresa_oa = Empresa_oa
            objObraAprovacoesInfo.Obra_oa = Obra_oa
            ' For a null column the info field is not assigned. The nine blocks below behave the
            ' same way.
            If Not IsColumnNull(ColumnNames.NumAprovItemPedido_oa) Then
                objObraAprovacoesInfo.NumAprovItemPedido_oa = NumAprovItemPedido_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovSimulacao_oa) Then
                objObraAprovacoesInfo.NumAprovSimulacao_oa = NumAprovSimulacao_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovContrato_oa) Then
                objObraAprovacoesInfo.NumAprovContrato_oa = NumAprovContrato_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovMedicao_oa) Then
                objObraAprovacoesInfo.NumAprovMedicao_oa = NumAprovMedicao_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovSolicitacaoPlan_oa) Then
                objObraAprovacoesInfo.NumAprovSolicitacaoPlan_oa = NumAprovSolicitacaoPlan_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovAcordoCorporativo_oa) Then
                objObraAprovacoesInfo.NumAprovAcordoCorporativo_oa = NumAprovAcordoCorporativo_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovItemExtrapolado_oa) Then
                objObraAprovacoesInfo.NumAprovItemExtrapolado_oa = NumAprovItemExtrapolado_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovItemReqCompra_oa) Then
                objObraAprovacoesInfo.NumAprovItemReqCompra_oa = NumAprovItemReqCompra_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovFechaCompra_oa) Then
                objObraAprovacoesInfo.NumAprovFechaCompra_oa = NumAprovFechaCompra_oa
            End If
            If Not IsColumnNull(ColumnNames.NumAprovFaturamentoDireto_oa) Then
                objObraAprovacoesInfo.NumAprovFaturamentoDireto_oa = NumAprovFaturamentoDireto_oa
            End If
        End If
        
        Return objObraAprovacoesInfo
        
    End Function

    #Region "Parameters"
    ''' <summary>
    ''' ADODB parameter definitions, one per column. The parameter name is "@" plus the column name,
    ''' which GetInsertCommand and AddJoinCondition rely on when they strip the "@" to recover the
    ''' column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public class Parameters

        Public Shared ReadOnly Property Empresa_oa As Parameter
            Get
                ' SmallInt matches the Int16 Empresa_oa property. Each read calls
                ' CriaADODBAParameter, so separate reads give separate parameter objects for
                ' different commands.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_oa", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_oa As Parameter
            Get
                ' VarChar with a declared length of 5 for the second key column.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_oa", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovItemPedido_oa As Parameter
            Get
                ' TinyInt, matching the Byte properties, covers 0 to 255. The other nine approval
                ' columns below use the same type.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovItemPedido_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovSimulacao_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovSimulacao_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovContrato_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovContrato_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovMedicao_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovMedicao_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovSolicitacaoPlan_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovSolicitacaoPlan_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovAcordoCorporativo_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovAcordoCorporativo_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovItemExtrapolado_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovItemExtrapolado_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovItemReqCompra_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovItemReqCompra_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovFechaCompra_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovFechaCompra_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAprovFaturamentoDireto_oa As Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovFaturamentoDireto_oa", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class
    #End Region	

    ''' <summary>
    ''' ComClass version of the column names, so COM clients can read them as instance properties;
    ''' ColumnNamesCOM hands one out. The strings must stay equal to the ColumnNames constants.
    ''' </summary>
    <ComClass()> _
    Public Class ObraAprovacoesColumnNames

        Public ReadOnly Property Empresa_oa() As String
            Get
                Return "Empresa_oa"
            End Get
        End Property

        Public ReadOnly Property Obra_oa() As String
            Get
                Return "Obra_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovItemPedido_oa() As String
            Get
                Return "NumAprovItemPedido_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovSimulacao_oa() As String
            Get
                Return "NumAprovSimulacao_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovContrato_oa() As String
            Get
                Return "NumAprovContrato_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovMedicao_oa() As String
            Get
                Return "NumAprovMedicao_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovSolicitacaoPlan_oa() As String
            Get
                Return "NumAprovSolicitacaoPlan_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovAcordoCorporativo_oa() As String
            Get
                Return "NumAprovAcordoCorporativo_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovItemExtrapolado_oa() As String
            Get
                Return "NumAprovItemExtrapolado_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovItemReqCompra_oa() As String
            Get
                Return "NumAprovItemReqCompra_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovFechaCompra_oa() As String
            Get
                Return "NumAprovFechaCompra_oa"
            End Get
        End Property

        Public ReadOnly Property NumAprovFaturamentoDireto_oa() As String
            Get
                Return "NumAprovFaturamentoDireto_oa"
            End Get
        End Property

    End Class

    #Region "ColumnNames"
    '''<summary>
    ''' Class exposing the constant column names of the ObraAprovacoes table.
    '''</summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public class ColumnNames

        Public Const Empresa_oa As String = "Empresa_oa"
        Public Const Obra_oa As String = "Obra_oa"
        Public Const NumAprovItemPedido_oa As String = "NumAprovItemPedido_oa"
        Public Const NumAprovSimulacao_oa As String = "NumAprovSimulacao_oa"
        Public Const NumAprovContrato_oa As String = "NumAprovContrato_oa"
        Public Const NumAprovMedicao_oa As String = "NumAprovMedicao_oa"
        Public Const NumAprovSolicitacaoPlan_oa As String = "NumAprovSolicitacaoPlan_oa"
        Public Const NumAprovAcordoCorporativo_oa As String = "NumAprovAcordoCorporativo_oa"
        Public Const NumAprovItemExtrapolado_oa As String = "NumAprovItemExtrapolado_oa"
        Public Const NumAprovItemReqCompra_oa As String = "NumAprovItemReqCompra_oa"
        Public Const NumAprovFechaCompra_oa As String = "NumAprovFechaCompra_oa"
        Public Const NumAprovFaturamentoDireto_oa As String = "NumAprovFaturamentoDireto_oa"

    End Class
    #End Region

    ''' <summary>
    ''' One MyFields per entity, holding the Field slot that each property accessor passes to
    ''' GetField along with the column name.
    ''' </summary>
    Private fields As New MyFields()
	
    ''' <summary>
    ''' Plain holder with one Field slot per column. It does no lookup itself; the base GetField
    ''' receives both the slot and the column name.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_oa As Field
            Get
                Return _Empresa_oa
            End Get
            Set(value As Field)
                _Empresa_oa = value
            End Set
        End Property

        Public Property Obra_oa As Field
            Get
                Return _Obra_oa
            End Get
            Set(value As Field)
                _Obra_oa = value
            End Set
        End Property

        Public Property NumAprovItemPedido_oa As Field
            Get
                Return _NumAprovItemPedido_oa
            End Get
            Set(value As Field)
                _NumAprovItemPedido_oa = value
            End Set
        End Property

        Public Property NumAprovSimulacao_oa As Field
            Get
                Return _NumAprovSimulacao_oa
            End Get
            Set(value As Field)
                _NumAprovSimulacao_oa = value
            End Set
        End Property

        Public Property NumAprovContrato_oa As Field
            Get
                Return _NumAprovContrato_oa
            End Get
            Set(value As Field)
                _NumAprovContrato_oa = value
            End Set
        End Property

        Public Property NumAprovMedicao_oa As Field
            Get
                Return _NumAprovMedicao_oa
            End Get
            Set(value As Field)
                _NumAprovMedicao_oa = value
            End Set
        End Property

        Public Property NumAprovSolicitacaoPlan_oa As Field
            Get
                Return _NumAprovSolicitacaoPlan_oa
            End Get
            Set(value As Field)
                _NumAprovSolicitacaoPlan_oa = value
            End Set
        End Property

        Public Property NumAprovAcordoCorporativo_oa As Field
            Get
                Return _NumAprovAcordoCorporativo_oa
            End Get
            Set(value As Field)
                _NumAprovAcordoCorporativo_oa = value
            End Set
        End Property

        Public Property NumAprovItemExtrapolado_oa As Field
            Get
                Return _NumAprovItemExtrapolado_oa
            End Get
            Set(value As Field)
                _NumAprovItemExtrapolado_oa = value
            End Set
        End Property

        Public Property NumAprovItemReqCompra_oa As Field
            Get
                Return _NumAprovItemReqCompra_oa
            End Get
            Set(value As Field)
                _NumAprovItemReqCompra_oa = value
            End Set
        End Property

        Public Property NumAprovFechaCompra_oa As Field
            Get
                Return _NumAprovFechaCompra_oa
            End Get
            Set(value As Field)
                _NumAprovFechaCompra_oa = value
            End Set
        End Property

        Public Property NumAprovFaturamentoDireto_oa As Field
            Get
                Return _NumAprovFaturamentoDireto_oa
            End Get
            Set(value As Field)
                _NumAprovFaturamentoDireto_oa = value
            End Set
        End Property

        Private _Empresa_oa As Field
        Private _Obra_oa As Field
        Private _NumAprovItemPedido_oa As Field
        Private _NumAprovSimulacao_oa As Field
        Private _NumAprovContrato_oa As Field
        Private _NumAprovMedicao_oa As Field
        Private _NumAprovSolicitacaoPlan_oa As Field
        Private _NumAprovAcordoCorporativo_oa As Field
        Private _NumAprovItemExtrapolado_oa As Field
        Private _NumAprovItemReqCompra_oa As Field
        Private _NumAprovFechaCompra_oa As Field
        Private _NumAprovFaturamentoDireto_oa As Field
    End Class

    ''' <summary>
    ''' Overrides the base AddNew only to make it visible next to the info-object overload, with no
    ''' extra behaviour.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. The base LoadFromSql runs the statement; unlike the other
    ''' statements built here, the table name is not put in brackets.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row matching the composite key. The same ListDictionary supplies both the
    ''' declaration text and the values, so the two stay in step.
    ''' </summary>
    Public Overloads Overridable Function LoadByPrimaryKey(Empresa_oa As Int16, Obra_oa As String) As Boolean
        Dim param As System.Collections.Specialized.ListDictionary = new System.Collections.Specialized.ListDictionary()
			
        Dim whereParameters As String = ""

        ' Keys are Parameter objects and values are the arguments, added in key-column order:
        ' Empresa_oa, then Obra_oa.
        param.Add(Parameters.Empresa_oa, Empresa_oa)
        param.Add(Parameters.Obra_oa, Obra_oa)

        Dim sqlCmd As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(param)
		
        ' Example: the parameter declarations come first, then SELECT * FROM [ObraAprovacoes]
        ' WHERE followed by the key condition from GetWherePrimaryKey.
        sqlCmd += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        ' The Boolean result is returned as the base LoadFromSql gives it.
        Return MyBase.LoadFromSql(sqlCmd, param)
		
    End Function
	
    ''' <summary>
    ''' Returns one ObraAprovacoesColumnNames per entity. A Static local in an instance method is
    ''' kept per instance in VB, so it is created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() as _ObraAprovacoes.ObraAprovacoesColumnNames
        Static _columnNames As ObraAprovacoesColumnNames
        if (_columnNames is nothing) then
            _columnNames = New _ObraAprovacoes.ObraAprovacoesColumnNames()
        End if
        return _columnNames
    End Function

#Region "Properties"
#Region "Empresa_oa"
    ''' <summary>
    ''' Reads and writes the current row as Int16 through the base GetShort and SetShort, with the
    ''' Field slot resolved by GetField.
    ''' </summary>
    Public Overridable Property Empresa_oa As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_oa, "Empresa_oa"))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_oa, "Empresa_oa"), value)
        End Set
    End Property
    ''' <summary>
    ''' String view of Empresa_oa: a null column reads as String.Empty, and other values are
    ''' formatted by GetShortAsString.
    ''' </summary>
    Public Overridable Property s_Empresa_oa As String
        Get
            If IsColumnNull(ColumnNames.Empresa_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_oa, "Empresa_oa"))
            End If
        End Get
        Set(ByVal value As String)
            ' An empty string stores a null. Because VB's string = treats Nothing as equal to "",
            ' assigning Nothing also nulls the column. The other s_ setters below behave the same
            ' way.
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_oa")
            Else
                ' Converts the text with SetShortAsString and writes it through the typed
                ' property, so it takes the same path as a direct Int16 assignment.
                Empresa_oa = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "Obra_oa"
    ''' <summary>
    ''' Second key column, stored as a string through GetString and SetString.
    ''' </summary>
    Public Overridable Property Obra_oa As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_oa, "Obra_oa"))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_oa, "Obra_oa"), value)
        End Set
    End Property
    ''' <summary>
    ''' An empty or Nothing value stores a null. That differs from assigning "" to Obra_oa directly,
    ''' which passes the empty string to SetString.
    ''' </summary>
    Public Overridable Property s_Obra_oa As String
        Get
            If IsColumnNull(ColumnNames.Obra_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_oa, "Obra_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Obra_oa")
            Else
                Obra_oa = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovItemPedido_oa"
    ''' <summary>
    ''' Byte view of the column. The ten approval columns that follow use the same Byte and TinyInt
    ''' accessors with their own names.
    ''' </summary>
    Public Overridable Property NumAprovItemPedido_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovItemPedido_oa, "NumAprovItemPedido_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovItemPedido_oa, "NumAprovItemPedido_oa"), value)
        End Set
    End Property
    ''' <summary>
    ''' A null column reads as String.Empty, so a stored 0 and a null can be told apart only through
    ''' this property or IsColumnNull.
    ''' </summary>
    Public Overridable Property s_NumAprovItemPedido_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovItemPedido_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovItemPedido_oa, "NumAprovItemPedido_oa"))
            End If
        End Get
        Set(ByVal value As String)
            ' An empty string nulls the column; any other text is converted by SetByteAsString and
            ' then written through the Byte property.
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovItemPedido_oa")
            Else
                NumAprovItemPedido_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovSimulacao_oa"
    Public Overridable Property NumAprovSimulacao_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovSimulacao_oa, "NumAprovSimulacao_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovSimulacao_oa, "NumAprovSimulacao_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovSimulacao_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovSimulacao_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovSimulacao_oa, "NumAprovSimulacao_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovSimulacao_oa")
            Else
                NumAprovSimulacao_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovContrato_oa"
    Public Overridable Property NumAprovContrato_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovContrato_oa, "NumAprovContrato_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovContrato_oa, "NumAprovContrato_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovContrato_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovContrato_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovContrato_oa, "NumAprovContrato_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovContrato_oa")
            Else
                NumAprovContrato_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovMedicao_oa"
    Public Overridable Property NumAprovMedicao_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovMedicao_oa, "NumAprovMedicao_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovMedicao_oa, "NumAprovMedicao_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovMedicao_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovMedicao_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovMedicao_oa, "NumAprovMedicao_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovMedicao_oa")
            Else
                NumAprovMedicao_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovSolicitacaoPlan_oa"
    Public Overridable Property NumAprovSolicitacaoPlan_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovSolicitacaoPlan_oa, "NumAprovSolicitacaoPlan_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovSolicitacaoPlan_oa, "NumAprovSolicitacaoPlan_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovSolicitacaoPlan_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovSolicitacaoPlan_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovSolicitacaoPlan_oa, "NumAprovSolicitacaoPlan_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovSolicitacaoPlan_oa")
            Else
                NumAprovSolicitacaoPlan_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovAcordoCorporativo_oa"
    Public Overridable Property NumAprovAcordoCorporativo_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovAcordoCorporativo_oa, "NumAprovAcordoCorporativo_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovAcordoCorporativo_oa, "NumAprovAcordoCorporativo_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovAcordoCorporativo_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovAcordoCorporativo_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovAcordoCorporativo_oa, "NumAprovAcordoCorporativo_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovAcordoCorporativo_oa")
            Else
                NumAprovAcordoCorporativo_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovItemExtrapolado_oa"
    Public Overridable Property NumAprovItemExtrapolado_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovItemExtrapolado_oa, "NumAprovItemExtrapolado_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovItemExtrapolado_oa, "NumAprovItemExtrapolado_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovItemExtrapolado_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovItemExtrapolado_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovItemExtrapolado_oa, "NumAprovItemExtrapolado_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovItemExtrapolado_oa")
            Else
                NumAprovItemExtrapolado_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovItemReqCompra_oa"
    Public Overridable Property NumAprovItemReqCompra_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovItemReqCompra_oa, "NumAprovItemReqCompra_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovItemReqCompra_oa, "NumAprovItemReqCompra_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovItemReqCompra_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovItemReqCompra_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovItemReqCompra_oa, "NumAprovItemReqCompra_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovItemReqCompra_oa")
            Else
                NumAprovItemReqCompra_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovFechaCompra_oa"
    Public Overridable Property NumAprovFechaCompra_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovFechaCompra_oa, "NumAprovFechaCompra_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovFechaCompra_oa, "NumAprovFechaCompra_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovFechaCompra_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovFechaCompra_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovFechaCompra_oa, "NumAprovFechaCompra_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovFechaCompra_oa")
            Else
                NumAprovFechaCompra_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "NumAprovFaturamentoDireto_oa"
    Public Overridable Property NumAprovFaturamentoDireto_oa As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumAprovFaturamentoDireto_oa, "NumAprovFaturamentoDireto_oa"))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumAprovFaturamentoDireto_oa, "NumAprovFaturamentoDireto_oa"), value)
        End Set
    End Property
    Public Overridable Property s_NumAprovFaturamentoDireto_oa As String
        Get
            If IsColumnNull(ColumnNames.NumAprovFaturamentoDireto_oa) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumAprovFaturamentoDireto_oa, "NumAprovFaturamentoDireto_oa"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAprovFaturamentoDireto_oa")
            Else
                NumAprovFaturamentoDireto_oa = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
#End Region


#End Region

    '-------------------------------------------------
    '       Métodos Construtores
    '-------------------------------------------------
    Public Sub New()
        ' The base constructor runs before QuerySource is set. The table name must be assigned
        ' before any Load or generated command, because those read QuerySource.
        MyBase.New()
        Me.QuerySource = "ObraAprovacoes"
    End Sub

End Class
