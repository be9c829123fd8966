''' <summary>
''' Category status: Ativa 0, Inativa 1, and Todas 2 for all of them.
''' </summary>
Public Enum EnStatusCategoriaViab
    Ativa = 0
    Inativa = 1
    Todas = 2
End Enum
