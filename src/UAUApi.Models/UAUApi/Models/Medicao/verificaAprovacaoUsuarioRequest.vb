' Identifies a measurement and the user whose approval is checked.
Namespace UAUApi.Models.Medicao
Public Class VerificaAprovacaoUsuarioRequest
  Public Property empresa As Short
  Public Property contrato As Integer
  Public Property medicao As Short
  Public Property usuario As String
End Class
End Namespace
