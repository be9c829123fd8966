' Carries the full key down to insumo for a planning total lookup, mixing integer and text codes.
Namespace UAUApi.Models.Planejamento
Public Class ConsultarTotalPlanejamentoPorChaveRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property produto As Integer
    Public Property contrato As Integer
    Public Property item As String
    Public Property servico As String
    Public Property insumo As String
End Class
End Namespace
