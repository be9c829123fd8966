' Runs the automatic update of the bank collection control (controle de cobrança bancária). It
' looks up the last update date, fetches the SuporteNet rows for "ControleCobrancaBancaria" since
' that date, and hands the "dados" value of the first row to
' CobrancaCarteira.ExecutarStoredProcedureTemporaria. Today's date is recorded only when that call
' returns True. No transaction is opened here, unlike the consultas gerais action.
Namespace AtualizacaoAutomatica

    Public Class AcaoAtualizarControleCobrancaBancaria

        Inherits AcaoAtualizacaoAutomatica

        Private parametros As New ConfigConsultaDados

#Region "Propriedades Públicas"
        '---------*
        Public Overrides ReadOnly Property Descricao() As String
            '---------*
            Get
                Return "Atualização controle cobrança bancária"
            End Get
        End Property
#End Region

#Region "Métodos Públicos"

        ''' <summary>
        ''' Copies four fields. BuscaAtualizaTudo is not copied, because IniciarAcao always passes
        ''' False to the lookup.
        ''' </summary>
        Public Sub Configurar(ByVal parametrosConsultaDados As ConfigConsultaDados)
            parametros.DataReferencia = parametrosConsultaDados.DataReferencia
            parametros.versaoModuloUso = parametrosConsultaDados.versaoModuloUso
            parametros.NovaVersao = parametrosConsultaDados.NovaVersao
            parametros.UsuarioLogado = parametrosConsultaDados.UsuarioLogado
        End Sub

        '------------------*
        Public Overrides Sub IniciarAcao()
            '------------------*
#Region "Declaração de Variáveis "

            Dim configuracoes As New GerConfiguracoesUAU
            Dim dtControleCobranca As New DataTable
            Dim sntControleCobranca As New SuporteNetSite
            Dim controleCobrancaCarteira As New Repositorio.CobrancaCarteira
#End Region

            Try
                ' False is passed instead of a configured flag, so this lookup never uses the
                ' search-everything option.
                parametros.DataReferencia = ConsultarDataUltimaAtualizacao("ControleCobrancaBancaria", "Buscando data da última atualização do controle de cobrança bancária ... ", parametros.DataReferencia, False)

                OnExecutandoAcao("Buscando os dados de cobrança bancária que devem ser atualizados no uau ... ")

                dtControleCobranca = sntControleCobranca.ConsultaDadosSuporteNet("ControleCobrancaBancaria", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, DateTime.MinValue)

                If dtControleCobranca.Rows.Count > 0 Then

                    OnExecutandoAcao("Atualizando dados de cobrança bancária ... ")

                    ' Only the "dados" column of row 0 is used, and any further rows are ignored.
                    If controleCobrancaCarteira.ExecutarStoredProcedureTemporaria(dtControleCobranca.Rows(0).Item("dados")) Then
                        OnExecutandoAcao("Gravando data da última atualização das cobranças bancárias. ")
                        ' The date is written only after the procedure reports success, so a False
                        ' result leaves the next run starting from the same reference date.
                        configuracoes.GravarConfigGerais("UltimaAtualizDados", "ControleCobrancaBancaria", Now.Date.ToString, False)
                        OnAcaoFinalizada(True, " ")
                    Else
                        OnAcaoFinalizada(False, "Nenhum controle de cobrança bancária atualizado.")
                    End If

                Else
                    OnAcaoFinalizada(False, "Nenhum controle de cobrança bancária atualizado.")
                End If

            Catch ex As Exception
                ' Failures only report the message. Nothing is rolled back here.
                OnAcaoFinalizada(False, ex.Message)
            Finally
                If Not configuracoes Is Nothing Then configuracoes = Nothing
                If Not dtControleCobranca Is Nothing Then dtControleCobranca = Nothing
                If Not sntControleCobranca Is Nothing Then sntControleCobranca = Nothing
                If Not controleCobrancaCarteira Is Nothing Then controleCobrancaCarteira = Nothing
            End Try
        End Sub

#End Region

    End Class

End Namespace
