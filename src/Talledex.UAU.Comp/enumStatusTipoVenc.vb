Public Enum enumStatusTipoVenc
    Ativo
    Inativo
    Todos
End Enum
