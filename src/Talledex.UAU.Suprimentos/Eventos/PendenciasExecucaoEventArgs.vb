' Carries one or many pending-issue messages behind a single indexed Mensagem property, with
' QuantidadeMensagens fixed at construction.
Namespace Eventos

    <ComClass()>
    Public Class PendenciasExecucaoEventArgs
        Inherits EventArgs

        Private QuantidadeMensagensValue As Integer

        Private MensagemValue As String


        Private MensagemLista As List(Of String)

        Public Sub New(TextoMensagem As String)
            Me.MensagemValue = TextoMensagem
            Me.MensagemLista = Nothing
            Me.QuantidadeMensagensValue = 1
        End Sub

        ''' <summary>
        ''' A Nothing list throws on Count, while an empty list gives a count of 0, so every
        ''' Mensagem lookup then returns an empty string.
        ''' </summary>
        Public Sub New(ListaMensagens As List(Of String))
            Me.MensagemLista = ListaMensagens
            Me.MensagemValue = ""
            Me.QuantidadeMensagensValue = ListaMensagens.Count
        End Sub

        Public ReadOnly Property Mensagem(ByVal Pos As Integer) As String
            Get
                ' Out-of-range positions return an empty string instead of throwing, so for a
                ' single message only position 0 is valid.
                If Pos < 0 Or Pos >= Me.QuantidadeMensagens Then
                    Return ""

                ElseIf Me.QuantidadeMensagensValue = 1 AndAlso Me.MensagemLista Is Nothing Then
                    Return Me.MensagemValue

                ElseIf Me.MensagemLista IsNot Nothing Then
                    Return Me.MensagemLista(Pos)

                Else
                    Return ""

                End If

            End Get
        End Property

        Public ReadOnly Property QuantidadeMensagens() As Integer
            Get
                Return Me.QuantidadeMensagensValue
            End Get
        End Property

    End Class

End Namespace
