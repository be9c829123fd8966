' Holds a prospect number and e-mail for a duplicate-address check.
Namespace UAUApi.Models.Prospect
Public Class ValidarEmailDuplicadoProspectRequest
    Public Property num_ppt As Integer
    Public Property email_ppt As String
End Class
End Namespace
