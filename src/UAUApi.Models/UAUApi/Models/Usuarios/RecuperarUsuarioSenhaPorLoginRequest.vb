' Request model holding one login string and no other members.
Namespace UAUApi.Models.Usuarios
    Public Class RecuperarUsuarioSenhaPorLoginRequest
        Public Property login As String
    End Class
End Namespace
