' Request data carrying a single condition string, which is passed on without any validation here.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarPessoasPorCondicaoRequest

    Public Property condicaoConsultarPessoa As String

End Class
End Namespace
