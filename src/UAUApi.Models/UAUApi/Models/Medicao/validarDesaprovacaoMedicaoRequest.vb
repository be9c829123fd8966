' Gathers company, contract, measurement, user, obra, department and cargo, plus flags for
' out-of-sequence approval and excess-measurement validation.
Namespace UAUApi.Models.Medicao
Public Class ValidarDesaprovacaoMedicaoRequest
  Public Property empresa As Integer
  Public Property contrato As String
  Public Property medicao As String
  Public Property usuario As String
  Public Property obra As String
  Public Property departamento As String
  Public Property cargo As String
  Public Property pode_aprovarforasequencia As Boolean
  Public Property validar_excedentemed As Boolean
End Class
End Namespace
