' Wraps one page of InsumoDTO items with the page number and page count.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
    Public Class insumosPaginadosDTO
        Public Property Lista As List(Of InsumoDTO)
        Public Property Page As Integer
        Public Property TotalPage As Integer
    End Class
End Namespace
