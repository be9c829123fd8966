' Request model that wraps one Usuario instance in its usr property.
Namespace UAUApi.Models.Usuarios
    Public Class CopiarPerfilDeOutroUsuarioRequest
        Public Property usr As Usuario
    End Class
End Namespace
