' Matches ValidarPlanejamentoDisponivelRequest in fields and types: a Short codigo_empresa,
' codigo_obra and a VinculoSiPedido list.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    Public Class ValidarPlanejamentoDisponivelVerbaRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property listavinculosi_pedido As List(Of VinculoSiPedido)
    End Class
End Namespace
