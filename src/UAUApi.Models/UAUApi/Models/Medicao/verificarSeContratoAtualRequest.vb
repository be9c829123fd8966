' Identifies a contract by its company and contract codes.
Namespace UAUApi.Models.Medicao
Public Class VerificarSeContratoAtualRequest
  Public Property empresa As Short
  Public Property contrato As Integer
End Class
End Namespace
