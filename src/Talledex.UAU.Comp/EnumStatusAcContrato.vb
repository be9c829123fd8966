''' <summary>
''' StaTodos takes 4, after the four statuses. StaAberto, as 0, is the default.
''' </summary>
Public Enum EnumStatusAcContrato
    StaAberto = 0
    StaFechado = 1
    StaMedido = 2
    StaNaoMedido = 3
    StaTodos = 4
End Enum

''' <summary>
''' Status_aec of a contract follow-up as the FVS sets it: 1 once it is approved (conforming).
''' </summary>
Public Enum EnumStatusAcompanhamento
    Aprovado = 1
End Enum
