' Three permission levels, numbered implicitly 0, 1 and 2 in declared order.
Namespace NFe
Public Enum PermissaoNFe
    PodeExecutar
    PodeExecutarComAprovacao
    NaoPodeExecutar
End Enum
End Namespace
