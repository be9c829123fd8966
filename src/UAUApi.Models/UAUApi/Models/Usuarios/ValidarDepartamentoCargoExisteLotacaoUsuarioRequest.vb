' Request model holding usuario, departamento and cargo strings, each Nothing until assigned.
Namespace UAUApi.Models.Usuarios
    Public Class ValidarDepartamentoCargoExisteLotacaoUsuarioRequest
        Public Property usuario As String
        Public Property departamento As String
        Public Property cargo As String
    End Class
End Namespace
