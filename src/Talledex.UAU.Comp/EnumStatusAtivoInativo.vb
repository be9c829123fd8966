Public Enum EnumStatusAtivoInativo
    Ativo = 0
    Inativo = 1
    Todos = 2
End Enum
