Partial Public Class ExportacaoOrcamento

    Private Enum EnStatusValidacaoSimulacaoSinc
        semCritica = 0
        comCritica = 1
        ''' <summary>
        ''' A default-initialized value reads as semCritica, so an unchecked item must be set to
        ''' naoVerificado explicitly.
        ''' </summary>
        naoVerificado = 2
    End Enum

    Private Enum EnTipoInsumoOrcamento
        Normal = 0
        ComposicaoAuxiliar = 1
    End Enum

    Public Enum EnTipoDistribuicao
        ApenasPrimeiroMes = 0       'Vai pegar só o primeiro mês, e criar a previsão para todos os meses
        MesAMesConformeServicoOrcamento = 1      'Vai pegar o primeiro mês e criar uma distribuição até o último mês do serviço do orçamento
        ConformeCronogramaOrcamento = 2 'Vai amarrar mês a mês conforme está no cronograma orçamentário
    End Enum

    ''' <summary>
    ''' Holds one contract/product pair as a planning key.
    ''' </summary>
    Private Structure controlePlanejamento
        Public contrato As Integer
        Public produto As Integer
    End Structure

End Class
