' Declares, for the abstract _Rescisao entity derived from SqlClientEntity, a nested catalogue of
' string constants whose every value repeats its own identifier. Referring to a name through
' _Rescisao.ColumnNames.X rather than typing the literal turns a misspelling into a compile error.
' The file holds no state and no logic, so no call order applies, and the nested
' RescisaoColumnNames declares no members here.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _Rescisao
    Inherits SqlClientEntity

    Partial Public Class RescisaoColumnNames
    End Class

    ''' <summary>
    ''' ComVisible(False) hides this type from COM clients even when the assembly as a whole is
    ''' exposed to COM, so only .NET callers see these constants.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Each Const is a compile-time literal that the compiler copies into every referencing
        ''' assembly, so a changed value takes effect elsewhere only after those assemblies are
        ''' rebuilt. Constants are implicitly Shared, so they are read through the type without an
        ''' instance, which matters because _Rescisao is MustInherit.
        ''' </summary>
        Public Const NumCapRH_Res As String = "NumCapRH_Res"
        Public Const Num_Res As String = "Num_Res"
        Public Const DataRescisao_Res As String = "DataRescisao_Res"
        Public Const DataAviso_Res As String = "DataAviso_Res"
        Public Const QtdeFerias_Res As String = "QtdeFerias_Res"
        Public Const ValorTetoINSS_Res As String = "ValorTetoINSS_Res"
        Public Const IndenizacaoAviso_Res As String = "IndenizacaoAviso_Res"
        Public Const Aviso_Res As String = "Aviso_Res"
        Public Const AvisoIndenizado_Res As String = "AvisoIndenizado_Res"
        Public Const QtdeDiasAviso_Res As String = "QtdeDiasAviso_Res"
        Public Const IndMesConvencao_Res As String = "IndMesConvencao_Res"
        Public Const FimContratoExperiencia_Res As String = "FimContratoExperiencia_Res"
        Public Const ValorAdiantamento_Res As String = "ValorAdiantamento_Res"
        ''' <summary>
        ''' ValorFGTSAnt_Res, ValorFGTSMulta_Res, ValorFGTS_Res, ValorFGTSDecTerc_Res,
        ''' ValorTribFGTS_Res and ValorFGTSExtrato_Res differ only in their middles. Each is a
        ''' separate string, so picking a neighbour still compiles and silently names something
        ''' else.
        ''' </summary>
        Public Const ValorFGTSAnt_Res As String = "ValorFGTSAnt_Res"
        Public Const ValorFGTSMulta_Res As String = "ValorFGTSMulta_Res"
        Public Const QtdeHoraTrab_Res As String = "QtdeHoraTrab_Res"
        Public Const ValorSalario_Res As String = "ValorSalario_Res"
        Public Const ValorMedias_Res As String = "ValorMedias_Res"
        Public Const Semana_Res As String = "Semana_Res"
        Public Const DataMedia_Res As String = "DataMedia_Res"
        Public Const CalculaDSR_Res As String = "CalculaDSR_Res"
        Public Const NumMesesMedia_Res As String = "NumMesesMedia_Res"
        Public Const QtdeDiasDSR_Res As String = "QtdeDiasDSR_Res"
        Public Const DescValeTrans_Res As String = "DescValeTrans_Res"
        Public Const ValorFixo_Res As String = "ValorFixo_Res"
        Public Const PagaDecTerceiro_Res As String = "PagaDecTerceiro_Res"
        Public Const CodSaqueFGTS_Res As String = "CodSaqueFGTS_Res"
        Public Const QtdeDiasFerColetivas_Res As String = "QtdeDiasFerColetivas_Res"
        Public Const HorasExtras_Res As String = "HorasExtras_Res"
        Public Const ValorMediasFerias_Res As String = "ValorMediasFerias_Res"
        Public Const MesAntFechado_Res As String = "MesAntFechado_Res"
        Public Const PagaMedia_Res As String = "PagaMedia_Res"
        Public Const TodosMeses_Res As String = "TodosMeses_Res"
        Public Const ValeTransSalBase_Res As String = "ValeTransSalBase_Res"
        Public Const QtdeDiasTrab_Res As String = "QtdeDiasTrab_Res"
        Public Const ValorProvento_Res As String = "ValorProvento_Res"
        Public Const ValorDesconto_Res As String = "ValorDesconto_Res"
        Public Const ValorLiquido_Res As String = "ValorLiquido_Res"
        Public Const ValorFGTS_Res As String = "ValorFGTS_Res"
        Public Const ValorTribINSS_Res As String = "ValorTribINSS_Res"
        Public Const ValorTribFGTS_Res As String = "ValorTribFGTS_Res"
        Public Const ValorTribIRRF_Res As String = "ValorTribIRRF_Res"
        Public Const QtdeFaltas_Res As String = "QtdeFaltas_Res"
        Public Const PorcAliqIRRF_Res As String = "PorcAliqIRRF_Res"
        Public Const QtdeHoraExt_Res As String = "QtdeHoraExt_Res"
        Public Const QtdeMesDecTerc_Res As String = "QtdeMesDecTerc_Res"
        Public Const QtdeMesesFerias_Res As String = "QtdeMesesFerias_Res"
        Public Const ValorBaseFerias_Res As String = "ValorBaseFerias_Res"
        Public Const ValorBaseDecTerc_Res As String = "ValorBaseDecTerc_Res"
        Public Const ValorFGTSDecTerc_Res As String = "ValorFGTSDecTerc_Res"
        Public Const Complementar_Res As String = "Complementar_Res"
        Public Const NumProc_Res As String = "NumProc_Res"
        ''' <summary>
        ''' ValorIndenizacaoAviso_Res is a different string from IndenizacaoAviso_Res above, and it
        ''' contains that name as its tail, so a plain substring search for one also finds the
        ''' other.
        ''' </summary>
        Public Const ValorIndenizacaoAviso_Res As String = "ValorIndenizacaoAviso_Res"
        Public Const TipoRes_Res As String = "TipoRes_Res"
        Public Const UsrCad_Res As String = "UsrCad_Res"
        Public Const DataCad_Res As String = "DataCad_Res"
        Public Const PorcAliqInss_Res As String = "PorcAliqInss_Res"
        Public Const ValorTribFGTSDecTerc_Res As String = "ValorTribFGTSDecTerc_Res"
        Public Const PagarFGTSSefip_Res As String = "PagarFGTSSefip_Res"
        Public Const ValorSalFamilia_Res As String = "ValorSalFamilia_Res"
        Public Const TipoResContrato_Res As String = "TipoResContrato_Res"
        Public Const UsrGerGrrf_Res As String = "UsrGerGrrf_Res"
        Public Const DataGerGrrf_Res As String = "DataGerGrrf_Res"
        Public Const EmpresaProc_Res As String = "EmpresaProc_Res"
        Public Const ObraProc_Res As String = "ObraProc_Res"
        Public Const DataInicAviso_Res As String = "DataInicAviso_Res"
        Public Const ValorRemuneracao_Res As String = "ValorRemuneracao_Res"
        Public Const QtdeRemuneracao_Res As String = "QtdeRemuneracao_Res"
        Public Const DataPgto_Res As String = "DataPgto_Res"
        Public Const TipoSaldoSalario_Res As String = "TipoSaldoSalario_Res"
        Public Const TipoCalculoFalta_Res As String = "TipoCalculoFalta_Res"
        Public Const ValorProvRemuneracao_Res As String = "ValorProvRemuneracao_Res"
        Public Const ValorDescRemuneracao_Res As String = "ValorDescRemuneracao_Res"
        Public Const ValorMediasDecTerc_Res As String = "ValorMediasDecTerc_Res"
        Public Const DescValeTransEntregue_Res As String = "DescValeTransEntregue_Res"
        Public Const QtdeDiasUteisTrab_Res As String = "QtdeDiasUteisTrab_Res"
        Public Const CAP_Res As String = "CAP_Res"
        Public Const DataSefip_Res As String = "DataSefip_Res"
        Public Const ValorFGTSExtrato_Res As String = "ValorFGTSExtrato_Res"
        Public Const ValorMediasFeriasVenc_Res As String = "ValorMediasFeriasVenc_Res"
        Public Const UsrAprov_Res As String = "UsrAprov_Res"
        Public Const DataAprov_Res As String = "DataAprov_Res"
        Public Const Aprovada_Res As String = "Aprovada_Res"
        Public Const Anexos_Res As String = "Anexos_Res"
        Public Const QtdeDiasUteis_Res As String = "QtdeDiasUteis_Res"
        Public Const DataPrevistaPgto_Res As String = "DataPrevistaPgto_Res"
        Public Const ValorSalBase_Res As String = "ValorSalBase_Res"
        Public Const CodCargo_Res As String = "CodCargo_Res"
        Public Const NumFunc_Res As String = "NumFunc_Res"
        Public Const DataFimAviso_Res As String = "DataFimAviso_Res"
        ''' <summary>
        ''' The four QtdeAvisoPrevio constants share that prefix and differ only by their Trab, Desc
        ''' and Ind segments. For example, QtdeAvisoPrevioTrabInd_Res and QtdeAvisoPrevioInd_Res
        ''' differ only by Trab, so read the full identifier before choosing one.
        ''' </summary>
        Public Const QtdeAvisoPrevioTrab_Res As String = "QtdeAvisoPrevioTrab_Res"
        Public Const QtdeAvisoPrevioTrabDesc_Res As String = "QtdeAvisoPrevioTrabDesc_Res"
        Public Const QtdeAvisoPrevioTrabInd_Res As String = "QtdeAvisoPrevioTrabInd_Res"
        Public Const QtdeAvisoPrevioInd_Res As String = "QtdeAvisoPrevioInd_Res"
        Public Const CodDep_Res As String = "CodDep_Res"
        Public Const NumReintegracao_Res As String = "NumReintegracao_Res"
        Public Const NumSeqAvPr_Res As String = "NumSeqAvPr_Res"
        Public Const DataProjetada_Res As String = "DataProjetada_Res"
        Public Const BaseBrutaIRRF_Res As String = "BaseBrutaIRRF_Res"
        Public Const VlrDedIRRFPensao_Res As String = "VlrDedIRRFPensao_Res"
        Public Const IndicaCalculoIRRF_Res As String = "IndicaCalculoIRRF_Res"
        ''' <summary>
        ''' This value spells Decterc with a lower-case t, while ValorBaseDecTerc_Res and others
        ''' spell DecTerc. VB identifiers ignore case but string values keep it, so a case-sensitive
        ''' comparison with a hand-typed DecTerc spelling would not match this one.
        ''' </summary>
        Public Const BaseBrutaIRRFDecterc_Res As String = "BaseBrutaIRRFDecterc_Res"
        Public Const VlrDedIRRFPensaoDecterc_Res As String = "VlrDedIRRFPensaoDecterc_Res"
        ''' <summary>
        ''' Every entry in this class keeps its value identical to its identifier and ends in _Res,
        ''' so NameOf(ColumnNames.X) and ColumnNames.X yield the same string. A new entry that broke
        ''' this pattern would make the two diverge.
        ''' </summary>
        Public Const VlrDedIRRFDependente_Res As String = "VlrDedIRRFDependente_Res"

    End Class

End Class
