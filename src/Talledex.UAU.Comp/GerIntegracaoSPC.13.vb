Partial Public Class GerIntegracaoSPC

    ''' <summary>
    ''' Values are explicit, so reordering members never changes their integers.
    ''' </summary>
    Public Enum EnumTipoSistemaSPC
        Integra = 0
        Sophus = 1
    End Enum

    Public Enum EnumTipoPessoaSpcBrasil
        fisica = 0
        juridica = 1
    End Enum

    Public Enum EnumAcaWsSpcBrasil
        inserir = 0
        excluir = 1
    End Enum

    ''' <summary>
    ''' Ação da regra de inadimplência e do envio pendente: 0 - exclusão (baixa), 1 - inclusão.
    ''' </summary>
    Public Enum IncluirOuExcluirSPC
        excluir = 0
        incluir = 1
    End Enum

    ''' <summary>
    ''' Marcação de baixa automática: GeracaoPreviaAutomatica - todas as parcelas elegíveis da
    ''' venda; GeracaoUnica - uma parcela informada.
    ''' </summary>
    Public Enum TipoExecucaoAutomatica
        GeracaoPreviaAutomatica = 0
        GeracaoUnica = 1
    End Enum

    ''' <summary>
    ''' Status_cspc da linha de controle: FilaINS - 0, parcela marcada na fila para a baixa (a
    ''' mesma marca que MarcarParcelasParaBaixar grava e DesmarcarBaixaAutomaticaParcelas apaga).
    ''' </summary>
    Public Enum TipoAcaoControleIntegradora
        FilaINS = 0
    End Enum

End Class
