''' <summary>
''' Origins of a request change, explicitly numbered with gaps: 8, 9 and 17 to 27 unassigned,
''' assistFatDireto 28.
''' </summary>
Public Enum enmOrigemAlteracaoSolic
    compPL = 0
    planServEstrut = 1
    planServReplan = 2
    gantt = 3
    manutServ = 4
    cadInsumo = 5
    impPlan = 6
    insumosObra = 7
    folhaPgto = 10
    fechCompra = 11
    assistPgto = 12
    vincFolha = 13
    expPPl = 14
    almoxCentral = 15
    contrato = 16
    assistFatDireto = 28
    AcrescParcProc = 29
End Enum
