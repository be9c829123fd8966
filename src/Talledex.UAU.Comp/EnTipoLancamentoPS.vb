''' <summary>
''' Values are implicit, 0 to 3 in order, so inserting a member renumbers those after it.
''' </summary>
Public Enum EnTipoLancamentoPS
    Manual
    Automatico
    ''' <summary>The monthly launch, type 1, which is the automatic one.</summary>
    Mensalista = Automatico
    Coparticipacao
    Empresa
End Enum
