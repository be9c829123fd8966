''' <summary>
''' Yes/no flag columns (Padrao_UnIns, Conf_ins and the like): 1 yes, 0 no.
''' </summary>
Public Enum enumSimNao As Byte
    Nao = 0
    Sim = 1
End Enum
