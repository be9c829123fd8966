''' <summary>
''' Tax regimes 0 to 3. SIMPLESNACIONAL and RET here are 2 and 3, unlike EnImposto.
''' </summary>
Public Enum EnTributacao
    LUCROREAL = 0
    LUCROPRESUMIDO = 1
    SIMPLESNACIONAL = 2
    RET = 3
End Enum
