' Wraps one page of ServicoPedidoDTO items with the page number and page count.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
    Public Class ServicosPaginadosDTO
        Public Property Lista As List(Of ServicoPedidoDTO)
        Public Property Page As Integer
        Public Property TotalPage As Integer
    End Class
End Namespace
