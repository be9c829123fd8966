' Names three file kinds, numbered implicitly 0, 1 and 2 in declared order.
Namespace NFe
Public Enum ArquivosNFe
    ArquivoAutorizacao
    ArquivoCancelamento
    ArquivoCorrente
End Enum
End Namespace
