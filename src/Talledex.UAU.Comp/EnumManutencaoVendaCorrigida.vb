''' <summary>
''' Kind of a sale maintenance that AprovaManutencaoVenda approves (its tipoManut): 8 is the
''' transfer of rights.
''' </summary>
Public Enum EnumManutencaoVendaCorrigida
    CessaoDeDireito = 8
End Enum
