Option Explicit On
Option Strict On

Imports Talledex.UAU
Imports Talledex.UAU.Comp

Namespace CalculoParcela.Eventos
''' <summary>
''' Exposed to COM so that COM clients can subscribe to the progress, pending, alert and error
''' events.
''' </summary>
<ComClass()>
Public Class CalculoParcelaEventos
    Implements System.IDisposable

    Event ExecutarAcao(ByVal sender As CalculoParcelaEventos, ByVal e As ExecutarAcaoEventArgs)
    Event PendenciasExecucao(ByVal sender As CalculoParcelaEventos, ByVal e As PendenciasExecucaoEventArgs)
    Event ExecutarAlerta(ByVal sender As CalculoParcelaEventos, ByVal e As PendenciasExecucaoEventArgs)
    Event OcorreuErroCalculoParcela(ByVal sender As CalculoParcelaEventos, ByVal e As DoEventsEventsArgs)
    ''' <summary>
    ''' Counts failed raises of OcorreuErroCalculoParcela for this instance so the Windows event log
    ''' is not flooded. Failures 1 to 10 write two entries each and the 11th writes one summary
    ''' entry. The counter stops at 15, so at most 21 entries are written and the value never grows
    ''' further.
    ''' </summary>
    Private NumeroAtualExecucao As Integer = 0

    ''' <summary>
    ''' Evento para Informar que ocorreu um erro sem tratamento
    ''' - Utilizado para que o DoEvent continue a funcionar
    ''' </summary>
    ''' <param name="ExecutarDoEvents">Utilizar DoEvents</param>
    ''' <param name="ExecutarGCCollect">Executar no final do Processamento da Rotina GC.Collect para liberar memoria</param>
    ''' <param name="MensagemLog">Mensagem de log do erro</param>
    ''' <param name="MensagemStatus">Mensagem de status do erro</param>
    Public Sub onOcorreuErroCalculoParcela(Optional ExecutarDoEvents As Boolean = True, Optional ExecutarGCCollect As Boolean = True, Optional MensagemLog As String = "", Optional MensagemStatus As String = "")
        ' RaiseEvent runs the handlers synchronously, so an exception thrown by a subscriber lands
        ' in the Catch below instead of stopping the caller's processing.
        Try
            RaiseEvent OcorreuErroCalculoParcela(Me, New DoEventsEventsArgs(ExecutarDoEvents, ExecutarGCCollect, MensagemLog, MensagemStatus, True))
        Catch ex As Exception
            '=========================================================
            'Salvar erros da DLL, para ajudar na depuracao de erros
            '=========================================================
            'erro para ficar na fila do windows
            'Não MUDAR esse Log - Usado para monitoramentos de erros
            '=========================================================
            If NumeroAtualExecucao < 10 Then
                '=========================================================
                'erro para ficar no log de excecao do app
                RegistrarLogEventos.GravarLogWindows(ex, "PROUAU_THREAD")
                '=========================
                'erro para ficar na fila do windows
                'Não MUDAR esse Log - Usado para monitoramentos de erros
                '=========================================================
                RegistrarLogEventos.GravarAtencaoWindows(MensagemLog, "PROUAU_THREAD")
                ' Counted only after both writes return. If a write throws, the exception leaves
                ' this Sub and the count stays the same.
                NumeroAtualExecucao += 1
            ElseIf NumeroAtualExecucao = 10 Then
                ' Written once per instance, on the 11th failure.
                RegistrarLogEventos.GravarAtencaoWindows("FORAM ENCONTRADOS DIVERSOS PROBLEMAS EM PARCELAS DO SISTEMA, QUE PASSOU DA QUANTIDADE MAXIMA QUE PODE SER MOSTRADO NO LOG DE EVENTOS DO WINDOWS", "PROUAU_THREAD")
                NumeroAtualExecucao += 1
            ElseIf NumeroAtualExecucao > 10 AndAlso NumeroAtualExecucao < 15 Then
                ' Once the counter reaches 15 it no longer changes, and any further failures are
                ' swallowed with nothing logged.
                NumeroAtualExecucao += 1
                'se este erro ocorrer muitas vezes, então pode ocorrer que a fila do windows fique
                'lotada sem caber mais errors e isso cause uma indisponibilidade do servidor WINDOWS
                'por isso após passar do limite de 10 o limite de inserção de errors na fila do windows, deve para de gravar para não lotar a fila
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Text-only progress, always reported as 0 percent.
    ''' </summary>
    Public Sub onExecutarAcao(ByVal TextoExecucao As String)
        RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, 0))
    End Sub
    ''' <summary>
    ''' Porcentagem is passed to subscribers as given, with no clamping to 0 to 100.
    ''' </summary>
    Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal Porcentagem As Integer, Optional Maximo As Integer = 100)
        RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, Porcentagem))
    End Sub
    Public Sub onPendenciasExecucao(ByVal Mensagem As String)
        RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(Mensagem))
    End Sub
    Public Sub onPendenciasExecucao(ByVal ListaMensagens As System.Collections.Generic.List(Of String))
        RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(ListaMensagens))
    End Sub

    ''' <summary>
    ''' Alerts reuse the pending-issues argument type, so handlers read both the same way.
    ''' </summary>
    Public Sub onExecutarAlerta(ByVal Mensagem As String)
        RaiseEvent ExecutarAlerta(Me, New PendenciasExecucaoEventArgs(Mensagem))
    End Sub


#Region "Interfaces IDisposable"

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        ' This class holds nothing to release, so only the flag is set.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class


<ComClass()>
Public Class ExecutarAcaoEventArgs
    Inherits EventArgs

    Private MensagemValue As String
    Private ProgressoValue As Integer

    Public Sub New(ByVal TextoMensagem As String, ByVal PorcentagemConcluida As Integer)
        MyBase.New()

        MensagemValue = TextoMensagem
        ProgressoValue = PorcentagemConcluida
    End Sub

    Public ReadOnly Property Mensagem() As String
        Get
            Return MensagemValue
        End Get
    End Property

    Public ReadOnly Property Progresso() As Integer
        Get
            Return ProgressoValue
        End Get
    End Property
End Class

''' <summary>
''' Holds either one message (the list is Nothing and the count is 1) or a list of messages. The
''' getters tell the two modes apart by whether the list is Nothing.
''' </summary>
<ComClass()>
Public Class PendenciasExecucaoEventArgs
    Inherits EventArgs

    Private QuantidadeMensagensValue As Integer
    Private MensagemValue As String
    Private MensagemLista As System.Collections.Generic.List(Of String)

    Public Sub New(ByVal TextoMensagem As String)
        MyBase.New()

        MensagemValue = TextoMensagem
        MensagemLista = Nothing
        QuantidadeMensagensValue = 1
    End Sub

    Public Sub New(ByVal ListaMensagens As System.Collections.Generic.List(Of String))
        MyBase.New()

        MensagemLista = ListaMensagens
        MensagemValue = ""
        ' The count is taken once, here. A Nothing list throws at this line. Items added to the
        ' list later are not counted, but Mensagem still reads the live list.
        QuantidadeMensagensValue = ListaMensagens.Count
    End Sub

    Public ReadOnly Property Mensagem(Pos As Integer) As String
        Get
            ' Positions out of range return an empty string instead of throwing. In single-message
            ' mode only position 0 is valid.
            If Pos < 0 Or Pos >= QuantidadeMensagens Then Return String.Empty
            If QuantidadeMensagensValue = 1 AndAlso MensagemLista Is Nothing Then
                Return MensagemValue
            ElseIf MensagemLista IsNot Nothing Then
                Return MensagemLista(Pos)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property TodasMensagens() As String
        Get
            If QuantidadeMensagensValue = 1 AndAlso MensagemLista Is Nothing Then
                Return MensagemValue
            ElseIf MensagemLista IsNot Nothing Then
                ' Messages are joined with CRLF; an empty list gives an empty string.
                Return Join(MensagemLista.ToArray, vbCrLf)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property QuantidadeMensagens() As Integer
        Get
            Return QuantidadeMensagensValue
        End Get
    End Property

End Class

End Namespace
