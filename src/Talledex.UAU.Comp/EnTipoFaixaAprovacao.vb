''' <summary>
''' An approval range goes by value (implicit 0) or by quantity (implicit 1).
''' </summary>
Public Enum EnTipoFaixaAprovacao
    Valor
    Quantidade
End Enum
