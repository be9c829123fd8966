Imports System.Runtime.InteropServices
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace DTOs.Cobrancas

    ''' <summary>
    ''' ComClass makes the compiler generate the COM class interface from the public members, and
    ''' ClassInterfaceType.None stops the runtime from adding a second one. Renaming, removing or
    ''' reordering public members changes what existing COM callers bind to.
    ''' </summary>
    <ComClass()>
    Public Class DTORetornoCobDigital
        Implements IDTOConsultaCobBoletoDigital

        ''' <summary>
        ''' Código identificador da operacao
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property boletoId As String Implements IDTOConsultaCobBoletoDigital.boletoId

        ''' <summary>
        ''' Chave primária da tabela de registros
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property upload_id As Integer Implements IDTOConsultaCobBoletoDigital.upload_id

        ''' <summary>
        ''' Código de barras
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property codigo_de_barras As String Implements IDTOConsultaCobBoletoDigital.codigo_de_barras

        ''' <summary>
        ''' C (Cooperado), A (Agência) ou E (Eletrônica/Internet)
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property tipo_de_captura As String Implements IDTOConsultaCobBoletoDigital.tipo_de_captura

        ''' <summary>
        ''' Agência que realizou o recebimento
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property agencia_remetente As String Implements IDTOConsultaCobBoletoDigital.agencia_remetente

        ''' <summary>
        ''' Data de recebimento pela cooperativa. O formato é “yyyy-MM-dd”.
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property data_de_movimentacao As Date Implements IDTOConsultaCobBoletoDigital.data_de_movimentacao

        ''' <summary>
        ''' Código da central prcessadora de recebimentos, sendo 2 no caso da Sicoob
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property centro_processador As String Implements IDTOConsultaCobBoletoDigital.centro_processador

        ''' <summary>
        ''' Valor líquido creditado ao beneficiário
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property valor_liquido As Double? Implements IDTOConsultaCobBoletoDigital.valor_liquido

        ''' <summary>
        ''' ISPB da instituição que recebeu o pagamento
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property ispb_instituicao_recebedora As String Implements IDTOConsultaCobBoletoDigital.ispb_instituicao_recebedora

        ''' <summary>
        ''' ISPB da instituição que recebeu o pagamento
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property ispb_instituicao_favorecida As String Implements IDTOConsultaCobBoletoDigital.ispb_instituicao_favorecida

        ''' <summary>
        ''' Tipo de documento usado na compensação, podendo ser “BOLETO_SIMPLES_CNAB” ou “BOLETO_PIX_CNAB”. A seguinte normalização é aplicada caso o dado venha com “BPD” no valor. Nesta caso, o dado é apresentado como “BOLETO_PIX_CNAB”. Caso contrário, o dado será “BOLETO_SIMPLES_CNAB”.
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property tipo_de_documento As String Implements IDTOConsultaCobBoletoDigital.tipo_de_documento

        ''' <summary>
        ''' Timestamp de quando o título foi processado pela tarefa de captura de movimentos para o webhook
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property criado_em As Date Implements IDTOConsultaCobBoletoDigital.criado_em

        ''' <summary>
        ''' Timestamp de quando o título foi processo para envio ao endpoint de webhook
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property atualizado_em As Date Implements IDTOConsultaCobBoletoDigital.atualizado_em

        ''' <summary>
        ''' Conta bancária, podendo ser “cooperativa” ou “associação”
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property conta_bancaria As String Implements IDTOConsultaCobBoletoDigital.conta_bancaria

        ''' <summary>
        ''' Para exibição se utiliza do padrão de código de barras CNAB 400. Para realtime e alteração se utiliza o agrupamento da agência + carteira + nosso número, concatenado
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property nosso_numero As String Implements IDTOConsultaCobBoletoDigital.nosso_numero

        ''' <summary>
        ''' Campo reservado para utilização de uso da empresa na inserção do título
        ''' </summary>
        ''' <date>06/12/2021</date>
        Public Property uso_da_empresa As String Implements IDTOConsultaCobBoletoDigital.uso_da_empresa

        ''' <summary>
        ''' Implementação do resource 
        ''' </summary>
        ''' <date>20/01/2022</date>
        Public Sub Dispose() Implements IDTOConsultaCobBoletoDigital.Dispose
        End Sub
        Public Property convertDtoLinha As String Implements IDTOConsultaCobBoletoDigital.convertDtoLinha
        Public Property headerArquivo As String Implements IDTOConsultaCobBoletoDigital.headerArquivo
        Public Property traillerArquivo As String Implements IDTOConsultaCobBoletoDigital.traillerArquivo
        ''' <summary>
        ''' Integer fields such as codigoCliente, codigoErro and nossoNumero read as 0 when never
        ''' set, so 0 cannot be told apart from a missing value.
        ''' </summary>
        Public Property codigoCliente As Integer Implements IDTOConsultaCobBoletoDigital.codigoCliente
        Public Property nomeClinete As String Implements IDTOConsultaCobBoletoDigital.nomeClinete
        ''' <summary>
        ''' Date is a value type here, so an unset settlement, reconciliation, creation or update
        ''' date reads as Date.MinValue rather than Nothing. Test for that value before using the
        ''' date.
        ''' </summary>
        Public Property dataPagamentoLiquidacao As Date Implements IDTOConsultaCobBoletoDigital.dataPagamentoLiquidacao
        Public Property codigoOcorrencia As Integer Implements IDTOConsultaCobBoletoDigital.codigoOcorrencia
        Public Property codigoErro As Integer Implements IDTOConsultaCobBoletoDigital.codigoErro
        Public Property agenciaDeposito As String Implements IDTOConsultaCobBoletoDigital.agenciaDeposito
        Public Property numConta As String Implements IDTOConsultaCobBoletoDigital.numConta
        Public Property dac As String Implements IDTOConsultaCobBoletoDigital.dac
        Public Property identificadorBoleto As String Implements IDTOConsultaCobBoletoDigital.identificadorBoleto
        ''' <summary>
        ''' The amounts are nullable so that an absent amount can stay Nothing and be told apart
        ''' from a real zero. Check HasValue before adding them up.
        ''' </summary>
        Public Property valorTitulo As Double? Implements IDTOConsultaCobBoletoDigital.valorTitulo
        Public Property nossoNumero As Integer Implements IDTOConsultaCobBoletoDigital.nossoNumero
        Public Property dataConciliacao As Date Implements IDTOConsultaCobBoletoDigital.dataConciliacao
        Public Property clienteDDA As String Implements IDTOConsultaCobBoletoDigital.clienteDDA
        Public Property qtdCaracterCodigo As Integer Implements IDTOConsultaCobBoletoDigital.qtdCaracterCodigo
        Public Property pixCopiaCola As String Implements IDTOConsultaCobBoletoDigital.pixCopiaCola
        Public Property flagIntermediarioDigital As Boolean Implements IDTOConsultaCobBoletoDigital.flagIntermediarioDigital
        Public Property bancoNumero As Integer Implements IDTOConsultaCobBoletoDigital.bancoNumero
        Public Property valor_pago As Double? Implements IDTOConsultaCobBoletoDigital.valor_pago
        Public Property valorTarifaIntermediario As Double? Implements IDTOConsultaCobBoletoDigital.valorTarifaIntermediario

        ''' <summary>
        ''' Always returns fifteen entries in a fixed order, so any edit to the list changes every
        ''' caller's result.
        ''' </summary>
        Public Function PreencheVetPosAPI(boleto As DTORetornoCobDigital) As String()

            ' A new array is built on every call, so a caller may change the returned entries
            ' without affecting later calls.
            Dim VarReturn() As String = {"001.00", "001.00", "111.06", "254.13", "109.02",
                                         "378.08", "001.00", "001.00", "001.00", "117.10",
                                         "153.13", "063.13", "386.06", "001.00", "2"}


            Return VarReturn

        End Function
        Public Property slipId As String
        Public Property correlationId As String
        Public Property externalId As String

    End Class
End Namespace
