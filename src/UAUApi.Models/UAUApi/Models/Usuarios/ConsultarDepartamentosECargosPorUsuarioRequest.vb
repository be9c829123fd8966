' Request model holding one usuario string, with no logic or validation.
Namespace UAUApi.Models.Usuarios
    Public Class ConsultarDepartamentosECargosPorUsuarioRequest

        Public Property usuario As String

    End Class
End Namespace
