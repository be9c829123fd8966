' Relays progress and alert messages to subscribers through two events. onExecutarPergunta reuses
' the alert event with the question flag set. It then reads the handler's answer back from the
' same args object, so handlers run synchronously before the answer is read.
Namespace EFDREINF.Eventos.Notificacao

Public Class EFDREINFNotificacao

    Public Event ExecutarAcao(ByVal Sender As EFDREINFNotificacao, e As REINFExecutarAcaoEventArgs)
    Public Event ExecutarAlerta(ByVal Sender As EFDREINFNotificacao, e As REINFAlertaExecucaoEventArgs)

    Public Sub onExecutarAcao(ByVal TextoExecucao As String)
        ' The progress value passed is always 0.
        RaiseEvent ExecutarAcao(Me, New REINFExecutarAcaoEventArgs(TextoExecucao, 0))
    End Sub

    Public Sub onExecutarAlerta(ByVal Mensagem As String)
        RaiseEvent ExecutarAlerta(Me, New REINFAlertaExecucaoEventArgs(Mensagem, False))
    End Sub

    Public Function onExecutarPergunta(ByVal Mensagem As String) As Boolean
        Dim Resultado As New REINFAlertaExecucaoEventArgs(Mensagem, True)
        RaiseEvent ExecutarAlerta(Me, Resultado)
        ' If no handler is attached or none sets the answer, RetornoDecisaoSimNao keeps its
        ' default False.
        onExecutarPergunta = Resultado.RetornoDecisaoSimNao
    End Function

End Class
End Namespace
