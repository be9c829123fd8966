' Holds the empresa, obra and venda values, each tagged with the DataAnnotations Required
' attribute.
Imports System.ComponentModel.DataAnnotations 

Namespace UAUApi.Models.Venda
Public Class ConsultarPlanoIndexadoresVendaRequest
    <Required>  Public Property empresa As Short
    <Required>  Public Property obra As String
    <Required>  Public Property venda As Integer
End Class
End Namespace
