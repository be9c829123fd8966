' Selects one item of a servico in a contract measurement; contrato and medicao are strings here.
Namespace UAUApi.Models.Medicao
Public Class ConsultarAcompanhamentoPorItemMedicaoRequest
  Public Property empresa As Integer
  Public Property contrato As String
  Public Property medicao As String
  Public Property servico As String
  Public Property item As Integer
End Class
End Namespace
