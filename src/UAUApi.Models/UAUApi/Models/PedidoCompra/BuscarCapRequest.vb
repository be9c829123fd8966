' Wraps a single filtro text value, which is Nothing until a caller sets it.
Namespace UAUApi.Models.PedidoCompra
    Public Class BuscarCapRequest
        Public Property filtro As String
    End Class
End Namespace
