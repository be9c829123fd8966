''' <summary>
''' Values are implicit, 0 to 3 in order, so inserting a member renumbers those after it.
''' </summary>
Public Enum EnTipoLancamentoPS
    Manual
    Automatico
    Coparticipacao
    Empresa
End Enum
