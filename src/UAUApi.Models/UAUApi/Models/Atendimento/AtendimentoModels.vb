' Defines the request bodies for the atendimento and pendência operations. Each class is a plain
' holder of auto-implemented properties with no logic, shared state or required call order. Some
' classes wrap one whole object, such as a Pendencia or a PendenciaObs. Others carry separate key
' fields instead. DadosAtendimentoChat is not a request itself; it is nested inside
' GerarAtendimentoPorChatOnlineClienteRequest.
Imports System.ComponentModel.DataAnnotations
Imports UAU.Atendimento.AppServices


Namespace UAUApi.Models.Atendimento

    ''' <summary>
    ''' Groups one Pendencia with delivery options; Boolean properties left unset stay False.
    ''' </summary>
    Public Class ManterPendenciaRequest
        Property pend_info() As Pendencia
        Property chave_vinculo() As String
        Property gera_email() As Boolean
        Property gera_aviso() As Boolean
        Property usuario_logado() As String
        Property email_externo() As Boolean
    End Class

    ''' <summary>
    ''' Carries three related objects together; any one not assigned stays Nothing, so consumers
    ''' must check each.
    ''' </summary>
    Public Class GerenciaManutencaoPendenciaRequest
        Property pend_info() As Pendencia
        Property pendobs_info() As PendenciaObs
        Property pendpasso_info() As PendenciaPassoWorkflowPendRespostas
    End Class

    Public Class GravaObsPendRequest
        Property pendobs_info() As PendenciaObs
    End Class

    Public Class AlterarObservPendRequest
        Property pendobs_info() As PendenciaObs
    End Class

    Public Class ExcluirObservPendRequest
        Property pendobs_info() As PendenciaObs
    End Class

    Public Class EnviarEmailInternoAlteracaoObsPendenciaRequest
        Property pendobs_info() As PendenciaObs
        Property oldobserv_pend() As String
        Property num_atend() As String
    End Class

    ''' <summary>
    ''' The atendimento code is an Int32 and defaults to 0 when absent.
    ''' </summary>
    Public Class ConsultarAvaliacaoAtendimentoRequest
        Property codigo_atend() As Int32
    End Class

    Public Class ConsultarClienteAtendimentoRequest
        Property codigo_atendimento() As Int32
    End Class

    Public Class GerarAtendimentoPorChatOnlineClienteRequest
        Property dados_atendimento() As DadosAtendimentoChat
    End Class


    Public Class RetornaUsrResponsavelAtendAutoRequest
        Property acao() As AcaoAtendimento
    End Class

    ''' <summary>
    ''' The record is identified by num_pend together with quem_r and qdo_l; novo_resp and novo_num
    ''' hold the replacement values.
    ''' </summary>
    Public Class AlterarResponsPendRequest
        Property num_pend() As Int32
        Property quem_r() As String
        Property qdo_l() As String
        Property novo_resp() As String
        Property novo_num() As Int32
    End Class

    ''' <summary>
    ''' Here qdol_pen is a String, whereas the two classes below type the same-named field as Date.
    ''' </summary>
    Public Class ConsultarObsPendPorChaveRequest
        Property quemr_pen() As String
        Property qdol_pen() As String
        Property num_pen() As Int32
    End Class

    Public Class ConsultarRespostaPassoWorkflowRequest
        Property quemr_pen() As String
        Property qdol_pen() As Date
        Property num_pen() As Int32
        Property tipo_resp() As Int32
    End Class

    Public Class ConsultaPendObsConclusaoRequest
        Property quemr_pen() As String
        Property qdol_pen() As Date
        Property num_pen() As Int32
    End Class

    Public Class GravaUltimaObsConcluidaRequest
        Property pend_info() As Pendencia
    End Class

    Public Class BuscarNumPedObservRequest
        Property pendobs_info() As PendenciaObs
    End Class

    Public Class GerarPendenciaRequest
        ''' <summary>
        ''' Required only takes effect where DataAnnotations validation is run; every other property
        ''' here may be omitted.
        ''' </summary>
        <Required()> Property usuariouau_destino() As String
        ''' <summary>
        ''' Unset Date properties hold the default Date value rather than Nothing.
        ''' </summary>
        Property data_prevista() As Date
        Property data_aviso() As Date
        ''' <summary>
        ''' A time of day travels in a Date value.
        ''' </summary>
        Property hora_aviso() As Date
        Property mensagem() As String
        Property geraremail_interno() As Boolean
        Property gerar_email_externo() As Boolean
        Property gerar_aviso() As Boolean
        Property categoria() As String
    End Class

    Public Class ConsultarPendenciaRequest
        ''' <summary>
        ''' Int16 limits numero to -32768 through 32767, narrower than the Int32 numbers used
        ''' elsewhere.
        ''' </summary>
        Property numero() As Int16
        Property data_lancamento() As Date
        Property responsavel_resolucao() As String
    End Class

    Public Class ConsultarAtendimentoPorPessoaComentarioRequest
        Property codigo_pessoa() As Int32
        ''' <summary>
        ''' The array is Nothing if not supplied.
        ''' </summary>
        Property lista_categoria() As String()
        Property periodo_incio() As Date
        Property periodo_fim() As Date
    End Class

    ''' <summary>
    ''' Every field is a String, including CodAtd, so no type conversion happens at this level.
    ''' </summary>
    Public Class DadosAtendimentoChat
        Property CPF() As String
        Property NomeCliente() As String
        Property CodCategoria() As String
        Property DescAtendimento() As String
        Property DescChat() As String
        Property UsrAtendente() As String
        Property CanalComunicacao() As String
        Property Email() As String
        Property CodAtd() As String
    End Class

End Namespace
