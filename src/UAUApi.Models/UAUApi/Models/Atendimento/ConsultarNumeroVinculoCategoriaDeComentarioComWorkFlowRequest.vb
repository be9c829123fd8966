' Request body that carries a category code, as text, to query its workflow link number.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlowRequest
    Public Property codigo_categoria As String
End Class
End Namespace
