' Request payload holding only an empresa string, like BuscaCamposGeraisRequest.
Namespace UAUApi.Models.TicketAutorizacao
Public Class BuscaProdutosRequest
    Public Property empresa As String
End Class
End Namespace
