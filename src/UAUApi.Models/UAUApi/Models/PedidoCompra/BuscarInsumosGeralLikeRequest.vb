' Holds three strings for one lookup, each Nothing until the caller sets it.
Namespace UAUApi.Models.PedidoCompra
    Public Class BuscarInsumosGeralLikeRequest
        Public Property byttipo_consulta As String
        Public Property insumo As String
        Public Property campos_ret As String
    End Class
End Namespace
