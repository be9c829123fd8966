''' <summary>
''' Tipo do pedido de compra, as stored in Pedidos.Tipo_ped: 0 is a material order and 6 an
''' emergency one (the lead-time rule of GerItensPedidos turns one into the other).
''' </summary>
Public Enum TipoDePedido
    Material = 0
    Emergencial = 6
End Enum
