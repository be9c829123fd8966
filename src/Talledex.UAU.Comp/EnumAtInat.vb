''' <summary>
''' Ativo/inativo flag of the AtInat_ columns (0-Ativo, 1-Inativo, as GerObras lists them).
''' </summary>
Public Enum enumAtInat
    Ativo = 0
    Inativo = 1
End Enum
