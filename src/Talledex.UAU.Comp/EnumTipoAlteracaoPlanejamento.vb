''' <summary>
''' Eighteen planning change kinds numbered 1 to 18 with no gaps. No member is 0, so a variable left
''' at its default matches none.
''' </summary>
Public Enum EnumTipoAlteracaoPlanejamento
    QdadePlanejada = 1
    ProducaoEquipe = 2
    Coeficiente = 3
    PrecoUnitario = 4
    PeriodoServ = 5
    ProjecaoSi = 6
    InsumoVerba = 7
    Exclusao = 8
    AlterarCustoSI_CFU = 9
    AlterarContratoGM = 10
    AprovaçãoAF = 11
    EstoqueInsumo = 12
    ALTERADO_QTDE_CUSTO = 13
    AlterarVinculo = 14
    Custo = 15
    ExcluidoValor = 16
    GerComposicaoReal = 17
    Sincronizacao = 18
End Enum
