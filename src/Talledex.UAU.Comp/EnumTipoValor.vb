''' <summary>
''' Value forms with implicit values 0 to 2: total minutes, hour and date as numbers.
''' </summary>
Public Enum EnumTipoValor
    TotalEmMinutos
    HoraEmNumerico
    DataEmNumerico
End Enum
