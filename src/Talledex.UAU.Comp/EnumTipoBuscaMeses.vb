Public Enum EnumTipoBuscaMeses
    Todos = 0
    Abertos = 1
    Fechados = 2
End Enum
