''' <summary>
''' Due-date patterns, from Personalizado 0 through ProximaQuinzena 4.
''' </summary>
Public Enum EnumTipoVenc
    Personalizado = 0
    Periodo = 1
    Mensal = 2
    Semanal = 3
    ProximaQuinzena = 4
End Enum
