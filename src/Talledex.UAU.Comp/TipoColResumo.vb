''' <summary>
''' Summary column kinds: CATEGORIA 1, VGV 0, then negative SALDO -1 and SALDOACUMULADO -2.
''' </summary>
Public Enum TipoColResumo
    CATEGORIA = 1
    VGV = 0
    SALDO = -1
    SALDOACUMULADO = -2
End Enum
