' Three enums describe table selection and join wiring. The first selects tables or table pairs
' with fixed numbers. The second names ordered pairs of tables as "A_Com_B", with values assigned
' only by position. The third maps a false/true flag to 0/1. None of these enums carries logic;
' their meaning lies entirely in how callers switch on them.
Namespace MobileIntegration.AplicacaoMaterial.Utilitarios

    ''' <summary>
    ''' Values are explicit, so reordering these lines does not change any stored or compared
    ''' number.
    ''' </summary>
    Public Enum ENUM_TABSERVICOPL
        EnumPlanTotal = 0
        EnumPlanServ = 1
        EnumPlanServTemp = 2
        EnumPlanTotalExe = 3
        EnumPlanServExe = 4
        EnumPlanTotalGe = 5
        EnumPlanServGe = 6
        ''' <summary>
        ''' Values 7 to 9 follow the single members and each pairs two of them. For example, 7 pairs
        ''' EnumPlanTotal (0) with EnumPlanServ (1). They are not sums or bit flags: 0 + 1 gives 1,
        ''' not 7.
        ''' </summary>
        EnumPlanTotal_Com_PlanServ = 7
        EnumPlanTotalExe_Com_PlanServExe = 8
        EnumPlanTotalGe_Com_PlanServGe = 9
    End Enum

    ''' <summary>
    ''' No member has an explicit value, so each one is numbered from 0 by its position and blank
    ''' lines do not count. The first group runs 0 to 10, PlanServ_Com_PlanTotal is 11, and
    ''' CadastroEmpreendimento_Com_ControleEmpreendimento is 15. Inserting or removing a line shifts
    ''' every later number. Add new members after the last one.
    ''' </summary>
    Public Enum ENUM_TABJOINS
        PlanTotal_Com_PlanServ
        PlanTotal_Com_CompIns
        PlanTotal_Com_SiPend
        PlanTotal_Com_ContratoPL
        PlanTotal_Com_ItemPedSI
        PlanTotal_Com_Entrada
        PlanTotal_Com_Saida
        PlanTotal_Com_PagamentosSI
        PlanTotal_Com_FEstoque
        PlanTotal_Com_ItemProcSi
        PlanTotal_Com_AcServico

        ''' <summary>
        ''' A reversed pair is a separate member with its own number, so direction matters.
        ''' PlanTotal_Com_PlanServ is 0, while PlanServ_Com_PlanTotal is 11.
        ''' </summary>
        PlanServ_Com_PlanTotal
        PlanServ_Com_CompIns
        PlanServ_Com_AcServico
        PlanServ_Com_EstruturaPlan

        CadastroEmpreendimento_Com_ControleEmpreendimento
        CompIns_Com_PlanTotal
        CompIns_Com_PlanServ
        CompIns_Com_Insumos
        CompIns_Com_InsumoMes
        CompIns_Com_SiPend
        CompIns_Com_PagamentosSI
        CompIns_Com_ItemPedSI
        CompIns_Com_ItensCotTemp
        CompIns_Com_ItemProcSi
        CompIns_Com_AcServico
        CompIns_Com_InsumoMesDesc

        ControleEmpreendimento_Com_SetViabilidade
        Insumos_Com_CompIns
        Insumos_Com_InsumoMes
        Insumos_Com_InsumoMesDesc
        InsumoMes_Com_CompIns
        InsumoMes_Com_Insumos
        InsumoMes_Com_SiPend
        InsumoMes_Com_ItemPedSI
        InsumoMes_Com_ItemProcSI
        InsumoMes_Com_InsumoMesDesc

        PagamentosSI_Com_InsumoMes
        ComprasSI_Com_InsumoMes

        InsumoMesDesc_Com_InsumoMes
        InsumoMesDesc_Com_Insumos
        InsumoMesDesc_Com_CompIns

        Insumos_Com_SiPend
        Insumos_Com_ItemPedSI
        Insumos_Com_ItemProcSI
        InsumosGeral_Com_UnidInsumoGeral

        AcServico_Com_PlanServ
        AcServico_Com_PlanTotal
        AcServico_Com_SiPend
        AcServico_Com_CompIns
        AcServico_Com_AcServicoEstrut
        AcServicoEstrut_Com_EstruturaPlan
        AcServicoEstrut_Com_AcServico
        AcServicoEstrut_Com_EstruturaPlanTotal

        EstruturaPlan_Com_AcServicoEstrut
        EstruturaPlan_Com_PlanServ
        EstruturaPlan_Com_EstruturaPlanTotal

        EstruturaPlanTotal_Com_EstruturaPlan
        EstruturaPlanTotal_Com_AcServicoEstrut
        EstruturaPlanTotal_Com_ItensDeEstrutura

        SiPend_Com_PlanTotal
        SiPend_Com_CompIns
        SiPend_Com_Insumos
        SiPend_Com_AcServico
        SiPend_Com_InsumoMes
        SiPend_Com_ContratoPL
        SiPend_Com_ItemProcSI
        SiPend_Com_PlanServ

        ContratoPL_Com_PlanTotal
        ContratoPL_Com_SiPend
        ContratoPL_Com_ItensContSi

        FEstoque_Com_PlanTotal
        FEstoque_Com_ItemProcSI

        ItensCotTemp_Com_Compins
        ItensCotTemp_Com_ItemPedSi
        ItensCotTemp_Com_ItensCotaNetTemp

        ItensCotServTemp_Com_ItemPedSi
        ItensCotaNetTemp_Com_ItensCotTemp
        ItensCotaNetTemp_Com_ItemPedSi

        ItemPedSi_Com_ItensCotaNetTemp
        ItemPedSI_Com_Compins
        ItemPedSI_Com_Insumos
        ItemPedSI_Com_InsumoMes
        ItemPedSI_Com_ItensCotTemp
        ItemPedSI_Com_PlanTotal
        ItemProcSI_Com_PlanTotal
        ItemProcSI_Com_CompIns
        ItemProcSI_Com_Insumos
        ItemProcSI_Com_AdContSi
        ItemProcSI_Com_FEstoque
        ItemProcSI_Com_SiPend
        ItemProcSI_Com_InsumoMes
        ItemProcSI_Com_Saida
        ItemProcSI_Com_ProcVinc

        ProcVinc_Com_ItemProcSI

        AdContSi_Com_ItemProcSi

        Entrada_Com_PlanTotal
        Saida_Com_PlanTotal
        Saida_Com_ItemProcSI
        Saida_Com_ItensRequisicoes

        PagamentosSI_Com_PlanTotal
        ItensDeEstrutura_Com_EstruturaPlanTotal

        Calculo_Com_ProvDescCalc
        SetViabilidade_Com_CategSet

        ItensMedicao_Com_Medicao
        ItensContrato_Com_ItensMedicao
        ItensContSi_Com_AdContSi
        ItensContSi_Com_ItensContrato

        Insumos_Com_TranspSi

        TranspSi_Com_PlanTotal
        TranspSi_Com_CompIns

        PlanTotalGe_Com_PlanServGe
        PlanServGe_Com_CompInsGe
        CompInsGe_Com_Insumos
        CompInsGe_Com_CompIns
        PlanServGe_Com_PlanServ

        ParcProc_Com_RelAdmObraProc
        ContasPagas_Com_RelAdmObraProc

        SiSaida_Com_Saida
        Saida_Com_SiSaida

        SiSaida_Com_ItemProcSi
        ItemProcSi_Com_SiSaida

        AplicacaoProdInsumo_Com_InsumosGeral
        AplicacaoProdInsumo_Com_Composicao

        PlanTotal_Com_ServicosTipologiaProducao
        ServicosTipologiaProducao_Com_PlanTotal

        PlanTotal_Com_TarefaServico
        AcServico_Com_TarefaAcServicoFunc
        TarefaAcServicoFunc_Com_AcServico
        TarefaServico_Com_PlanTotal

        ''' <summary>
        ''' This is the highest value in the enum. Appending after it leaves all existing numbers
        ''' unchanged.
        ''' </summary>
        AplicacaoProdInsumo_Com_PrdSrv
    End Enum

    ''' <summary>
    ''' Falso is 0 and Verdadeiro is 1. In Visual Basic, CInt(True) is -1, so converting a Boolean
    ''' directly to this enum does not yield Verdadeiro.
    ''' </summary>
    Public Enum RateavelCrd
        Falso
        Verdadeiro
    End Enum

End Namespace
