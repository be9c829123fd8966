' Value-type record pairing an order item's original unit, quantity and price with their converted
' values.
Namespace UAUApi.Models.PedidoCompra


Public Structure ConversaoUnidade

    ''' <summary>
    ''' This is a nested structure, so reading it returns a copy; change it by assigning a whole new
    ''' key.
    ''' </summary>
    Public Property ChaveItemPedido As ChaveItemPedido
    Public Property UnidadeOrigem As String
    Public Property UnidadeConversao As String
    Public Property QtdeOrigem As Decimal
    Public Property PrecoOrigem As Decimal
    Public Property PrecoConvertido As Decimal
    Public Property QtdeConvertida As Decimal
    Public Property QtdeFormat As Decimal
    Public Property EmpresaObra As String
    Public Property Insumo As String
    Public Property ResultadoExecucao As ResultadoExecucao

End Structure

End Namespace
