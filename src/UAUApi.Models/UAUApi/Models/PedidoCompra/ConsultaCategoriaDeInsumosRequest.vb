' Pairs a filtro string with a Short opcaode_busca, which defaults to 0 when not given.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultaCategoriaDeInsumosRequest
        Public Property filtro As String
        Public Property opcaode_busca As Short
    End Class
End Namespace
