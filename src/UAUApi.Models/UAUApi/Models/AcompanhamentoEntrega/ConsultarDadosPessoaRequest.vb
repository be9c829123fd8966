' Carries one string field, criterio, as the only request input.
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class ConsultarDadosPessoaRequest
    Public Property criterio As String
End Class
End Namespace
