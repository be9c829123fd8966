' Holds only a filtro string, which is Nothing unless a caller assigns it.
Namespace UAUApi.Models.PedidoCompra
    Public Class BuscarCategoriaDeInsumosRequest
        Public Property filtro As String
    End Class
End Namespace
