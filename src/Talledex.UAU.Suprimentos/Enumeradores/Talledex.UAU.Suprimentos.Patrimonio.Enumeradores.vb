' Declares the option sets used by the supplies module: what to do with a return, how an item's
' payment stands, whether an adjustment is an addition or a deduction, and the kind of process.
Namespace Enumeradores
    Public Enum AcaoDevolucao
        ReduzirProcessoAPagar
        LancarComoDescontoAPagar
        DevolvidoPeloFornecedor
        CreditoComFornecedor
    End Enum
    Public Enum SituacaoPgtoItem
        aPagar
        Pago
        Misto
    End Enum
    Public Enum TipoAcresDesc
        Acrescimo
        Desconto
    End Enum
    ''' <summary>
    ''' Each member of this enum has an explicit number because it is exposed to COM, where callers
    ''' see the numbers. Inserting or renumbering a member would change what existing callers mean.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(True)> _
    Public Enum enTipoProcesso
        Cotacao = 0
        SemEstoque = 1
        ComEstoque = 2
        ProcVinculado = 3
        ProcTransporte = 4
        ProcInterno = 5
        FolhaPagamento = 6
        Medicao = 7
        CotacaoSemEst = 8
        InicialEstoqueManual = 9
        AcompEntSemEst = 10
        Patrimonio = 11
        ManutPatrimonio = 12
        AdiantCaixaObra = 13
        RepasseAluguel = 14
        Comissao = 15
        RetencaoContratual = 16
        DevolucaoVenda = 17
        ModuloFolhaPagto = 18
        MedicaoComplementar = 19
        AdiantamentoComissão = 20
        ContasTributos = 21
        Securitizacao = 22
        Impostos = 23
        DevolucaoSinalProposta = 24
        DevolucaoReceita = 25
        OrdemServico = 26
    End Enum

End Namespace
