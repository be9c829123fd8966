''' <summary>
''' What a unit conversion (GerConversaoUnid.Converter's bytTipo) converts: 0 a quantity, here the
''' quantity in the purchase unit, which is multiplied by the factor.
''' </summary>
Public Enum eTipoUnidMotor
    TuUnidCompra = 0
End Enum
