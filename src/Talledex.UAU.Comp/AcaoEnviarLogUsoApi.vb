' Uploads pending API usage log records to the automatic-update web service. IniciarAcao goes on
' only when a company code is configured and the database is not a test license, then passes the
' log count to EnviarLogApi. That method opens one thread transaction, sends the records in blocks
' of 500 and commits only after every block has been sent. A failure while sending rolls the
' transaction back, and any failure ends the action through OnAcaoFinalizada(False, message).
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.AtualizacaoAutomatica

Public Class AcaoEnviarLogUsoApi
    Inherits AcaoAtualizacaoAutomatica

    Public Overrides ReadOnly Property Descricao As String
        Get
            Return "Enviar log de uso da API"
        End Get
    End Property

    Public Overrides Sub IniciarAcao()
        Try
            Dim objRegistro As New GerRegistro
            Dim objGerConfig As New GerConfiguracoesUAU
            Dim objGerLogApi As New GerLogApi

            OnExecutandoAcao("Consultando número da empresa ... ")

            ' The "-1" default comes back when no company code is stored; in that case nothing is
            ' sent and no failure is reported.
            If Not objGerConfig.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1").Equals("-1") Then
                If objRegistro.VerificarTipoBancoTeste() Then
                    Throw New ExceptionValidacaoUAU("Banco de dados registrado como licença de TESTES. Por isso, não é enviado os logs de uso da API do UAU!.", Nothing, EnumErrosUAU.ErroLogUsoSistema)
                End If

                EnviarLogApi(objGerLogApi.QuantidadeLogUsoApi())
            End If
        Catch ex As Exception
            OnAcaoFinalizada(False, ex.Message)
        End Try
    End Sub

    Private Sub EnviarLogApi(qtdeRegistros As Integer)
        Dim tmg As TransactionMgr = Nothing

        Try
            Dim dadosLogApi As List(Of Byte())
            Dim logApi As New GerLogApi
            Dim qtdeBloco As Integer = 0

            OnExecutandoAcao(String.Format("Encontrado(s) {0} registro(s) de logs de API... ", qtdeRegistros))

            ' Returns before any transaction is opened, so zero records cause no database work.
            If qtdeRegistros = 0 Then Exit Sub

            If qtdeRegistros <= 500 Then
                qtdeBloco = 1
            Else
                ' Example: 1201 records give Ceiling(2.402) = 3 blocks.
                qtdeBloco = System.Convert.ToInt32(System.Math.Ceiling(qtdeRegistros / 500))
            End If

            tmg = TransactionMgr.ThreadTransactionMgr()
            tmg.BeginTransaction()

            For x As Integer = 1 To qtdeBloco
                OnExecutandoAcao(String.Format("Logs de API. Enviando bloco {0} de {1}. Aguarde...", x, qtdeBloco))

                dadosLogApi = logApi.ConsultarLogApiLimiteQuantidade(500)

                SuporteNetSite.AtuAutomatica.AtualizarListaLogUsoApiBufferComRetorno(dadosLogApi.ToArray())
            Next

            tmg.CommitTransaction()
        Catch ex As Exception
            ' The rollback undoes the database work of every block, and the rethrow lets
            ' IniciarAcao report the failure.
            tmg.RollbackTransaction()
            Throw
        End Try
    End Sub

End Class
