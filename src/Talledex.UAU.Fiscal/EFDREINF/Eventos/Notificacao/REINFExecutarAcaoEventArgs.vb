' Read-only progress notice holding message text and an integer progress value.
' EFDREINFNotificacao.onExecutarAcao always passes 0 for the progress value.
Namespace EFDREINF.Eventos.Notificacao
Public Class REINFExecutarAcaoEventArgs
    Inherits EventArgs

    Private _Mensagem As String
    Private _Progresso As Integer

    Sub New(TextoMensagem As String, PorcentagemConcluida As Integer)

        _Mensagem = TextoMensagem
        _Progresso = PorcentagemConcluida

    End Sub

    Public ReadOnly Property Mensagem() As String
        Get
            Return _Mensagem
        End Get
    End Property

    Public ReadOnly Property Progresso() As Integer
        Get
            Return _Progresso
        End Get
    End Property

End Class
End Namespace
