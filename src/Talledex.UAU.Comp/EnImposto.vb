''' <summary>
''' Seven taxes numbered 0 to 6, with PIS first and RET last.
''' </summary>
Public Enum EnImposto
    PIS = 0
    COFINS = 1
    CSLL = 2
    IR = 3
    ISS = 4
    SIMPLESNACIONAL = 5
    RET = 6
End Enum
