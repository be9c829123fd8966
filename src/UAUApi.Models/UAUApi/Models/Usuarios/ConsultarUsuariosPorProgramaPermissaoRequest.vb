' Request model pairing string programa and obra with Integer acesso and empresa, each Integer
' defaulting to 0.
Namespace UAUApi.Models.Usuarios
    Public Class ConsultarUsuariosPorProgramaPermissaoRequest
        Public Property programa As String
        Public Property acesso As Integer
        Public Property obra As String
        Public Property empresa As Integer
    End Class
End Namespace
