''' <summary>
''' Origin of a record that the update brings (IntExtPastaGer_cgr and the like): 0 the system's
''' own (UAU) records, which the user can't change.
''' </summary>
Public Enum EnumOrigemRegistroUAU
    Original = 0
End Enum
