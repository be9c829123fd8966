''' <summary>
''' Columns of an item of the detailed calculation (vetCalculoDetalhado) that the routines write by name.
''' Pr_IndiceCalculado is column 8, where the readable index formula goes ("(1,000.00 / 200) * 210 = 1,050.00"),
''' as RotinasCalcParcela.8 writes it.
''' </summary>
Public Enum eCDItens
    Pr_IndiceCalculado = 8
End Enum
