' One constante and empresa, with tipo_comentario nullable so it can be left unset.
Namespace UAUApi.Models.Anexo
    Public Class ConsultarComentariosRequest
        Public Property constante As String
        Public Property empresa As String
        Public Property tipo_comentario As Integer?
    End Class
End Namespace
