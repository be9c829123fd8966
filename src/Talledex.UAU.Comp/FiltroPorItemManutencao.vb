''' <summary>
''' Three-way filter: Nao 0, Sim 1, or NaoFiltrar 2 to skip filtering.
''' </summary>
Public Enum FiltroPorItemManutencao
    Nao = 0
    Sim = 1
    NaoFiltrar = 2
End Enum
