' Base class for the automatic-update steps. Each subclass supplies a description and an
' IniciarAcao body, reports progress through the ExecutandoAcao event and its final outcome
' through AcaoFinalizada, both raised through the protected On helpers.
' ConsultarDataUltimaAtualizacao works out the reference date that a step passes to its site
' queries.
Namespace AtualizacaoAutomatica
Public MustInherit Class AcaoAtualizacaoAutomatica

    Implements IAcaoAtualizacaoAutomatica

    ''' <summary>
    ''' Passed as the third argument to ConsultarConfigGerais when the stored last-update date is
    ''' read; it must parse under the current culture, because the result goes through
    ''' DateTime.Parse.
    ''' </summary>
    Public Const menorDataAtualizacaoAutomatica As String = "05/04/2007"


    Public MustOverride ReadOnly Property Descricao() As String Implements IAcaoAtualizacaoAutomatica.Descricao


    Public Event AcaoFinalizada As IAcaoAtualizacaoAutomatica.AcaoFinalizadaEventHandler Implements IAcaoAtualizacaoAutomatica.AcaoFinalizada

    Public Event ExecutandoAcao As IAcaoAtualizacaoAutomatica.ExecutandoAcaoEventHandler Implements IAcaoAtualizacaoAutomatica.ExecutandoAcao


    Public MustOverride Sub IniciarAcao() Implements IAcaoAtualizacaoAutomatica.IniciarAcao


    Protected Sub OnAcaoFinalizada(ByVal ExecutadoComSucesso As Boolean, ByVal MsgErro As String)
        RaiseEvent AcaoFinalizada(Me, New IAcaoAtualizacaoAutomatica.AcaoFinalizadaEventArgs(ExecutadoComSucesso, MsgErro))
    End Sub

    Protected Sub OnExecutandoAcao(ByVal MsgEtapaAtual As String)
        RaiseEvent ExecutandoAcao(Me, MsgEtapaAtual)
    End Sub


    Public Function ConsultarDataUltimaAtualizacao(ByVal opcaoAtualizacao As String, ByVal descricaoOpcaoAtualizacao As String, ByVal dataReferencia As DateTime, Optional ByVal buscaAtualizaTudo As Boolean = False) As DateTime
        Dim cfgUAU As New GerConfiguracoesUAU

        ' DateTime.MinValue means the caller supplied no date. Any other value is returned
        ' unchanged and raises no progress event.
        If dataReferencia.Equals(DateTime.MinValue) Then

            ' With buscaAtualizaTudo set, MinValue itself is returned and the forced full-update
            ' message is raised, so no stored date is read.
            If buscaAtualizaTudo Then
                OnExecutandoAcao("Busca e Atualiza tudo a fim de forçar a atualização completa no cliente...")
                Return DateTime.MinValue
            Else
                OnExecutandoAcao(descricaoOpcaoAtualizacao)
                ' Reads the date stored under the UltimaAtualizDados group for this option. The
                ' parse throws if the stored text is not a date in the current culture.
                Return DateTime.Parse(cfgUAU.ConsultarConfigGerais("UltimaAtualizDados", opcaoAtualizacao, menorDataAtualizacaoAutomatica))
            End If

        Else
            Return dataReferencia
        End If

    End Function

End Class
End Namespace
