Public Enum EnumStatusSPCSerasa
    Ativo = 0
    Baixado = 1
    BaixadoManualmente = 2
    Todos = 3
End Enum
