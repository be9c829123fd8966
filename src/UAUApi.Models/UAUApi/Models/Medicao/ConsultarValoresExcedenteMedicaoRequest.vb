' Query for the excess values of a contract, with no validation attributes.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class ConsultarValoresExcedenteMedicaoRequest

    Public Property empresa() As Integer

    Public Property contrato() As Integer

End Class
End Namespace
