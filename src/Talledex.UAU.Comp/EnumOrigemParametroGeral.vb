' Indica a tabela de origem dos parametros
Public Enum EnumOrigemParametroGeral
    ''' <summary>
    ''' Interno is 0, so an unassigned origin reads as Interno.
    ''' </summary>
    Interno = 0
    Externo = 1
End Enum
