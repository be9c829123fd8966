' Groups four keys: a Short codigo_empresa and three string codes, each string Nothing until set.
Namespace UAUApi.Models.PedidoCompra
    Public Class CalcularQuantidadeEstoqueInsumoGeralRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property codigo_insumo As String
        Public Property codigo_unidade As String
    End Class
End Namespace
