' Request model holding one usuario string, with no validation.
Namespace UAUApi.Models.Usuarios
    Public Class ConsultarEmpresasObrasDoUsuarioRequest
        Public Property usuario As String
    End Class
End Namespace
