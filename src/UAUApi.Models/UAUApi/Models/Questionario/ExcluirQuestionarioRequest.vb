' Request object naming a form by number and the record it belongs to through key, constant and
' company values.
Namespace UAUApi.Models.Questionario
Public Class ExcluirQuestionarioRequest
    Public Property num_form As Int16
    Public Property chave_coment As String
    Public Property constante_coment As String
    Public Property empresa_coment As Integer
End Class
End Namespace
