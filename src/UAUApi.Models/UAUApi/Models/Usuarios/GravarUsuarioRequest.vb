' Request model holding an AcaoRegistro value in tipo_acao alongside a Usuario in usr.
Namespace UAUApi.Models.Usuarios
    Public Class GravarUsuarioRequest
        Public Property tipo_acao As AcaoRegistro
        Public Property usr As Usuario
    End Class
End Namespace
