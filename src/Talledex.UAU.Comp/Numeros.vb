''' <summary>
''' Numbers that flag columns store for false, as AtInat_pes 0 for an active person.
''' </summary>
Public Enum Numeros
    Falso = 0
End Enum
