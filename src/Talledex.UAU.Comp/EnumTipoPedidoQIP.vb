''' <summary>
''' Kinds of order the approval of extrapolated items tells apart; the value is the order's
''' Pedidos.Tipo_ped (8 for a contract advance order).
''' </summary>
Public Enum EnumTipoPedidoQIP
    PedidoDeAdiantamento = 8
End Enum
