' Holds the input for one request as plain read-write properties, grouping identifiers, flags and
' free-text fields around a single nested QuestionarioPadrao object.
Namespace UAUApi.Models.Questionario
''' <summary>
''' No field is validated; omitted Integers read 0, Booleans False, and strings and questionario
''' Nothing.
''' </summary>
Public Class GravarQuestionarioAPPRequest
    Public Property usuario As String
    Public Property empresa As Integer
    Public Property obra As String
    Public Property ehnova_resposta As Boolean
    Public Property status As Integer
    Public Property Num_ContServ As Integer
    Public Property CodServico_ContServ As String
    Public Property anexo As String
    Public Property Contrato_aec As Integer
    Public Property Cod_aec As Integer
    ''' <summary>
    ''' This is the only member typed as another model class, so the shape of the questionnaire's
    ''' content comes from QuestionarioPadrao.
    ''' </summary>
    Public Property questionario As QuestionarioPadrao
    Public Property possui_estrutura As Boolean
    Public Property produto As Integer
    Public Property personalizacao As Integer
    ''' <summary>
    ''' This is held as text rather than Integer, so leading zeros and non-numeric values pass
    ''' through unchanged.
    ''' </summary>
    Public Property sequencia As String
    Public Property anotacao As String
End Class
End Namespace
