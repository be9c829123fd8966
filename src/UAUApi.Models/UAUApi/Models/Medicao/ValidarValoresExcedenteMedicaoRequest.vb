' Carries a company, contract, medição and the amount valor_inserirmedicao, with no validation
' attributes attached.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class ValidarValoresExcedenteMedicaoRequest

    Public Property empresa() As Integer

    Public Property contrato() As Integer

    Public Property medicao() As Integer

    Public Property valor_inserirmedicao() As Double

End Class
End Namespace
