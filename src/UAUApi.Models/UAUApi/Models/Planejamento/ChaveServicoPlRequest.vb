' Carries the key fields that identify one planning service entry, with the date kept as text.
Namespace UAUApi.Models.Planejamento
Public Class ChaveServicoPlRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property produto As Integer
    Public Property contrato As Integer
    Public Property item As String
    Public Property servico As String
    Public Property data As String
End Class
End Namespace
