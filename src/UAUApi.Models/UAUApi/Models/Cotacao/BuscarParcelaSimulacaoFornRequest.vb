' Plain data holder of four Integer properties, with no defaults and no validation.
Namespace UAUApi.Models.Cotacao
    Public Class BuscarParcelaSimulacaoFornRequest
        Property cotacao As Integer
        Property empresa As Integer
        Property fornecedor As Integer
        Property simulacao As Integer
    End Class
End Namespace
