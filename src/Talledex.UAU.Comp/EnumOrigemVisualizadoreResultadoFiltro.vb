''' <summary>
''' Same numbers as EnumOrigemVisualizadoreResultado, plus Ambos at 2.
''' </summary>
Public Enum EnumOrigemVisualizadoreResultadoFiltro
    UAU = 0
    Personalizada = 1
    Ambos = 2
End Enum
