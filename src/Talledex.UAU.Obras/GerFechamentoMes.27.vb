' Closes a series of months for one obra, one month at a time: first a pre-closing pass outside
' any transaction, then a closing pass inside a transaction that is committed or rolled back for
' that month alone. FecharMesesObra drives the loop. ExecutarAcoesPreFechamento reloads the obra's
' basic data into class fields and runs checks that all execute and pool their failure messages
' through ExecutarAcaoComResultado. ExecutarAcoesFechamentoMes then builds temporary tables and
' runs the closing steps in a fixed order, stopping at the first failed step. Progress and
' failures are reported through _EventosAcoesValue.onExecutarAcao, and failures are logged through
' AddLogFechamentoAutomatico. The pre-closing pass must come before the closing pass of the same
' month, because it resets _listaServicoQtdeAlterada, which the closing steps fill and validate.
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerFechamentoMes


    ''' <summary>
    ''' Returns success only after every month in listaMesesFechamento has been closed and
    ''' committed. A pre-closing failure, a closing failure, an exception or a refused commit ends
    ''' the loop at that month and returns a failed result. Months committed before that point stay
    ''' committed, since each month has its own transaction.
    ''' </summary>
    Private Function FecharMesesObra(dadosObraFecharMes As DadosObraFecharMes) As Comp.ResultadoExecucao
        Dim _TransactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        ' Holds the month being processed so the exception handler can log against it; it is set
        ' before the pre-closing call, so failures there are attributed to the right month too.
        Dim mesFech As String = String.Empty

        Try

            Dim resultado As New Comp.ResultadoExecucao With {.Sucesso = True}
            Dim msgRetorno As String
            ' Despite its name, this accumulates the months closed successfully in this call, each
            ' written as MM/yyyy between double asterisks and followed by two spaces. Every return
            ' path makes it the result's only message, so callers learn how far the loop got.
            Dim mensagemErroCatch As String = String.Empty

            'Limpa o log de erro para a obra, se já existir algum para esta obra
            resultado.Sucesso = True

            ExcluirLogObraNoMesFechamento(dadosObraFecharMes)

            _EventosAcoesValue.onExecutarAcao("Realizando as verificações dos dados da obra " & dadosObraFecharMes.Obra & " antes de fechar os meses das obras")

            ' With an empty listaMesesFechamento the body never runs, and the method announces
            ' success and returns Sucesso True with an empty accumulated message.
            For Each irow As MesFechamento In dadosObraFecharMes.listaMesesFechamento
                'Atribui o mesFechamento, para que se exista necessidade de deixar Log de Erro, com informação da falha na iteração do mês
                mesFech = irow.Mes
                Try

                    ' Runs before BeginTransaction, so whatever the pre-closing pass changes is
                    ' not covered by this month's rollback.
                    resultado = ExecutarAcoesPreFechamento(dadosObraFecharMes, irow.Mes)

                    'Caso algum erro tenha encontrado alguma falha nas ações Pré-fechamento, deixar log e sair do Processo.
                    If resultado.Sucesso = False Then
                        msgRetorno = resultado.Mensagem
                        ' When earlier months already closed, the event text shows the list of
                        ' those months instead of the pre-closing message; either way the returned
                        ' result carries only mensagemErroCatch.
                        If (mensagemErroCatch.Trim() <> "") Then
                            msgRetorno = mensagemErroCatch
                        End If
                        _EventosAcoesValue.onExecutarAcao("Foi gravado um log com os motivos do fechamento não ter sido realizado com sucesso" & If(String.IsNullOrEmpty(msgRetorno), "", Environment.NewLine & msgRetorno))
                        resultado.LimparMensagem()
                        resultado.AddMensagem(mensagemErroCatch)
                        GravarLogFechamentoAutomatico()
                        Return resultado
                    End If

                    'Inicia a transação de fechamento de mês
                    _TransactionMgr.BeginTransaction()

                    ' The transaction begun just above covers everything
                    ' ExecutarAcoesFechamentoMes does for this month, including
                    ' ConcluirFechamento, so a rollback below discards the whole month.
                    mesFech = irow.Mes

                    resultado = ExecutarAcoesFechamentoMes(dadosObraFecharMes, irow.Mes)
                    ' Re-enables the limit validation that ExecutarAcoesFechamentoMes switches
                    ' off; this is needed because that method returns early on a failed step
                    ' before reaching its own re-enable call.
                    ProjecaoSI.AtivarValidacaoValorLimite()

                    'Caso aconteça alguma falha nas ações de Fechamento, serão lançadas novamente, para tratá-las e deixarem log da falha
                    If resultado.Sucesso = False Then
                        _TransactionMgr.RollbackTransaction()
                        If (Not String.IsNullOrEmpty(resultado.Mensagem)) Then
                            ' Single quotes are stripped from the message before logging, and
                            ' nothing is logged when the step returned no message.
                            AddLogFechamentoAutomatico(dadosObraFecharMes, irow.Mes, 11, resultado.Mensagem.Replace("'", ""), 1, True)
                        End If
                        _EventosAcoesValue.onExecutarAcao("Foi gravado um log com os motivos do fechamento não ter sido realizado com sucesso" & Environment.NewLine & Environment.NewLine & mensagemErroCatch)
                        resultado.LimparMensagem()
                        resultado.AddMensagem(mensagemErroCatch)
                        Return resultado
                    Else
                        ' Reached only when every closing step succeeded. The month is added to
                        ' the closed list before the commit decision, so a refused commit still
                        ' reports it in the message.
                        mensagemErroCatch &= ("**" + DateTime.Parse(irow.Mes).ToString("MM/yyyy") + "**  ")
                        'Teste para verificar se o usuário é diferente de SUPORTE ou é SUPORTE, mas possui permissão de commit em seus parâmetros, para efetivar ações de fechamento de mês.
                        If UCase(usuario) <> UCase("Suporte") OrElse UCase(usuario) = UCase("Suporte") And CommitUsuarioSuporte = True Then
                            ' VB's And binds tighter than OrElse, so this branch runs for any user
                            ' other than Suporte (compared case-insensitively through UCase), or
                            ' for Suporte when CommitUsuarioSuporte is True. For example, user
                            ' "suporte" with CommitUsuarioSuporte False falls to the rollback
                            ' branch. GravarLogFechamentoAutomatico runs before the commit, inside
                            ' the month's transaction.
                            GravarLogFechamentoAutomatico()
                            _TransactionMgr.CommitTransaction()
                        Else
                            ' For Suporte without commit permission the month is fully executed
                            ' and then discarded. The result is marked failed, so the loop stops
                            ' after this month.
                            _TransactionMgr.RollbackTransaction()
                            AddLogFechamentoAutomatico(dadosObraFecharMes, irow.Mes, 11, "Foi realizado o fechamento da obra " & dadosObraFecharMes.Obra & ", no mês " & DateTime.Parse(irow.Mes).ToString("MM/yyyy") & " com sucesso, porém será desfeito, já que o usuário SUPORTE não tem permissão para concluir o fechamento.", 1, True)
                            resultado.Sucesso = False
                            resultado.LimparMensagem()
                            resultado.AddMensagem(mensagemErroCatch)

                            Return resultado
                        End If
                    End If

                Catch ex As Exception
                    ' Catches exceptions from both passes; mesFech makes the log entry name the
                    ' month that failed.
                    _TransactionMgr.RollbackTransaction()

                    _EventosAcoesValue.onExecutarAcao("Foi gravado um log com os motivos Do fechamento não ter sido realizado com sucesso" & Environment.NewLine & Environment.NewLine &
                                                      ex.Message & Environment.NewLine & Environment.NewLine & ex.StackTrace)

                    If (Not String.IsNullOrEmpty(ex.Message)) Then
                        ' The log text is the message without single quotes, two line breaks and
                        ' the stack trace; nothing is logged for an empty message.
                        AddLogFechamentoAutomatico(dadosObraFecharMes, mesFech, 11, ex.Message.Replace("'", "") + vbCrLf + vbCrLf + ex.StackTrace, 1, True)
                    End If

                    resultado.Sucesso = False
                    resultado.LimparMensagem()
                    resultado.AddMensagem(mensagemErroCatch)
                    Return resultado
                End Try
            Next
            ' Reached only after all months have committed.
            _EventosAcoesValue.onExecutarAcao(String.Format("Fechamento de mês da obra {0}, realizado com sucesso.", dadosObraFecharMes.Obra))
            resultado.AddMensagem(mensagemErroCatch)
            Return resultado
        Catch ex As Exception
            ' Handles exceptions raised outside the per-month try, such as from
            ' ExcluirLogObraNoMesFechamento, then rethrows them to the caller unchanged.
            _TransactionMgr.RollbackTransaction()
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Runs every pre-closing check for one month and returns a single result. Its Sucesso is False
    ''' if any check failed, and its Mensagem lists the failing checks' messages one per line.
    ''' Checks do not stop one another: continuarExcFechamento only records that a failure happened,
    ''' so one run reports every problem.
    ''' </summary>
    Private Function ExecutarAcoesPreFechamento(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date) As Comp.ResultadoExecucao
        Try
            Dim resultado As New Comp.ResultadoExecucao With {.Sucesso = True}
            Dim continuarExcFechamento As Boolean = True
            Dim retornoResultadoPreFech As New System.Text.StringBuilder

            ' Must run first, because it resets the class fields that the closing pass reads,
            ' including _listaServicoQtdeAlterada.
            CarregarDadosBasicosObra(dadosObraFecharMes)

            ' Only an empty month list short-circuits here, returning success before any deletion
            ' or regeneration.
            If (dadosObraFecharMes.listaMesesFechamento.Count = 0) Then
                resultado.Sucesso = True
                Return resultado
            End If

            ' The second argument to onExecutarAcao rises from 10 to 100 across these steps.
            _EventosAcoesValue.onExecutarAcao("Excluindo registros de temporárias do fechamento da obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 10)
            ' The temporary-table deletion and the SiSaida regeneration below run unconditionally,
            ' and their outcomes are not checked.
            ExcluirRegistrosTemporariasFechamento(dadosObraFecharMes)

            _EventosAcoesValue.onExecutarAcao("Regerando SiSaida (SIs de aplicação de material) para a obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 15)
            ReGerarSiSaida(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra.ToUpper(), mesFechamento)

            _EventosAcoesValue.onExecutarAcao("Transferindo itens de pedido na obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 20)
            resultado = ExecutarAcoesPreFechamentoTransferirItemPed(dadosObraFecharMes, mesFechamento)
            ' Each check's result goes through ExecutarAcaoComResultado: on failure it clears
            ' continuarExcFechamento and returns the message plus a newline, on success it returns
            ' an empty string, so only failures reach the builder. For example, if the
            ' item-transfer and stock checks fail, the builder holds two lines and the final
            ' result is failed.
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Ações em processos sem confirmação Q na obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 30)
            resultado = ExecutarAcoesPreFechamentoProcessosSemConfirmacaoQ(dadosObraFecharMes, mesFechamento)
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Ações em serviços sem acompanhamento para a obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 40)
            resultado = ExecutarAcoesPreFechamentoServicoSemAcompanhamento(dadosObraFecharMes, mesFechamento)
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Ações em estoque sem aplicação para a obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 50)
            resultado = ExecutarAcoesPreFechamentoEstoqueSemAplicar(dadosObraFecharMes, mesFechamento)
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Ações em processos sem acompanhamento de entrega para a obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 60)
            resultado = ExecutarAcoesPreFechamentoProcessoSemAcompEntrega(dadosObraFecharMes, mesFechamento)
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Preparando valores para transferir processos apropriados por data de pagamento para a obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 70)
            ' Uses MesSubsequente of the first month in the list, not of mesFechamento, whichever
            ' month is being processed.
            resultado = PreparaValoresTransferirProcApropDtPgto(dadosObraFecharMes.listaMesesFechamento.First.MesSubsequente)
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Ações em solicitações de planejamento para a obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 75)
            resultado = ExecutarAcoesPreFechamentoSolicitacaoPlanejamento(dadosObraFecharMes, mesFechamento)
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Ações em insumos controlados por verba com saldo para a obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 80)
            resultado = ExecutarAcoesPreFechamentoInsumosVerbaComSaldo(dadosObraFecharMes, mesFechamento)
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Ações em insumos controlados por quantidade com saldo para a obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 90)
            resultado = ExecutarAcoesPreFechamentoInsumosQtdeComSaldo(dadosObraFecharMes, mesFechamento)
            retornoResultadoPreFech.Append(ExecutarAcaoComResultado(continuarExcFechamento, resultado))

            _EventosAcoesValue.onExecutarAcao("Conclusão de ações pré-fechamento de mês da obra " + dadosObraFecharMes.Obra.ToUpper() + ", no mês " + mesFechamento.ToString("MM/yyyy"), 100)

            ' resultado is the object returned by the last check. Only Sucesso is overwritten
            ' here; Mensagem is replaced only when at least one check failed, and otherwise keeps
            ' whatever the last check set.
            resultado.Sucesso = continuarExcFechamento
            If (retornoResultadoPreFech.Length > 0) Then
                resultado.Mensagem = retornoResultadoPreFech.ToString()
            End If
            Return resultado
        Catch ex As Exception
            ' Wraps the error as text with the method name, message and stack trace; the original
            ' exception is not attached as InnerException.
            Throw New Exception("ExecutarAcoesPreFechamento" + vbCrLf + ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' The ByRef flag is only ever set to False, never back to True, so one failure keeps it False
    ''' through the remaining checks.
    ''' </summary>
    Private Function ExecutarAcaoComResultado(ByRef continuarExcFechamento As Boolean, resultado As Comp.ResultadoExecucao) As String
        Try
            If Not resultado.Sucesso Then
                continuarExcFechamento = False
                Return resultado.Mensagem + Environment.NewLine
            End If
            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads per-obra state into class fields for the closing steps: the company and obra
    ''' descriptions, the obra's automatic-closing flag, the planned services with a recordset copy
    ''' of them, and an empty list for services whose quantity changes.
    ''' </summary>
    Private Sub CarregarDadosBasicosObra(dadosobra As DadosObraFecharMes)
        Try
            'Carregando a descricao de empresa
            Dim compObras As New Comp.GerObras
            Dim compPlanejamento As New Comp.GerPlanejamento
            _descEmpresa = dadosobra.DescEmpresa
            _descObra = dadosobra.DescObra
            ' Reset on every call, so a value from a previous month does not carry over.
            dadosobra.DadosParaTransferir = False

            ' DirectCast requires the returned object to be a Repositorio._Obras; any other type
            ' throws InvalidCastException, and a Nothing result fails when FecharMesAutomatico_obr
            ' is read.
            _fecharMesAutomaticoObra = (DirectCast(compObras.ConsultarObraPorChave(dadosobra.Empresa, dadosobra.Obra), UAU.Repositorio._Obras)).FecharMesAutomatico_obr

            _repServicoAnterior = compPlanejamento.ConsultarPlanServPorEmpresaEObra(dadosobra.Empresa, dadosobra.Obra)
            ' The recordset is built from the services as loaded here, before the closing pass
            ' runs.
            _rsServicoAnteriorBkp = Comp.MetodosGerais.ConverterDataTableToRecordset(_repServicoAnterior.GetDataTable(""), -1)
            ' A new list is created on each call. CriarServicoMesSubsequenteAutomatico and
            ' ValidarLimitePlanejamento receive it during closing, so each month starts with no
            ' recorded quantity changes.
            _listaServicoQtdeAlterada = New List(Of PlanServInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds the temporary tables used during closing, covering the months that
    ''' RetornaMesesFechamento returns from mesFechamento up to the MesSubsequente of the first
    ''' listed month.
    ''' </summary>
    Private Sub CriarTabelasTempPreFechamento(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date)
        Try
            Dim stMesesFech As String
            stMesesFech = RetornaMesesFechamento(mesFechamento, dadosObraFecharMes.listaMesesFechamento.First.MesSubsequente)
            CriarTabTempPlanSincronizadoOrcamentoPreFechaMes(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, stMesesFech, False)
            CriarTabTempCustoInsumosPLPreFechaMes(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, stMesesFech)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the closing steps for one month inside the caller's transaction, in a fixed order, and
    ''' returns the first failing step's result so the caller can roll back. Success is returned
    ''' only after ZerarQtdServMesFechadoSemCompins. Exceptions are reported to the progress event
    ''' with the current step name and rethrown wrapped, with the original exception as
    ''' InnerException.
    ''' </summary>
    Private Function ExecutarAcoesFechamentoMes(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date) As Comp.ResultadoExecucao
        ' Names the step in progress, used only in the exception message.
        Dim acaoExecutando As String = ""
        Dim resultado As New Comp.ResultadoExecucao
        Dim compValidarSaldoNegativo As New SiPendente.SiPendenteValidacao
        Try
            CriarTabelasTempPreFechamento(dadosObraFecharMes, mesFechamento)

            ' Limit validation stays off from here until after GravarFechamentoParcial. The caller
            ' and the catch block both re-enable it, which covers early returns and exceptions.
            ProjecaoSI.DesativarValidacaoValorLimite()
            acaoExecutando = "Transferir serviços sem acomp"
            _EventosAcoesValue.onExecutarAcao("Executando ações em serviços sem acompanhamento na obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 20)
            resultado = ExecutarAcoesServicosSemAcompanhamento(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Alterar período final serviço"
            _EventosAcoesValue.onExecutarAcao("Criando serviço automático para o próximo mês da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 10)
            ' Boolean-returning steps overwrite only the Sucesso of the result left by the
            ' previous step, so on failure the returned result carries that earlier message.
            resultado.Sucesso = CriarServicoMesSubsequenteAutomatico(dadosObraFecharMes, _listaServicoQtdeAlterada)
            If (resultado.Sucesso = False) Then Return resultado

            _EventosAcoesValue.onExecutarAcao("Executando ações em processos sem confirmação Q da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 15)
            resultado = ExecutarAcoesProcessosSemConfirmacaoQ(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Transferir insumos verba"
            _EventosAcoesValue.onExecutarAcao("Executando ações em insumos controlados por verba e com saldo na obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 30)
            resultado = ExecutarAcoesInsumosVerbaComSaldo(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Transferir insumos quantidade"
            _EventosAcoesValue.onExecutarAcao("Executando ações em insumos controlados por quantidade e com saldo na obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 40)
            resultado = ExecutarAcoesInsumosQtdeComSaldo(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Transferir itens de pedidos"
            _EventosAcoesValue.onExecutarAcao("Executando ações para transferir itens de pedidos na obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 45)
            resultado = ExecutarAcoesTransferirItensPedidos(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Transferir solicitação planejamento"
            _EventosAcoesValue.onExecutarAcao("Executando ações para itens de solicitação de planejamento da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 50)
            resultado = ExecutarAcoesItensSolicitacaoPlanejamento(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Transferir processos sem aplicação"
            _EventosAcoesValue.onExecutarAcao("Executando ações para prorrogação de custo de processo da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 55)
            resultado = ExecutarAcoesProrrogacaoCustoProcesso(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Transferir data pagamento processos"
            _EventosAcoesValue.onExecutarAcao("Prorrogando apropriação de custo para a data de pagamento de processos da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 60)
            resultado = ExecutarAcoesProrrogarCustoDataPagamentoProcesso(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Transferir insumos folha"
            _EventosAcoesValue.onExecutarAcao("Realizando ações de insumos folha da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 65)
            resultado.Sucesso = ExecutarAcoesInsumosFolha(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Transferir VPs"
            _EventosAcoesValue.onExecutarAcao("Realizando ações VPs (vendas projetadas) da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 70)
            resultado.Sucesso = ExecutarAcoesVPs(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, mesFechamento, dadosObraFecharMes.listaMesesFechamento.First.MesSubsequente, usuario)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Validações de processos de pagamento"
            _EventosAcoesValue.onExecutarAcao("Validar insumos de processo onde o total está diferente do total dos vínculos da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 75)
            resultado = ValidacoesProcessosPagamentoMesFechamento(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Validações de itens de processo com controle de estoque"
            _EventosAcoesValue.onExecutarAcao("Validar itens de processo de pagamento da obra " + dadosObraFecharMes.Obra + " onde possuem aplicações de material no mês " + mesFechamento.ToString("MM/yyyy"), 76)
            resultado = ValidarItemProcSemItemProcSiNoMesAplicaomaterial(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            _EventosAcoesValue.onExecutarAcao("Gravando fechamento parcial da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 80)
            ' The partial closing is written only after every transfer and validation above has
            ' passed.
            GravarFechamentoParcial(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, mesFechamento,
                                    _usuario, dadosObraFecharMes.infoVoltaAutomatico.AcaoLiberarPlan_va, dadosObraFecharMes.listaMesesFechamento.First.MesSubsequente)
            ProjecaoSI.AtivarValidacaoValorLimite()

            acaoExecutando = "Transferir composição real"
            _EventosAcoesValue.onExecutarAcao("Executando geração da composição real da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 85)
            resultado = ExecutarGeracaoComposicaoReal(dadosObraFecharMes, mesFechamento)
            If (resultado.Sucesso = False) Then Return resultado

            acaoExecutando = "Custo diferente desembolso"
            ' The cost versus disbursement check runs only when ValidarDesembolso is True;
            ' otherwise resultado keeps the result of the composição real step.
            If (ValidarDesembolso = True) Then
                _EventosAcoesValue.onExecutarAcao("Valiando custo x desembolso na obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 90)
                resultado = ValidarCustoDiferenteDesembolsoNoMesFechamento(dadosObraFecharMes, mesFechamento)
                If (resultado.Sucesso = False) Then Return resultado
            End If

            acaoExecutando = "Validar limite de planejamento da obra"
            _EventosAcoesValue.onExecutarAcao("Valiando valor limite de planejamento na obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 95)
            ' Receives _listaServicoQtdeAlterada as filled during this pass.
            resultado = ValidarLimitePlanejamento(dadosObraFecharMes, _listaServicoQtdeAlterada, _usuario, mesFechamento, False)
            If (resultado.Sucesso = False) Then Return resultado

            'Ao final do processo de fechamento, as informações de PlanSincronizadoOrcamento são salvas
            CriarTabTempPlanSincronizadoOrcamentoPosFechaMes(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, RetornaMesesFechamento(mesFechamento, dadosObraFecharMes.listaMesesFechamento.First.MesSubsequente), False)

            'Chamar a validação de registros desatualizados da PlanSincronizadoOrcamento, para evitar erro na validação de contas duplicadas no orçamento
            RemoverSincronizacaoPlanComOrcamentoComAlteracoesCustoFech()

            _EventosAcoesValue.onExecutarAcao("Concluindo o fechamento da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 96)
            ' ConcluirFechamento runs before the contract balance validation; if that validation
            ' fails, the caller's rollback also undoes the conclusion.
            ConcluirFechamento(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, mesFechamento)

            _EventosAcoesValue.onExecutarAcao("Validando saldo negativo em contratos da obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 97)
            resultado = compValidarSaldoNegativo.ValidarSaldoNegativoVinculoContrato(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra)
            If (resultado.Sucesso = False) Then Return resultado

            _EventosAcoesValue.onExecutarAcao("Validando projeções de venda em meses fechados para a obra " + dadosObraFecharMes.Obra + ", no mês " + mesFechamento.ToString("MM/yyyy"), 99)
            ' Its return value is not inspected, so this step can stop the closing only by
            ' throwing.
            compValidarSaldoNegativo.ValidarProjecaoDeVendaEmMesFechado(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, False, mesFechamento)

            _EventosAcoesValue.onExecutarAcao("Validando as quantidades nos meses fechados que não possuem valores aprovados para a obra " + dadosObraFecharMes.Obra, 100)
            ZerarQtdServMesFechadoSemCompins(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra)

            ' Sucesso is forced to True, and the rest of the result left by the last validation is
            ' returned as is.
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            ' Re-enabled here too, since an exception can occur while validation is switched off.
            ProjecaoSI.AtivarValidacaoValorLimite()
            _EventosAcoesValue.onExecutarAcao("ExecutarAcoesFechamentoMes-" + acaoExecutando + vbCrLf + ex.Message & vbCrLf & vbCrLf & ex.StackTrace, 0)
            ' Unlike ExecutarAcoesPreFechamento, this keeps ex as InnerException. FecharMesesObra
            ' catches it, rolls back and logs its message against the month.
            Throw New Exception("ExecutarAcoesFechamentoMes-" + acaoExecutando + vbCrLf + ex.Message, ex)
        End Try
    End Function


End Class
