''' <summary>
''' Fifteen kinds of planning change, numbered 0 to 14 with no gaps: insertions, deletions, and
''' changes to status, unit, value, cost and period.
''' </summary>
Public Enum AltPlan
    InserirItem = 0
    InserirServ = 1
    InserirIns = 2
    AlterarStatus = 3
    AlterarUnd = 4
    AlterarTipControle = 5
    ExcluirItem = 6
    ExcluirServ = 7
    ExcluirIns = 8
    AlterarValItem = 9
    AlterarCusto = 10
    AlterarProdEquipe = 11
    AlterarPeriodoServ = 12
    ExcluirProd = 13
    AlterarUndInsumoQtde = 14


End Enum
