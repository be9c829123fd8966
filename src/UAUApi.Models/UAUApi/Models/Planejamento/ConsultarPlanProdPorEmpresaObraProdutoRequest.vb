' Holds empresa as a Short, with obra and produto. There is no contrato or item.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarPlanProdPorEmpresaObraProdutoRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property produto As Integer

End Class
End Namespace
