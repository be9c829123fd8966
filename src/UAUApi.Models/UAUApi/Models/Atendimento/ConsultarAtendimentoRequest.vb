' Request body that carries a single atendimento code for a query.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarAtendimentoRequest
    Public Property codigo_atendimento As Integer
End Class
End Namespace
