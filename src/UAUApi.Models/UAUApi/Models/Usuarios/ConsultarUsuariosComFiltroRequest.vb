' Request model with three string filters and an Integer status that reads as 0 when omitted.
Namespace UAUApi.Models.Usuarios
    Public Class ConsultarUsuariosComFiltroRequest
        Public Property login As String
        Public Property nome As String
        Public Property grupo As String
        Public Property status As Integer
    End Class
End Namespace
