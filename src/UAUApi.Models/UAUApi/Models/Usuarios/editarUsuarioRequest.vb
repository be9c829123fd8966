' Request model with Login, Nome, Grupo and Email strings, an Integer Pessoa, and Boolean Status
' and UsarSeguranca flags that default to False.
Namespace UAUApi.Models.Usuarios
    Public Class editarUsuarioRequest
        Public Property Login As String
        Public Property Nome As String
        Public Property Grupo As String
        Public Property Pessoa As Integer
        Public Property Email As String
        Public Property Status As Boolean
        Public Property UsarSeguranca As Boolean
    End Class
End Namespace
