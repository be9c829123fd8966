' Raises the MDFe progress, alert and pending-issue events to the attached handlers.
' onExecutarPergunta depends on handlers running synchronously: it raises an alert flagged as a
' dialog, then returns the RetornoDecisaoSimNao that a handler set on that same args object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.Eventos

Namespace MDFe.Notificacao

    <ComClass()>
    Public Class MDFeNotificacao

        ' Eventos
        Public Event ExecutarAcao(Sender As MDFeNotificacao, e As Eventos.MDFeExecutarAcaoEventArgs)
        Public Event ExecutarAlerta(Sender As MDFeNotificacao, e As Eventos.MDFeAlertaEventArgs)
        Public Event PendenciasExecucao(sender As MDFeNotificacao, e As Eventos.MDFePendenciasEventArgs)


        ' Métodos
        Public Sub onExecutarAcao(TextoExecucao As String)
            ' Progress is always sent as 0, so only the text changes between messages.
            RaiseEvent ExecutarAcao(Me, New Eventos.MDFeExecutarAcaoEventArgs(TextoExecucao, 0))
        End Sub

        Public Sub onExecutarAlerta(Mensagem As String)
            RaiseEvent ExecutarAlerta(Me, New Eventos.MDFeAlertaEventArgs(Mensagem, False))
        End Sub

        Public Function onExecutarPergunta(Mensagem As String) As Boolean
            Dim fiscalAlerta As New Eventos.MDFeAlertaEventArgs(Mensagem, True)
            RaiseEvent ExecutarAlerta(Me, fiscalAlerta)
            ' With no handler attached, this returns whatever default the args object holds.
            Return fiscalAlerta.RetornoDecisaoSimNao
        End Function

        Public Sub onPendenciasExecucao(Mensagem As String)
            RaiseEvent PendenciasExecucao(Me, New Eventos.MDFePendenciasEventArgs(Mensagem))
        End Sub

        Public Sub onPendenciasExecucao(ListaMensagens As List(Of String))
            RaiseEvent PendenciasExecucao(Me, New Eventos.MDFePendenciasEventArgs(ListaMensagens))
        End Sub

    End Class

End Namespace
