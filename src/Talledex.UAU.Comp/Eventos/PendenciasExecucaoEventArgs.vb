Namespace Eventos

    <ComClass()> Public Class PendenciasExecucaoEventArgs
        Inherits EventArgs

        Private QuantidadeMensagensValue As Integer
        Private MensagemValue As String
        Private MensagemLista As List(Of String)

        ''' <summary>
        ''' Mensagem de pendência.
        ''' </summary>
        Public ReadOnly Property Mensagem(Pos As Integer) As String
            Get
                If Pos < 0 Or Pos >= QuantidadeMensagens Then
                    Return String.Empty
                Else
                    If QuantidadeMensagensValue = 1 AndAlso MensagemLista Is Nothing Then
                        Return MensagemValue
                    Else
                        If MensagemLista IsNot Nothing Then
                            Return MensagemLista(Pos)
                        Else
                            Return String.Empty
                        End If
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Indica o número de mensagens que contém a lista.
        ''' </summary>
        Public ReadOnly Property QuantidadeMensagens() As Integer
            Get
                Return QuantidadeMensagensValue
            End Get
        End Property

        ''' <summary>
        ''' Cria uma nova instância da classe com o evento único.
        ''' </summary>
        Public Sub New(ByVal TextoMensagem As String)
            MensagemValue = TextoMensagem
            MensagemLista = Nothing
            QuantidadeMensagensValue = 1
        End Sub

        ''' <summary>
        ''' Cria uma nova instância da classe com o evento em lote.
        ''' </summary>
        Public Sub New(ByVal ListaMensagens As List(Of String))
            MensagemLista = ListaMensagens
            MensagemValue = ""
            QuantidadeMensagensValue = ListaMensagens.Count
        End Sub

    End Class

End Namespace
