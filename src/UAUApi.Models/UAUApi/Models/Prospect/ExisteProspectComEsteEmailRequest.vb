' Pairs a prospect number with an e-mail for an existence check.
Namespace UAUApi.Models.Prospect
Public Class ExisteProspectComEsteEmailRequest
    Public Property num_ppt As Integer
    Public Property email_ppt As String
End Class
End Namespace
