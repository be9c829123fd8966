' Request body with a workflow link number and a workflow number for a due-date query.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarDataPrevistaDeTerminoAtendimentoRequest
    Public Property numerovinculo_workflow As Integer
    Public Property numero_workflow As Integer
End Class
End Namespace
