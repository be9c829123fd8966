' Identifies a contract measurement within an obra and carries its advance data as a JSON string.
Namespace UAUApi.Models.Medicao
Public Class AlterarAdiantamentoMedicaoRequest
  Public Property codigo_empresa As Short
  Public Property codigo_obra As String
  Public Property codigo_contrato As Integer
  Public Property codigo_medicao As Short
  Public Property dados_adiantamentosmedicaojson As String
End Class
End Namespace
