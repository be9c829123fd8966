''' <summary>
''' Decimal-place configuration scope, set explicitly: Geral 0, Contrato 1.
''' </summary>
Public Enum TipoConfigCasasDecimais
    Geral = 0
    Contrato = 1
End Enum
