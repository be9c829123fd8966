' Matches ValidarListaDatasLeadTimeRequest field for field: an ItemPedidoValidacao list, then a
' Short codigo_empresa and codigo_obra.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    Public Class ValidarListaTipoPedidoLeadTimeAprovacaoRequest
        Public Property listaitem_pedido As List(Of ItemPedidoValidacao)
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
    End Class
End Namespace
