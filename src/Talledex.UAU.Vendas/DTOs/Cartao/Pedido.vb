' Holds an order: reference, note, date and time as strings, total, open, paid and in-payment
' amounts as Doubles each beside a formatted string, status, the person, products, invoice text,
' linked sale intents and allowed payment methods.
Namespace DTOs.Cartao
    Public Class Pedido

        Public Property Id As Integer
        Public Property Referencia As String
        Public Property Obs As String
        Public Property Data As String
        Public Property Hora As String
        Public Property Valor As Double
        Public Property ValorFormat As String
        Public Property ValorAberto As Double
        Public Property ValorAbertoFormat As String
        Public Property ValorOriginalPago As Double
        Public Property ValorOriginalPagoFormat As String
        Public Property ValorOriginalEmPagamento As Double
        Public Property ValorOriginalEmPagamentoFormat As String
        Public Property Tipo As String
        Public Property Quantidade As Integer
        Public Property QuantidadeTransacoes As Integer
        Public Property PedidoStatus As PedidoStatus
        Public Property Pessoa As Pessoa
        ''' <summary>
        ''' The array properties here default to Nothing until assigned, so check them before
        ''' iterating.
        ''' </summary>
        Public Property Produtos As Produtos()
        Public Property NotaFiscal As String
        Public Property IntencoesVenda As IntencaoVendaPedido()
        Public Property PedidoFormasPagamento As PedidoFormasPagamento()

    End Class

End Namespace
