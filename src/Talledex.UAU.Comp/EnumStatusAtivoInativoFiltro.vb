''' <summary>
''' Same numbers as EnumStatusAtivoInativo, but the third member is named Ambos.
''' </summary>
Public Enum EnumStatusAtivoInativoFiltro
    Ativo = 0
    Inativo = 1
    Ambos = 2
End Enum
