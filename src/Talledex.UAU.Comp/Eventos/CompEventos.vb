Namespace Eventos

    <ComClass()> Public Class CompEventos

        Private NumeroAtualExecucao As Integer = 0

        ''' <summary>
        ''' Evento disparado para execução de ações no método.
        ''' </summary>
        Public Event ExecutarAcao(ByVal sender As CompEventos, ByVal e As ExecutarAcaoEventArgs)

        ''' <summary>
        ''' Evento disparado para execução de pendências no seu respectivo método.
        ''' </summary>
        Public Event PendenciasExecucao(ByVal sender As CompEventos, ByVal e As PendenciasExecucaoEventArgs)

#Region "Métodos do Componente"

        ''' <summary>
        ''' Executa o evento de execução de ação do cliente.
        ''' </summary>
        Public Sub onExecutarAcao(ByVal TextoExecucao As String)
            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, Nothing))
        End Sub

        ''' <summary>
        ''' Executa o evento de Ação, com a porcentagem do progresso calculado pelo componente.
        ''' </summary>
        Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal NumeroAtual As Integer, ByVal TotalExecucoes As Integer)

            If NumeroAtual > TotalExecucoes Then
                NumeroAtual = TotalExecucoes
            End If

            Dim progresso As Integer

            If TotalExecucoes <= 0 Then
                progresso = 0
            Else
                progresso = NumeroAtual / TotalExecucoes * 100
            End If

            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, progresso))
        End Sub

        Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal TotalExecucoes As Integer)
            NumeroAtualExecucao += 1
            If NumeroAtualExecucao > TotalExecucoes Then
                NumeroAtualExecucao = TotalExecucoes
            End If

            Dim progresso As Integer

            If TotalExecucoes <= 0 Then
                progresso = 0
            Else
                progresso = NumeroAtualExecucao / TotalExecucoes * 100
            End If

            RaiseEvent ExecutarAcao(Me, New ExecutarAcaoEventArgs(TextoExecucao, progresso))
        End Sub

        ''' <summary>
        ''' Executa o evento de pendências do cliente.
        ''' </summary>
        Public Sub onPendenciasExecucao(ByVal Mensagem As String)
            RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(Mensagem))
        End Sub

        ''' <summary>
        ''' Executa o evento de pendências do cliente em lote.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Sub onPendenciasExecucao(ByVal ListaMensagens As List(Of String))
            RaiseEvent PendenciasExecucao(Me, New PendenciasExecucaoEventArgs(ListaMensagens))
        End Sub

#End Region

    End Class

End Namespace
