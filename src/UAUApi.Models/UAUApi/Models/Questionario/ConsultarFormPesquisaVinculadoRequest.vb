' Request object with the same screen name and questionnaire identifier as the other form lookups,
' plus a text field for the linked record.
Namespace UAUApi.Models.Questionario
Public Class ConsultarFormPesquisaVinculadoRequest
    Public Property nometela_questionario As String
    Public Property identificador_questionario As String
    ''' <summary>
    ''' Plain text like the other two fields; nothing here checks its format or whether it is empty.
    ''' </summary>
    Public Property vinculo_registro As String
End Class
End Namespace
