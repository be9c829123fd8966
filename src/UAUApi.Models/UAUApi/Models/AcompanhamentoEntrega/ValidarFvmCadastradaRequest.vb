' Carries a Short empresa with string obra and origem fields.
Namespace UAUApi.Models.AcompanhamentoEntrega

Public Class ValidarFvmCadastradaRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property origem As String


End Class

End Namespace
