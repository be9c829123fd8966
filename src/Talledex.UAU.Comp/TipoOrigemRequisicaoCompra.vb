''' <summary>
''' Purchase requisition origins, explicitly numbered 0 to 4, Regular first.
''' </summary>
Public Enum TipoOrigemRequisicaoCompra
    Regular = 0
    AcordoCorporativo = 1
    FatDiretoAssistRequisicao = 2
    FatDiretoAssistFatDireto = 3
    FatDiretoAssistFatDiretoFrete = 4
End Enum
