' Carries the user, department and role codes as strings, with no validation attributes.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class RetornarDeptoCargoUsuarioRequest

    Public Property codigo_usuario() As String

    Public Property codigo_depto() As String

    Public Property codigo_cargo() As String


End Class
End Namespace
