Option Explicit On

Imports System
Imports System.Collections.Generic

Namespace Eventos

    ''' <summary>
    ''' Argumentos passados para o eventos de apresentação de pendências.
    ''' </summary>
    <ComClass()>
    Public Class PendenciasExecucaoEventArgs
        Inherits EventArgs

        Private QuantidadeMensagensValue As Integer
        Private MensagemValue As String
        Private MensagemLista As List(Of String)

#Region "Construtores da Classe"
        ''' <summary>
        ''' Construtor da classe para uma mensagem a ser apresentada.
        ''' </summary>
        ''' <param name="TextoMensagem">Texto da mensagem a ser exibida.</param>
        Public Sub New(ByVal TextoMensagem As String)
            ' In single-message mode the list stays Nothing and the count is fixed at 1, so only
            ' position 0 returns the text.
            Me.MensagemValue = TextoMensagem
            Me.MensagemLista = Nothing
            Me.QuantidadeMensagensValue = 1
        End Sub

        ''' <summary>
        ''' Construtor da classe que recebe o ponteiro para uma coleção com
        ''' diversas mensagens.
        ''' </summary>
        ''' <param name="ListaMensagens">Lista de mensagens a ser exibida</param>
        Public Sub New(ByVal ListaMensagens As List(Of String))
            ' This keeps the caller's list rather than a copy and captures its count once. A
            ' Nothing list throws when Count is read.
            Me.MensagemLista = ListaMensagens
            Me.MensagemValue = ""
            Me.QuantidadeMensagensValue = ListaMensagens.Count
        End Sub
#End Region

#Region "Métodos da Classe"
        ''' <summary>
        ''' Obtém o texto da mensagem de erro de acordo com o
        ''' índice passado.
        ''' </summary>
        ''' <param name="Pos">Posição da mensagem cuja mensagem será retornada.</param>
        ''' <returns>Se a posição iniciar em 0 é obtido o texto da mensagem do 
        ''' construtor da classe. Para uma collection de mensagens a mensagem
        ''' da posição indicada.</returns>
        Public ReadOnly Property Mensagem(ByVal Pos As Integer) As String
            Get
                ' Bounds use the count captured at construction. Items added to the list later are
                ' not reachable, and an empty list always yields "".
                If Pos < 0 Or Pos >= Me.QuantidadeMensagens() Then
                    Return ""
                End If

                ' A Nothing list together with a count of 1 identifies the single-message
                ' constructor.
                If Me.QuantidadeMensagensValue = 1 AndAlso MensagemLista Is Nothing Then
                    Return Me.MensagemValue
                End If

                If MensagemLista IsNot Nothing Then
                    Return MensagemLista.Item(Pos)
                End If

                Return ""
            End Get
        End Property
#End Region

#Region "Propriedade da Classe"
        ''' <summary>
        ''' Obtém a quantidade de mensagens que foram armazenadas no evento.
        ''' </summary>
        ''' <returns>A quantidade de mensagens inseridas no evento de pendências.</returns>
        Public ReadOnly Property QuantidadeMensagens() As Integer
            Get
                Return Me.QuantidadeMensagensValue
            End Get
        End Property
#End Region

    End Class

End Namespace
