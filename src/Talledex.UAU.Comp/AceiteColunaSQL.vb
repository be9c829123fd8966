''' <summary>
''' Three fixed values for a SQL column: Padrao 0, Nulo 1, NaoNulo 2.
''' </summary>
Public Enum AceiteColunaSQL
    Padrao = 0
    Nulo = 1
    NaoNulo = 2
End Enum
