''' <summary>
''' Input deletion scope: enPorMes is implicitly 0 and enTodos is implicitly 1.
''' </summary>
Public Enum EnumTipoExclusaoInsumos
    enPorMes
    enTodos
End Enum
