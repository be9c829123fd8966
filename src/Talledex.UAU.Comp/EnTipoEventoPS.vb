''' <summary>
''' Five event kinds, 1 to 5: titular and dependent fees and copays, then company.
''' </summary>
Public Enum EnTipoEventoPS
    MensalidadeTitular = 1
    MensalidadeDependente = 2
    CopartipacaoTitular = 3
    CopartipacaoDependente = 4
    InformativoEmpresa = 5
End Enum
