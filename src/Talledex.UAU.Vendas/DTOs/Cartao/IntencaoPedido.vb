' Pairs a date kept as a string with an order of type Pedido.
Namespace DTOs.Cartao
    Public Class IntencaoPedido
        Public Property Data As String
        Public Property Pedido As Pedido
    End Class
End Namespace
