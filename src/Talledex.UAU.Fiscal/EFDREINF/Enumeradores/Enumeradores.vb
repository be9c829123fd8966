' Holds the EFD-REINF enumerations for event actions, tax classification, company situation,
' emission process, lot and event statuses, environments, column kinds and communication types.
' Members without explicit values count from zero in declaration order. The status, response and
' environment enums carry fixed numeric codes instead, so their integer value is the code itself.
Namespace EFDREINF.Enumeradores

    ''' <summary>
    ''' Zero is NaoInfomado, so an unset action reads as not informed; the count runs up to
    ''' Reabertura, which is 9.
    ''' </summary>
    Public Enum EnAcaoEvento
        NaoInfomado
        Inclusao
        Alteracao
        Exclusao
        Cancelamento
        Retificacao
        AlteracaoValidade
        Reinicializacao
        Envio
        Reabertura
    End Enum

    ''' <summary>
    ''' The numbers appear only in the member names. Values run 0 to 20 in order, so CT_21 is 14 and
    ''' CT_99 is 20, not 21 or 99.
    ''' </summary>
    Public Enum EnClassificacaoTributaria
        CT_01
        CT_02
        CT_03
        CT_04
        CT_05
        CT_06
        CT_07
        CT_08
        CT_09
        CT_10
        CT_11
        CT_12
        CT_13
        CT_14
        CT_21
        CT_22
        CT_60
        CT_70
        CT_80
        CT_85
        CT_99
    End Enum

    Public Enum EnDesoneracaoFolhaCPRB
        NaoAplicavel
        EmpresaEnquadrada_12546_2011
    End Enum

    Public Enum EnEscrituracaoContabilDigital
        NaoFaz
        EntregaECD
    End Enum

    Public Enum EnIndicativoSuspExigibilidade
        ISE_01
    End Enum

    Public Enum EnProcessoEmissao
        AplicativoEmpregador = 1
        WebReinf = 2
    End Enum

    ''' <summary>
    ''' Shares the codes 201 to 404 with EnStatusEnvioLote. However, 405 is ErroAssinatura here and
    ''' NuloVazio there, and 406 exists only here, so casting between the two by number can change
    ''' the meaning.
    ''' </summary>
    Public Enum EnRespostaProcEvento
        Sucesso = 201
        SucessoComAdvertencia = 202
        ErroServidor = 301
        ErroConteudo = 401
        SchemaInvalido = 402
        LeiauteInvalido = 403
        ErroCertificado = 404
        ErroAssinatura = 405
        NaoPertenceGrupo = 406
    End Enum

    Public Enum EnSituacaoEvento
        NaoEnviado
        Enviado
        Pendente
        Aprovado
        Rejeitado
        Excluido
        Processamento
        Transmitido_Sem_Retorno
    End Enum

    Public Enum EnSituacaoPJ
        SituacaoNormal
        Extincao
        Fuscao
        Cisao
        Incorporacao
    End Enum

    Public Enum EnStatusEnvioLote
        Sucesso = 201
        ComAdvertencias = 202
        ErroServidor = 301
        ErroPreenchimento = 401
        SchemaInvalido = 402
        VersãoSchemaNaoPermitida = 403
        ErroCertificado = 404
        NuloVazio = 405
    End Enum

    ''' <summary>
    ''' The 50x consult codes repeat the 40x lot codes member for member: 501 matches 401, and so on
    ''' up to 505, which matches 405.
    ''' </summary>
    Public Enum EnStatusProcessamentoLote
        AguardandoProcessamento = 101
        ProcessadoSucesso = 201
        ProcessadoAdvertencias = 202
        ErroServidor = 301
        LoteErroPreenchimento = 401
        LoteSchemaInvalido = 402
        LoteVersaoSchemaNaoPermitida = 403
        LoteErroCertificado = 404
        LoteNuloVazio = 405
        ConsultaErroPreenchimento = 501
        ConsultaSchemaInvalido = 502
        ConsultaVersaoSchemaNaoPermitida = 503
        ConsultaErroCertificado = 504
        ConsultaNuloVazio = 505
    End Enum

    ''' <summary>
    ''' Zero has no member, so a field of this type that was never set is neither environment.
    ''' </summary>
    Public Enum EnTipoAmbiente
        Producao = 1
        ProducaoRestrita = 2
    End Enum

    ''' <summary>
    ''' SByte, ULong and Byte are bracketed because they are Visual Basic keywords. Values run from
    ''' 0 for Texto to 14 for Objeto.
    ''' </summary>
    Public Enum EnTipoColuna
        Texto
        Inteiro
        Data
        Decimo
        TipoComplexo
        Enumerador
        Lista
        Choice
        [SByte]
        NonNegativeInteger
        UInt32
        [ULong]
        [Byte]
        DataHora
        Objeto
    End Enum

    Public Enum EnTipoEnvio
        Original = 1
        Retificacao = 2
    End Enum

    Public Enum EnTipoInscricao
        CNPJ = 1
        CPF = 2
    End Enum

    Public Enum EnTipoNota
        Saida
        Entrada
    End Enum

    Public Enum EnTipoProcessoJudicial
        Administrativo = 1
        Judicial = 2
    End Enum

    ''' <summary>
    ''' Starts at 1, so the zero default is not a communication type.
    ''' </summary>
    Public Enum TipoComunicacao
        envioLoteEventos = 1
        consultaLote = 2
        envioEventoLimparBase = 3
        consultarLoteProcessamento = 4
    End Enum

    Public Enum TipoFechamentoREINF
        Fechamento
        Reabertura
    End Enum

    ''' <summary>
    ''' Who ran the process that wrote an event row (CodResProc_evtr). Return records written by
    ''' the batch processing are the supplier's.
    ''' </summary>
    Public Enum EnResposavelProcesso
        Fornecedor
    End Enum

    ''' <summary>
    ''' How an event row came to be (ProcEmissao_evtr of the return records the program writes
    ''' itself rather than sends).
    ''' </summary>
    Public Enum EnTipoEventoAutorizacao
        ProcessoManual
    End Enum

End Namespace
