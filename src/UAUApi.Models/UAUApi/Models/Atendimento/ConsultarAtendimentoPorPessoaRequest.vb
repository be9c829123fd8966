' Request body that carries a person code to query that person's atendimentos.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarAtendimentoPorPessoaRequest
    Public Property codigo_pessoa As Integer

End Class
End Namespace
