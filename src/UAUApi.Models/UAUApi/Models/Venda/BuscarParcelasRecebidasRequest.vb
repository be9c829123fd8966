' Holds the empresa, obra and num_ven values, each tagged with the DataAnnotations Required
' attribute.
Imports System.ComponentModel.DataAnnotations 

Namespace UAUApi.Models.Venda
Public Class BuscarParcelasRecebidasRequest
    <Required> Public Property empresa As Short
    <Required> Public Property obra As String
    <Required> Public Property num_ven As Integer
End Class
End Namespace
