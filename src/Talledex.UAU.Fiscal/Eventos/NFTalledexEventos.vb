' Relays progress, pending-issue and alert messages to subscribers through three events, wrapping
' each message in an event-args object. One onExecutarAcao overload uses a per-instance step
' counter to turn successive calls into a percentage. onExecutarPergunta raises the alert as a
' question and returns the answer a handler writes into the shared args object.
Imports System.Collections.Generic
Imports Talledex.UAU.Fiscal.NFe

Namespace Eventos

    <ComClass()> Public Class NFTalledexEventos

        ''' <summary>
        ''' Nothing in the class resets this counter, so reusing an instance for a second run
        ''' continues from the earlier count, capped at the new total.
        ''' </summary>
        Dim NumeroAtualExecucao As Integer = 0

        Public Event ExecutarAcao(sender As Eventos.NFTalledexEventos, e As Eventos.ExecutarAcaoEventArgs)

        Public Event PendenciasExecucao(sender As Eventos.NFTalledexEventos, e As Eventos.PendenciasExecucaoEventArgs)

        Public Event ExecutarAlerta(sender As Eventos.NFTalledexEventos, ByRef e As Eventos.AlertaExecucaoEventArgs)

        Public Sub onExecutarAcao(ByVal TextoExecucao As String)
            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, 0))
        End Sub

        Public Sub onExecutarAcao(ByVal TextoExecucao As String, TotalExecucoes As Integer)

            NumeroAtualExecucao += 1

            ' For example, with a total of 4, a fifth call stays at 4 and still reports 100.
            If NumeroAtualExecucao > TotalExecucoes Then
                NumeroAtualExecucao = TotalExecucoes
            End If

            Dim PorcentagemProcessado As Integer
            ' A zero or negative total reports 0 instead of dividing by it.
            If TotalExecucoes <= 0 Then
                PorcentagemProcessado = 0
            Else
                ' For example, step 3 of 4 gives 0.75 × 100 = 75. CInt rounds halves to even, so
                ' step 1 of 8, at 12.5, reports 12.
                PorcentagemProcessado = CInt((NumeroAtualExecucao / TotalExecucoes) * 100)
            End If

            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, PorcentagemProcessado))

        End Sub

        Public Sub onPendenciasExecucao(ByVal Mensagem As String)
            RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(Mensagem))
        End Sub

        Public Sub onPendenciasExecucao(ByVal ListaMensagens As List(Of String))
            RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(ListaMensagens))
        End Sub

        Public Sub onExecutarAlerta(ByVal Mensagem As String)
            RaiseEvent ExecutarAlerta(Me, New AlertaExecucaoEventArgs(Mensagem, False, PermissaoNFe.PodeExecutar))
        End Sub

        Public Function onExecutarPergunta(ByVal Mensagem As String, Optional PrecisaPermissao As PermissaoNFe = PermissaoNFe.PodeExecutar) As Boolean
            Dim args As New AlertaExecucaoEventArgs(Mensagem, True, PrecisaPermissao)
            ' The same args instance is read after RaiseEvent, so a handler answers by setting
            ' RetornoDecisaoSimNao on it.
            RaiseEvent ExecutarAlerta(Me, args)
            Return args.RetornoDecisaoSimNao
        End Function


    End Class

End Namespace
