' Describes an advance for a contract measurement: num_proc, num_adiantamento, the amount as a
' Double, tipo_distribuicao and a by-item contract flag.
Namespace UAUApi.Models.Medicao
Public Class InserirAdiantamentoMedicaoRequest
  Public Property codigo_empresa As Short
  Public Property codigo_obra As String
  Public Property codigo_contrato As Integer
  Public Property codigo_medicao As Short
  Public Property num_proc As Integer
  Public Property num_adiantamento As Integer
  Public Property valor_adiant As Double
  Public Property contrato_vincporitem As Boolean
  Public Property tipo_distribuicao As Byte
End Class
End Namespace
