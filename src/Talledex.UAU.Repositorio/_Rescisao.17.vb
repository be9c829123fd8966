' Supplies aggregate parameters for the _Rescisao entity's query, one per column, through two
' nested classes. AggregateClause exposes each column as a read-only property. On the first read
' it fetches that column's AggregateParameter from TearOff, stores it in a matching _W field, and
' returns the stored object on every later read. TearOffAggregateParameter holds a reference to
' its AggregateClause. On each getter call it builds a new AggregateParameter from the column name
' and its Parameters entry, adds it to the clause entity's Query and returns it.
' AggregateClauseReset empties the _W cache and flushes the query's aggregate parameters in one
' call, so the next read of any column starts over with a fresh parameter.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL



Partial Public MustInherit Class _Rescisao
	Inherits SqlClientEntity

#Region "Aggregate Clause"
   Partial Public Class AggregateClause

       ''' <summary>
       ''' The getter reads TearOff only while _ValorIndenizacaoAviso_Res_W is Nothing, stores the
       ''' result there and returns the stored object. Every read between two calls to
       ''' AggregateClauseReset therefore yields one and the same parameter for this column.
       ''' </summary>
       Public ReadOnly Property ValorIndenizacaoAviso_Res() As AggregateParameter
           Get
               ' The Is Nothing test is the only guard against a second fetch. If TearOff ever
               ' handed back Nothing, the field would stay Nothing and the next read would go to
               ' TearOff again, because the test cannot tell an unread column from one that
               ' produced Nothing.
               If _ValorIndenizacaoAviso_Res_W Is Nothing Then
                   ' Storing the result matters because getters like those in
                   ' TearOffAggregateParameter below add a new parameter to the entity's Query on
                   ' every read. Reading TearOff on each access would register one more parameter
                   ' per read instead of one per column.
                   _ValorIndenizacaoAviso_Res_W = TearOff.ValorIndenizacaoAviso_Res
               End If
               ' Callers get the cached object itself, so any setting they put on it is still
               ' there the next time this property is read, until a reset drops it.
               Return _ValorIndenizacaoAviso_Res_W
           End Get
       End Property

       ''' <summary>
       ''' TipoRes_Res follows the same cache-on-first-read pattern with _TipoRes_Res_W. Being
       ''' read-only, the property gives callers no way to replace the cached object: it is filled
       ''' in the first-read branch and cleared by AggregateClauseReset.
       ''' </summary>
       Public ReadOnly Property TipoRes_Res() As AggregateParameter
           Get
               If _TipoRes_Res_W Is Nothing Then
                   _TipoRes_Res_W = TearOff.TipoRes_Res
               End If
               Return _TipoRes_Res_W
           End Get
       End Property

       Public ReadOnly Property UsrCad_Res() As AggregateParameter
           Get
               If _UsrCad_Res_W Is Nothing Then
                   _UsrCad_Res_W = TearOff.UsrCad_Res
               End If
               Return _UsrCad_Res_W
           End Get
       End Property

       ''' <summary>
       ''' Worked trace: on a new clause, reading DataCad_Res finds _DataCad_Res_W Nothing, takes
       ''' TearOff.DataCad_Res and stores it. A second read returns the stored object with no
       ''' TearOff call, so two reads give one parameter. Only after AggregateClauseReset does a
       ''' third read fetch a new one.
       ''' </summary>
       Public ReadOnly Property DataCad_Res() As AggregateParameter
           Get
               If _DataCad_Res_W Is Nothing Then
                   _DataCad_Res_W = TearOff.DataCad_Res
               End If
               Return _DataCad_Res_W
           End Get
       End Property

       Public ReadOnly Property PorcAliqInss_Res() As AggregateParameter
           Get
               If _PorcAliqInss_Res_W Is Nothing Then
                   _PorcAliqInss_Res_W = TearOff.PorcAliqInss_Res
               End If
               Return _PorcAliqInss_Res_W
           End Get
       End Property

       ''' <summary>
       ''' ValorTribFGTSDecTerc_Res has its own cache, separate from the plain ValorTribFGTS_Res
       ''' column, whose _ValorTribFGTS_Res_W field AggregateClauseReset also clears. Reading either
       ''' one never fills the other.
       ''' </summary>
       Public ReadOnly Property ValorTribFGTSDecTerc_Res() As AggregateParameter
           Get
               If _ValorTribFGTSDecTerc_Res_W Is Nothing Then
                   _ValorTribFGTSDecTerc_Res_W = TearOff.ValorTribFGTSDecTerc_Res
               End If
               Return _ValorTribFGTSDecTerc_Res_W
           End Get
       End Property

       Public ReadOnly Property PagarFGTSSefip_Res() As AggregateParameter
           Get
               If _PagarFGTSSefip_Res_W Is Nothing Then
                   _PagarFGTSSefip_Res_W = TearOff.PagarFGTSSefip_Res
               End If
               Return _PagarFGTSSefip_Res_W
           End Get
       End Property

       Public ReadOnly Property ValorSalFamilia_Res() As AggregateParameter
           Get
               If _ValorSalFamilia_Res_W Is Nothing Then
                   _ValorSalFamilia_Res_W = TearOff.ValorSalFamilia_Res
               End If
               Return _ValorSalFamilia_Res_W
           End Get
       End Property

       ''' <summary>
       ''' TipoResContrato_Res and TipoRes_Res are separate columns with separate fields and
       ''' separate TearOff members. A getter that read the other's field or member would hand out
       ''' the wrong column's parameter with no error.
       ''' </summary>
       Public ReadOnly Property TipoResContrato_Res() As AggregateParameter
           Get
               If _TipoResContrato_Res_W Is Nothing Then
                   _TipoResContrato_Res_W = TearOff.TipoResContrato_Res
               End If
               Return _TipoResContrato_Res_W
           End Get
       End Property

       ''' <summary>
       ''' UsrGerGrrf_Res and DataGerGrrf_Res just below are fetched independently. Reading one
       ''' leaves the other's field Nothing, so each registers its parameter only on its own first
       ''' read.
       ''' </summary>
       Public ReadOnly Property UsrGerGrrf_Res() As AggregateParameter
           Get
               If _UsrGerGrrf_Res_W Is Nothing Then
                   _UsrGerGrrf_Res_W = TearOff.UsrGerGrrf_Res
               End If
               Return _UsrGerGrrf_Res_W
           End Get
       End Property

       Public ReadOnly Property DataGerGrrf_Res() As AggregateParameter
           Get
               If _DataGerGrrf_Res_W Is Nothing Then
                   _DataGerGrrf_Res_W = TearOff.DataGerGrrf_Res
               End If
               Return _DataGerGrrf_Res_W
           End Get
       End Property

       ''' <summary>
       ''' EmpresaProc_Res and ObraProc_Res, next, follow the same pattern. Nothing here links the
       ''' two, so reading one never fetches or caches the other.
       ''' </summary>
       Public ReadOnly Property EmpresaProc_Res() As AggregateParameter
           Get
               If _EmpresaProc_Res_W Is Nothing Then
                   _EmpresaProc_Res_W = TearOff.EmpresaProc_Res
               End If
               Return _EmpresaProc_Res_W
           End Get
       End Property

       Public ReadOnly Property ObraProc_Res() As AggregateParameter
           Get
               If _ObraProc_Res_W Is Nothing Then
                   _ObraProc_Res_W = TearOff.ObraProc_Res
               End If
               Return _ObraProc_Res_W
           End Get
       End Property

       Public ReadOnly Property DataInicAviso_Res() As AggregateParameter
           Get
               If _DataInicAviso_Res_W Is Nothing Then
                   _DataInicAviso_Res_W = TearOff.DataInicAviso_Res
               End If
               Return _DataInicAviso_Res_W
           End Get
       End Property

       ''' <summary>
       ''' ValorRemuneracao_Res, QtdeRemuneracao_Res, ValorProvRemuneracao_Res and
       ''' ValorDescRemuneracao_Res are four separate columns, each with one cached field and one
       ''' reset line in AggregateClauseReset.
       ''' </summary>
       Public ReadOnly Property ValorRemuneracao_Res() As AggregateParameter
           Get
               If _ValorRemuneracao_Res_W Is Nothing Then
                   _ValorRemuneracao_Res_W = TearOff.ValorRemuneracao_Res
               End If
               Return _ValorRemuneracao_Res_W
           End Get
       End Property

       Public ReadOnly Property QtdeRemuneracao_Res() As AggregateParameter
           Get
               If _QtdeRemuneracao_Res_W Is Nothing Then
                   _QtdeRemuneracao_Res_W = TearOff.QtdeRemuneracao_Res
               End If
               Return _QtdeRemuneracao_Res_W
           End Get
       End Property

       Public ReadOnly Property DataPgto_Res() As AggregateParameter
           Get
               If _DataPgto_Res_W Is Nothing Then
                   _DataPgto_Res_W = TearOff.DataPgto_Res
               End If
               Return _DataPgto_Res_W
           End Get
       End Property

       Public ReadOnly Property TipoSaldoSalario_Res() As AggregateParameter
           Get
               If _TipoSaldoSalario_Res_W Is Nothing Then
                   _TipoSaldoSalario_Res_W = TearOff.TipoSaldoSalario_Res
               End If
               Return _TipoSaldoSalario_Res_W
           End Get
       End Property

       Public ReadOnly Property TipoCalculoFalta_Res() As AggregateParameter
           Get
               If _TipoCalculoFalta_Res_W Is Nothing Then
                   _TipoCalculoFalta_Res_W = TearOff.TipoCalculoFalta_Res
               End If
               Return _TipoCalculoFalta_Res_W
           End Get
       End Property

       Public ReadOnly Property ValorProvRemuneracao_Res() As AggregateParameter
           Get
               If _ValorProvRemuneracao_Res_W Is Nothing Then
                   _ValorProvRemuneracao_Res_W = TearOff.ValorProvRemuneracao_Res
               End If
               Return _ValorProvRemuneracao_Res_W
           End Get
       End Property

       Public ReadOnly Property ValorDescRemuneracao_Res() As AggregateParameter
           Get
               If _ValorDescRemuneracao_Res_W Is Nothing Then
                   _ValorDescRemuneracao_Res_W = TearOff.ValorDescRemuneracao_Res
               End If
               Return _ValorDescRemuneracao_Res_W
           End Get
       End Property

       Public ReadOnly Property ValorMediasDecTerc_Res() As AggregateParameter
           Get
               If _ValorMediasDecTerc_Res_W Is Nothing Then
                   _ValorMediasDecTerc_Res_W = TearOff.ValorMediasDecTerc_Res
               End If
               Return _ValorMediasDecTerc_Res_W
           End Get
       End Property

       ''' <summary>
       ''' DescValeTransEntregue_Res is a different column from DescValeTrans_Res, which appears in
       ''' TearOffAggregateParameter below. Each has its own _W field in AggregateClauseReset, and
       ''' the two must stay distinct there as well.
       ''' </summary>
       Public ReadOnly Property DescValeTransEntregue_Res() As AggregateParameter
           Get
               If _DescValeTransEntregue_Res_W Is Nothing Then
                   _DescValeTransEntregue_Res_W = TearOff.DescValeTransEntregue_Res
               End If
               Return _DescValeTransEntregue_Res_W
           End Get
       End Property

       ''' <summary>
       ''' QtdeDiasUteisTrab_Res and QtdeDiasUteis_Res further down differ only by the Trab part of
       ''' the name. Each caches into its own field, _QtdeDiasUteisTrab_Res_W and
       ''' _QtdeDiasUteis_Res_W.
       ''' </summary>
       Public ReadOnly Property QtdeDiasUteisTrab_Res() As AggregateParameter
           Get
               If _QtdeDiasUteisTrab_Res_W Is Nothing Then
                   _QtdeDiasUteisTrab_Res_W = TearOff.QtdeDiasUteisTrab_Res
               End If
               Return _QtdeDiasUteisTrab_Res_W
           End Get
       End Property

       Public ReadOnly Property CAP_Res() As AggregateParameter
           Get
               If _CAP_Res_W Is Nothing Then
                   _CAP_Res_W = TearOff.CAP_Res
               End If
               Return _CAP_Res_W
           End Get
       End Property

       Public ReadOnly Property DataSefip_Res() As AggregateParameter
           Get
               If _DataSefip_Res_W Is Nothing Then
                   _DataSefip_Res_W = TearOff.DataSefip_Res
               End If
               Return _DataSefip_Res_W
           End Get
       End Property

       Public ReadOnly Property ValorFGTSExtrato_Res() As AggregateParameter
           Get
               If _ValorFGTSExtrato_Res_W Is Nothing Then
                   _ValorFGTSExtrato_Res_W = TearOff.ValorFGTSExtrato_Res
               End If
               Return _ValorFGTSExtrato_Res_W
           End Get
       End Property

       Public ReadOnly Property ValorMediasFeriasVenc_Res() As AggregateParameter
           Get
               If _ValorMediasFeriasVenc_Res_W Is Nothing Then
                   _ValorMediasFeriasVenc_Res_W = TearOff.ValorMediasFeriasVenc_Res
               End If
               Return _ValorMediasFeriasVenc_Res_W
           End Get
       End Property

       ''' <summary>
       ''' UsrAprov_Res, DataAprov_Res and Aprovada_Res are cached one by one. A reset clears all
       ''' three at once, even if only one of them was read.
       ''' </summary>
       Public ReadOnly Property UsrAprov_Res() As AggregateParameter
           Get
               If _UsrAprov_Res_W Is Nothing Then
                   _UsrAprov_Res_W = TearOff.UsrAprov_Res
               End If
               Return _UsrAprov_Res_W
           End Get
       End Property

       Public ReadOnly Property DataAprov_Res() As AggregateParameter
           Get
               If _DataAprov_Res_W Is Nothing Then
                   _DataAprov_Res_W = TearOff.DataAprov_Res
               End If
               Return _DataAprov_Res_W
           End Get
       End Property

       Public ReadOnly Property Aprovada_Res() As AggregateParameter
           Get
               If _Aprovada_Res_W Is Nothing Then
                   _Aprovada_Res_W = TearOff.Aprovada_Res
               End If
               Return _Aprovada_Res_W
           End Get
       End Property

       Public ReadOnly Property Anexos_Res() As AggregateParameter
           Get
               If _Anexos_Res_W Is Nothing Then
                   _Anexos_Res_W = TearOff.Anexos_Res
               End If
               Return _Anexos_Res_W
           End Get
       End Property

       Public ReadOnly Property QtdeDiasUteis_Res() As AggregateParameter
           Get
               If _QtdeDiasUteis_Res_W Is Nothing Then
                   _QtdeDiasUteis_Res_W = TearOff.QtdeDiasUteis_Res
               End If
               Return _QtdeDiasUteis_Res_W
           End Get
       End Property

       Public ReadOnly Property DataPrevistaPgto_Res() As AggregateParameter
           Get
               If _DataPrevistaPgto_Res_W Is Nothing Then
                   _DataPrevistaPgto_Res_W = TearOff.DataPrevistaPgto_Res
               End If
               Return _DataPrevistaPgto_Res_W
           End Get
       End Property

       Public ReadOnly Property ValorSalBase_Res() As AggregateParameter
           Get
               If _ValorSalBase_Res_W Is Nothing Then
                   _ValorSalBase_Res_W = TearOff.ValorSalBase_Res
               End If
               Return _ValorSalBase_Res_W
           End Get
       End Property

       Public ReadOnly Property CodCargo_Res() As AggregateParameter
           Get
               If _CodCargo_Res_W Is Nothing Then
                   _CodCargo_Res_W = TearOff.CodCargo_Res
               End If
               Return _CodCargo_Res_W
           End Get
       End Property

       Public ReadOnly Property NumFunc_Res() As AggregateParameter
           Get
               If _NumFunc_Res_W Is Nothing Then
                   _NumFunc_Res_W = TearOff.NumFunc_Res
               End If
               Return _NumFunc_Res_W
           End Get
       End Property

       Public ReadOnly Property DataFimAviso_Res() As AggregateParameter
           Get
               If _DataFimAviso_Res_W Is Nothing Then
                   _DataFimAviso_Res_W = TearOff.DataFimAviso_Res
               End If
               Return _DataFimAviso_Res_W
           End Get
       End Property

       ''' <summary>
       ''' The four QtdeAvisoPrevio properties from here differ only by their Trab, TrabDesc,
       ''' TrabInd and Ind endings. Each pairs one field with one TearOff member of the same name,
       ''' and AggregateClauseReset clears all four.
       ''' </summary>
       Public ReadOnly Property QtdeAvisoPrevioTrab_Res() As AggregateParameter
           Get
               If _QtdeAvisoPrevioTrab_Res_W Is Nothing Then
                   _QtdeAvisoPrevioTrab_Res_W = TearOff.QtdeAvisoPrevioTrab_Res
               End If
               Return _QtdeAvisoPrevioTrab_Res_W
           End Get
       End Property

       Public ReadOnly Property QtdeAvisoPrevioTrabDesc_Res() As AggregateParameter
           Get
               If _QtdeAvisoPrevioTrabDesc_Res_W Is Nothing Then
                   _QtdeAvisoPrevioTrabDesc_Res_W = TearOff.QtdeAvisoPrevioTrabDesc_Res
               End If
               Return _QtdeAvisoPrevioTrabDesc_Res_W
           End Get
       End Property

       Public ReadOnly Property QtdeAvisoPrevioTrabInd_Res() As AggregateParameter
           Get
               If _QtdeAvisoPrevioTrabInd_Res_W Is Nothing Then
                   _QtdeAvisoPrevioTrabInd_Res_W = TearOff.QtdeAvisoPrevioTrabInd_Res
               End If
               Return _QtdeAvisoPrevioTrabInd_Res_W
           End Get
       End Property

       Public ReadOnly Property QtdeAvisoPrevioInd_Res() As AggregateParameter
           Get
               If _QtdeAvisoPrevioInd_Res_W Is Nothing Then
                   _QtdeAvisoPrevioInd_Res_W = TearOff.QtdeAvisoPrevioInd_Res
               End If
               Return _QtdeAvisoPrevioInd_Res_W
           End Get
       End Property

       Public ReadOnly Property CodDep_Res() As AggregateParameter
           Get
               If _CodDep_Res_W Is Nothing Then
                   _CodDep_Res_W = TearOff.CodDep_Res
               End If
               Return _CodDep_Res_W
           End Get
       End Property

       ''' <summary>
       ''' NumReintegracao_Res and NumSeqAvPr_Res use the same first-read caching. The getter never
       ''' looks at the column's contents; it only caches and returns what TearOff supplies.
       ''' </summary>
       Public ReadOnly Property NumReintegracao_Res() As AggregateParameter
           Get
               If _NumReintegracao_Res_W Is Nothing Then
                   _NumReintegracao_Res_W = TearOff.NumReintegracao_Res
               End If
               Return _NumReintegracao_Res_W
           End Get
       End Property

       Public ReadOnly Property NumSeqAvPr_Res() As AggregateParameter
           Get
               If _NumSeqAvPr_Res_W Is Nothing Then
                   _NumSeqAvPr_Res_W = TearOff.NumSeqAvPr_Res
               End If
               Return _NumSeqAvPr_Res_W
           End Get
       End Property

       Public ReadOnly Property DataProjetada_Res() As AggregateParameter
           Get
               If _DataProjetada_Res_W Is Nothing Then
                   _DataProjetada_Res_W = TearOff.DataProjetada_Res
               End If
               Return _DataProjetada_Res_W
           End Get
       End Property

       ''' <summary>
       ''' BaseBrutaIRRF_Res, VlrDedIRRFPensao_Res and their Decterc forms below are cached
       ''' separately, so reading the plain form never fills or clears the Decterc cache.
       ''' </summary>
       Public ReadOnly Property BaseBrutaIRRF_Res() As AggregateParameter
           Get
               If _BaseBrutaIRRF_Res_W Is Nothing Then
                   _BaseBrutaIRRF_Res_W = TearOff.BaseBrutaIRRF_Res
               End If
               Return _BaseBrutaIRRF_Res_W
           End Get
       End Property

       Public ReadOnly Property VlrDedIRRFPensao_Res() As AggregateParameter
           Get
               If _VlrDedIRRFPensao_Res_W Is Nothing Then
                   _VlrDedIRRFPensao_Res_W = TearOff.VlrDedIRRFPensao_Res
               End If
               Return _VlrDedIRRFPensao_Res_W
           End Get
       End Property

       Public ReadOnly Property IndicaCalculoIRRF_Res() As AggregateParameter
           Get
               If _IndicaCalculoIRRF_Res_W Is Nothing Then
                   _IndicaCalculoIRRF_Res_W = TearOff.IndicaCalculoIRRF_Res
               End If
               Return _IndicaCalculoIRRF_Res_W
           End Get
       End Property

       Public ReadOnly Property BaseBrutaIRRFDecterc_Res() As AggregateParameter
           Get
               If _BaseBrutaIRRFDecterc_Res_W Is Nothing Then
                   _BaseBrutaIRRFDecterc_Res_W = TearOff.BaseBrutaIRRFDecterc_Res
               End If
               Return _BaseBrutaIRRFDecterc_Res_W
           End Get
       End Property

       Public ReadOnly Property VlrDedIRRFPensaoDecterc_Res() As AggregateParameter
           Get
               If _VlrDedIRRFPensaoDecterc_Res_W Is Nothing Then
                   _VlrDedIRRFPensaoDecterc_Res_W = TearOff.VlrDedIRRFPensaoDecterc_Res
               End If
               Return _VlrDedIRRFPensaoDecterc_Res_W
           End Get
       End Property

       ''' <summary>
       ''' This is the last cached property. Adding a column here also needs its _W field cleared in
       ''' AggregateClauseReset; a field left out would keep returning its old parameter after the
       ''' query's aggregate parameters have been flushed.
       ''' </summary>
       Public ReadOnly Property VlrDedIRRFDependente_Res() As AggregateParameter
           Get
               If _VlrDedIRRFDependente_Res_W Is Nothing Then
                   _VlrDedIRRFDependente_Res_W = TearOff.VlrDedIRRFDependente_Res
               End If
               Return _VlrDedIRRFDependente_Res_W
           End Get
       End Property

	''' <summary>
	''' Clears the whole cache, _NumCapRH_Res_W through _VlrDedIRRFDependente_Res_W, and then calls
	''' FlushAggregateParameters on the entity's Query. After that, the next read of any column goes
	''' back to TearOff and registers afresh.
	''' </summary>
	Public Sub AggregateClauseReset()

	' Setting a field to Nothing reopens the Is Nothing branch in its property. This first block,
	' through _DescValeTrans_Res_W, covers the columns that also have getters in
	' TearOffAggregateParameter below, in the same order.
	_NumCapRH_Res_W = Nothing
	_Num_Res_W = Nothing
	_DataRescisao_Res_W = Nothing
	_DataAviso_Res_W = Nothing
	_QtdeFerias_Res_W = Nothing
	_ValorTetoINSS_Res_W = Nothing
	_IndenizacaoAviso_Res_W = Nothing
	_Aviso_Res_W = Nothing
	_AvisoIndenizado_Res_W = Nothing
	_QtdeDiasAviso_Res_W = Nothing
	_IndMesConvencao_Res_W = Nothing
	_FimContratoExperiencia_Res_W = Nothing
	_ValorAdiantamento_Res_W = Nothing
	_ValorFGTSAnt_Res_W = Nothing
	_ValorFGTSMulta_Res_W = Nothing
	_QtdeHoraTrab_Res_W = Nothing
	_ValorSalario_Res_W = Nothing
	_ValorMedias_Res_W = Nothing
	_Semana_Res_W = Nothing
	_DataMedia_Res_W = Nothing
	_CalculaDSR_Res_W = Nothing
	_NumMesesMedia_Res_W = Nothing
	_QtdeDiasDSR_Res_W = Nothing
	_DescValeTrans_Res_W = Nothing
	_ValorFixo_Res_W = Nothing
	_PagaDecTerceiro_Res_W = Nothing
	_CodSaqueFGTS_Res_W = Nothing
	_QtdeDiasFerColetivas_Res_W = Nothing
	_HorasExtras_Res_W = Nothing
	_ValorMediasFerias_Res_W = Nothing
	_MesAntFechado_Res_W = Nothing
	_PagaMedia_Res_W = Nothing
	_TodosMeses_Res_W = Nothing
	_ValeTransSalBase_Res_W = Nothing
	_QtdeDiasTrab_Res_W = Nothing
	_ValorProvento_Res_W = Nothing
	_ValorDesconto_Res_W = Nothing
	_ValorLiquido_Res_W = Nothing
	_ValorFGTS_Res_W = Nothing
	_ValorTribINSS_Res_W = Nothing
	_ValorTribFGTS_Res_W = Nothing
	_ValorTribIRRF_Res_W = Nothing
	_QtdeFaltas_Res_W = Nothing
	_PorcAliqIRRF_Res_W = Nothing
	_QtdeHoraExt_Res_W = Nothing
	_QtdeMesDecTerc_Res_W = Nothing
	_QtdeMesesFerias_Res_W = Nothing
	_ValorBaseFerias_Res_W = Nothing
	_ValorBaseDecTerc_Res_W = Nothing
	_ValorFGTSDecTerc_Res_W = Nothing
	_Complementar_Res_W = Nothing
	_NumProc_Res_W = Nothing
	' From here to _VlrDedIRRFDependente_Res_W the fields follow the cached properties above one
	' for one and in the same order, which makes a missing line easy to spot when a column is
	' added.
	_ValorIndenizacaoAviso_Res_W = Nothing
	_TipoRes_Res_W = Nothing
	_UsrCad_Res_W = Nothing
	_DataCad_Res_W = Nothing
	_PorcAliqInss_Res_W = Nothing
	_ValorTribFGTSDecTerc_Res_W = Nothing
	_PagarFGTSSefip_Res_W = Nothing
	_ValorSalFamilia_Res_W = Nothing
	_TipoResContrato_Res_W = Nothing
	_UsrGerGrrf_Res_W = Nothing
	_DataGerGrrf_Res_W = Nothing
	_EmpresaProc_Res_W = Nothing
	_ObraProc_Res_W = Nothing
	_DataInicAviso_Res_W = Nothing
	_ValorRemuneracao_Res_W = Nothing
	_QtdeRemuneracao_Res_W = Nothing
	_DataPgto_Res_W = Nothing
	_TipoSaldoSalario_Res_W = Nothing
	_TipoCalculoFalta_Res_W = Nothing
	_ValorProvRemuneracao_Res_W = Nothing
	_ValorDescRemuneracao_Res_W = Nothing
	_ValorMediasDecTerc_Res_W = Nothing
	_DescValeTransEntregue_Res_W = Nothing
	_QtdeDiasUteisTrab_Res_W = Nothing
	_CAP_Res_W = Nothing
	_DataSefip_Res_W = Nothing
	_ValorFGTSExtrato_Res_W = Nothing
	_ValorMediasFeriasVenc_Res_W = Nothing
	_UsrAprov_Res_W = Nothing
	_DataAprov_Res_W = Nothing
	_Aprovada_Res_W = Nothing
	_Anexos_Res_W = Nothing
	_QtdeDiasUteis_Res_W = Nothing
	_DataPrevistaPgto_Res_W = Nothing
	_ValorSalBase_Res_W = Nothing
	_CodCargo_Res_W = Nothing
	_NumFunc_Res_W = Nothing
	_DataFimAviso_Res_W = Nothing
	_QtdeAvisoPrevioTrab_Res_W = Nothing
	_QtdeAvisoPrevioTrabDesc_Res_W = Nothing
	_QtdeAvisoPrevioTrabInd_Res_W = Nothing
	_QtdeAvisoPrevioInd_Res_W = Nothing
	_CodDep_Res_W = Nothing
	_NumReintegracao_Res_W = Nothing
	_NumSeqAvPr_Res_W = Nothing
	_DataProjetada_Res_W = Nothing
	_BaseBrutaIRRF_Res_W = Nothing
	_VlrDedIRRFPensao_Res_W = Nothing
	_IndicaCalculoIRRF_Res_W = Nothing
	_BaseBrutaIRRFDecterc_Res_W = Nothing
	_VlrDedIRRFPensaoDecterc_Res_W = Nothing
	_VlrDedIRRFDependente_Res_W = Nothing
	' Both halves are needed. Clearing only the fields would leave the old parameters in the query
	' while the next reads register new ones beside them. Flushing only the query would leave the
	' properties returning cached parameters the query no longer holds. Me._entity is the same
	' field the tear-off getters reach through _clause.
	Me._entity.Query.FlushAggregateParameters()

	End Sub

       <System.Runtime.InteropServices.ComVisible(False)> _
       Partial Public Class TearOffAggregateParameter

           ''' <summary>
           ''' _clause is set once in the constructor and only read afterwards. Every getter goes
           ''' through it to reach the clause's _entity and that entity's Query, which this class
           ''' can do because it is nested inside AggregateClause and so sees its members.
           ''' </summary>
           Private _clause As _Rescisao.AggregateClause

           ''' <summary>
           ''' The clause is stored as given, with no Nothing check, so a tear-off built from
           ''' Nothing fails with a NullReferenceException on its first getter call rather than
           ''' here.
           ''' </summary>
           Public Sub New(ByVal clause As _Rescisao.AggregateClause)
               Me._clause = clause
           End Sub

           ''' <summary>
           ''' Unlike the properties of AggregateClause, these getters keep no cache. Each read
           ''' builds and registers a new parameter, so two reads of NumCapRH_Res add two
           ''' AggregateParameter objects to the Query.
           ''' </summary>
           Public ReadOnly Property NumCapRH_Res() As AggregateParameter
               Get
                   ' The column name is passed as a literal string written to match the property
                   ' name and paired with the Parameters.NumCapRH_Res entry. Renaming the property
                   ' does not update the string.
                   Dim where As AggregateParameter = New AggregateParameter("NumCapRH_Res", Parameters.NumCapRH_Res)
                   ' The parameter is added to the Query before it is returned, so it is already
                   ' part of the query when the caller first sees it. Nothing here checks for an
                   ' earlier parameter with the same name.
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   ' The caller receives the very object that was registered, so later changes
                   ' made through it apply to the registered parameter.
                   Return where
               End Get
           End Property

           Public ReadOnly Property Num_Res() As AggregateParameter
               Get
                   ' Num_Res differs from NumCapRH_Res above and NumMesesMedia_Res below only in
                   ' the literal and the Parameters entry. A string copied from a neighbouring
                   ' getter would register the wrong column name.
                   Dim where As AggregateParameter = New AggregateParameter("Num_Res", Parameters.Num_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataRescisao_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("DataRescisao_Res", Parameters.DataRescisao_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataAviso_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("DataAviso_Res", Parameters.DataAviso_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property QtdeFerias_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("QtdeFerias_Res", Parameters.QtdeFerias_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValorTetoINSS_Res() As AggregateParameter
               Get
                   ' Parameters.ValorTetoINSS_Res is read on each call rather than held in the
                   ' tear-off, so each new AggregateParameter is built from whatever that entry
                   ' gives at that moment.
                   Dim where As AggregateParameter = New AggregateParameter("ValorTetoINSS_Res", Parameters.ValorTetoINSS_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property IndenizacaoAviso_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("IndenizacaoAviso_Res", Parameters.IndenizacaoAviso_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Aviso_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("Aviso_Res", Parameters.Aviso_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property AvisoIndenizado_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("AvisoIndenizado_Res", Parameters.AvisoIndenizado_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property QtdeDiasAviso_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("QtdeDiasAviso_Res", Parameters.QtdeDiasAviso_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property IndMesConvencao_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("IndMesConvencao_Res", Parameters.IndMesConvencao_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' Worked trace: reading FimContratoExperiencia_Res once adds one parameter named
           ''' FimContratoExperiencia_Res to the Query, and reading it again adds a second. This is
           ''' why the AggregateClause properties store what they fetch.
           ''' </summary>
           Public ReadOnly Property FimContratoExperiencia_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("FimContratoExperiencia_Res", Parameters.FimContratoExperiencia_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValorAdiantamento_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("ValorAdiantamento_Res", Parameters.ValorAdiantamento_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValorFGTSAnt_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("ValorFGTSAnt_Res", Parameters.ValorFGTSAnt_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValorFGTSMulta_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("ValorFGTSMulta_Res", Parameters.ValorFGTSMulta_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property QtdeHoraTrab_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("QtdeHoraTrab_Res", Parameters.QtdeHoraTrab_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValorSalario_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("ValorSalario_Res", Parameters.ValorSalario_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property ValorMedias_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("ValorMedias_Res", Parameters.ValorMedias_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property Semana_Res() As AggregateParameter
               Get
                   ' After AggregateClauseReset flushes the query, reading Semana_Res here adds
                   ' one fresh parameter, and reading it a second time adds another, since only
                   ' the AggregateClause side caches.
                   Dim where As AggregateParameter = New AggregateParameter("Semana_Res", Parameters.Semana_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property DataMedia_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("DataMedia_Res", Parameters.DataMedia_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property CalculaDSR_Res() As AggregateParameter
               Get
                   ' CalculaDSR_Res, NumMesesMedia_Res and QtdeDiasDSR_Res each build their own
                   ' parameter and share nothing apart from _clause. The order in which they are
                   ' read only sets the order in which they are added to the Query.
                   Dim where As AggregateParameter = New AggregateParameter("CalculaDSR_Res", Parameters.CalculaDSR_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property NumMesesMedia_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("NumMesesMedia_Res", Parameters.NumMesesMedia_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           Public ReadOnly Property QtdeDiasDSR_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("QtdeDiasDSR_Res", Parameters.QtdeDiasDSR_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

           ''' <summary>
           ''' DescValeTrans_Res is the last getter here and a different column from
           ''' DescValeTransEntregue_Res on AggregateClause. Its string and its Parameters entry
           ''' must both name DescValeTrans_Res.
           ''' </summary>
           Public ReadOnly Property DescValeTrans_Res() As AggregateParameter
               Get
                   Dim where As AggregateParameter = New AggregateParameter("DescValeTrans_Res", Parameters.DescValeTrans_Res)
                   Me._clause._entity.Query.AddAggregateParameter(where)
                   Return where
               End Get
           End Property

       End Class

End Class
#End Region

End Class
