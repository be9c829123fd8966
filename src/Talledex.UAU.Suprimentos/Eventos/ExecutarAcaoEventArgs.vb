' Immutable progress payload holding a status text and a completion percentage, both fixed at
' construction and stored without validation or clamping.
Namespace Eventos

    <ComClass()>
    Public Class ExecutarAcaoEventArgs
        Inherits EventArgs

        Private MensagemValue As String

        Private ProgressoValue As Integer

        ''' <summary>
        ''' The percentage is kept as given; SuprimentosEventos computes it and caps it at 100, but
        ''' a negative position still yields a negative value.
        ''' </summary>
        Public Sub New(TextoMensagem As String, PorcentagemConcluida As Integer)
            Me.MensagemValue = TextoMensagem
            Me.ProgressoValue = PorcentagemConcluida
        End Sub

        Public ReadOnly Property Mensagem() As String

            Get
                Return Me.MensagemValue
            End Get

        End Property

        Public ReadOnly Property Progresso() As Integer

            Get
                Return Me.ProgressoValue
            End Get

        End Property

    End Class

End Namespace
