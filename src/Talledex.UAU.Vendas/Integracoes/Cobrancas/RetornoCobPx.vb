' Collects the outcome of a Pix charge operation behind IResultado for COM callers: status and
' code numbers, TxId, parcel group, a success flag, the pixLink, emv and image texts, the bank's
' status text, and two text builders. The code doing the operation appends lines to Mensagens and
' NotificacaoDeErros. Callers then read Mensagem for a trimmed copy of the messages. Both builders
' exist from construction, so appending needs no setup.
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports System.Text

Namespace Integracoes.Cobrancas
<ComClass()>
Public Class RetornoCobPx
    Implements IResultado

    Private _status As Integer
    Public Property Status As Integer Implements IResultado.Status
        Get
            Return _status
        End Get
        Set(value As Integer)
            _status = value
        End Set
    End Property

    Private _codigo As Integer
    Public Property Codigo As Integer Implements IResultado.Codigo
        Get
            Return _codigo
        End Get
        Set(value As Integer)
            _codigo = value
        End Set
    End Property

    ''' <summary>
    ''' TxId is the Pix code of IResultado.
    ''' </summary>
    Private _txId As String
    Public Property TxId As String Implements IResultado.TxId
        Get
            Return _txId
        End Get
        Set(value As String)
            _txId = value
        End Set
    End Property

    Private _grupoParcela As Integer
    Public Property GrupoParcela As Integer Implements IResultado.GrupoParcela
        Get
            Return _grupoParcela
        End Get
        Set(value As Integer)
            _grupoParcela = value
        End Set
    End Property

    ''' <summary>
    ''' This builder is the only source Mensagem reads, so anything appended through Mensagens shows
    ''' up in Mensagem.
    ''' </summary>
    Private _mensagens As New StringBuilder
    Private _mensagen As String
    Public Property Mensagem As String
        Get
            ' Only trailing CR, LF and space characters are trimmed, so a builder holding
            ' "Gerado", CRLF, "Pago ", CRLF returns "Gerado", CRLF, "Pago" with the inner break
            ' kept; it throws if Mensagens was set to Nothing.
            Return _mensagens.ToString.TrimEnd({ControlChars.Cr, ControlChars.Lf, " "c})
        End Get
        Private Set(value As String)
            _mensagen = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live builder rather than a copy, so callers append to it directly; replacing it
    ''' changes what Mensagem reports from then on.
    ''' </summary>
    Public Property Mensagens As StringBuilder Implements IResultado.Mensagens
        Get
            Return _mensagens
        End Get
        Set(value As StringBuilder)
            _mensagens = value
        End Set
    End Property

    Private _sucesso As Boolean
    Public Property Sucesso As Boolean Implements IResultado.Sucesso
        Get
            Return _sucesso
        End Get
        Set(value As Boolean)
            _sucesso = value
        End Set
    End Property

    Private _pixLink As String
    Public Property pixLink As String Implements IResultado.pixLink
        Get
            Return _pixLink
        End Get
        Set(value As String)
            _pixLink = value
        End Set
    End Property

    Private _emv As String
    Public Property emv As String Implements IResultado.emv
        Get
            Return _emv
        End Get
        Set(value As String)
            _emv = value
        End Set
    End Property

    Private _imagemBase64 As String
    Public Property imagemBase64 As String Implements IResultado.imagemBase64
        Get
            Return _imagemBase64
        End Get
        Set(value As String)
            _imagemBase64 = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from Mensagens, so text added here never appears in Mensagem.
    ''' </summary>
    Private _notificacaoErros As New StringBuilder
    Public Property NotificacaoDeErros As StringBuilder Implements IResultado.NotificacaoDeErros
        Get
            Return _notificacaoErros
        End Get
        Set(value As StringBuilder)
            _notificacaoErros = value
        End Set
    End Property

    Private _statusRetBanco As String
    Public Property StatusRetBanco As String Implements IResultado.StatusRetBanco
        Get
            Return _statusRetBanco
        End Get
        Set(value As String)
            _statusRetBanco = value
        End Set
    End Property

    ''' <summary>
    ''' Releases nothing and clears no field, so every result value can still be read after Dispose.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
