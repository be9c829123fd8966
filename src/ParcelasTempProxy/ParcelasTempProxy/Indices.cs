namespace ParcelasTempProxy {
    /// <summary>
    /// Model numbers of the requests (RequestDto.modelIndex), the numbers the socket clients send.
    /// </summary>
    enum ModelsIndex {
        RelatorioClassificationIndex = 0,
        CalculoVendasClassificationIndex = 1,
        GerarRemessaCobrancaBancariaClassificationIndex = 2,
        RelDemonstrativoClassificationIndex = 3,
        RelDemonstrativoIRPFClassificationIndex = 4,
        AmbienteUAU = 5
    }

    /// <summary>
    /// Method numbers of model CalculoVendasClassificationIndex, in the order of the method names.
    /// </summary>
    enum CalculoVendasIndex {
        BuscaConfigDescontoPorAntecipacao = 0,
        CalculaCorrecaoAtraso = 1,
        CalcularDescontoAntecipacaoParcela = 2,
        CalculaTotJuros = 3,
        CalculoPrincJurosPriceRecebido = 4,
        consultaconfiggerais2 = 5,
        ConsultarParcelasTitularIncluirSPC = 6,
        ConverterSngDbl = 7,
        InserirDescontoParcelaAntecipacao = 8,
        InserirDescontoParcelaGeral = 9,
        MontaTabelaTemporariaAReceber = 10,
        PreencherDadosRelatorioCorFin = 11,
        RetornaConsultaRecebidasRetornaVlParc = 12,
        RetornaValorDaParcela = 13
    }

    enum GerarRemessaCobrancaBancariaIndex {
        GerarRemessaCobrancaWebServer = 0,
        AlterarDataVencimentoBoleto = 1
    }

    enum CalculoVendasDemonstrativoIndex {
        PreencheVetRelCabecalho = 0,
        ConsultarParcelasRelDemonstrativo = 1
    }

    enum DemonstrativoIRPFIndex {
        ConsultarValoresPagosIRPF = 0,
        MontaDadosParcelaRecebida = 1
    }
}
