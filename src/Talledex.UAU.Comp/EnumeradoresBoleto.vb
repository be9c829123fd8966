' Collects numeric codes used for boletos as nested enumerations inside one COM-visible class:
' column positions in a boleto data row, situations, operations, exclusion reasons and origins,
' and smaller two- or three-way choices. Most members carry explicit values, so stored numbers
' keep their meaning even if members are moved in the source.
Imports System.Runtime.InteropServices

<ComClass()> _
Public Class EnumeradoresBoleto
    ''' <summary>
    ''' Each member is a zero-based position; the comments inside group the payer receipt, barcode
    ''' and client-specific fields.
    ''' </summary>
    Public Enum vetBoleto
        localPagamento = 0
        nomeCedente = 1
        dataEmissao = 2
        numeroDocumento = 3
        especieDocumento = 4
        tipoAceite = 5
        dataProcessamento = 6
        usoBanco = 7
        numeroCarteira = 8
        especieMoeda = 9
        quantidade = 10
        valor = 11
        msgInstrucaoBoleto = 12
        campoLivreSup = 13
        dataVencimento = 14
        agenciaCedente = 15
        nossoNumero = 16
        valorDocumento = 17
        descontosAbatimentos = 18
        outrasDeducoes = 19
        moraMulta = 20
        outrosAcrescimos = 21
        valorCobrado = 22

        ' Recibo do SACADO
        nomeSacado = 23
        enderecoSacado = 24
        cidadeUF = 25
        quadroAviso = 26

        ' Codigos de barra
        representacaoNumerica = 27
        nomeBanco = 28
        codigoBanco = 29
        campoLivreBarras = 30
        codigoBarras = 31

        ' Campo de informacoes para armazenar dados que poderao variar em funcao de clientes
        seuNumero = 32
        dataCalculo = 33
        numArquivoRemessa = 34
        intermediarioDigital = 35
        boletoBase64 = 36
        pedidoNumero = 37
        linhaDigitavel = 38 'será a futura referência para todos os layouts de boleto relacionados a nova BV.
        ''' <summary>
        ''' totalColunas shares 38 with linhaDigitavel, so it is the last valid index rather than a
        ''' count: a row holding every column needs 39 slots, and a column added after
        ''' linhaDigitavel changes the last index only if totalColunas is edited too.
        ''' </summary>
        totalColunas = 38
    End Enum

    ''' <summary>
    ''' Returns the constant 3 on every call; nothing in this class derives it.
    ''' </summary>
    Public Function TotalColunasOperacao() As Byte
        Return 3
    End Function

    ''' <summary>
    ''' Values run 0 to 12 without gaps; 3 stands for either confirmation, while 4 and 5 name each
    ''' one separately.
    ''' </summary>
    Public Enum SituacaoBoleto
        Normal = 0
        PendenteAlteracaoVencimento = 1
        PendenteCancelamento = 2
        ConfirmadoAlteracaoVencimentoOuCancelamento = 3
        ConfirmadoAlteracaoVencimento = 4
        ConfirmadoCancelamento = 5
        RegistroOnLineRealizado = 6
        RegistroOnLineFalhaConexao = 7
        RegistroOnLineRecusadoExcluido = 8
        RegistroOnLinePendente = 9
        PendenteAlteracaoValor = 10
        ConfirmadoAlteracaoValor = 11
        PendenteQRCode = 12
    End Enum

    Public Enum Operacao
        AlteracaoDeVencimento = 0
        Cancelamento = 1
        EnvioReenvio = 2
        ReenvioDescontoCondicional = 3
        CancelamentoDebitoAutomaticoItau = 4
        CancelamentoDebitoAutomatico = 5
        AlteracaoDeVencimentoEValor = 6
        AlteracaoDeValor = 7
        ConcederAbatimento = 8
        CancelarAbatimento = 9
        AlterarControleParticipante = 10
        AlterarNumeroControle = 11
        AlteracaoJurosPercentual = 12
        DispensarJuros = 13
        Protestar = 14
    End Enum

    ''' <summary>
    ''' No explicit values: Remessa is 0 and Retorno is 1.
    ''' </summary>
    Public Enum AcaoBoleto
        Remessa
        Retorno
    End Enum

    Public Enum StatusParcelaBoleto
        Normal = 0
        Excluida = 1
        Recebida = 2
        NaoEncontrada = 3
    End Enum

    ''' <summary>
    ''' Titulo shares 0 with Venda and Baixa_AR shares 1 with Proposta, so a stored value cannot
    ''' tell the paired names apart, and Enum.ToString on such a value returns one of them without a
    ''' guaranteed choice.
    ''' </summary>
    Public Enum TipoBoleto
        Venda = 0
        Proposta = 1
        Titulo = Venda
        Baixa_AR = Proposta
    End Enum

    Public Enum TipoAgrupamento
        Normal = 0
        Agrupado = 1
    End Enum

    ''' <summary>
    ''' Reasons run from 0 to 27 without gaps; a new reason takes 28.
    ''' </summary>
    Public Enum OcorrenciaExclusaoBoleto
        EmitidoParaBanco = 0
        RecebimentoEletronico = 1
        AssistenteRecebimento = 2
        ManutencaoDeVenda = 3
        BoletoExcluido = 4
        VendaExcluida = 5
        RecebimentoDeParcelas = 6
        LancamentoDeCustas = 7
        DescontoDeImposto = 8
        AcertoFinal = 9
        BoletoExpirado = 10
        ExcluidoPelaAlteracaoDeVencimento = 11
        ExcluidoPelaConfirmacaoDeCancelamentoNoArquivoDeRetorno = 12
        ExcluidoPelaAlteracaoDeNossoNumero = 13
        PropostaVendidaComBoletoValido = 14
        ExcluidoPeloLancamentoDeDescontoCondicional = 15
        CessaoDeDireito = 16
        ParcelaExcluidaEmContasReceber = 17
        CorrigirVendasQuitadas = 18
        AntecipacaoDeRecebiveis = 19
        ExclusaoDeCustas = 20
        ExclusaoEmConsultaBoletos = 21
        ExcluidoPeloPedidoDeCancelamento = 22
        ExclusaoEmCancelamentoDePropostaAPI = 23
        ExcluidoPelaGeracaoDeBoletoAPI = 24
        ExcluidoPelaAlteracaoDeValor = 25
        ExcluidoPelaAPIExclusaoDeBoletos = 26
        DesvincularSelecao = 27
    End Enum

    ''' <summary>
    ''' Numbered independently of OcorrenciaExclusaoBoleto, so the same number means different
    ''' things in each: 3 is ProUAU here but ManutencaoDeVenda there.
    ''' </summary>
    Public Enum EnumOrigemExclusaoBoleto
        ConsultaDeBoletos = 0
        ServicoExpiraBoletoUAUApi = 1
        ParcelasTemp = 2
        ProUAU = 3
        GeracaoRemessaCobranca = 4
        GerBoleto = 5
        ConsultaParcelasDaVenda = 6
    End Enum

    Public Enum AcaoValorAcrescimo
        AcrescimoParcela = 0
        GerarControleFinanceiro = 1
        NaoReceber = 2
    End Enum
End Class
