' Carries only the login of the user whose works and companies are wanted.
Namespace UAUApi.Models.Seguranca
    Public Class ConsultarObrasEmpresasPorUsuarioRequest
        Public Property login_usuario As String
    End Class
End Namespace
