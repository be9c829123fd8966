' Refreshes the homologated developers through GerDesenvolvedores and then stores today's date as
' the last developer synchronization. The registration type passed is 1, or 2 when GerRegistro
' reports a test database. Any exception is reported as OnAcaoFinalizada(False, message).
Imports Talledex.UAU.Repositorio

Namespace AtualizacaoAutomatica

    Public Class AcaoSincronizarDesenvolvedores : Inherits AcaoAtualizacaoAutomatica

        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Sincronismo da integração UAU"
            End Get
        End Property

        Public Overrides Sub IniciarAcao()
            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim GerenciadorDesenvolvedores As New GerDesenvolvedores
            Dim TipoRegistro As Short = 1

            Try
                OnExecutandoAcao("Verificando tipo de registro do UAU... ")
                Dim _gerRegistro As New GerRegistro
                If (_gerRegistro.VerificarTipoBancoTeste()) Then
                    TipoRegistro = 2
                End If

                OnExecutandoAcao("Atualizando desenvolvedores homologados ... ")

                GerenciadorDesenvolvedores.AtualizarDesenvolvedoresHomologados(TipoRegistro)

                OnExecutandoAcao("Consultando a data da última sincronização de desenvolvedores ... ")

                Dim DataSincronizacao As String = GerConfiguracoes.ConsultarConfigGerais("UltimaAtualizDados", "SincronizacaoDesenvolvedores", menorDataAtualizacaoAutomatica)
                Dim DataConvertida As Date = menorDataAtualizacaoAutomatica
                ' On a parse failure TryParse sets DataConvertida to Date.MinValue, replacing the
                ' initial value.
                Date.TryParse(DataSincronizacao, DataConvertida)
                OnExecutandoAcao("Gravando a data da última sincronização de desenvolvedores ...")
                ' Written as a date only, in dd/MM/yyyy form.
                GerConfiguracoes.GravarConfigGerais("UltimaAtualizDados", "SincronizacaoDesenvolvedores", Now.ToString("dd/MM/yyyy"), True)
                OnAcaoFinalizada(True, "")
            Catch ex As Exception
                OnAcaoFinalizada(False, ex.Message())
            End Try
        End Sub

    End Class

End Namespace
