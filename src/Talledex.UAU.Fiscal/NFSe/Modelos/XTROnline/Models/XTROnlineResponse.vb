Imports Newtonsoft.Json

Namespace NFSe.Modelos.XTROnline.Models
''' <summary>
''' Modelo de resposta retornada pelo webservice XTROnline após o envio da nota fiscal de serviço.
''' </summary>
Public Class XTROnlineResponse

    ''' <summary>
    ''' Nothing when the reply has no status object. Every property below then falls back to a
    ''' default instead of throwing.
    ''' </summary>
    <JsonProperty("status")>
    Public Property Status As XTROnlineStatusResponse

    ''' <summary>
    ''' Código retornado pelo webservice XTROnline.
    ''' </summary>
    Public ReadOnly Property Codigo As Integer
        Get
            ' -1 marks a missing status or a non-numeric code. It matches no listed code, so
            ' Sucesso, ErroAutenticacao and RPSNaoEncontrado are all False.
            Return If(Status?.Code, -1)
        End Get
    End Property

    ''' <summary>
    ''' Mensagem informativa retornada pelo webservice.
    ''' </summary>
    Public ReadOnly Property Mensagem As String
        Get
            Return If(Status?.StatusMessage, "")
        End Get
    End Property

    ''' <summary>
    ''' Identificador da nota fiscal retornado pelo webservice.
    ''' </summary>
    Public ReadOnly Property Id As Integer
        Get
            ' 0 covers both a missing value and a real zero, so the two cannot be told apart here.
            Return If(Status?.Id, 0)
        End Get
    End Property

    ''' <summary>
    ''' Número da nota fiscal gerado.
    ''' </summary>
    Public ReadOnly Property Nr_nota As Integer
        Get
            Return If(Status?.Nr_nota, 0)
        End Get
    End Property

    ''' <summary>
    ''' Número do RPS (Recibo Provisório de Serviços).
    ''' </summary>
    Public ReadOnly Property Nrrps As Integer
        Get
            Return If(Status?.Nrrps, 0)
        End Get
    End Property

    ''' <summary>
    ''' Código de verificação da nota fiscal.
    ''' </summary>
    Public ReadOnly Property Verificacao As String
        Get
            Return If(Status?.Verificacao, "")
        End Get
    End Property

    ''' <summary>
    ''' Indica se a operação foi concluída com sucesso.
    ''' </summary>
    Public ReadOnly Property Sucesso As Boolean
        Get
            ' Per the message table, 0 is a successful save and 10 a successful cancellation.
            Return Codigo = 0 OrElse Codigo = 10
        End Get
    End Property

    ''' <summary>
    ''' Indica se ocorreu erro de autenticação.
    ''' Códigos: 1 (token incorreto), 91 (userid vazio), 92 (token vazio)
    ''' </summary>
    Public ReadOnly Property ErroAutenticacao As Boolean
        Get
            ' Keep this list in step with the authentication cases in XTROnlineMensagensErro.
            Return Codigo = 1 OrElse Codigo = 91 OrElse Codigo = 92
        End Get
    End Property

    ''' <summary>
    ''' RPS não encontrado pelo webservice.
    ''' </summary>
    Public ReadOnly Property RPSNaoEncontrado As Boolean
        Get
            ' Only code 4 sets this. Code 14, which the message table also reports as RPS not
            ' found, leaves it False.
            Return Codigo = 4
        End Get
    End Property

    ''' <summary>
    ''' Mensagem de erro traduzida amigavel ao usuario.
    ''' </summary>
    Public ReadOnly Property MensagemTraduzida As String
        Get
            ' With no status this yields "Retorno não mapeado (código -1)".
            Return XTROnlineMensagensErro.ObterMensagemErro(Codigo, Mensagem)
        End Get
    End Property
End Class
End Namespace
