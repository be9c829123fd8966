' Wraps the sale items for a service-code lookup; a new instance starts with an empty list rather
' than Nothing.
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.ProdutoServico
Public Class BuscarCodigoDeServicoRequest

    Public Property itens_venda As List(Of ItemVenda)

    Public Sub New()
        itens_venda = New List(Of ItemVenda)()
    End Sub

End Class
End Namespace
