' Describes an automatic-update action. IniciarAcao starts it, ExecutandoAcao reports progress as
' a status string, and AcaoFinalizada reports the result through the nested argument class.
' Descricao gives the action's text.
Namespace AtualizacaoAutomatica
Public Interface IAcaoAtualizacaoAutomatica
    Event ExecutandoAcao(ByVal sender As IAcaoAtualizacaoAutomatica, ByVal StatusAtual As String)
    Event AcaoFinalizada(ByVal sender As IAcaoAtualizacaoAutomatica, ByVal e As AcaoFinalizadaEventArgs)

    ReadOnly Property Descricao() As String

    Sub IniciarAcao()

    <ComClass()>
    Class AcaoFinalizadaEventArgs
        Inherits EventArgs

        Private executadoSucessoValue As Boolean
        Private mensagemErroValue As String

        ''' <summary>
        ''' The success flag and error message are set only here, because both setters are private,
        ''' so a finished-action result cannot change once it is constructed.
        ''' </summary>
        Sub New(ByVal ExecutadoComSucesso As Boolean, ByVal MensagemDeErro As String)
            Me.ExecutadoSucesso = ExecutadoComSucesso
            Me.MensagemErro = MensagemDeErro
        End Sub

        Public Property ExecutadoSucesso() As Boolean
            Get
                Return executadoSucessoValue
            End Get
            Private Set(ByVal value As Boolean)
                executadoSucessoValue = value
            End Set
        End Property

        Public Property MensagemErro() As String
            Get
                Return mensagemErroValue
            End Get
            Private Set(ByVal value As String)
                mensagemErroValue = value
            End Set
        End Property
    End Class
End Interface
End Namespace
