' Input for a discount value calculation: company, contract, measurement, status byte and price
' format.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class calcularValorDescontoRequest
  Public Property empresa As Short
  Public Property contrato As Integer
  Public Property medicao As Integer
  Public Property status_medicao As Byte
  Public Property formato_preco As String
End Class
End Namespace
