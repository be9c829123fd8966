' Records one entry with numbers, a price, a timestamp and a user, plus an optional link to a full
' OrdemCompra.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class HistoricoProcesso
        Public Property Codigo As Integer
        Public Property NumeroOrdemCompra As Integer
        Public Property NumeroParcela As Short
        Public Property Preco As Double
        Public Property DataAtividade As DateTime
        Public Property Usuario As String
        Public Property OrdemCompra As OrdemCompra
    End Class
End Namespace
