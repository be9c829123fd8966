' Request model whose only member is the loginusuarioa_d string property.
Namespace UAUApi.Models.Usuarios
    Public Class ConsultarUsuarioPorLoginADRequest
        Public Property loginusuarioa_d As String
    End Class
End Namespace
