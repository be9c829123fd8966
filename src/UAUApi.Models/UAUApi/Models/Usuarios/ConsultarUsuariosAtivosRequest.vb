' Request model holding one login_usuario string and no other state.
Namespace UAUApi.Models.Usuarios
    Public Class ConsultarUsuariosAtivosRequest
        Public Property login_usuario As String
    End Class
End Namespace
