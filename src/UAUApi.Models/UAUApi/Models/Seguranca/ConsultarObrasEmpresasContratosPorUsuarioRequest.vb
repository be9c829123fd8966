' Request carrying only the login of the user whose obras, empresas and contratos are looked up.
Namespace UAUApi.Models.Seguranca
Public Class ConsultarObrasEmpresasContratosPorUsuarioRequest
    Public Property login_usuario As String
End Class
End Namespace
