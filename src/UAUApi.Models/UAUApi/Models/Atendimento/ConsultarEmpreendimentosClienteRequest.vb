' Request body that carries a person code to query that client's developments.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarEmpreendimentosClienteRequest
    Public Property cod_pessoa As Integer
End Class
End Namespace
