' Request payload holding one empresa string and no further logic.
Namespace UAUApi.Models.TicketAutorizacao
Public Class BuscaCamposGeraisRequest
    Public Property empresa As String
End Class
End Namespace
