' Carries a Short codigo_empresa, codigo_obra and VinculoSiPedido entries held in a fixed-size
' array rather than a List.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    Public Class ValidarPlanejamentoDisponivelQuantidadeRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property listavinculosi_pedido As VinculoSiPedido()
    End Class
End Namespace
