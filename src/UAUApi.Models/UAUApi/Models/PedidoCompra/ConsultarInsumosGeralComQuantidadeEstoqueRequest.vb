' Repeats the two ConsultarInsumosGeralRequest filter strings and adds a Short codigo_empresa plus
' codigo_obra.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultarInsumosGeralComQuantidadeEstoqueRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property descricao_insumo As String
        Public Property codigo_categoria As String
    End Class
End Namespace
