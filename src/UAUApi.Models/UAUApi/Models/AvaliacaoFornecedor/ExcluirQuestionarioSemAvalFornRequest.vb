' Carries only a supplier's integer code for a questionnaire deletion request.
Namespace UAUApi.Models.AvaliacaoFornecedor
Public Class ExcluirQuestionarioSemAvalFornRequest
    Public Property fornecedor As Integer
End Class
End Namespace
