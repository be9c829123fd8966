''' <summary>
''' Movement link kind, implicitly Base 0 and Descontado 1.
''' </summary>
Public Enum TipoVinculoMovimentacao
    Base
    Descontado
End Enum
