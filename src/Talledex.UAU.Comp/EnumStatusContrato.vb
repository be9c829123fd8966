''' <summary>
''' Contract statuses 0 to 2, with StaTodos at 3 for all.
''' </summary>
Public Enum EnumStatusContrato
    StaAditivo = 0
    StaAprovado = 1
    StaNaoAprovado = 2
    StaTodos = 3
End Enum
