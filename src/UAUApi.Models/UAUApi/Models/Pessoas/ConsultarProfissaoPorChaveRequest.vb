' Carries one integer key with no validation, so an omitted key reads as 0.
Namespace UAUApi.Models.Pessoas
    Public Class ConsultarProfissaoPorChaveRequest
        Public Property codigo_profissao As Integer
    End Class
End Namespace
