' Value-type key combining an order item's insumo, tipo, emergencial flag and unidade, set
' together by the constructor.
Namespace UAUApi.Models.PedidoCompra
Public Structure ChaveItemPedido

    Public Property InsumoPedido As String
    Public Property TipoPedido As Byte
    Public Property ItemPedidoEmergencial As Byte
    Public Property ItemPedidoUnidade As String

    ''' <summary>
    ''' The implicit parameterless constructor still exists, leaving both strings Nothing and both
    ''' bytes zero.
    ''' </summary>
    Public Sub New(ByVal InsumoPedido As String, ByVal TipoPedido As Byte, ByVal ItemPedidoEmergencial As Byte, ByVal ItemPedidoUnidade As String)
        Me.InsumoPedido = InsumoPedido
        Me.TipoPedido = TipoPedido
        Me.ItemPedidoEmergencial = ItemPedidoEmergencial
        Me.ItemPedidoUnidade = ItemPedidoUnidade
    End Sub
End Structure
End Namespace
