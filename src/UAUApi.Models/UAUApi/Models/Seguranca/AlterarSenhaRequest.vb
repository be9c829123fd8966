' Request data pairing a user with a password value and an encrypted form of it.
Namespace UAUApi.Models.Seguranca
Public Class AlterarSenhaRequest
    Public Property usuario As String
    Public Property senha As String
    Public Property senha_criptografada As String
End Class
End Namespace
