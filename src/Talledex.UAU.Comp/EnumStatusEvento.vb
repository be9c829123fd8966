''' <summary>
''' Event outcome: OK 0, Falhou 1, Alerta 2, so a variable left at its default reads OK.
''' </summary>
Public Enum EnumStatusEvento
    OK = 0
    Falhou = 1
    Alerta = 2
End Enum
