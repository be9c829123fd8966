' Request model holding one login string, with no defaults or validation.
Namespace UAUApi.Models.Usuarios
    Public Class ConsultarEmailRootRequest
        Public Property login As String
    End Class
End Namespace
