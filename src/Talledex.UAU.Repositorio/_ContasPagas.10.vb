' Builds aggregate parameters for the columns of the entity's query and tracks which of them have
' already been registered. AggregateClause exposes cached properties. On the first read, each one
' reads the same-named member through TearOff and keeps the result in its own _W field. Each
' TearOffAggregateParameter member builds an AggregateParameter from a column-name literal and its
' Parameters entry, then adds it on every read to the query reached through the clause's _entity.
' The cache fields and the query's aggregate parameters are shared state, and AggregateClauseReset
' clears them together. Through the cached path a column gets one aggregate between resets, while
' every direct tear-off read adds another.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _ContasPagas
    Inherits SqlClientEntity

    Partial Public Class AggregateClause

#Region "Aggregate Clause - Basic Aggregates"

        ''' <summary>
        ''' Each property here returns one aggregate parameter per column. The parameter is
        ''' built on the first read and reused after that. Reading Status_Pag three times adds a
        ''' single aggregate to the query, not three. Reaching the same column through TearOff
        ''' directly would add three.
        ''' </summary>
        Public ReadOnly Property Status_Pag() As AggregateParameter
            Get
                ' Nothing means the column has not been read since construction or since the
                ' last AggregateClauseReset. This check is the only thing that stops a second
                ' read from registering a duplicate aggregate for the column.
                If _Status_Pag_W Is Nothing Then
                    ' Reading the tear-off member both builds the parameter and adds it to the
                    ' entity's query, so registration happens here. The result must go into
                    ' the cache field in this same step, or the next read registers the column
                    ' again.
                    _Status_Pag_W = TearOff.Status_Pag
                End If
                ' Every read returns the same instance until AggregateClauseReset sets the
                ' field back to Nothing.
                Return _Status_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' Trace for this column: the first read finds _PrioProc_Pag_W at Nothing, reads
        ''' TearOff.PrioProc_Pag, which registers one aggregate, and stores the result. A second
        ''' read skips the assignment and returns that same object, so the query still holds one
        ''' PrioProc_Pag aggregate after two reads.
        ''' </summary>
        Public ReadOnly Property PrioProc_Pag() As AggregateParameter
            Get
                ' The test looks only at the reference. Whatever a caller later does to the
                ' returned parameter, the field stays non-Nothing, and the column still counts as
                ' already registered.
                If _PrioProc_Pag_W Is Nothing Then
                    _PrioProc_Pag_W = TearOff.PrioProc_Pag
                End If
                Return _PrioProc_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' Each cached property reads and writes only its own field. Reading UsrConfDt_Pag leaves
        ''' the cache of UsrConfVl_Pag untouched, so reading both registers two aggregates, one per
        ''' column.
        ''' </summary>
        Public ReadOnly Property UsrConfDt_Pag() As AggregateParameter
            Get
                If _UsrConfDt_Pag_W Is Nothing Then
                    _UsrConfDt_Pag_W = TearOff.UsrConfDt_Pag
                End If
                Return _UsrConfDt_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' Aggregates reach the query in the order of first reads, not in the order of declaration
        ''' here. Reading UsrConfVl_Pag before UsrConfDt_Pag registers UsrConfVl_Pag first.
        ''' </summary>
        Public ReadOnly Property UsrConfVl_Pag() As AggregateParameter
            Get
                If _UsrConfVl_Pag_W Is Nothing Then
                    _UsrConfVl_Pag_W = TearOff.UsrConfVl_Pag
                End If
                Return _UsrConfVl_Pag_W
            End Get
        End Property
        Public ReadOnly Property UsrConfQdade_Pag() As AggregateParameter
            Get
                If _UsrConfQdade_Pag_W Is Nothing Then
                    _UsrConfQdade_Pag_W = TearOff.UsrConfQdade_Pag
                End If
                Return _UsrConfQdade_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' A read that throws inside TearOff.ConfProc_Pag never completes the assignment, so
        ''' _ConfProc_Pag_W stays Nothing. The next read then tries again to build and register the
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property ConfProc_Pag() As AggregateParameter
            Get
                If _ConfProc_Pag_W Is Nothing Then
                    _ConfProc_Pag_W = TearOff.ConfProc_Pag
                End If
                Return _ConfProc_Pag_W
            End Get
        End Property
        Public ReadOnly Property TipoChq_Pag() As AggregateParameter
            Get
                If _TipoChq_Pag_W Is Nothing Then
                    _TipoChq_Pag_W = TearOff.TipoChq_Pag
                End If
                Return _TipoChq_Pag_W
            End Get
        End Property
        Public ReadOnly Property ChqNome_Pag() As AggregateParameter
            Get
                If _ChqNome_Pag_W Is Nothing Then
                    _ChqNome_Pag_W = TearOff.ChqNome_Pag
                End If
                Return _ChqNome_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' Mixing the two paths: after one read here, a direct read of TearOff.AcrescParc_Pag adds
        ''' a second aggregate for the same column, and this cache does not hold it. Within this
        ''' class, the flush in AggregateClauseReset is the only step that takes either one off the
        ''' query.
        ''' </summary>
        Public ReadOnly Property AcrescParc_Pag() As AggregateParameter
            Get
                If _AcrescParc_Pag_W Is Nothing Then
                    _AcrescParc_Pag_W = TearOff.AcrescParc_Pag
                End If
                Return _AcrescParc_Pag_W
            End Get
        End Property
        Public ReadOnly Property DescParc_Pag() As AggregateParameter
            Get
                If _DescParc_Pag_W Is Nothing Then
                    _DescParc_Pag_W = TearOff.DescParc_Pag
                End If
                Return _DescParc_Pag_W
            End Get
        End Property
        Public ReadOnly Property IntExt_Pag() As AggregateParameter
            Get
                If _IntExt_Pag_W Is Nothing Then
                    _IntExt_Pag_W = TearOff.IntExt_Pag
                End If
                Return _IntExt_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' Trace across a reset: reading ObrFiscal_Pag registers parameter A. AggregateClauseReset
        ''' then flushes A and clears the field. Reading again builds and registers parameter B. B
        ''' is a different instance, so a caller still holding A holds a parameter that the query no
        ''' longer carries.
        ''' </summary>
        Public ReadOnly Property ObrFiscal_Pag() As AggregateParameter
            Get
                If _ObrFiscal_Pag_W Is Nothing Then
                    _ObrFiscal_Pag_W = TearOff.ObrFiscal_Pag
                End If
                Return _ObrFiscal_Pag_W
            End Get
        End Property
        Public ReadOnly Property DataConfDt_Pag() As AggregateParameter
            Get
                If _DataConfDt_Pag_W Is Nothing Then
                    _DataConfDt_Pag_W = TearOff.DataConfDt_Pag
                End If
                Return _DataConfDt_Pag_W
            End Get
        End Property
        Public ReadOnly Property DataConfVl_Pag() As AggregateParameter
            Get
                If _DataConfVl_Pag_W Is Nothing Then
                    _DataConfVl_Pag_W = TearOff.DataConfVl_Pag
                End If
                Return _DataConfVl_Pag_W
            End Get
        End Property
        Public ReadOnly Property DataConfQdade_Pag() As AggregateParameter
            Get
                If _DataConfQdade_Pag_W Is Nothing Then
                    _DataConfQdade_Pag_W = TearOff.DataConfQdade_Pag
                End If
                Return _DataConfQdade_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' The check uses Is Nothing, so AggregateParameter is a reference type and the field holds
        ''' a reference. Two callers that read ObsPag_Pag between resets therefore share one
        ''' parameter instance.
        ''' </summary>
        Public ReadOnly Property ObsPag_Pag() As AggregateParameter
            Get
                If _ObsPag_Pag_W Is Nothing Then
                    _ObsPag_Pag_W = TearOff.ObsPag_Pag
                End If
                Return _ObsPag_Pag_W
            End Get
        End Property
        Public ReadOnly Property ObsEntreg_Pag() As AggregateParameter
            Get
                If _ObsEntreg_Pag_W Is Nothing Then
                    _ObsEntreg_Pag_W = TearOff.ObsEntreg_Pag
                End If
                Return _ObsEntreg_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' DtDocFisc_Pag is a separate property from the DocFiscal_Pag tear-off, and its field is
        ''' also separate from _DocFiscal_Pag_W. Similar names share nothing, so filling one cache
        ''' leaves the other at Nothing.
        ''' </summary>
        Public ReadOnly Property DtDocFisc_Pag() As AggregateParameter
            Get
                If _DtDocFisc_Pag_W Is Nothing Then
                    _DtDocFisc_Pag_W = TearOff.DtDocFisc_Pag
                End If
                Return _DtDocFisc_Pag_W
            End Get
        End Property
        Public ReadOnly Property NumFiscal_Pag() As AggregateParameter
            Get
                If _NumFiscal_Pag_W Is Nothing Then
                    _NumFiscal_Pag_W = TearOff.NumFiscal_Pag
                End If
                Return _NumFiscal_Pag_W
            End Get
        End Property
        Public ReadOnly Property NumCot_Pag() As AggregateParameter
            Get
                If _NumCot_Pag_W Is Nothing Then
                    _NumCot_Pag_W = TearOff.NumCot_Pag
                End If
                Return _NumCot_Pag_W
            End Get
        End Property
        Public ReadOnly Property EndEntr_Pag() As AggregateParameter
            Get
                If _EndEntr_Pag_W Is Nothing Then
                    _EndEntr_Pag_W = TearOff.EndEntr_Pag
                End If
                Return _EndEntr_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' Endpag_Pag and EndEntr_Pag share only a prefix. Each has its own field and its own line
        ''' in AggregateClauseReset, and reading one never marks the other as registered.
        ''' </summary>
        Public ReadOnly Property Endpag_Pag() As AggregateParameter
            Get
                If _Endpag_Pag_W Is Nothing Then
                    _Endpag_Pag_W = TearOff.Endpag_Pag
                End If
                Return _Endpag_Pag_W
            End Get
        End Property
        Public ReadOnly Property CodMed_Pag() As AggregateParameter
            Get
                If _CodMed_Pag_W Is Nothing Then
                    _CodMed_Pag_W = TearOff.CodMed_Pag
                End If
                Return _CodMed_Pag_W
            End Get
        End Property
        Public ReadOnly Property Contrato_Pag() As AggregateParameter
            Get
                If _Contrato_Pag_W Is Nothing Then
                    _Contrato_Pag_W = TearOff.Contrato_Pag
                End If
                Return _Contrato_Pag_W
            End Get
        End Property
        Public ReadOnly Property EmpPaga_Pag() As AggregateParameter
            Get
                If _EmpPaga_Pag_W Is Nothing Then
                    _EmpPaga_Pag_W = TearOff.EmpPaga_Pag
                End If
                Return _EmpPaga_Pag_W
            End Get
        End Property
        Public ReadOnly Property EmpFatura_Pag() As AggregateParameter
            Get
                If _EmpFatura_Pag_W Is Nothing Then
                    _EmpFatura_Pag_W = TearOff.EmpFatura_Pag
                End If
                Return _EmpFatura_Pag_W
            End Get
        End Property
        Public ReadOnly Property OrdemCompra_Pag() As AggregateParameter
            Get
                If _OrdemCompra_Pag_W Is Nothing Then
                    _OrdemCompra_Pag_W = TearOff.OrdemCompra_Pag
                End If
                Return _OrdemCompra_Pag_W
            End Get
        End Property
        Public ReadOnly Property CategProc_Pag() As AggregateParameter
            Get
                If _CategProc_Pag_W Is Nothing Then
                    _CategProc_Pag_W = TearOff.CategProc_Pag
                End If
                Return _CategProc_Pag_W
            End Get
        End Property
        Public ReadOnly Property HistLanc_Pag() As AggregateParameter
            Get
                If _HistLanc_Pag_W Is Nothing Then
                    _HistLanc_Pag_W = TearOff.HistLanc_Pag
                End If
                Return _HistLanc_Pag_W
            End Get
        End Property
        Public ReadOnly Property CategMovFin_Pag() As AggregateParameter
            Get
                If _CategMovFin_Pag_W Is Nothing Then
                    _CategMovFin_Pag_W = TearOff.CategMovFin_Pag
                End If
                Return _CategMovFin_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' Visual Basic compares identifiers without regard to case. A field written elsewhere
        ''' as _Anexos_Pag_W is this same field, and a second declaration differing only in case
        ''' will not compile.
        ''' </summary>
        Public ReadOnly Property Anexos_pag() As AggregateParameter
            Get
                If _Anexos_pag_W Is Nothing Then
                    _Anexos_pag_W = TearOff.Anexos_pag
                End If
                Return _Anexos_pag_W
            End Get
        End Property
        Public ReadOnly Property NumEnt_Pag() As AggregateParameter
            Get
                If _NumEnt_Pag_W Is Nothing Then
                    _NumEnt_Pag_W = TearOff.NumEnt_Pag
                End If
                Return _NumEnt_Pag_W
            End Get
        End Property
        Public ReadOnly Property DataVencParc_Pag() As AggregateParameter
            Get
                If _DataVencParc_Pag_W Is Nothing Then
                    _DataVencParc_Pag_W = TearOff.DataVencParc_Pag
                End If
                Return _DataVencParc_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' HistLancPago_Pag is a different property from HistLanc_Pag, with its own field. Having
        ''' HistLanc_Pag cached does not stop this read from registering an aggregate for its own
        ''' column.
        ''' </summary>
        Public ReadOnly Property HistLancPago_Pag() As AggregateParameter
            Get
                If _HistLancPago_Pag_W Is Nothing Then
                    _HistLancPago_Pag_W = TearOff.HistLancPago_Pag
                End If
                Return _HistLancPago_Pag_W
            End Get
        End Property
        Public ReadOnly Property AutenticaPgtoElet_Pag() As AggregateParameter
            Get
                If _AutenticaPgtoElet_Pag_W Is Nothing Then
                    _AutenticaPgtoElet_Pag_W = TearOff.AutenticaPgtoElet_Pag
                End If
                Return _AutenticaPgtoElet_Pag_W
            End Get
        End Property
        ''' <summary>
        ''' From here on, most names end in lower-case _pag. For identifiers that is spelling only,
        ''' and these properties cache and register exactly like the _Pag ones above.
        ''' </summary>
        Public ReadOnly Property TipoPagParc_pag() As AggregateParameter
            Get
                If _TipoPagParc_pag_W Is Nothing Then
                    _TipoPagParc_pag_W = TearOff.TipoPagParc_pag
                End If
                Return _TipoPagParc_pag_W
            End Get
        End Property
        Public ReadOnly Property StatusBoleto_pag() As AggregateParameter
            Get
                If _StatusBoleto_pag_W Is Nothing Then
                    _StatusBoleto_pag_W = TearOff.StatusBoleto_pag
                End If
                Return _StatusBoleto_pag_W
            End Get
        End Property
        Public ReadOnly Property CodigoBarra_pag() As AggregateParameter
            Get
                If _CodigoBarra_pag_W Is Nothing Then
                    _CodigoBarra_pag_W = TearOff.CodigoBarra_pag
                End If
                Return _CodigoBarra_pag_W
            End Get
        End Property
        Public ReadOnly Property NossoNumero_pag() As AggregateParameter
            Get
                If _NossoNumero_pag_W Is Nothing Then
                    _NossoNumero_pag_W = TearOff.NossoNumero_pag
                End If
                Return _NossoNumero_pag_W
            End Get
        End Property
        Public ReadOnly Property DataPag_pag() As AggregateParameter
            Get
                If _DataPag_pag_W Is Nothing Then
                    _DataPag_pag_W = TearOff.DataPag_pag
                End If
                Return _DataPag_pag_W
            End Get
        End Property
        Public ReadOnly Property ConvenioConta_pag() As AggregateParameter
            Get
                If _ConvenioConta_pag_W Is Nothing Then
                    _ConvenioConta_pag_W = TearOff.ConvenioConta_pag
                End If
                Return _ConvenioConta_pag_W
            End Get
        End Property
        Public ReadOnly Property DataAprovEmissao_pag() As AggregateParameter
            Get
                If _DataAprovEmissao_pag_W Is Nothing Then
                    _DataAprovEmissao_pag_W = TearOff.DataAprovEmissao_pag
                End If
                Return _DataAprovEmissao_pag_W
            End Get
        End Property
        Public ReadOnly Property UsrAprovEmissao_pag() As AggregateParameter
            Get
                If _UsrAprovEmissao_pag_W Is Nothing Then
                    _UsrAprovEmissao_pag_W = TearOff.UsrAprovEmissao_pag
                End If
                Return _UsrAprovEmissao_pag_W
            End Get
        End Property
        Public ReadOnly Property DataInicioCorrecao_Pag() As AggregateParameter
            Get
                If _DataInicioCorrecao_Pag_W Is Nothing Then
                    _DataInicioCorrecao_Pag_W = TearOff.DataInicioCorrecao_Pag
                End If
                Return _DataInicioCorrecao_Pag_W
            End Get
        End Property
        Public ReadOnly Property IndiceReajuste_pag() As AggregateParameter
            Get
                If _IndiceReajuste_pag_W Is Nothing Then
                    _IndiceReajuste_pag_W = TearOff.IndiceReajuste_pag
                End If
                Return _IndiceReajuste_pag_W
            End Get
        End Property
        ''' <summary>
        ''' Trace with a reset between reads: read IndiceReajuste_pag, call AggregateClauseReset,
        ''' then read EnviadoComoRiscoSacado_pag. The query then holds only the
        ''' EnviadoComoRiscoSacado_pag aggregate, because the reset flushed the first one and
        ''' cleared its field.
        ''' </summary>
        Public ReadOnly Property EnviadoComoRiscoSacado_pag() As AggregateParameter
            Get
                If _EnviadoComoRiscoSacado_pag_W Is Nothing Then
                    _EnviadoComoRiscoSacado_pag_W = TearOff.EnviadoComoRiscoSacado_pag
                End If
                Return _EnviadoComoRiscoSacado_pag_W
            End Get
        End Property
        Public ReadOnly Property CodPesNovoBeneficiario_pag() As AggregateParameter
            Get
                If _CodPesNovoBeneficiario_pag_W Is Nothing Then
                    _CodPesNovoBeneficiario_pag_W = TearOff.CodPesNovoBeneficiario_pag
                End If
                Return _CodPesNovoBeneficiario_pag_W
            End Get
        End Property
        ''' <summary>
        ''' PixCopiaCola_pag and PixTxid_pag each test and fill only their own field. One of them
        ''' being cached says nothing about whether the other has been registered.
        ''' </summary>
        Public ReadOnly Property PixCopiaCola_pag() As AggregateParameter
            Get
                If _PixCopiaCola_pag_W Is Nothing Then
                    _PixCopiaCola_pag_W = TearOff.PixCopiaCola_pag
                End If
                Return _PixCopiaCola_pag_W
            End Get
        End Property
        Public ReadOnly Property PixTxid_pag() As AggregateParameter
            Get
                If _PixTxid_pag_W Is Nothing Then
                    _PixTxid_pag_W = TearOff.PixTxid_pag
                End If
                Return _PixTxid_pag_W
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Clears every cached parameter and then flushes the aggregate parameters on the
        ''' entity's query. After this, the next property read builds and registers a fresh
        ''' parameter. Both halves are needed. If only the fields are cleared, the query still
        ''' holds the old parameters and new reads add more beside them. If only the query is
        ''' flushed, the fields still point at the old parameters, and reads return them without
        ''' registering anything.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' This list must name every _W cache field used by the properties of this class.
            ' Suppose one is left out. After the flush, reading that property still returns
            ' its old cached parameter, and nothing is added to the query, so the column
            ' carries no aggregate until the field is cleared some other way.
            _NumProc_Pag_W = Nothing
            ' Together with _NumProc_Pag_W just above, the sixteen fields down to _DocFiscal_Pag_W
            ' carry the names of the tear-off members NumProc_Pag through DocFiscal_Pag, in the
            ' same order. This makes gaps easy to find by comparing the two lists.
            _Empresa_pag_W = Nothing
            _NumParc_Pag_W = Nothing
            _ObraProc_Pag_W = Nothing
            _BancoProc_Pag_W = Nothing
            _NumChq_Pag_W = Nothing
            _Cap_Pag_W = Nothing
            _CodForn_Pag_W = Nothing
            _Conta_Pag_W = Nothing
            _User_Pag_W = Nothing
            _DataProc_Pag_W = Nothing
            ' Assigning Nothing to a field that already holds Nothing changes nothing. A reset
            ' before any property read therefore leaves every field as it was, and only the flush
            ' below has any effect.
            _TipoProc_Pag_W = Nothing
            _DataEmissao_Pag_W = Nothing
            _ValorProc_Pag_W = Nothing
            _ProvisaoProc_Pag_W = Nothing
            _DocFiscal_Pag_W = Nothing
            ' Fields from here on belong to the cached properties in the region above. Adding
            ' a property there means adding its field to this list too.
            _Status_Pag_W = Nothing
            ' The second group lists the fields in the same order as the cached properties are
            ' declared, one line per property. A missing or extra line shows up when the two
            ' sequences are read side by side.
            _PrioProc_Pag_W = Nothing
            _UsrConfDt_Pag_W = Nothing
            _UsrConfVl_Pag_W = Nothing
            _UsrConfQdade_Pag_W = Nothing
            _ConfProc_Pag_W = Nothing
            _TipoChq_Pag_W = Nothing
            _ChqNome_Pag_W = Nothing
            _AcrescParc_Pag_W = Nothing
            _DescParc_Pag_W = Nothing
            _IntExt_Pag_W = Nothing
            _ObrFiscal_Pag_W = Nothing
            _DataConfDt_Pag_W = Nothing
            _DataConfVl_Pag_W = Nothing
            _DataConfQdade_Pag_W = Nothing
            _ObsPag_Pag_W = Nothing
            _ObsEntreg_Pag_W = Nothing
            _DtDocFisc_Pag_W = Nothing
            _NumFiscal_Pag_W = Nothing
            _NumCot_Pag_W = Nothing
            _EndEntr_Pag_W = Nothing
            _Endpag_Pag_W = Nothing
            _CodMed_Pag_W = Nothing
            _Contrato_Pag_W = Nothing
            _EmpPaga_Pag_W = Nothing
            _EmpFatura_Pag_W = Nothing
            _OrdemCompra_Pag_W = Nothing
            _CategProc_Pag_W = Nothing
            _HistLanc_Pag_W = Nothing
            _CategMovFin_Pag_W = Nothing
            _Anexos_pag_W = Nothing
            _NumEnt_Pag_W = Nothing
            _DataVencParc_Pag_W = Nothing
            _HistLancPago_Pag_W = Nothing
            _AutenticaPgtoElet_Pag_W = Nothing
            _TipoPagParc_pag_W = Nothing
            _StatusBoleto_pag_W = Nothing
            _CodigoBarra_pag_W = Nothing
            _NossoNumero_pag_W = Nothing
            _DataPag_pag_W = Nothing
            _ConvenioConta_pag_W = Nothing
            _DataAprovEmissao_pag_W = Nothing
            _UsrAprovEmissao_pag_W = Nothing
            _DataInicioCorrecao_Pag_W = Nothing
            _IndiceReajuste_pag_W = Nothing
            _EnviadoComoRiscoSacado_pag_W = Nothing
            _CodPesNovoBeneficiario_pag_W = Nothing
            _PixCopiaCola_pag_W = Nothing
            ' This is the last field cleared. The flush that follows acts on the query reached
            ' through this clause's _entity, which is the same query that every tear-off member
            ' adds to through _clause._entity.
            _PixTxid_pag_W = Nothing

            ' Nothing reads a cached property between the clearing above and this call, so
            ' swapping the two steps would not change the result within this method. They
            ' still must always run together.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' clause must not be Nothing. Every tear-off property reaches through
            ''' _clause._entity and would throw a NullReferenceException on its first read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' Only the clause is stored, not its entity or query. Each tear-off property
                ' therefore reads _clause._entity at the moment of the read. A nested class may
                ' use its containing class's private members through an instance, so _entity is
                ' reachable here even if it is Private.
                Me._clause = clause
            End Sub

