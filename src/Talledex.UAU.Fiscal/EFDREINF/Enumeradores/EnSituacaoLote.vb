Namespace EFDREINF.Enumeradores
    ''' <summary>
    ''' Enum de status para validação do protocolo
    ''' </summary>
    Public Enum EnSituacaoLote
        ''' <summary>
        ''' The values have gaps: 4 to 6 and 10 to 98 have no member. Casting one of those gives an
        ''' unnamed value.
        ''' </summary>
        NaoEnviado = 0
        Processamento = 1
        Processado = 2
        ProcessadoComOcorrencia = 3
        NaoRecebido = 7
        ConsultaOcorrencia = 8
        LoteNaoEncontrado = 9
        ErroInterno = 99
    End Enum
End Namespace
