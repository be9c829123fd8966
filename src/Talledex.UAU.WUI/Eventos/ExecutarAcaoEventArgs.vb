Option Explicit On

Imports System

Namespace Eventos

    ''' <summary>
    ''' Classe responsável pela passagem de argumentos para erventos
    ''' que necessitam de mensagem de progresso em Strings e inteiros.
    ''' </summary>
    <ComClass()>
    Public Class ExecutarAcaoEventArgs
        Inherits EventArgs

        Private MensagemValue As String
        Private ProgressoValue As Integer

#Region "Construtores da Classe"
        ''' <summary>
        ''' Define o construtor da Classe.
        ''' </summary>
        ''' <param name="TextoMensagem">Define o texto que será apresentado no evento com progresso.</param>
        ''' <param name="PorcentagemConcluida">Porcentagem de progresso concluído, podendo variar de 1 a 100 ou 0 se 
        ''' não houver progresso a ser apresentado ao aplicativo que recebido os parâmetros.</param>
        Public Sub New(ByVal TextoMensagem As String, ByVal PorcentagemConcluida As Integer)
            Me.MensagemValue = TextoMensagem
            ' Both values are stored as given, with no range check. Callers keep the percentage
            ' within 0 to 100, and use 0 when there is no progress to show.
            Me.ProgressoValue = PorcentagemConcluida
        End Sub
#End Region

#Region "Propriedades da Classe"
        ''' <summary>
        ''' Retorna a string de progresso
        ''' </summary>
        Public ReadOnly Property Mensagem() As String
            Get
                Return MensagemValue
            End Get
        End Property

        ''' <summary>
        ''' Retorna o valor inteiro de 1 a 100 de andamento do progresso.
        ''' </summary>
        Public ReadOnly Property Progresso() As Integer
            Get
                ' This returns the value passed in unchanged. It is 0 whenever the message carries
                ' no progress.
                Return ProgressoValue
            End Get
        End Property
#End Region

    End Class

End Namespace
