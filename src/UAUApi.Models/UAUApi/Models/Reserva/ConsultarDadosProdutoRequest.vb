' Request for product data, carrying only the product code.
Namespace UAUApi.Models.Reserva
Public Class ConsultarDadosProdutoRequest
    Public Property cod_produto As Integer
End Class
End Namespace
