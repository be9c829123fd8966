''' <summary>
''' Ativos is 0 and so is the default. Ambos is 2.
''' </summary>
Public Enum EnumStatus
    Ativos = 0
    Inativos = 1
    Ambos = 2
    Todos = Ambos
End Enum
