' Request model holding one login_usuario string and nothing else.
Namespace UAUApi.Models.Usuarios
    Public Class AlterarDtHrLoginUsrRequest
        Public Property login_usuario As String
    End Class
End Namespace
