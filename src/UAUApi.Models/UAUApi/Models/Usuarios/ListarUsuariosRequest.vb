' Request model with usuario and searchText strings plus Integer Page and pageSize, both 0 by
' default.
Namespace UAUApi.Models.Usuarios
    Public Class ListarUsuariosRequest
        Public Property usuario As String

        Public Property searchText As String

        Public Property Page As Integer

        Public Property pageSize As Integer

    End Class
End Namespace
