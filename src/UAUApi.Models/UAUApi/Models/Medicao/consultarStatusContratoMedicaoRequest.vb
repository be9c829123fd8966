' Identifies a contract measurement by integer company, contract and measurement codes.
Namespace UAUApi.Models.Medicao
Public Class ConsultarStatusContratoMedicaoRequest
  Public Property codigo_empresa As Integer
  Public Property codigo_contrato As Integer
  Public Property codigo_medicao As Integer
End Class
End Namespace
