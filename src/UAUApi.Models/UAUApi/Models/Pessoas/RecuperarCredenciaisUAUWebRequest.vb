' Credential-recovery input identified by Login and Email strings.
Namespace UAUApi.Models.Pessoas
Public Class RecuperarCredenciaisUAUWebRequest

    Public Property Login As String

    Public Property Email As String

End Class
End Namespace
