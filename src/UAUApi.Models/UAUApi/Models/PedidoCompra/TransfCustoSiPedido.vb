' Pairs a ResultadoExecucao outcome with a list of ItemPedSI entries returned together.
Imports UAUApi.Models.PedidoCompra

Namespace UAUApi.Models.PedidoCompra
    Public Class TransfCustoSiPedido
        Public Property ResultadoDaExecucao As ResultadoExecucao
        Public Property ListaVincSiItemPed As List(Of ItemPedSI)
    End Class
End Namespace
