' Request model carrying one string, email_prospect.
Namespace UAUApi.Models.Prospect
Public Class ValidaEmailProspectRequest
    Public Property email_prospect As String
End Class
End Namespace
