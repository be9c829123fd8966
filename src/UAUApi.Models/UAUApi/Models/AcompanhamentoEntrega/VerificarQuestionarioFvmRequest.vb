' Carries a single string identificador as the only request input.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class VerificarQuestionarioFvmRequest
    Public Property identificador As String
End Class
End Namespace
