''' <summary>
''' Pendente 0, Aprovado 1, and Ambos 2 covering both.
''' </summary>
Public Enum EnumStatusPendenteAprovadoFiltro
    Pendente = 0
    Aprovado = 1
    Ambos = 2
End Enum
