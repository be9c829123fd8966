' Turns one grouped HCM payable into a simplified payment process, optionally issues an entry
' fiscal receipt for it, and writes the outcome back to the HCM pending records.
' GerarProcPagamento drives the flow inside a thread transaction: ProcessarPagamento builds the
' process through PreencheProcesso and links each pendency to the new number, GerarDocumentoFiscal
' then runs, and AtualizarStatusPendencias records success or failure. On failure the first
' transaction is rolled back and a second one is opened only to store error status and comments,
' so those survive the discarded work. Error text travels in mensagemErro and the shared
' StringBuilder log.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.TeldeLin.HCM
Imports Talledex.UAU.TeldeLin.HCM.Classes
Imports Talledex.UAU.TeldeLin.HCM.Proxy
Imports Talledex.UAU.TeldeLin.HCM.Webservice
Imports UAUADODB

Public Class ProcessoPagamentoProxy
    Implements IProcessoPagamentoProxy

    ''' <summary>
    ''' Order matters: the fiscal receipt needs the process number that ProcessarPagamento puts in
    ''' listaProcessos, and the status update needs both results. The success ByRef flag is True
    ''' only when every step ran without error.
    ''' </summary>
    Public Sub GerarProcPagamento(dadosOriginais As ProcessoAgrupadoCif, ByRef sb As Text.StringBuilder, user As String, wsIntegracao As IWsIntegracaoHCM, ByRef success As Boolean) Implements IProcessoPagamentoProxy.GerarProcPagamento
        Dim dadosProcesso As New DTOProcessoPgtoSimplificado
        Dim gerProcesso As New GerProcessoPagamentoSimplificado
        Dim resultadoProc As New ResultadoExecucao
        Dim gerDocumentoFiscal As New Fiscal.GerNotaFiscalEntrada
        Dim repo As New Repositorio.DadosProcIntegracao
        Dim listaProcessos As New List(Of Integer)
        Dim mensagemErro As String = String.Empty
        ' The manager is per thread, so after a rollback it is fetched again before a new
        ' transaction is started.
        Dim tranMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Dim numProc As Integer
        Dim resultadoDocFiscal As New ResultadoExecucao

        Try
            tranMgr.BeginTransaction()
            ProcessarPagamento(dadosOriginais, numProc, dadosProcesso, gerProcesso, listaProcessos, resultadoProc, repo, mensagemErro, sb, user)
            GerarDocumentoFiscal(dadosOriginais, resultadoProc, listaProcessos, gerDocumentoFiscal, resultadoDocFiscal, mensagemErro, sb)

            ' A failure is a failed process, or a required fiscal receipt that failed. When
            ' GeraNotaFiscal is False the receipt result is ignored, because GerarDocumentoFiscal
            ' then never runs.
            If (Not resultadoProc.Sucesso OrElse (dadosOriginais.GeraNotaFiscal AndAlso Not resultadoDocFiscal.Sucesso)) Then
                ' Rollback only while a transaction is still open, since called code may already
                ' have closed it.
                If tranMgr.NestingCount <> 0 Then
                    tranMgr.RollbackTransaction()
                End If

                ' A fresh transaction holds only the error status and comments, so they are
                ' committed even though the process work was undone.
                tranMgr = DAL.TransactionMgr.ThreadTransactionMgr()
                tranMgr.BeginTransaction()

                AtualizarStatusPendencias(dadosOriginais, resultadoProc, repo, resultadoDocFiscal, mensagemErro, user)
                tranMgr.CommitTransaction()

                success = False
            Else
                ' If called code already closed the transaction from the start of the Try, a new
                ' one is opened. Otherwise the status update commits in the same transaction as
                ' the process and receipt.
                If tranMgr.NestingCount = 0 Then
                    tranMgr.BeginTransaction()
                End If

                AtualizarStatusPendencias(dadosOriginais, resultadoProc, repo, resultadoDocFiscal, mensagemErro, user, sb, wsIntegracao)
                tranMgr.CommitTransaction()
                success = True

            End If
        Catch ex As Exception

            ' Any exception, including one from the status update itself, ends here. The
            ' rolled-back work is replaced by an error-status update in a new transaction.
            If tranMgr.NestingCount <> 0 Then
                tranMgr.RollbackTransaction()
            End If

            tranMgr = DAL.TransactionMgr.ThreadTransactionMgr()
            tranMgr.BeginTransaction()
            ' The exception text is passed as mensagemErro, so every pendency in the group gets
            ' status 1 with this text as its log.
            AtualizarStatusPendencias(dadosOriginais, resultadoProc, repo, resultadoDocFiscal, $" Houve erro interno {ex.Message} - {ex.InnerException?.Message} - {ex.StackTrace}", user)
            tranMgr.CommitTransaction()
            sb.AppendLine($"[ATENCAO] Houve erro interno: {ex.Message} - {ex.InnerException?.Message} - {ex.StackTrace}")

            success = False
        End Try
    End Sub
    ''' <summary>
    ''' Delegates numbering to GerNumControl for the given key and company.
    ''' </summary>
    Public Function GeraNumControl(Chave As String, empresa As Integer) As Double Implements IProcessoPagamentoProxy.GeraNumControl
        Dim numControl As New GerNumControl

        Return numControl.GeraNumControl(Chave, empresa)
    End Function
    ''' <summary>
    ''' The bank, account and agreement outputs are set only when BuscarBancoContaPadraoObra returns
    ''' a row. Otherwise every ByRef output is left as the caller passed it.
    ''' </summary>
    Public Sub RetornaConfigPgtoBanco(empresa As Integer, obra As String, usuario As String, valorPgto As Double, fornecedor As Int64, ByRef tipoEmissao As String, ByRef formaPgto As String, ByRef tipoPgto As Integer, ByRef banco As Short, ByRef conta As String, ByRef convenioConta As String) Implements IProcessoPagamentoProxy.RetornaConfigPgtoBanco

        Dim gerFinanceiro As New GerFinanceiro
        Dim gerBanco As New GerBanco
        Dim obras As New Repositorio.Obras
        Dim bancoConta As New Repositorio.PesBanco

        obras = BuscarBancoContaPadraoObra(empresa, obra, usuario)

        If obras.RowCount > 0 Then
            banco = obras.NumeroBancoPg_obr
            conta = obras.ContaBancoPg_obr
            ' Appending an empty string turns a null column into an empty string.
            convenioConta = obras.GetColumn("ConvenioBancoPg_obr") & ""
            ' The financial settings are resolved with the obra's default bank just copied into
            ' banco.
            gerFinanceiro.RetornaConfigPgtoBanco(empresa, obra, banco, 0, valorPgto, tipoEmissao, formaPgto, tipoPgto, , fornecedor, True)
        End If


    End Sub
    ''' <summary>
    ''' Same financial lookup as RetornaConfigPgtoBanco, but with no obra bank lookup: banco is
    ''' whatever the caller passed.
    ''' </summary>
    Public Sub RetornaConfigoFormaTipoPgto(empresa As Integer, obra As String, usuario As String, valorPgto As Double, fornecedor As Int64, ByRef tipoEmissao As String, ByRef formaPgto As String, ByRef tipoPgto As Integer, ByRef banco As Short, ByRef conta As String) Implements IProcessoPagamentoProxy.RetornaConfigoFormaTipoPgto
        Dim gerFinanceiro As New GerFinanceiro

        gerFinanceiro.RetornaConfigPgtoBanco(empresa, obra, banco, 0, valorPgto, tipoEmissao, formaPgto, tipoPgto, , fornecedor, True)


    End Sub

    Public Sub ConverteUnidade(tipo As Byte, valor As Double, ByRef valConvertido As Double, unid As String, unidConvertido As String) Implements IProcessoPagamentoProxy.ConverteUnidade
        Dim gerConversaoUnid As New GerConversaoUnid
        Dim gerencial As New GerConfiguracoesUAU
        Dim casasDec As CasaDecimal
        Dim mensagem As String

        ' Decimal places come from the system configuration, so the rounding follows the
        ' installation's settings.
        casasDec = gerencial.ObterConfiguracaoDeCasasDecimais
        ' Tipo 0 converts a quantity and uses quantity decimals. Any other tipo uses price
        ' decimals.
        gerConversaoUnid.Converter(tipo, valor, valConvertido, unid, unidConvertido, If(tipo = 0, casasDec.Qtde, casasDec.Preco), False, True, mensagem)
    End Sub

    ''' <summary>
    ''' Returns the obra row only when the obra has a nonzero payment bank and the user has no
    ''' BancoContaUsuarios row for that company, bank and account. An unknown obra, a zero bank or a
    ''' matching user row all yield an empty Obras.
    ''' </summary>
    Private Function BuscarBancoContaPadraoObra(empresa As Integer, obra As String, usuario As String) As Repositorio.Obras
        Dim obras As New Repositorio.Obras
        Dim gerObras As New GerObras
        Dim bancoConta As New Repositorio.BancoContaUsuarios

        obras = gerObras.ConsultarObraChave(empresa, obra)

        If obras.RowCount > 0 Then
            If MetodosGerais.Dbl(obras.GetColumn("NumeroBancoPg_obr")) <> 0 Then
                ' Single quotes in the user and account are doubled because both go inside SQL
                ' string literals.
                bancoConta.loadDefaultView($"SELECT BancoContaUsuarios.Banco_BcoCont 
                                                        FROM BancoContaUsuarios WITH(NOLOCK) 
                                                        WHERE Usuario_BcoCont = '{Replace(usuario, "'", "''")}'
                                                        AND BancoContaUsuarios.Empresa_BcoCont = {empresa}
                                                        AND BancoContaUsuarios.Banco_BcoCont = {obras.NumeroBancoPg_obr}
                                                        AND BancoContaUsuarios.Conta_BcoCont = '{Replace(obras.GetColumn("ContaBancoPg_obr") & "", "'", "''")}'")
                If bancoConta.RowCount > 0 Then
                    obras = New Repositorio.Obras
                End If
            Else
                obras = New Repositorio.Obras
            End If
        End If
        Return obras
    End Function

    ''' <summary>
    ''' Fills dadosProcesso, listaResultado and mensagemErro for the caller through ByRef. numProc
    ''' holds the process number the generator leaves in it after the call.
    ''' </summary>
    Private Sub ProcessarPagamento(dadosOriginais As ProcessoAgrupadoCif,
                               ByRef numProc As Integer,
                               ByRef dadosProcesso As DTOProcessoPgtoSimplificado,
                               ByRef gerProcesso As GerProcessoPagamentoSimplificado,
                               ByRef listaProcessos As List(Of Integer),
                               ByRef listaResultado As ResultadoExecucao,
                               ByRef repo As Repositorio.DadosProcIntegracao,
                               ByRef mensagemErro As String,
                               ByRef sb As Text.StringBuilder,
                               ByVal user As String)
        For Each pend In dadosOriginais.Pendencias
            Dim x = pend.CodRateio
            If x.HasValue Then
            End If
        Next

        dadosProcesso = PreencheProcesso(dadosOriginais)
        listaResultado = gerProcesso.GerarProcessoSimplificado(numProc, dadosProcesso, user, "Integração HCM", True)
        ' The number is added even on failure. GerarDocumentoFiscal reads the list only when the
        ' process succeeded.
        listaProcessos.Add(numProc)

        If listaResultado.Sucesso Then
            AtualizarPendenciasVinculo(repo, numProc, dadosOriginais.Pendencias, dadosOriginais)
        Else
            ' The message names the group, or the first title when the payable is not grouped, so
            ' an ungrouped payable must have at least one title.
            Dim texto = If(dadosOriginais.IsAgrupado, $"do grupo {dadosOriginais.IdGrupo}", $"da pendencia de titulo {dadosOriginais.Titulos(0)}")

            ' Line breaks are normalized: LF becomes CRLF, then a doubled CR collapses. Example:
            ' CR LF becomes CR CR LF, then CR LF again, and a bare LF ends as CR LF.
            ' AtualizarStatusPendencias repeats this step so its Contains check can find this
            ' text.
            mensagemErro = $"[ATENCAO] Houve uma falha ao gerar o processo {texto}: {vbCrLf & listaResultado.Mensagem.Replace("" & vbLf, vbCrLf).Replace(vbCr & vbCr, "" & vbCr)}"
            sb.AppendLine($"{Date.Now} , {mensagemErro}")
        End If
    End Sub

    ''' <summary>
    ''' Stamps the process number, company and obra on each pendency's payment row. A rateio row is
    ''' keyed by CodRateio, otherwise the pendency is keyed by CodPendencia. Example: CodRateio 15
    ''' gives WHERE NumPfhr_pfhp = 15, and CodRateio Nothing with CodPendencia 7 gives WHERE
    ''' NumPfh_pfhp = 7.
    ''' </summary>
    Private Sub AtualizarPendenciasVinculo(ByVal repo As Repositorio.DadosProcIntegracao,
    ByVal numProc As Integer,
    ByVal ListaPend As List(Of PendenciaRat), dadosOriginais As ProcessoAgrupadoCif)
        ' Properties are read by reflection, so an element without CodRateio counts as having
        ' none, and one without CodPendencia gets 0.
        For Each pend As Object In listaPend
            ' Obtém os valores das propriedades dinamicamente
            Dim propCodRateio As Object = pend.GetType().GetProperty("CodRateio")
            Dim propCodPendencia As Object = pend.GetType().GetProperty("CodPendencia")
            ' Resolve a propriedade CodRateio (pode ser nulo)
            Dim codRateio As Integer? = If(propCodRateio Is Nothing, Nothing, CType(propCodRateio.GetValue(pend), Integer?))
            ' Resolve o CodPendencia (sempre tem um valor, 0 se não existir)
            Dim codPendencia As Integer = If(propCodPendencia Is Nothing, 0, CInt(propCodPendencia.GetValue(pend)))
            ' Determina referência e valor
            Dim tipoRef = If(codRateio.HasValue, "NumPfhr_pfhp", "NumPfh_pfhp")
            Dim valorRef = If(codRateio.HasValue, codRateio.Value, codPendencia)
            ' Monta e executa o SQL
            Dim sqlVincularProcesso = $"UPDATE PendenciaFinanceiraHCMPagamento SET NumProc_pfhp = {numProc}, EmpresaProc_pfhp = {dadosOriginais.Empresa}, ObraProc_pfhp = '{Replace(dadosOriginais.Obra, "'", "''")}' WHERE  {tipoRef} = {valorRef}"

            repo.ExecuteSql(sqlVincularProcesso, Nothing, CommandTypeEnum.adCmdText, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Derives the parent pendency's status from its rateios by precedence: 0 if any rateio is 0,
    ''' else 1 if any is 1, else 3 if any is 3, else 2. Example: rateio statuses 2, 1, 2 give 1.
    ''' With no rateios the subquery returns no row and the status becomes NULL.
    ''' </summary>
    Private Sub AtualizarStatusPendenciaPai(ByVal repo As Repositorio.DadosProcIntegracao,
                                             ByVal codPendencia As Integer)

        Dim sqlAtualizaPend = $"
                UPDATE PendenciaFinanceiraHCM
                SET Status_pfh = (
                    SELECT TOP 1 CASE
                        WHEN EXISTS (SELECT 1 FROM PendenciaFinanceiraHCMRateio WHERE NumPfh_pfhr = Num_pfh AND Status_pfhr = 0) THEN 0
                        WHEN EXISTS (SELECT 1 FROM PendenciaFinanceiraHCMRateio WHERE NumPfh_pfhr = Num_pfh AND Status_pfhr = 1) THEN 1
                        WHEN EXISTS (SELECT 1 FROM PendenciaFinanceiraHCMRateio WHERE NumPfh_pfhr = Num_pfh AND Status_pfhr = 3) THEN 3
                        ELSE 2
                    END
                    FROM PendenciaFinanceiraHCMRateio
                    WHERE NumPfh_pfhr = Num_pfh
                    ORDER BY CASE
                        WHEN Status_pfhr = 0 THEN 0
                        WHEN Status_pfhr = 1 THEN 1
                        WHEN Status_pfhr = 3 THEN 3
                        ELSE 2
                    END
                )
                WHERE Num_pfh = {codPendencia};
                "

        repo.ExecuteSql(sqlAtualizaPend, Nothing, CommandTypeEnum.adCmdText, Nothing)
    End Sub


    ''' <summary>
    ''' Runs only after a successful process that asks for a fiscal receipt. Otherwise
    ''' resultadoDocFiscal keeps the object the caller created.
    ''' </summary>
    Private Sub GerarDocumentoFiscal(dadosOriginais As ProcessoAgrupadoCif,
                                 listaResultado As ResultadoExecucao,
                                 ListaProcessos As List(Of Integer),
                                 gerNotaFiscalEntrada As Fiscal.GerNotaFiscalEntrada,
                                 ByRef resultadoDocFiscal As ResultadoExecucao,
                                 ByRef mensagemErro As String,
                                 ByRef sb As Text.StringBuilder)

        If listaResultado.Sucesso AndAlso dadosOriginais.GeraNotaFiscal Then

            ' Short.Parse throws on a non-numeric company or one outside the Short range. The
            ' Catch in GerarProcPagamento then handles it.
            resultadoDocFiscal = gerNotaFiscalEntrada.GerarReciboPeloProcessoRateio(
            Short.Parse(dadosOriginais.Empresa),
            dadosOriginais.Obra,
            ListaProcessos,
            dadosOriginais.DataDocFiscal,
            dadosOriginais.EspecieDocFiscal,
            dadosOriginais.CodigoFornecedor,
            1,
            False,
            "Geração de processos - Integração HCM")

            If Not resultadoDocFiscal.Sucesso Then
                Dim texto = If(dadosOriginais.IsAgrupado, $"do grupo {dadosOriginais.IdGrupo}", $"da pendencia de titulo {dadosOriginais.Titulos(0)}")

                ' Uses the same line-break normalization as the process error, so the later
                ' Contains check matches.
                mensagemErro = $"[ATENCAO] Houve uma falha ao gerar o processo {texto}: {vbCrLf & resultadoDocFiscal.Mensagem.Replace("" & vbLf, vbCrLf).Replace(vbCr & vbCr, "" & vbCr)}"
                sb.AppendLine($"{Date.Now} , {mensagemErro}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one combined error log and applies it to every pendency in the group. Success sets
    ''' status 2 and clears the log. Failure sets status 1 with the log and adds one attachment
    ''' comment per parent pendency.
    ''' </summary>
    Private Sub AtualizarStatusPendencias(dadosOriginais As ProcessoAgrupadoCif,
                                      resultadoProc As ResultadoExecucao,
                                      repo As Repositorio.DadosProcIntegracao,
                                      resultadoDocFiscal As ResultadoExecucao,
                                      mensagemErro As String,
                                      user As String,
                                      Optional ByRef sb As Text.StringBuilder = Nothing,
                                      Optional wsIntegracao As IWsIntegracaoHCM = Nothing)
        Dim sucDocFiscal As Boolean = True
        Dim listaPendDuplosStatus As New List(Of Integer)
        Dim sucesso As Boolean = True
        Dim logErros As String = String.Empty

        ' Any non-blank mensagemErro marks the whole group as failed, including exception text
        ' from GerarProcPagamento's Catch.
        If Not String.IsNullOrWhiteSpace(mensagemErro) Then
            logErros &= mensagemErro
            sucesso = False
        End If

        ' A process message already in mensagemErro is not appended again. The test compares the
        ' normalized text that ProcessarPagamento stored.
        If Not resultadoProc.Sucesso AndAlso Not mensagemErro.Contains(resultadoProc.Mensagem.Replace("" & vbLf, vbCrLf).Replace(vbCr & vbCr, "" & vbCr)) Then
            logErros = If(logErros = String.Empty, String.Empty, logErros & vbCrLf) & "Falha ao gerar processo de pagamento: " & resultadoProc.Mensagem
            sucesso = False
        End If

        ' When the receipt message is already in mensagemErro, sucDocFiscal stays True, but
        ' sucesso is already False from that message, so the group still fails.
        If dadosOriginais.GeraNotaFiscal AndAlso resultadoDocFiscal IsNot Nothing AndAlso Not resultadoDocFiscal.Sucesso AndAlso Not mensagemErro.Contains(resultadoDocFiscal.Mensagem.Replace("" & vbLf, vbCrLf).Replace(vbCr & vbCr, "" & vbCr)) Then
            sucDocFiscal = False
            logErros = If(logErros = String.Empty, String.Empty, logErros & vbCrLf) & "Falha ao gerar documento fiscal: " & resultadoDocFiscal.Mensagem
        End If

        ' Every pendency gets the same outcome, because the process and receipt cover the group as
        ' a whole.
        For Each pend In dadosOriginais.Pendencias
            If pend.CodRateio IsNot Nothing Then
                If sucDocFiscal AndAlso sucesso Then
                    repo.ExecuteSql($"Update PendenciaFinanceiraHCMRateio set Status_pfhr = 2, LogErros_pfhr = null where Num_pfhr = {pend.CodRateio}", Nothing, CommandTypeEnum.adCmdText, Nothing)
                    ' The parent status is recalculated after each rateio update, so it reflects
                    ' the rateios written so far.
                    AtualizarStatusPendenciaPai(repo, pend.CodPendencia)
                Else
                    repo.ExecuteSql($"Update PendenciaFinanceiraHCMRateio set Status_pfhr = 1, LogErros_pfhr = '{logErros.Replace("'", "''")}' where Num_pfhr = {pend.CodRateio}", Nothing, CommandTypeEnum.adCmdText, Nothing)
                    ' listaPendDuplosStatus keeps one comment and one parent recalculation per
                    ' parent pendency when several of its rateios fail.
                    If Not listaPendDuplosStatus.Any(Function(numPend) numPend = pend.CodPendencia) Then
                        ' The attachment key is built from the parent number and is uppercased in
                        ' AdicionaComentarioAnexo.
                        AdicionaComentarioAnexo($"Erro referente ao processo do centro de custo {dadosOriginais.Obra}: {logErros}", $"PendenciaFinanceiraHCM {pend.CodPendencia}", user)
                        AtualizarStatusPendenciaPai(repo, pend.CodPendencia)
                        listaPendDuplosStatus.Add(pend.CodPendencia)
                    End If
                End If
            Else
                ' A pendency without rateio has no parent to recalculate, so only its own row is
                ' updated.
                If sucDocFiscal AndAlso sucesso Then
                    repo.ExecuteSql($"Update PendenciaFinanceiraHCM set Status_pfh = 2, LogErros_pfh = null where Num_pfh = {pend.CodPendencia}", Nothing, CommandTypeEnum.adCmdText, Nothing)
                Else
                    repo.ExecuteSql($"Update PendenciaFinanceiraHCM set Status_pfh = 1, LogErros_pfh = '{logErros.Replace("'", "''")}' where Num_pfh = {pend.CodPendencia}", Nothing, CommandTypeEnum.adCmdText, Nothing)
                    If Not listaPendDuplosStatus.Any(Function(numPend) numPend = pend.CodPendencia) Then
                        AdicionaComentarioAnexo($"Erro referente ao processo do centro de custo {dadosOriginais.Obra}: {logErros}", $"PendenciaFinanceiraHCM {pend.CodPendencia}", user)
                        listaPendDuplosStatus.Add(pend.CodPendencia)
                    End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Copies the header fields, chooses payment settings, then builds the installments and items.
    ''' Item prices and quantities are rounded to the configured decimal places.
    ''' </summary>
    Private Shared Function PreencheProcesso(dadosOriginais As ProcessoAgrupadoCif) As DTOProcessoPgtoSimplificado
        Dim dadosProcesso = New DTOProcessoPgtoSimplificado
        Dim gerConfiguracoes As New GerConfiguracoesUAU
        Dim casasDec = gerConfiguracoes.ObterConfiguracaoDeCasasDecimais()

        dadosProcesso.Empresa = dadosOriginais.Empresa
        dadosProcesso.Obra = dadosOriginais.Obra
        dadosProcesso.CodigoFornecedor = dadosOriginais.CodigoFornecedor
        dadosProcesso.TipoProcesso = dadosOriginais.TipoProcesso
        dadosProcesso.HistoricoLancContabil = dadosOriginais.HistoricoLancContabil
        dadosProcesso.TipoImposto = dadosOriginais.TipoImposto
        dadosProcesso.NumCimp = dadosOriginais.NumCimp
        dadosProcesso.ReplanejarAutomatico = dadosOriginais.ReplanejarAutomatico
        If dadosOriginais.IsAgrupado Then
            Dim gerFinanceiro As New GerFinanceiro
            Dim ProcSimpl As New ItemProcSimplificado
            Dim numBanco As Integer
            Dim tipoPgto As Integer
            Dim vrTotal As Double
            ' vrTotal adds each item's Preco without multiplying by its quantity, and is used as
            ' the payment value in the bank lookup.
            For Each proc In dadosOriginais.Itens
                ProcSimpl = proc
                vrTotal += ProcSimpl.Preco
            Next
            ' For an encargo the form and type of payment come from the input. Otherwise
            ' GerFinanceiro resolves the bank settings, and the DTO gets FormaPag Nothing and
            ' TipoPag 0.
            If dadosOriginais.Encargo Then
                dadosProcesso.FormaPag = dadosOriginais.FormaPag
                dadosProcesso.TipoPag = dadosOriginais.TipoPag
            Else
                gerFinanceiro.RetornaConfigPgtoBanco(dadosOriginais.Empresa, dadosOriginais.Obra, numBanco, 0, vrTotal, dadosOriginais.TipoEmissao, dadosOriginais.FormaPag, dadosOriginais.TipoPag, "", dadosOriginais.CodigoFornecedor, False)
                dadosProcesso.FormaPag = Nothing
                dadosProcesso.TipoPag = 0
            End If
            ' Every grouped process uses this emission type, whatever the input says.
            dadosProcesso.TipoEmissao = "Débito Eletrônico"
        Else
            dadosProcesso.TipoEmissao = dadosOriginais.TipoEmissao
            dadosProcesso.FormaPag = dadosOriginais.FormaPag
            dadosProcesso.TipoPag = dadosOriginais.TipoPag
        End If

        ' ProcServico forces item type 2. Otherwise the DTO keeps its own default.
        dadosProcesso.TipoItem = If(dadosOriginais.ProcServico, 2, dadosProcesso.TipoItem)

        ' Preenche as parcelas
        dadosProcesso.Parcelas = New List(Of ParcelaProcessoSimplificado)

        Dim parcelaItemProc As ParcProcSimplificado
        For Each pLote In dadosOriginais.Parcelas
            parcelaItemProc = pLote
            Dim novaParcela As New ParcelaProcessoSimplificado

            ' Preenche os campos da parcela com os dados apropriados
            novaParcela.Datavencimento = parcelaItemProc.Datavencimento
            ' A past due date is pushed to today. Example: due yesterday gives today, and due next
            ' week keeps that date.
            novaParcela.Dataprorrogacao = If(parcelaItemProc.Datavencimento.Date < Date.Now.Date, Date.Now.Date, parcelaItemProc.Datavencimento.Date)
            ' The value is rounded to 2 decimals through formatting and parsing. Both use the
            ' current culture, so separators match. Example: 1234.567 gives 1234.57.
            novaParcela.Valor = Convert.ToDouble(Decimal.Parse(FormatarQtdeValor(parcelaItemProc.Valor, 2)))

            dadosProcesso.Parcelas.Add(novaParcela)
        Next


        ' Preenche os itens do processo
        dadosProcesso.Itens = New List(Of ItensProcessoSimplificado)

        Dim itemProc As ItemProcSimplificado
        For Each itemLote In dadosOriginais.Itens
            itemProc = itemLote
            Dim novoItem As New ItensProcessoSimplificado

            ' Preenche os campos do item com os dados apropriados
            novoItem.CodItem = itemProc.CodItem
            novoItem.Preco = MetodosGerais.ArredN(itemProc.Preco, casasDec.Preco)
            novoItem.Quantidade = MetodosGerais.ArredN(itemProc.Quantidade, casasDec.Qtde)
            novoItem.Unidade = itemProc.Unidade

            novoItem.VinculoPL = New List(Of VinculoPLSimplificado)
            For Each v In itemProc.VinculosPL
                Dim x As New VinculoPLSimplificado

                x.Insumo = v.Insumo
                x.CodigoProduto = v.CodigoProduto
                x.Contrato = v.Contrato
                x.Item = v.Item
                x.Quantidade = v.Quantidade
                x.Preco = v.Preco
                x.Servico = v.Servico
                x.MesPlanejamento = v.MesPlanejamento
                novoItem.VinculoPL.Add(x)
            Next

            ' The item's difference goes into quantity for G2 verba items and into price for all
            ' other items. Example: price 10, quantity 5, difference 2 gives quantity 5.2 for
            ' verba, otherwise price 10.4.
            If itemProc.G1G2 = EnumTipoControle.G2_VERBA Then
                novoItem.Quantidade += MetodosGerais.ArredN(Convert.ToDouble(itemProc.ValDiferenca) / novoItem.Preco, casasDec.Qtde)
            Else
                novoItem.Preco += MetodosGerais.ArredN(Convert.ToDouble(itemProc.ValDiferenca) / novoItem.Quantidade, casasDec.Preco)
            End If

            ' ValDiferenca is recalculated as the PL links total, as one parcel, minus the
            ' adjusted item total.
            novoItem.ValDiferenca = CalcularValDiferenca(novoItem.Quantidade, novoItem.Preco, 1, novoItem.VinculoPL.Sum(Function(x) x.Preco * x.Quantidade))

            dadosProcesso.Itens.Add(novoItem)
        Next

        Return (dadosProcesso)
    End Function

    ''' <summary>
    ''' The comment is inserted under the uppercased key, then the comment links for that key are
    ''' refreshed.
    ''' </summary>
    Public Sub AdicionaComentarioAnexo(mensagem As String, chave As String, usuario As String) Implements IProcessoPagamentoProxy.AdicionaComentarioAnexo
        Dim gerAnexos As New GerAnexo
        gerAnexos.InserirComentario(GerAnexo.TipoComentario.TituloProcesso, chave.ToUpper, mensagem, Now, usuario, 0, Nothing, GerAnexo.TipoSelecaoComentario.Nenhum, Nothing)
        gerAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave.ToUpper, String.Empty, True)
    End Sub
    ''' <summary>
    ''' The key is uppercased, the same as when comments are added.
    ''' </summary>
    Public Sub ExcluirAnexos(chave As String) Implements IProcessoPagamentoProxy.ExcluirAnexos
        Dim gerAnexos As New GerAnexo

        gerAnexos.ExcluirAnexos(chave.ToUpper, 0, True)
    End Sub
    ''' <summary>
    ''' Rounds each product to 2 decimals away from zero and returns the parcel total minus the
    ''' process total. Example: quantity 2, unit 1.25 gives 2.50, parcel 1 × 3 gives 3.00, result
    ''' 0.50.
    ''' </summary>
    Public Shared Function CalcularValDiferenca(qtdProc As Double, valUnit As Double, qtdParcela As Double, valUnitParcela As Double) As Decimal
        ' The values are formatted with 18 decimals before decimal conversion, so the
        ' multiplication is done in Decimal.
        Dim qtd As Decimal = Convert.ToDecimal(FormatarQtdeValor(qtdProc, 18))
        Dim valUni As Decimal = Convert.ToDecimal(FormatarQtdeValor(valUnit, 18))
        Dim valUnitarioDecimal As Decimal
        valUnitarioDecimal = New Decimal(MetodosGerais.Round(qtd * valUni, 2, MidpointRounding.AwayFromZero))

        Dim result = New Decimal(MetodosGerais.Round(qtdParcela * valUnitParcela, 2, MidpointRounding.AwayFromZero)) - valUnitarioDecimal

        Return New Decimal(MetodosGerais.Round(result, 2, MidpointRounding.AwayFromZero))
    End Function


    ''' <summary>
    ''' Builds a grouped pattern with intCasasDec zeros after the point. Example: 2 gives
    ''' "###,###,###,###,##0.00".
    ''' </summary>
    Public Shared Function FormatarQtdeValor(valor As Double, intCasasDec As Integer) As String
        Return Format(valor, "###,###,###,###,##0." & "".PadRight(intCasasDec, "0"c))
    End Function

End Class
