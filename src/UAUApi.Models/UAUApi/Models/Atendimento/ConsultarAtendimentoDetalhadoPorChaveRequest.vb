' Request body that carries one atendimento code for a detailed query.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarAtendimentoDetalhadoPorChaveRequest
    Public Property codigo_atendimento As Integer
End Class
End Namespace
