' Carries only a list of ItemPedidoValidacao, which is Nothing until a caller assigns one.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultarDadosInsumoGeralRequest
        Public Property listaitem_pedido As List(Of ItemPedidoValidacao)

    End Class
End Namespace
