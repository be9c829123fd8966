''' <summary>
''' Input query filter level from 1 to 3, with Nenhum at 4 for none.
''' </summary>
Public Enum EnumFiltroConsInsumoPlan
    ItemPL = 1
    ServicoPL = 2
    InsumoPL = 3
    Nenhum = 4
End Enum
