' Turns progress reports and pending-issue messages into ExecutarAcao and PendenciasExecucao
' events. Progress comes with no percentage, as a position out of a total, or from an internal
' counter that each call advances. Percentages are computed here and wrapped in the argument
' classes.
Namespace Eventos

    <ComClass()>
    Public Class SuprimentosEventos

#Region "Eventos"

        ''' <summary>
        ''' Only the counting overload uses this counter, and no member here resets it, so a later
        ''' run continues from the clamped value.
        ''' </summary>
        Private NumeroAtualExecucao As Integer = 0

        Public Event ExecutarAcao(ByVal sender As SuprimentosEventos, ByVal e As ExecutarAcaoEventArgs)
        Public Event PendenciasExecucao(ByVal sender As SuprimentosEventos, ByVal e As PendenciasExecucaoEventArgs)

        Public Sub onExecutarAcao(ByVal TextoExecucao As String)
            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, 0))
        End Sub

        Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal NumeroAtual As Integer, ByVal TotalExecucoes As Integer)
            Dim PCompleto As Integer

            If NumeroAtual > TotalExecucoes Then
                NumeroAtual = TotalExecucoes
            End If

            If TotalExecucoes <= 0 Then
                PCompleto = 0
            Else
                ' CInt rounds half to even: 1 of 8 gives 12.5 and reports 12. A negative
                ' NumeroAtual is not clamped.
                PCompleto = CInt((NumeroAtual / TotalExecucoes) * 100)
            End If

            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, PCompleto))
        End Sub

        Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal TotalExecucoes As Integer)
            Me.NumeroAtualExecucao += 1
            Dim PCompleto As Integer

            ' Clamping keeps extra calls at 100%. With a total of 0 the counter drops to 0 and the
            ' percentage stays 0.
            If Me.NumeroAtualExecucao > TotalExecucoes Then
                Me.NumeroAtualExecucao = TotalExecucoes
            End If

            If TotalExecucoes <= 0 Then
                PCompleto = 0
            Else
                PCompleto = CInt((Me.NumeroAtualExecucao / TotalExecucoes) * 100)
            End If

            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, PCompleto))

        End Sub

        Public Sub onPendenciasExecucao(ByVal Mensagem As String)
            RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(Mensagem))
        End Sub

        Public Sub onPendenciasExecucao(ByVal ListaMensagens As List(Of String))
            RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(ListaMensagens))
        End Sub

#End Region

    End Class

End Namespace
