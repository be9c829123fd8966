''' <summary>
''' Tipo de salário of CapacitacaoRH.TipoSal_CapRh (1-Mensal, 5-Horista, 7-Tarefa, 8-Pró-Labore,
''' 9-RPA, as GerCalculoFolha lists them).
''' </summary>
Public Enum EnTipoSalario
    Mensalista = 1
    Horista = 5
    Tarefeiro = 7
    ProLabore = 8
    RPA = 9
End Enum
