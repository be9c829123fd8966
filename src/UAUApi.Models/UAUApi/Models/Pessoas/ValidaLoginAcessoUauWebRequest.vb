' Input pairing a login with a codigo_pessoa string for validation.
Namespace UAUApi.Models.Pessoas
Public Class ValidaLoginAcessoUauWebRequest


    Public Property login As String
    Public Property codigo_pessoa As String

End Class
End Namespace
