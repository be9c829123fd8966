Partial Public Class GerPlanejamentoObra

    ''' <summary>
    ''' Os tipos de proprietários da tabela insumo que costumam ter suas informações atualizadas
    ''' pela GeracaoComposicaoInsumo.
    ''' </summary>
    Private Enum EnTipoControleExterno
        ''' <summary>
        ''' Zero is the enum default, so an unset value reads as SemControle.
        ''' </summary>
        SemControle = 0
        ''' <summary>
        ''' Following members are numbered 1, 2, 3 by position.
        ''' </summary>
        Orcamento
        Planejamento
        Ambos
    End Enum

End Class
