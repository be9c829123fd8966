' Carries only the user to be inactivated after wrong password attempts.
Namespace UAUApi.Models.Seguranca
    Public Class InativarUsuarioPorSenhaErradaRequest
        Public Property usuario As String
    End Class
End Namespace
