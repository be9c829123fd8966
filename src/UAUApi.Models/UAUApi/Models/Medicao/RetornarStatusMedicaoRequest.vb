' Asks for a medição's status by company, contract and medição, the last two as strings.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class RetornarStatusMedicaoRequest

    Public Property empresa() As Integer

    Public Property contrato() As String

    Public Property medicao() As String


End Class
End Namespace
