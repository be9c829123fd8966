' Holds one text message reporting the outcome of an operation.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda
Public Class ResultadoOperacao
    Public Property Mensagem As String
End Class
End Namespace
