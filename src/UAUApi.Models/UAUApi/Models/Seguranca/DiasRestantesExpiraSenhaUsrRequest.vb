' Carries only the user whose remaining days before password expiry are wanted.
Namespace UAUApi.Models.Seguranca
    Public Class DiasRestantesExpiraSenhaUsrRequest
        Public Property usuario As String
    End Class
End Namespace
