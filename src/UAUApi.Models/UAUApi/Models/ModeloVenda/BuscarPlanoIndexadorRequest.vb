' Request input holding one sales model number, marked required for validation.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ModeloVenda
Public Class BuscarPlanoIndexadorRequest
    <Required>
    Public Property nummodelo_venda As Integer
End Class
End Namespace
