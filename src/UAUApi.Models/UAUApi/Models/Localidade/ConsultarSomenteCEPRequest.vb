' Request model whose single Cep string is marked Required, so DataAnnotations validation rejects
' null, empty or whitespace values.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Localidade
Public Class ConsultarSomenteCEPRequest
    <Required>
    Public Property Cep As String
End Class
End Namespace
