' Request object describing which questionnaire to look up: a form number, a description, the key,
' constant and company values that tie comments to a record, and a flag.
Namespace UAUApi.Models.Questionario
Public Class ConsultarQuestionarioRequest
    ''' <summary>
    ''' Int16 limits the form number to -32768 through 32767, the same type used by the delete and
    ''' remove requests.
    ''' </summary>
    Public Property num_form As Int16
    Public Property descricao_quest As String
    Public Property chave_coment As String
    Public Property constante_coment As String
    Public Property empresa_coment As Integer
    ''' <summary>
    ''' Left at False when the sender omits it, since Boolean properties default to False.
    ''' </summary>
    Public Property preencheform_para_pesquisa As Boolean
End Class
End Namespace
