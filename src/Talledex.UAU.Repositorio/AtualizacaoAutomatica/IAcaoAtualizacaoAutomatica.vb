' Contract for an automatic-update action. Callers subscribe to its events and then call
' IniciarAcao. Progress text arrives through ExecutandoAcao, and the final outcome arrives through
' AcaoFinalizada, whose arguments carry a success flag and an error message that are fixed at
' construction because their setters are private.
Namespace AtualizacaoAutomatica

    Public Interface IAcaoAtualizacaoAutomatica

        Event AcaoFinalizada(sender As IAcaoAtualizacaoAutomatica, e As AcaoFinalizadaEventArgs)
        Event ExecutandoAcao(sender As IAcaoAtualizacaoAutomatica, StatusAtual As String)
        ReadOnly Property Descricao As String

        Sub IniciarAcao()

        Class AcaoFinalizadaEventArgs
            Inherits EventArgs

            Private executadoSucessoValue As Boolean
            Private mensagemErroValue As String

            ''' <summary>
            ''' Both values are stored as given, with no checks, so MensagemDeErro may be Nothing or
            ''' empty when the action succeeded.
            ''' </summary>
            Sub New(ExecutadoComSucesso As Boolean, MensagemDeErro As String)
                Me.ExecutadoSucesso = ExecutadoComSucesso
                Me.MensagemErro = MensagemDeErro
            End Sub

            Property ExecutadoSucesso As Boolean
                Get
                    Return executadoSucessoValue
                End Get
                Private Set(value As Boolean)
                    executadoSucessoValue = value
                End Set
            End Property

            Property MensagemErro As String
                Get
                    Return mensagemErroValue
                End Get
                Private Set(value As String)
                    mensagemErroValue = value
                End Set
            End Property
        End Class

    End Interface


End Namespace
