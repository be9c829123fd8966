' Five-part key. Because empresa is a Short, values above 32767 cannot be assigned to it.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarPlanProdPorChaveRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property produto As Integer
    Public Property contrato As Integer
    Public Property item As String
End Class
End Namespace
