' An Id and name pair for a payment flow, nested inside FormaPagamento.
Namespace DTOs.Cartao
    Public Class FluxoPagamento
        Public Property Id As Integer
        Public Property Nome As String
    End Class
End Namespace
