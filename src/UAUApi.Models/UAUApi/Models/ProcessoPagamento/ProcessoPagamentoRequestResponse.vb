' Payment process enums for approval status, installment status, result-message kind and process
' kind. Except for the mobile approval status, each is numbered by position from 0.
Namespace UAUApi.Models.ProcessoPagamento

    Public Enum StatusAprovacaoProcesso
        Nao
        Sim
        Reprovado
    End Enum

    ''' <summary>
    ''' The members are declared in reverse, but the explicit codes give Nao 0, Sim 1 and Reprovado
    ''' 2. These match StatusAprovacaoProcesso's positional codes, so a cast between the two keeps
    ''' the meaning.
    ''' </summary>
    Public Enum StatusAprovacaoProcessoMobile
        Reprovado = 2
        Sim = 1
        Nao = 0
    End Enum

    Public Enum StatusParcela
        ContasAPagar
        EmissãoDePagamento
        ContasPagas
        EnviadoAoBanco
        Todos
    End Enum

    Public Enum TipoMensagemResultadoExecucao
        Informativa
        Confirmacao
    End Enum

    ''' <summary>
    ''' Codes run by position from Cotacao 0 to DistribuicaoDeLucrosDividendos 27, so an insertion
    ''' renumbers every later kind.
    ''' </summary>
    Public Enum TipoProcesso
        Cotacao
        ProcessoDePagamento
        CompraRapida
        ProcessoVinculado
        ProcessoTransporte
        ProcessoInterno
        Folha
        Medicao
        CotacaoSemEstoque
        InicializacaoDeEstoque
        AcompanhamentoEntrSemEstoque
        CompraDePatromonio
        ManutencaoDePatromonio
        AdiantamentoDeCaixaDeObra
        RepasseDeAluguel
        Comissao
        RetencaoContratual
        DistratoDeVenda
        MóduloFolhaDePagamento
        MedicaoComplementar
        AdiantamentoDeComissao
        ContasETributos
        ProcessoDeSecuritizacao
        Impostos
        DevolucaoDoSinalPagoNaProposta
        DevolucaoDeReceita
        AcompanhamentoDeOrdemDeServico
        DistribuicaoDeLucrosDividendos
    End Enum

End Namespace
