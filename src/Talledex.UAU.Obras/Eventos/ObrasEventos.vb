Namespace Eventos

    ''' <summary>
    ''' Progress events of the works routines: each onExecutarAcao raises ExecutarAcao with the
    ''' message, the current position and the total (the signature of the Executando delegate). Origem tells where
    ''' the instance was asked for.
    ''' </summary>
    <ComClass()>
    Public Class ObrasEventos

        Public Enum EnOrigem
            Outros = 0
            ProUAU = 1
        End Enum

        ''' <summary>
        ''' Counts calls to the two-argument onExecutarAcao for this instance, up to the total given.
        ''' </summary>
        Private NumeroAtualExecucao As Integer = 0

        Public Event ExecutarAcao(ByVal executando As String, ByVal actual As Integer, ByVal max As Integer)

        Public ReadOnly Property Origem As EnOrigem

        Public Sub New()
            Me.New(EnOrigem.Outros)
        End Sub

        Public Sub New(origem As EnOrigem)
            Me.Origem = origem
        End Sub

        Public Sub onExecutarAcao(ByVal TextoExecucao As String)
            RaiseEvent ExecutarAcao(TextoExecucao, 0, 0)
        End Sub

        Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal NumeroAtual As Integer, ByVal TotalExecucoes As Integer)
            RaiseEvent ExecutarAcao(TextoExecucao, Math.Min(NumeroAtual, TotalExecucoes), TotalExecucoes)
        End Sub

        ''' <summary>
        ''' Each call advances the internal position by one, up to TotalExecucoes.
        ''' </summary>
        Public Sub onExecutarAcao(ByVal TextoExecucao As String, ByVal TotalExecucoes As Integer)
            Me.NumeroAtualExecucao = Math.Min(Me.NumeroAtualExecucao + 1, TotalExecucoes)
            RaiseEvent ExecutarAcao(TextoExecucao, Me.NumeroAtualExecucao, TotalExecucoes)
        End Sub

    End Class

End Namespace
