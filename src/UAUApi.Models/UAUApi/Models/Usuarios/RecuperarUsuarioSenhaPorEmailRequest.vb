' Request model holding one email string and no other members.
Namespace UAUApi.Models.Usuarios
    Public Class RecuperarUsuarioSenhaPorEmailRequest
        Public Property email As String
    End Class
End Namespace
