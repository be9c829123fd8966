' Two constant strings and empresa, plus a nullable tipo_comentario that callers may leave unset.
Namespace UAUApi.Models.Anexo
    Public Class ConsultarComentariosArquivosRequest
        Public Property constComentario As String
        Public Property constArquivo As String
        Public Property empresa As String
        Public Property tipo_comentario As Integer?
    End Class
End Namespace
