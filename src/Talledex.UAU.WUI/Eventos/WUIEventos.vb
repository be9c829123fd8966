Option Explicit On

Imports System
Imports System.Collections.Generic

Namespace Eventos

    <ComClass()>
    Public Class WUIEventos

        ''' <summary>
        ''' This counter is shared by every call to the two-argument overload on this instance and
        ''' is never reset. A second batch therefore continues from where the first stopped.
        ''' </summary>
        Private NumeroAtualExecucao As Integer = 0

#Region "Eventos com Progresso"

        Public Event ExecutarAcao(ByVal sender As WUIEventos, ByVal e As ExecutarAcaoEventArgs)

        ''' <summary>
        ''' Executa a ação desejada externamente sobre um evento lançado.
        ''' </summary>
        Public Sub onExecutarAcao(ByVal TextoExecucao As String)
            ' A percentage of 0 tells the receiver there is no progress to display.
            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, 0))
        End Sub

        ''' <summary>
        ''' Executa as ações desejadas, que foram passadas adicionalmente número de andamento da barra de progresso
        ''' e o total de execuções que pode ser feita.
        ''' </summary>
        Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal NumeroAtual As Integer, ByVal TotalExecucoes As Integer)
            Dim Percentual As Integer

            ' Only the upper bound is clamped. A negative NumeroAtual yields a negative
            ' percentage.
            If NumeroAtual > TotalExecucoes Then
                NumeroAtual = TotalExecucoes
            End If

            ' A zero or negative total reports 0 instead of dividing by zero.
            If TotalExecucoes <= 0 Then
                Percentual = 0
            Else
                ' The / operator divides as Double and the assignment rounds to even. For example,
                ' 1 of 3 gives 33, 2 of 3 gives 67, and 1 of 8 (12.5) gives 12.
                Percentual = ((NumeroAtual / TotalExecucoes) * 100)
            End If

            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, Percentual))
        End Sub

        ''' <summary>
        ''' Chama o evento de ação a ser executado, no caso de executar com a chamada desse método 
        ''' é feita a contagem das chamadas com o objetivo de enviar um percentual.
        ''' </summary>
        ''' <param name="TextoExecucao">Texto que será enviado para o WUI.</param>
        ''' <param name="TotalExecucoes">O total de chamadas a ser feitas nesse evento, 
        ''' controlado em conjunto com o parâmetro NumeroAtual.</param>
        Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal TotalExecucoes As Integer)
            Dim Percentual As Integer

            ' The counter is incremented before the calculation, so the first call reports 1 of
            ' TotalExecucoes.
            NumeroAtualExecucao += 1

            ' Extra calls stay at 100% instead of exceeding it.
            If NumeroAtualExecucao > TotalExecucoes Then
                NumeroAtualExecucao = TotalExecucoes
            End If

            If TotalExecucoes <= 0 Then
                Percentual = 0
            Else
                Percentual = ((NumeroAtualExecucao / TotalExecucoes) * 100)
            End If

            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, Percentual))
        End Sub
#End Region

#Region "Eventos de Sinalização de Mensagens"

        Public Event PendenciasExecucao(ByVal sender As WUIEventos, ByVal e As PendenciasExecucaoEventArgs)

        ''' <summary>
        ''' Executa o evento de apresentação de única de pendências.
        ''' </summary>
        Public Sub onPendenciasExecucao(ByVal Mensagem As String)
            RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(Mensagem))
        End Sub

        ''' <summary>
        ''' Chama o motor de eventos de apresentação de pendência com
        ''' uma lista de pendências passadas.
        ''' </summary>
        Public Sub onPendenciasExecucao(ByVal ListaMensagens As List(Of String))
            RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(ListaMensagens))
        End Sub
#End Region

    End Class

End Namespace
