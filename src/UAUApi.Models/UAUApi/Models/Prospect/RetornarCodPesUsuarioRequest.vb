' Carries a login whose person code is to be returned.
Namespace UAUApi.Models.Prospect
Public Class RetornarCodPesUsuarioRequest
    Public Property login As String
End Class
End Namespace
