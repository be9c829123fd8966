' Request payload with empresa and produto strings, the same shape as BuscaCamposPersonRequest.
Namespace UAUApi.Models.TicketAutorizacao
Public Class BuscaObraRequest
    Public Property empresa As String
    Public Property produto As String
End Class
End Namespace
