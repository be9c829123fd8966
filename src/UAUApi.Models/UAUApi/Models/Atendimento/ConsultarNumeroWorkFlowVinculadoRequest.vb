' Request body with a workflow link number plus the company and site that scope the query.
Namespace UAUApi.Models.Atendimento
Public Class ConsultarNumeroWorkFlowVinculadoRequest
    Public Property numerovinculo_workflow As Integer
    Public Property empresa As Short
    Public Property obra As String
End Class
End Namespace
