' Request that carries only a descricao string, which is Nothing when omitted.
Namespace UAUApi.Models.DiarioObra
Public Class GravarOcorrenciaObraRequest
    Public Property descricao() As String
End Class
End Namespace
