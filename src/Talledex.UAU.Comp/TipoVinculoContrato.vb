''' <summary>
''' Contract link kind, implicitly Cotacao 0 and Pedido 1.
''' </summary>
Public Enum TipoVinculoContrato
    Cotacao
    Pedido
End Enum
