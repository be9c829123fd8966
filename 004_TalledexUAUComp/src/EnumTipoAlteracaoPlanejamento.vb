''' <summary>
''' Starts at 1, so an unassigned value, 0, matches no member.
''' </summary>
Public Enum EnumTipoAlteracaoPlanejamento
    QdadePlanejada = 1
    ProducaoEquipe = 2
    Coeficiente = 3
    PrecoUnitario = 4
    PeriodoServ = 5
End Enum
