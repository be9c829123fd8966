Namespace Eventos

    <ComClass()> Public Class ExecutarAcaoEventArgs
        Inherits EventArgs

        Private MensagemValue As String
        Private ProgressoValue As Integer

        ''' <summary>
        ''' Mensagem exibida no evento.
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public ReadOnly Property Mensagem() As String
            Get
                Return MensagemValue
            End Get
        End Property

        ''' <summary>
        ''' Porcentagem do progresso concluído.
        ''' </summary>
        ''' <value>Integer</value>
        ''' <returns>Integer</returns>
        Public ReadOnly Property Progresso() As Integer
            Get
                Return ProgressoValue
            End Get
        End Property

        ''' <summary>
        ''' Inicializa uma nova instância do tipo de evento, passando campos de retorno
        ''' </summary>
        Public Sub New(ByVal TextoMensagem As String, ByVal PorcentagemConcluida As Integer)
            MensagemValue = TextoMensagem
            ProgressoValue = PorcentagemConcluida
        End Sub

    End Class

End Namespace
