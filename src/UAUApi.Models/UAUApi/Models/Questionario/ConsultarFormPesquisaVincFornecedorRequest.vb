' Plain request object holding a screen name and a questionnaire identifier as text, with no logic
' of its own.
Namespace UAUApi.Models.Questionario
Public Class ConsultarFormPesquisaVincFornecedorRequest
    Public Property nometela_questionario As String
    Public Property identificador_questionario As String
End Class
End Namespace
