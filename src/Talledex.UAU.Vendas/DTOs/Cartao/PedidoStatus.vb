' Pairs a numeric order status Id with its name; no logic.
Imports Talledex.UAU.Vendas.DTOs.Cartao

Namespace DTOs.Cartao
    Public Class PedidoStatus
        Public Property Id As Integer
        Public Property Nome As String
    End Class
End Namespace
