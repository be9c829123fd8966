' Accumulates the outcome of an operation: success and continue flags, a message type, an optional
' validated field and a growing message buffer. Results from sub-steps are folded in with
' AddResultado, so one failure makes the combined result fail.
Imports System.Text

Public Class ResultadoExecucao

    Private tipoMensagemValue As TipoMensagemResultadoExecucao
    'Podemos Separar diferentes tipos de erros e informações
    'na aplicação possibilitando usar condições especiais para
    'validações e tratamento de erros.
    Public Enum TipoMensagemResultadoExecucao
        Informativa = 0
        Confirmacao = 1
    End Enum

    Private sucessoValue As Boolean
    Private continuaValue As Boolean
    Private campoValidadoValue As String 'Quando utilizado para valdiações de entradas de campos
    Private listaMensagensValue As New StringBuilder() 'Podemos Acumular varias mensagens

    Public Property CampoValidado() As String
        Get
            Return campoValidadoValue
        End Get
        Set(ByVal value As String)
            campoValidadoValue = value
        End Set
    End Property

    Public Property Tipo() As TipoMensagemResultadoExecucao
        Get
            Return tipoMensagemValue
        End Get
        Set(ByVal value As TipoMensagemResultadoExecucao)
            tipoMensagemValue = value
        End Set
    End Property

    Public Property Sucesso() As Boolean
        Get
            Return sucessoValue
        End Get
        Set(ByVal value As Boolean)
            sucessoValue = value
        End Set
    End Property

    ''' <summary>
    ''' Setting appends a new line instead of replacing; reading trims trailing line breaks and
    ''' spaces.
    ''' </summary>
    Public Property Mensagem() As String
        Get
            Return ListaMensagens.ToString().TrimEnd(ControlChars.Cr, ControlChars.Lf, " "c)
        End Get
        Set(ByVal value As String)
            AddMensagem(value)
        End Set
    End Property


    ''' <summary>
    ''' Merges by AND: once Sucesso or Continua is False it stays False. Both start False, so a
    ''' caller must set them True before merging or the merged result always fails. Messages are
    ''' appended; Tipo is overwritten only when TipoBasePrevalece is False.
    ''' </summary>
    Public Sub AddResultado(ByVal Valor As ResultadoExecucao, Optional ByVal TipoBasePrevalece As Boolean = True)
        Sucesso = Sucesso AndAlso Valor.Sucesso
        Continua = Continua AndAlso Valor.Continua
        If Not TipoBasePrevalece Then
            Tipo = Valor.Tipo
        End If
        If Not String.IsNullOrEmpty(Valor.Mensagem) Then
            Mensagem = Valor.Mensagem
        End If
    End Sub

    'Continuar processamento quando houver erro?
    Public Property Continua() As Boolean
        Get
            Return continuaValue
        End Get
        Set(ByVal value As Boolean)
            continuaValue = value
        End Set
    End Property

    Private Property ListaMensagens() As StringBuilder
        Get
            Return listaMensagensValue
        End Get
        Set(ByVal value As StringBuilder)
            listaMensagensValue = value
        End Set
    End Property

    Public Sub AddMensagem(ByVal msg As String)
        ListaMensagens.AppendLine(msg)
    End Sub

    ''' <summary>
    ''' Appends without a line break, so the next text continues the same line.
    ''' </summary>
    Public Sub AddTexto(ByVal msg As String)
        ListaMensagens.Append(msg)
    End Sub

    Public Sub LimparMensagem()
        ListaMensagens.Clear()
    End Sub
End Class