#Region "AggregateParameter TearOff's"

            ''' <summary>
            ''' Unlike the cached properties of AggregateClause, each tear-off property builds
            ''' and registers a new parameter on every read. Reading NumProc_Pag twice here adds
            ''' two aggregates for the same column. Callers wanting one aggregate per column go
            ''' through the cached properties instead.
            ''' </summary>
            Public ReadOnly Property NumProc_Pag() As AggregateParameter
                Get
                    ' The name string and the Parameters member are passed as a pair. In every
                    ' entry here the string is spelled exactly like the property name. A new
                    ' entry that breaks that pattern pairs one column's name with another's
                    ' parameter.
                    Dim where As AggregateParameter = New AggregateParameter("NumProc_Pag", Parameters.NumProc_Pag)
                    ' Registration happens before the return. The caller therefore gets back a
                    ' parameter that has already been added to the query, and discarding the
                    ' return value does not undo the registration.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' Each read returns the object it just registered. Two reads give two distinct
                    ' objects, and the query holds both.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_pag() As AggregateParameter
                Get
                    ' The string keeps the lower-case suffix exactly as the property is
                    ' spelled. Unlike identifiers, string contents are compared as written, so
                    ' changing the case here changes the name handed to AggregateParameter.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_pag", Parameters.Empresa_pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Trace: reading NumParc_Pag three times makes three New calls and three
            ''' AddAggregateParameter calls. Until the next AggregateClauseReset, the query holds
            ''' three distinct parameters, each built with the name "NumParc_Pag".
            ''' </summary>
            Public ReadOnly Property NumParc_Pag() As AggregateParameter
                Get
                    ' The name literal is fixed when compiled and does not follow the property
                    ' name. Renaming NumParc_Pag without editing the string leaves the old name in
                    ' the parameter.
                    Dim where As AggregateParameter = New AggregateParameter("NumParc_Pag", Parameters.NumParc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObraProc_Pag", Parameters.ObraProc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoProc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BancoProc_Pag", Parameters.BancoProc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumChq_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumChq_Pag", Parameters.NumChq_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cap_Pag", Parameters.Cap_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodForn_Pag", Parameters.CodForn_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Registration happens inside a getter, so any evaluation of this property adds an
            ''' aggregate. That includes code that only meant to inspect the value and a debugger
            ''' evaluating the property.
            ''' </summary>
            Public ReadOnly Property Conta_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Conta_Pag", Parameters.Conta_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property User_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("User_Pag", Parameters.User_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Tear-off reads register in the order they happen. Reading DataProc_Pag and then
            ''' TipoProc_Pag adds their parameters to the query in that order.
            ''' </summary>
            Public ReadOnly Property DataProc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataProc_Pag", Parameters.DataProc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoProc_Pag", Parameters.TipoProc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEmissao_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataEmissao_Pag", Parameters.DataEmissao_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorProc_Pag", Parameters.ValorProc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProvisaoProc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ProvisaoProc_Pag", Parameters.ProvisaoProc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DocFiscal_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DocFiscal_Pag", Parameters.DocFiscal_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The cached Status_Pag property of AggregateClause reads this member. The same
            ''' holds for every tear-off that has a cached counterpart. Removing or renaming one
            ''' breaks the matching cached property at compile time.
            ''' </summary>
            Public ReadOnly Property Status_Pag() As AggregateParameter
                Get
                    ' The cached Status_Pag property only reaches this getter while _Status_Pag_W
                    ' is Nothing, so on that path the getter runs once per column between resets.
                    ' A direct read of this member runs it every time.
                    Dim where As AggregateParameter = New AggregateParameter("Status_Pag", Parameters.Status_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrioProc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PrioProc_Pag", Parameters.PrioProc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfDt_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrConfDt_Pag", Parameters.UsrConfDt_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfVl_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrConfVl_Pag", Parameters.UsrConfVl_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrConfQdade_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrConfQdade_Pag", Parameters.UsrConfQdade_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If the AggregateParameter constructor throws, nothing is added to the query. If
            ''' AddAggregateParameter throws, the new parameter is never returned. Either way, the
            ''' cached ConfProc_Pag property leaves its field at Nothing.
            ''' </summary>
            Public ReadOnly Property ConfProc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ConfProc_Pag", Parameters.ConfProc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoChq_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoChq_Pag", Parameters.TipoChq_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChqNome_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ChqNome_Pag", Parameters.ChqNome_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcrescParc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AcrescParc_Pag", Parameters.AcrescParc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescParc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DescParc_Pag", Parameters.DescParc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IntExt_Pag", Parameters.IntExt_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObrFiscal_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObrFiscal_Pag", Parameters.ObrFiscal_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfDt_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataConfDt_Pag", Parameters.DataConfDt_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfVl_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataConfVl_Pag", Parameters.DataConfVl_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConfQdade_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataConfQdade_Pag", Parameters.DataConfQdade_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPag_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObsPag_Pag", Parameters.ObsPag_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntreg_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObsEntreg_Pag", Parameters.ObsEntreg_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtDocFisc_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtDocFisc_Pag", Parameters.DtDocFisc_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFiscal_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumFiscal_Pag", Parameters.NumFiscal_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every member here, this getter goes through _clause._entity.Query on each read.
            ''' If the clause's _entity is Nothing, the first read throws a NullReferenceException,
            ''' before any parameter reaches a query.
            ''' </summary>
            Public ReadOnly Property NumCot_Pag() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCot_Pag", Parameters.NumCot_Pag)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

#End Region

            ''' <summary>
            ''' Assigned only in the constructor. No member reassigns it, so a tear-off always
            ''' registers on the query of the entity held by the clause it was built with.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

    End Class

End Class
