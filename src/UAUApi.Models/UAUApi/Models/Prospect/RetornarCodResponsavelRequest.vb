' Request with a single field, a login string, used to look up a code.
Namespace UAUApi.Models.Prospect
Public Class RetornarCodResponsavelRequest
    Public Property login As String
End Class
End Namespace
