' Request payload holding empresa and produto strings, both Nothing unless set.
Namespace UAUApi.Models.TicketAutorizacao
Public Class BuscaCamposPersonRequest
    Public Property empresa As String
    Public Property produto As String
End Class
End Namespace
