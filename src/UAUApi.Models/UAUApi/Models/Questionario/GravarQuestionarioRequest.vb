' Request object wrapping a QuestionarioPadrao with a flag for whether the answer is a new one.
Namespace UAUApi.Models.Questionario
Public Class GravarQuestionarioRequest
    Public Property quest As QuestionarioPadrao
    Public Property ehnova_resposta As Boolean
End Class
End Namespace
