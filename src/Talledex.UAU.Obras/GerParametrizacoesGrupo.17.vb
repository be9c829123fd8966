' Gathers, in one partial part of GerParametrizacoesGrupo, the fixed string keys of configuration
' parameters and the numeric codes used for approval kinds and for requisition origins. Private
' nested classes group the keys by area, such as sales, financial, supplies, works, SGQ and
' company approval. Because they hold only Const strings, code in the class can refer to a key by
' name instead of repeating the literal, and the compiler inlines each value where it is used.
' Every enum sets its member values explicitly, so the integers they stand for stay fixed even if
' members are reordered. Nothing here holds state or needs any call order.
Partial Public Class GerParametrizacoesGrupo

    ''' <summary>
    ''' Each key's value is the same text as its name, so the identifier in code is the exact key
    ''' string. Casing is kept as written: wexcluiboletoexpirado is all lowercase, while
    ''' WUsaPropostaReserva is mixed case.
    ''' </summary>
    Private Class ConfigVendasNames
        Public Const WUsaPropostaReserva As String = "WUsaPropostaReserva"
        Public Const WReservaComTaxa As String = "WReservaComTaxa"
        Public Const WUmaPropostaAtiva As String = "WUmaPropostaAtiva"
        Public Const WControleComiss As String = "WControleComiss"
        Public Const WAlterarComissao As String = "WAlterarComissao"
        Public Const WquebraParcela As String = "WquebraParcela"
        Public Const WmntParcEmBanco As String = "WmntParcEmBanco"
        Public Const WnaoCobParcEmBanco As String = "WnaoCobParcEmBanco"
        Public Const wexcluiboletopropostaexpirado As String = "wexcluiboletopropostaexpirado"
        Public Const WincluiParcEmBanco As String = "WincluiParcEmBanco"
        Public Const wdescontomanualbolavulso As String = "wdescontomanualbolavulso"
        Public Const WBoletoComIndiceLanc As String = "WBoletoComIndiceLanc"
        Public Const WExcluirBoletoAoGerarNovoBoleto As String = "WExcluirBoletoAoGerarNovoBoleto"
        Public Const wexcluiboletoexpirado As String = "wexcluiboletoexpirado"
        Public Const wtaxaboleto As String = "wtaxaboleto"
        Public Const WgstrVencRes As String = "WgstrVencRes"
        Public Const WVStatusPerson As String = "WVStatusPerson"
        Public Const WVendaOculPreco As String = "WVendaOculPreco"
        Public Const WVendaOculTotal As String = "WVendaOculTotal"
        Public Const WVendaOculContrato As String = "WVendaOculContrato"
        Public Const WfreqPadrao As String = "WfreqPadrao"
        Public Const WMesesContaTributo As String = "WMesesContaTributo"
        Public Const WNaoValidarAlcadaReneg As String = "WNaoValidarAlcadaReneg"
        Public Const WNovaParcela As String = "WNovaParcela"
        Public Const WUsarAprovManutVenda As String = "WUsarAprovManutVenda"
        Public Const WEmissaoBoletoRenegWeb As String = "WEmissaoBoletoRenegWeb"
        Public Const WDescMultaJurosAlterarVencBoleto As String = "WDescMultaJurosAlterarVencBoleto"
        Public Const WPorcentDescMultaAlterarVencBoleto As String = "WPorcentDescMultaAlterarVencBoleto"
        Public Const WPorcentDescJurosAlterarVencBoleto As String = "WPorcentDescJurosAlterarVencBoleto"
        Public Const WDiasCarenciaDescMultaJurosAlterarVencBoleto As String = "WDiasCarenciaDescMultaJurosAlterarVencBoleto"
        Public Const WDiasCarenciaDescRecAvulso As String = "WDiasCarenciaDescRecAvulso"
        Public Const WDiasCarenciaVencAvulso As String = "WDiasCarenciaVencAvulso"
    End Class

    ''' <summary>
    ''' Private nesting limits these keys to code inside GerParametrizacoesGrupo, across all of its
    ''' partial files. Editing a value changes the key at every use, since Const values are compiled
    ''' into each place that reads them.
    ''' </summary>
    Private Class ConfigFinanceiroNames
        Public Const WNDec As String = "WNDec"
        Public Const WcidEmiCheq As String = "WcidEmiCheq"
        Public Const WgstrImpChq As String = "WgstrImpChq"
        Public Const WgstrCom1Com2 As String = "WgstrCom1Com2"
        Public Const WimpNotasFiscais As String = "WimpNotasFiscais"
        Public Const WnomeCheq As String = "WnomeCheq"
        Public Const WNAntecipProc As String = "WNAntecipProc"
        Public Const WExigeContDesembolso As String = "WExigeContDesembolso"
        Public Const WImpSegViaSolPgto As String = "WImpSegViaSolPgto"
        Public Const WIndRetencaoContratual As String = "WIndRetencaoContratual"
        Public Const WInformaProcessoDiferenteNF As String = "WInformaProcessoDiferenteNF"
        Public Const WChkAddImpostosVinculadoProc As String = "WChkAddImpostosVinculadoProc"
        Public Const WChkGerarRetencaoNFnoProcesso As String = "WChkGerarRetencaoNFnoProcesso"
    End Class

    ''' <summary>
    ''' Blank lines split these keys into runs that share a prefix: WComentIns, the e-mail pair,
    ''' WTitulo, and WobsEmpresa/WobsFornecedor pairs for Oc and then Os.
    ''' </summary>
    Private Class ConfigSuprimentosNames
        Public Const WApropriarSI As String = "WApropriarSI"
        Public Const WProjecaoRequisicao As String = "WProjecaoRequisicao"
        Public Const WComentInsMapa As String = "WComentInsMapa"
        Public Const WComentInsOrdem As String = "WComentInsOrdem"
        Public Const WComentInsPedReq As String = "WComentInsPedReq"

        Public Const WExibirEmailUsuarioRelOrdemCompra As String = "WExibirEmailUsuarioRelOrdemCompra"
        Public Const WEmailRespostaSuprimentos As String = "WEmailRespostaSuprimentos"

        Public Const WTituloRelPedidos As String = "WTituloRelPedidos"
        Public Const WTituloOrdem As String = "WTituloOrdem"
        Public Const WTituloMapa As String = "WTituloMapa"
        Public Const WTituloOrdemServico As String = "WTituloOrdemServico"

        Public Const WobsEmpresaOc As String = "WobsEmpresaOc"
        Public Const WobsFornecedorOc As String = "WobsFornecedorOc"

        Public Const WobsEmpresaOs As String = "WobsEmpresaOs"
        Public Const WobsFornecedorOs As String = "WobsFornecedorOs"
    End Class

    ''' <summary>
    ''' Five keys for this group, following the same rule that each value equals its name.
    ''' </summary>
    Private Class ConfigObrasNames
        Public Const WchkUsarControleAditivo As String = "WchkUsarControleAditivo"
        Public Const WchkProjecoesContrato As String = "WchkProjecoesContrato"
        Public Const WContratoVinculadoPl As String = "WContratoVinculadoPl"
        Public Const WordenaVisPlItemServ As String = "WordenaVisPlItemServ"
        Public Const WPrecoProdAprovado As String = "WPrecoProdAprovado"
    End Class

    ''' <summary>
    ''' Four keys, each value equal to its name.
    ''' </summary>
    Private Class ConfigSGQNames
        Public Const WcomentPes As String = "WcomentPes"
        Public Const WGerFVS As String = "WGerFVS"
        Public Const WGerFVM As String = "WGerFVM"
        Public Const WGerAvalFor As String = "WGerAvalFor"
    End Class

    ''' <summary>
    ''' Most keys here are lowercase, apart from the last three, and one of those does not follow
    ''' the name-equals-value rule.
    ''' </summary>
    Private Class ConfigAprovEmpresaNames
        Public Const wstrconfirmacot As String = "wstrconfirmacot"
        Public Const wstraprovacaocontrato As String = "wstraprovacaocontrato"
        Public Const wstraprovacaomedicao As String = "wstraprovacaomedicao"
        Public Const wstraprovacaoplanejamento As String = "wstraprovacaoplanejamento"
        Public Const waprovacaopedidoextrapolado As String = "waprovacaopedidoextrapolado"
        Public Const waprovacaorequisicaocompra As String = "waprovacaorequisicaocompra"
        Public Const wconfcotacao As String = "wconfcotacao"
        Public Const wnaprovemissao As String = "wnaprovemissao"
        Public Const WaprovacaoSimulacao As String = "WaprovacaoSimulacao"
        ''' <summary>
        ''' Here the name is not the value: code that writes Waprovacaofechacompra gets the string
        ''' WAprovacaoFechamentoCompra.
        ''' </summary>
        Public Const Waprovacaofechacompra As String = "WAprovacaoFechamentoCompra"
        Public Const WAprovacaoFaturamentoDireto As String = "WAprovacaoFaturamentoDireto"
    End Class

    ''' <summary>
    ''' Values run from 0 to 6 with no gaps, so an integer in that range casts to a member. The
    ''' members and their order differ from TipoAprovacao, so a number means different things in the
    ''' two enums. For example, 0 is Contrato in both, but 4 is Medicao here and SIMULACAO_COMPRA
    ''' there.
    ''' </summary>
    Private Enum EnumAprovObra
        Contrato = 0
        CotacaoPorObra = 1
        ItensExtrapolados = 2
        ItensPedido = 3
        Medicao = 4
        Requisicao = 5
        AprovSolicPlanej = 6
    End Enum

    ''' <summary>
    ''' Values run from 0 to 9 with no gaps. Only CONTRATO, MEDICAO and PLANEJAMENTO have close
    ''' counterparts in EnumAprovObra, and only CONTRATO has the same number in both.
    ''' </summary>
    Private Enum TipoAprovacao
        CONTRATO = 0
        PEDIDO_MATERIAL = 1
        PEDIDO_SERVICO = 2
        MEDICAO = 3
        SIMULACAO_COMPRA = 4
        PLANEJAMENTO = 5
        CONFIRMACAO_COTACAO = 6
        PEDIDO_EXTRAPOLADO = 7
        REQUISICAO_COMPRA = 8
        ACORDO_CORPORATIVO = 9
    End Enum

    ''' <summary>
    ''' This is the only public nested type in this part, so code outside the class can use it. Its
    ''' values start at 1, so the default 0 of an unset variable of this type matches neither
    ''' member.
    ''' </summary>
    Public Enum OrigemGeracaoReqCompra
        AssistRequisicaoCompra = 1
        AssistFatDireto = 2
    End Enum

End Class
