''' <summary>
''' Contract item kind, explicitly Servico 0 and Material 1.
''' </summary>
Public Enum TipoItemContrato
    Servico = 0
    Material = 1
End Enum
