' A payment method with a string Id, name and Modalidade, plus its nested FluxoPagamento;
' IntencaoVendaPedido refers to it.
Namespace DTOs.Cartao
    Public Class FormaPagamento
        Public Property Id As String
        Public Property Nome As String
        Public Property Modalidade As String
        Public Property FluxoPagamento As FluxoPagamento
    End Class
End Namespace
