''' <summary>
''' Contract situations 0 to 3, with SitTodas at 4 for all.
''' </summary>
Public Enum EnumSituacaoContrato
    SitAndamento = 0
    SitParalizado = 1
    SitCancelado = 2
    SitConcluido = 3
    SitTodas = 4
End Enum
