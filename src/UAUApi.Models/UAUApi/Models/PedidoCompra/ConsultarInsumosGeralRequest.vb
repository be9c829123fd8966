' Holds two text filters, descricao_insumo and codigo_categoria, both Nothing by default.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultarInsumosGeralRequest
        Public Property descricao_insumo As String
        Public Property codigo_categoria As String
    End Class
End Namespace
