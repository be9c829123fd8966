' Carries only the company code, as a Short.
Namespace UAUApi.Models.Medicao
Public Class verificarMultiplasAprovacoesEmpRequest
  Public Property empresa As Short
End Class
End Namespace
