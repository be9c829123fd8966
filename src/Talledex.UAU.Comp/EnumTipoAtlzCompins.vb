''' <summary>
''' Six update modes from 0 to 5, from a simple update to a coefficient-only increment.
''' </summary>
Public Enum EnumTipoAtlzCompins
    AtualizacaoSimples = 0
    IncrementoCoeficiente = 1
    IncrementoPreco = 2
    SomenteCoeficiente = 3
    SomentePreco = 4
    IncrementoSomenteCoeficiente = 5
End Enum
