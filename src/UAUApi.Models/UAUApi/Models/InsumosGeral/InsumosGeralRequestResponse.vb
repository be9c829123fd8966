' Two filters with the same members in the same order, so Nao 0, Sim 1 and NaoFiltrar 2 match
' across both.
Namespace UAUApi.Models.InsumosGeral
    Public Enum FiltroPorPatrimonio
        Nao
        Sim
        NaoFiltrar
    End Enum

    Public Enum FiltroPorItemManutencao
        Nao
        Sim
        NaoFiltrar
    End Enum
End Namespace
