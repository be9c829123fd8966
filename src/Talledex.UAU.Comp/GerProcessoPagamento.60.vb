Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Infra.Helpers.Log
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Interfaces.Infra
Imports System.ServiceModel
Imports System.Web
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Pessoas.Services
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations.Schema
Imports Talledex.UAU.DocumentosDigitais
Imports Talledex.UAU.Servico.Models.LoteParcelaI

Partial Public Class GerProcessoPagamento : Implements IDisposable

    ''' <summary>
    ''' Receives the current status text while processes are handled.
    ''' </summary>
    Public Delegate Sub SetPromptEventHandler(ByVal StatusAtual As String)

#Region "ENUMS"

    Public Enum CampoAprovado
        Quantidade = 0
        Valor
        [Data]
    End Enum
    ''' <summary>
    ''' The values are explicit, so the declaration order does not matter.
    ''' </summary>
    Public Enum StatusAprovacaoProcesso
        Reprovado = 2
        Sim = 1
        Nao = 0
    End Enum
    Public Enum StatusAprovacaoParcela
        Aprovando
        Desaprovando
        SemAcao
    End Enum
    ''' <summary>
    ''' Each ValorN member's value equals N, and its Description repeats that number before the
    ''' dash. The codes skip numbers after 18, so casting an unlisted number yields an unnamed
    ''' value.
    ''' </summary>
    Public Enum TipoOrigemProcesso
        <Description(" – ")>
        Valor00 = -1
        <Description("0 – Cotação")>
        Valor0 = 0
        <Description("1 – Processo de pagamento")>
        Valor1 = 1
        <Description("2 – Compra rápida")>
        Valor2 = 2
        <Description("3 – Processo vinculado")>
        Valor3 = 3
        <Description("4 – Processo Transporte")>
        Valor4 = 4
        <Description("5 – Processo interno")>
        Valor5 = 5
        <Description("6 – Folha")>
        Valor6 = 6
        <Description("7 – Medição")>
        Valor7 = 7
        <Description("8 – Cotação sem Estoque")>
        Valor8 = 8
        <Description("9 – Inicialização de Estoque")>
        Valor9 = 9
        <Description("10 – Acompanhamento Entrega sem Estoque")>
        Valor10 = 10
        <Description("11 – Compra de Patrimônio")>
        Valor11 = 11
        <Description("12 – Manutenção de Patrimônio")>
        Valor12 = 12
        <Description("13 – Adiantamento de Caixa de Obra")>
        Valor13 = 13
        <Description("14 – Repasse de Aluguel")>
        Valor14 = 14
        <Description("15 – Comissão")>
        Valor15 = 15
        <Description("16 – Retenção Contratual")>
        Valor16 = 16
        <Description("17 – Distrato de Venda")>
        Valor17 = 17
        <Description("18 – Módulo Folha de Pagamento")>
        Valor18 = 18
        <Description("24 – Devolução de receita")>
        Valor24 = 24
        <Description("26 – Acompanhamento de ordem de serviço")>
        Valor26 = 26
        ' Origins the antecipado update names; no file gives their codes, so they follow the last
        ' code in use (29).
        ReciboConstrutora = 30
        RescisaoFim = 31
        PagamentoParcela = 32
        NotasFiscaisPJ = 33
        ImpostosPessoais = 34
        AjusteFGTS = 35
    End Enum
    ''' <summary>
    ''' Numbering starts at 1, so an unset field of this type holds 0, which matches no member.
    ''' </summary>
    Public Enum EnTipoDesconto
        descontoNormal = 1
        descVinculado = 2
        descFatDireto = 3
        descPagtoMed = 4
        descReaj = 5
    End Enum

    Private Enum TipoParametroTelaEmissao
        Cheque = 0
        DebitoCC = 1
        NaoEnviadoBanco = 2
        EnviadoBanco = 3
        Ambos = 4
        NaoBaixados = 5
    End Enum

    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, and the first nineteen, cotacao
    ''' through moduloFolhaPagamento, match TipoOrigemProcesso Valor0–Valor18 by number and name.
    ''' Inserting or reordering a member shifts every later value.
    ''' </summary>
    Public Enum TipoProcesso
        cotacao
        processoPagamento
        compraRapida
        processoVinculado
        processoTransporte
        processoInterno
        folha
        medicao
        cotacaoSemEstoque
        inicializacaoEstoque
        AcompEntregaSemEstoque
        compraPatrimonio
        manutencaoPatrimonio
        adiantamentoCaixaObra
        repasseAluguel
        comissao
        retencaoContratual
        distratoVenda
        moduloFolhaPagamento
        medicaoComplementar
        adiantamentoComissao
        contasTributos
        processoSecuritizacao
        impostos
        devolucaoSinalPagoProposta
        devolucaoReceita
        acompanhamentoOrdemServico
        distribuicaoLucrosDividendos
        vendaCarteira
        integracaoFolhaPagamento
        ''' <summary>
        ''' Purchase and transfer orders: no process type (0 to 29 above) stands for them, so they
        ''' take the next free values.
        ''' </summary>
        PedidoCompra
        PedidoTransferencia
        Transferencia
    End Enum
    Public Enum EnumPermAssistPgto
        pagamentoAvulso
        insumoPlanejado
        medicao
        patrimonioVinculado
        manutencaoPatrimonio
        adiantamentoCaixaObra
        adiantamentoComissao
        repasseAluguel
        comissao
        distratoVenda
        requisaoCompra
        contasTributos
    End Enum

    Private Enum TipoDocProc
        Adiantamento = 2
        Patrimonio = 9
        Folha = 18
    End Enum

    ''' <summary>
    ''' Instalment a fiscal document is linked to in a process created from a parent; each
    ''' such process has one instalment, number 1.
    ''' </summary>
    Public Enum TipoListaNotfiscProc
        Processo_Pagamento = 1
    End Enum

    ''' <summary>
    ''' Electronic payment form codes (TipopagParc_proc), as in FormasPagamento's catalogue.
    ''' </summary>
    Public Enum TiposFormasPagamento
        PixCopiaECola = 47
    End Enum

    ''' <summary>Item type (tipoItem) that has a withholding spread over the instalments.</summary>
    Public Enum EnumItem
        FaturamentoDireto = 1
    End Enum

    ''' <summary>Payment type of a tax code (TipoPgto_Cimp) spread over the instalments by percentage.</summary>
    Public Enum EnumImposto
        ParcelasPercentual = 1
    End Enum

    ''' <summary>
    ''' Members come in groups of three, in D, V, Q order (Atualizar, Aprovar, Desaprovar, Ignorar),
    ''' so the implicit values run 0 to 11.
    ''' </summary>
    Public Enum AcaoDVQ
        AtualizarD                  ' ATUALIZAR PREVISÃO (D)
        AtualizarV                  ' ATUALIZAR VALOR PERCENTUAL (V)
        AtualizarQ                  ' ATUALIZAR QUANTIDADE (Q)
        AprovarD                    ' NO DIRETOR, APROVAR PREVISÃO (D).
        AprovarV                    ' NO DIRETOR, APROVAR VALOR PERCENTUAL (V).
        AprovarQ                    ' NO CONVIDADO, APROVAR QUANTIDADE.(Q)
        DesaprovarD         ' NO DIRETOR= DESAPROVAR PREVISÃO (D).
        DesaprovarV         ' NO DIRETOR = DESAPROVAR VALOR PERCENTUAL (V).
        DesaprovarQ         ' NO CONVIDADO = DESAPROVAR QUANTIDADE (Q).
        IgnorarD                ' como desaprovar ou nao aprovar ação ignorada, nao atualizar D  
        IgnorarV                ' como desaprovar ou nao aprovar ação ignorada, nao atualizar V  
        IgnorarQ                ' como desaprovar ou nao aprovar ação ignorada, nao atualizar Q 
    End Enum

    Public Enum StatusParcela
        ContasAPagar
        EmissaoDePagamento
        ContasPagas
        EnviadoParaBanco
        Todos
    End Enum
    Public Enum StatusContasPagas
        Emitido
        Pago
        Ambos
    End Enum

#End Region

End Class
