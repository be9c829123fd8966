' Request body that carries an atendimento type, as text, to query categories.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarCategoriaAtendimentoWebRequest
    Public Property tipo_atend As String

End Class
End Namespace
