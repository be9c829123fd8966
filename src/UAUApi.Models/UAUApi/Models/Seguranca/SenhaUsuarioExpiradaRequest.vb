' Carries only the user whose password expiry is to be checked.
Namespace UAUApi.Models.Seguranca
    Public Class SenhaUsuarioExpiradaRequest
        Public Property usuario As String
    End Class
End Namespace
