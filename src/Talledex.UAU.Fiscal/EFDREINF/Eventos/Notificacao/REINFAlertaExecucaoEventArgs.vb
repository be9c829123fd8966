' Carries an alert message, a fixed caption and a flag saying whether a yes/no answer is expected.
' RetornoDecisaoSimNao is the only writable member. A handler sets it so that
' EFDREINFNotificacao.onExecutarPergunta can return the answer after RaiseEvent.
Imports System.ComponentModel

Namespace EFDREINF.Eventos.Notificacao
Public Class REINFAlertaExecucaoEventArgs
    Inherits EventArgs

    Private MensagemValue As String
    Private CaptionValue As String
    Private ExecutarPerguntaValue As Boolean
    ''' <summary>
    ''' Defaults to False, which is the answer reported when no handler sets it.
    ''' </summary>
    Private RetornoDecisaoSimNaoValue As Boolean

    Sub New(Mensagem As String, ExecutarDialogo As Boolean)

        MensagemValue = Mensagem
        ' The same caption is used for every instance, whatever the message.
        CaptionValue = "Uau!"
        ExecutarPerguntaValue = ExecutarDialogo

    End Sub

    Public ReadOnly Property Mensagem As String
        Get
            Return MensagemValue
        End Get
    End Property

    Public ReadOnly Property Caption As String
        Get
            Return CaptionValue
        End Get
    End Property

    Public ReadOnly Property ExecutarPergunta As Boolean
        Get
            Return ExecutarPerguntaValue
        End Get
    End Property

    Public Property RetornoDecisaoSimNao As Boolean
        Get
            Return RetornoDecisaoSimNaoValue
        End Get
        Set(value As Boolean)
            RetornoDecisaoSimNaoValue = value
        End Set
    End Property

End Class
End Namespace
