' Query keys for company, contract and medição; contract and medição are strings, and no
' validation attributes are attached.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class ConsultarAcompanhamentoPorMedicaoRequest

    Public Property empresa() As Integer

    Public Property contrato() As String

    Public Property medicao() As String


End Class
End Namespace
