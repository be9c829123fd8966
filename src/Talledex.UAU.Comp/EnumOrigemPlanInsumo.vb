''' <summary>
''' Input source: planejamento 0 or orcamento 1, with lower-case member names.
''' </summary>
Public Enum EnumOrigemPlanInsumo
    planejamento = 0
    orcamento = 1

End Enum
