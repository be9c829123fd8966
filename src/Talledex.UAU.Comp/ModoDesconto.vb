''' <summary>
''' Mode of a process surcharge or discount (AcrescDesc_Proc.Modo_acd): 0 normal, 1 linked and 2
''' the process discount are in use, so a percentage takes the next free value.
''' </summary>
Public Enum ModoDesconto As Byte
    Percentual = 3
End Enum
