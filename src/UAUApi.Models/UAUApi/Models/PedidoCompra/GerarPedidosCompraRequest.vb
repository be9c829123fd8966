' Carries a list of PedidoCompraMob orders to be generated in one request.
Namespace UAUApi.Models.PedidoCompra
Public Class GerarPedidosCompraRequest
    Public Property Items As List(Of PedidoCompraMob)
End Class
End Namespace
