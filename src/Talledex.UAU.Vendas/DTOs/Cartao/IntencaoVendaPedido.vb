' Carries one sale intent: Id and token, date and time as strings, monetary amounts each paired
' with a preformatted string, installment count, payment URL, and nested payment method, status,
' order, products and external payments. Products and external payments are arrays that stay
' Nothing until assigned.
Namespace DTOs.Cartao
    Public Class IntencaoVendaPedido
        Public Property Id As Integer
        Public Property Token As String
        Public Property Data As String
        Public Property Hora As String
        Public Property Quantidade As Integer
        ''' <summary>
        ''' Each Double amount has a String twin, and nothing here links them, so changing
        ''' ValorFinal leaves ValorFinalFormat showing the old text.
        ''' </summary>
        Public Property ValorOriginal As Double
        Public Property ValorOriginalFormat As String
        Public Property ValorAcrescimo As Double
        Public Property ValorAcrescimoFormat As String
        Public Property ValorDesconto As Double
        Public Property ValorDescontoFormat As String
        Public Property ValorFinal As Double
        Public Property ValorFinalFormat As String
        Public Property Gate2allToken As String
        Public Property QuantidadeParcelas As Integer
        Public Property UrlPagamento As String
        Public Property FormaPagamento As FormaPagamento
        Public Property IntencaoVendaStatus As IntencaoVendaStatus
        Public Property Pedido As PedidoIntencaoVenda
        Public Property Cliente As String
        Public Property Produtos As Produtos()
        Public Property PagamentosExternos As PagamentoExternoPedido()

    End Class
End Namespace
