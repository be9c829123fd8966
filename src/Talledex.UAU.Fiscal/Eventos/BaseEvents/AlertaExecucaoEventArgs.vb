' Abstract event-argument base that carries an alert message, a flag saying whether a yes/no
' question should be asked, and a slot for the answer. Mensagem and ExecutarPergunta are fixed at
' construction. RetornoDecisaoSimNao is the only writable member, starts False and holds the
' handler's decision.
Imports System.Runtime.InteropServices

Namespace Eventos.BaseEvents

    <ComVisible(False)> _
    Public MustInherit Class AlertaExecucaoEventArgs
        Inherits EventArgs

        Protected MensagemValue As String
        Protected ExecutarPerguntaValue As Boolean
        Protected RetornoDecisaoSimNaoValue As Boolean

        Public Sub New(ByVal Mensagem As String, ByVal ExecutarDialogo As Boolean)
            MensagemValue = Mensagem
            ExecutarPerguntaValue = ExecutarDialogo
        End Sub

        Public ReadOnly Property Mensagem() As String
            Get
                Return MensagemValue
            End Get
        End Property

        Public ReadOnly Property ExecutarPergunta() As Boolean
            Get
                Return ExecutarPerguntaValue
            End Get
        End Property

        Public Property RetornoDecisaoSimNao() As Boolean
            Get
                Return RetornoDecisaoSimNaoValue
            End Get
            Set(ByVal value As Boolean)
                RetornoDecisaoSimNaoValue = value
            End Set
        End Property

    End Class

End Namespace
