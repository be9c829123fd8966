' Identifies a medição to disapprove, plus the user's obra, department and role; every field
' except the company is a string, and none is validated.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class DesaprovarMedicaoRequest

    Public Property empresa() As Integer

    Public Property contrato() As String

    Public Property medicao() As String

    Public Property usuario() As String

    Public Property obra() As String

    Public Property departamento() As String

    Public Property cargo() As String


End Class
End Namespace
