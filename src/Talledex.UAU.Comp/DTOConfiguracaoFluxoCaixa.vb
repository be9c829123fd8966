''' <summary>
''' Origens de valores que o fluxo de caixa considera: cada propriedade liga ou desliga uma
''' origem de saída (a pagar, contas pagas, tributos, ...) ou de entrada (a receber, depósitos,
''' contratos de venda, ...) em GerFluxoDeCaixa.
''' </summary>
Public Class DTOConfiguracaoFluxoCaixa
    Public Property APagarIncorrido As Boolean
    Public Property APagarComprometido As Boolean
    Public Property APagarContratado As Boolean
    Public Property ContasPagas As Boolean
    Public Property Tributos As Boolean
    Public Property ControleFinanceiroSaida As Boolean
    Public Property TransferenciaBancariaDebito As Boolean
    Public Property Distrato As Boolean
    Public Property ComissaoPgto As Boolean
    Public Property ContasETributos As Boolean
    Public Property RepasseAluguel As Boolean
    Public Property Securitizacao As Boolean
    Public Property RequisicaoCompra As Boolean
    Public Property PlanejamentoDespesa As Boolean
    Public Property AReceberConsolidado As Boolean
    Public Property ReceberADepositar As Boolean
    Public Property ReceberDepositado As Boolean
    Public Property ContratoVenda As Boolean
    Public Property ControleFinanceiroEntrada As Boolean
    Public Property TransferenciaBancariaReceita As Boolean
    Public Property PlanejamentoReceita As Boolean
End Class
