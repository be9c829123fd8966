' Describes one sale item by integer code, with Double quantity and price.
Namespace UAUApi.Models.ProdutoServico
Public Class ItemVenda
    Public Property codigo As Integer
    Public Property quantidade As Double
    Public Property preco As Double
End Class
End Namespace
