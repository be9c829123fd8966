' Request model holding one usuario string and no other members.
Namespace UAUApi.Models.Usuarios
    Public Class StatusUsuarioRequest

        Public Property usuario As String

    End Class
End Namespace
