''' <summary>
''' Kind of a composition, as the CivilPes_comp and CivilPes_cins columns store it
''' (0 - Civil, 1 - Pesada).
''' </summary>
Public Enum CivilPes As Byte
    Civil = 0
    Pesada = 1
End Enum
