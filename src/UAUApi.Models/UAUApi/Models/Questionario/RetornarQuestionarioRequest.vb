' Request object naming a questionnaire by identifier and form number.
Namespace UAUApi.Models.Questionario
Public Class RetornarQuestionarioRequest
    Public Property Identificador As String
    ''' <summary>
    ''' Int32 here, unlike the Int16 form numbers used by the other questionnaire requests.
    ''' </summary>
    Public Property NumeroFormulario As Int32
End Class
End Namespace
