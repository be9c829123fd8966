''' <summary>
''' Category types numbered 0 to 3 with Todas last; EnBaseCalcPermuta shares this file.
''' </summary>
Public Enum EnTipoCagetoriasViab
    Desembolso = 0
    Receita = 1
    VGV = 2
    Todas = 3
End Enum

Public Enum EnBaseCalcPermuta
    CategoriasPermuta = 0
    VGV = 1
    Receita = 2
End Enum
