' Request that pairs an Integer num_oco with a descricao string.
Namespace UAUApi.Models.DiarioObra
Public Class AtualizarOcorrenciaObraRequest
    Public Property num_oco() As Integer
    Public Property descricao() As String
End Class
End Namespace
