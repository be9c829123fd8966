' Input for a discount and surcharge calculation: company, contract and measurement codes, a
' status byte and a price format string.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class CalcularDescontosEAcrescimosRequest
  Public Property empresa As Short
  Public Property contrato As Integer
  Public Property medicao As Integer
  Public Property status_medicao As Byte
  Public Property formato_preco As String
End Class
End Namespace
