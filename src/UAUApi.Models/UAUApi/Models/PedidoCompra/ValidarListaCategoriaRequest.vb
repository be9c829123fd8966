' Carries a Short codigo_empresa, a codigo_obra string and one list of ItemPedidoValidacao items
' sent together.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    Public Class ValidarListaCategoriaRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property listaitem_pedido As List(Of ItemPedidoValidacao)
    End Class
End Namespace
