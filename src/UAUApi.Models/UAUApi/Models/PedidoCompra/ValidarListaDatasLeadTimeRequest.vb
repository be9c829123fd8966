' Declares the same three fields as ValidarListaCategoriaRequest, only with the
' ItemPedidoValidacao list placed first.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    Public Class ValidarListaDatasLeadTimeRequest
        Public Property listaitem_pedido As List(Of ItemPedidoValidacao)
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
    End Class

End Namespace
