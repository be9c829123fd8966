''' <summary>
''' Kind of a process surcharge or discount (AcrescDesc_Proc.Tipo_acd).
''' </summary>
Public Enum TipoAcrescDesc As Byte
    Desconto = 1
End Enum
