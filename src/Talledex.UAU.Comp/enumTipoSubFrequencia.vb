''' <summary>
''' Sub-frequency units valued 1, 2, 4, 8, distinct bits, though no Flags attribute is declared.
''' </summary>
Public Enum enumTipoSubFrequencia
    HorarioFixo = 1
    Segundos = 2
    Minutos = 4
    Horas = 8
End Enum
