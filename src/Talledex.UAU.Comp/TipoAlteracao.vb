''' <summary>
''' Change kinds, implicitly Parametros 0, Itens 1, Acompanhamentos 2.
''' </summary>
Public Enum TipoAlteracao
    Parametros
    Itens
    Acompanhamentos
End Enum
