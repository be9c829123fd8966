' Input for a surcharge value calculation, with the same five fields as
' calcularValorDescontoRequest.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
  Public Class calcularValorAcrescimoRequest
    Public Property empresa As Short
    Public Property contrato As Integer
    Public Property medicao As Integer
    Public Property status_medicao As Byte
    Public Property formato_preco As String
End Class
End Namespace
