' Request model holding two strings, usuario and usuarioLogado, with no logic.
Namespace UAUApi.Models.Usuarios
    Public Class RetornaUsuarioRequest
        Public Property usuario As String

        Public Property usuarioLogado As String

    End Class

End Namespace
