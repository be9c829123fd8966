' Has the same keys as ValidarPlanejamentoDisponivelQuantidadeRequest, but its VinculoSiPedido
' entries sit in a growable List that is Nothing until assigned.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    Public Class ValidarPlanejamentoDisponivelRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property listavinculosi_pedido As List(Of VinculoSiPedido)
    End Class
End Namespace
