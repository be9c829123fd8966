' Plain request object carrying a screen name and a questionnaire identifier, both as unchecked
' text.
Namespace UAUApi.Models.Questionario
Public Class ConsultarFormularioPesquisaRequest
    Public Property nometela_questionario As String
    Public Property identificador_questionario As String
End Class
End Namespace
