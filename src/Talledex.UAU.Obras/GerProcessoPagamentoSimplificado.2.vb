' Generates the payment processes for one contract measurement and approves that measurement, all
' inside a single thread transaction. GerarProcessoMedicao first repairs the contract's
' measurement data, then builds one process list from input items and then from service items, and
' validates that list. Inside the transaction, each process is validated, saved and applied to the
' contract plan and SI items. After the loop the method distributes the measured total, runs the
' service-limit and work-limit checks, and marks the measurement approved. A failed step rolls
' back and returns its result, and an exception rolls back only if the transaction has begun, then
' rethrows.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.SiPendente
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerProcessoPagamentoSimplificado

    ''' <summary>
    ''' The caller's existing value of processos is kept and new process numbers are appended to it.
    ''' The result has Sucesso = True only after the commit.
    ''' </summary>
    Public Function GerarProcessoMedicao(dadosProcesso As ProcessoPagamento, usuarioLogado As String, ByRef processos As String) _
    As ResultadoExecucao

        Dim listaProcessos As List(Of ProcessoPagamento) = New List(Of ProcessoPagamento)

        Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
        Dim gerValidacoesProcessoPagamento As GerValidacoesProcessoPagamento = New GerValidacoesProcessoPagamento
        Dim validacoes As SiPendenteValidacao = New SiPendenteValidacao
        Dim mgr As TransactionMgr = Nothing
        Dim transaction As Boolean
        Dim gerSiAprov As GerSiAprov = New GerSiAprov
        Dim geAnexo As GerAnexo = New GerAnexo

        Dim geDmcValidacoes As ValidacoesContrato = New ValidacoesContrato
        Dim gerProjecao As GerProjecao = New GerProjecao
        Dim gerPlanejamento As GerPlanejamento = New GerPlanejamento
        Dim msgErroVerificacao As String = ""

        Dim totalAvancoDestaMedicao As Double
        Dim observacaoProcesso As String
        Dim geGerMedicaoContrato As GerMedicao = New GerMedicao


        Try

            ' This correction runs before BeginTransaction, so a later rollback in this method
            ' does not undo it.
            Call VerificarCorrigirMedicoesContrato(dadosProcesso.Dados_proc.Empresa_proc, dadosProcesso.Dados_proc.Obra_Proc, dadosProcesso.Dados_proc.Contrato_Proc)

            'Montar a lista de processos que serao gerados
            resultadoExecucao = MontarListaProcessosMedicao(dadosProcesso, listaProcessos, TipoItemContrato.Insumo)
            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            ' The second call appends to the same list, so input-item processes come before
            ' service processes in the loop and in the processos string.
            resultadoExecucao = MontarListaProcessosMedicao(dadosProcesso, listaProcessos, TipoItemContrato.Servico)
            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            ' With an empty list, validation is skipped and the loop does nothing, but the
            ' transaction still opens and the later limit checks and status update still run.
            If listaProcessos.Count <> 0 Then
                'Chamar as validacoes registradas dos processos
                resultadoExecucao = gerValidacoesProcessoPagamento.ValidacoesGeracaoProcessoPagtoMedicaoAPI(listaProcessos)
                If Not resultadoExecucao.Sucesso Then
                    Return resultadoExecucao
                End If
            End If

            ' The transaction flag is set only after BeginTransaction, so the Catch block never
            ' rolls back a transaction that was not started.
            mgr = TransactionMgr.ThreadTransactionMgr()
            mgr.BeginTransaction()
            transaction = True

            ' The single validacoes object is reused for every process.
            ' ValidacoesPreGeracaoProcessoPagamentoAPI fills it, and the
            ' ExisteInsumosParaTransfVerba check below reads what that call left for the current
            ' process.
            For Each processoPagamento In listaProcessos

                'Chamar as validacoes de pre gravacao ja jogando para a verba dos insumos (codigo $ no caso do pagto da medicao)
                resultadoExecucao = gerValidacoesProcessoPagamento.ValidacoesPreGeracaoProcessoPagamentoAPI(processoPagamento, usuarioLogado, False, validacoes, False, Nothing)
                If Not resultadoExecucao.Sucesso Then
                    mgr.RollbackTransaction()
                    Return resultadoExecucao
                End If

                'Fazer a transferencia de verba(se existir insumo) - alem de verificar a validade do RDO
                If validacoes.ExisteInsumosParaTransfVerba Then
                    resultadoExecucao = validacoes.TransfVerbaEntreInsumosMesmoServico(OrigemAlteracaoSI.AdequacaoContratoAPI, usuarioLogado, "$")
                    If Not resultadoExecucao.Sucesso Then
                        mgr.RollbackTransaction()
                        Return resultadoExecucao
                    End If
                End If

                'Gravar os dados do processo
                resultadoExecucao = GravarProcessoPagamento(processoPagamento, usuarioLogado, True, False, False, True, Nothing)
                If Not resultadoExecucao.Sucesso Then
                    mgr.RollbackTransaction()
                    Return resultadoExecucao
                End If

                ' This runs after the save, so contract-plan approved values grow only for
                ' processes that were saved.
                resultadoExecucao = AtualizarContratoPlProcMedicao(processoPagamento)
                If Not resultadoExecucao.Sucesso Then
                    mgr.RollbackTransaction()
                    Return resultadoExecucao
                End If

                'Atualizar o Contrato capa - caso existam itens de SI
                resultadoExecucao = gerSiAprov.AtualizaPorcentItemProcSi(processoPagamento.Dados_proc.Empresa_proc, processoPagamento.Dados_proc.Obra_Proc,
                                    processoPagamento.Dados_proc.Num_Proc, "R$", processoPagamento.Dados_proc.User_Proc, False,
                                    False, True, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)
                If Not resultadoExecucao.Sucesso Then
                    mgr.RollbackTransaction()
                    Return resultadoExecucao
                End If

                'Fazer aqui novamente as validacoes pos pagamento de medicao
                resultadoExecucao = gerValidacoesProcessoPagamento.ValidacoesPosGeracaoProcessoPagamentoAPI(processoPagamento, usuarioLogado)
                If Not resultadoExecucao.Sucesso Then
                    mgr.RollbackTransaction()
                    Return resultadoExecucao
                End If
                'retornar a string concatenada com todos os números de processo gerados
                processos = processos & If(processos <> "", ", ", "") & processoPagamento.Dados_proc.Num_Proc
                ' Process numbers are joined with ", ", so numbers 12 then 13 give "12, 13". With
                ' process 12 and work "ob1", the title is "PROCESSO 12-OB1".
                Dim idTitulo As String = $"PROCESSO {processoPagamento.Dados_proc.Num_Proc}-{processoPagamento.Dados_proc.Obra_Proc}".ToUpper()

                ' The results of InserirComentario and AtualizarVinculos are not checked, so only
                ' an exception from them causes a rollback.
                geAnexo.InserirComentario(GerAnexo.TipoComentario.TipoProcessoPagtoMedicao, idTitulo, "Processo de pagamento gerado através da API de solicitação de pagamento da medição.",
                                 Now, usuarioLogado.ToUpper(), processoPagamento.Dados_proc.Empresa_proc, Nothing, GerAnexo.TipoSelecaoComentario.Geral, Nothing)

                geAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.TipoProcessoPagtoMedicao, idTitulo, CStr(processoPagamento.Dados_proc.Empresa_proc), True)
                ' This accumulates the installment values of every process in the list, input and
                ' service together.
                totalAvancoDestaMedicao += processoPagamento.ListaParcProc.Sum(Function(x) x.ValorParc_Proc)
            Next


            'atualizar o nivel de aprovacao da medição
            If gerProjecao.ConsultarMedicoesPagamentosPorContrato(dadosProcesso.Dados_proc.Empresa_proc, dadosProcesso.Dados_proc.Contrato_Proc).RowCount <> 0 Then
                ' FormatNumber returns text that is converted back to Double, so the total is
                ' rounded to two decimals, e.g. 1234.567 becomes 1234.57. Distribution happens
                ' only when the contract has measurement payment rows.
                totalAvancoDestaMedicao = FormatNumber(totalAvancoDestaMedicao, 2)
                gerProjecao.DistribuirValorMedicoesPagamentos(dadosProcesso.Dados_proc.Empresa_proc, dadosProcesso.Dados_proc.Obra_Proc, dadosProcesso.Dados_proc.Contrato_Proc, totalAvancoDestaMedicao)
            End If


            ' The service-limit check runs twice, with i = 0 and then i = 1, and i is passed to
            ' ValidaProcPagamentoMedicaoEContrato. Because of the Exit For below, each pass checks
            ' only the first service process in the list.
            For i = 0 To 1
                For Each processoPagamento In listaProcessos.Where(Function(pp) pp.Dados_proc.TipoDeParcelasProc = TipoItemContrato.Servico.ToString).ToList()

#Region "Verificacao de Limite de Serviço"


                    ' These are the numbers of all processes sharing this process's measurement
                    ' code, input and service alike, joined with commas, e.g. "12,13".
                    Dim listaProcessosMedicao = listaProcessos.Where(Function(pp) pp.Dados_proc.CodMed_Proc = processoPagamento.Dados_proc.CodMed_Proc) _
                                                    .Select(Function(x) x.Dados_proc.Num_Proc).ToArray()
                    observacaoProcesso = String.Join(",", listaProcessosMedicao)

                    ' This is the net total of every process in the same measurement, not just
                    ' this service process.
                    Dim totalPagoLiquidoMedicao As Double = listaProcessos.Where(Function(pp) pp.Dados_proc.CodMed_Proc = processoPagamento.Dados_proc.CodMed_Proc).Sum(Function(x) x.TotalLiquidoProcesso)
                    ' Choose maps j = 1, 2, 3 to IniciodeObra, Avanco and Reforco. The observation
                    ' text is passed only on the first of these checks.
                    For j As Integer = 1 To 3
                        If Not geDmcValidacoes.ValidaProcPagamentoMedicaoEContrato(CType(Choose(j, TipoPagamento.IniciodeObra, TipoPagamento.Avanco, TipoPagamento.Reforco), Byte),
                                                               processoPagamento.Dados_proc.Empresa_proc, processoPagamento.Dados_proc.Obra_Proc,
                                                               processoPagamento.Dados_proc.Contrato_Proc, processoPagamento.Dados_proc.Num_Proc,
                                                               CType(processoPagamento.Dados_proc.CodMed_Proc, Int16), totalPagoLiquidoMedicao, i,
                                                               msgErroVerificacao, False, "", False, If(j = 1, observacaoProcesso, ""), False) Then

                            ' The error text comes from msgErroVerificacao, which the validation
                            ' fills through its ByRef parameter.
                            mgr.RollbackTransaction()

                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = msgErroVerificacao
                            Return resultadoExecucao
                        End If
                    Next
                    Exit For ' Para interromper a estrutura de repeticao caso alguma medica tenha processo de servico.
#End Region
                Next
            Next

            'gerar comentarios no contrato indicando o cod da medicao e os processos gerados - feito dentro do for

            resultadoExecucao.Sucesso = gerPlanejamento.ValidarValorLimiteObra(dadosProcesso.Dados_proc.Empresa_proc, dadosProcesso.Dados_proc.Obra_Proc, 0, usuarioLogado, False, resultadoExecucao.Mensagem, True, True)
            ' ValidarValorLimiteObra writes its message straight into resultadoExecucao.Mensagem,
            ' which is returned as-is on failure.
            If Not resultadoExecucao.Sucesso Then
                mgr.RollbackTransaction()
                Return resultadoExecucao
            End If
            ' O processo desta medição foi feito com sucesso. Agora seta o status aprovado.
            geGerMedicaoContrato.AtualizarStatusMedicao(Medicao.Stats.statAprovado, dadosProcesso.Dados_proc.Empresa_proc, dadosProcesso.Dados_proc.Contrato_Proc, dadosProcesso.Dados_proc.CodMed_Proc)
            ' The approved status is written before the commit, so it is kept or lost together
            ' with the processes.
            mgr.CommitTransaction()

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao


        Catch ex As Exception

            ' Rethrowing with Throw keeps the original stack trace.
            If transaction Then mgr.RollbackTransaction()
            Throw

        End Try

    End Function

    ''' <summary>
    ''' This first fixes approved measurements missing their description. The approved-value
    ''' adjustment runs only when the contract has contract-plan rows.
    ''' </summary>
    Private Sub VerificarCorrigirMedicoesContrato(empresa As Short, obra As String, contrato As Integer)

        Dim geMedicaoContrato As New MedicaoContrato
        Dim geGerContrato As New GerContratos
        Dim meComContrato As New GerContratosCOM

        Try

            geMedicaoContrato.VerificaECorrigeMedicaoAprovSemDescMedicao(empresa, contrato)

            Dim contratoPl As ContratoPl = geGerContrato.ConsultarContratoPl(empresa, contrato)
            If (contratoPl.RowCount <> 0) Then
                meComContrato.AjustarValorAprovadoContratoSemSiGerada(empresa, obra, contrato)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The result is True unless an exception is thrown. Nothing changes when the contract has no
    ''' contract-plan rows.
    ''' </summary>
    Private Function AtualizarContratoPlProcMedicao(processo As ProcessoPagamento) As ResultadoExecucao

        Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao
        Dim geGerContratos As GerContratos = New GerContratos
        Dim contratoPl As ContratoPl = New ContratoPl

        Try

            resultadoExecucao.Sucesso = True
            ' This lookup only tests whether the contract has any plan rows. The loop below
            ' searches again by each SI item's full key.
            contratoPl = geGerContratos.ConsultarContratoPl(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Contrato_Proc)
            If contratoPl.RowCount = 0 Then
                Return resultadoExecucao
            End If


            For Each item In processo.ListaItensProcesso
                For Each itemSI In item.ListaItemProcSi
                    contratoPl = geGerContratos.ConsultarContratoPlPorChave(itemSI.Empresa_itsi, itemSI.Obra_itsi, processo.Dados_proc.Contrato_Proc,
                                                                      itemSI.Prod_itsi, itemSI.Contrato_itsi, itemSI.Item_itsi,
                                                                      itemSI.Comp_itsi, itemSI.InsumoPL_itsi)

                    ' An SI item with no matching plan row is skipped. A match has the item price
                    ' added to its approved value, e.g. 1000 + 250 = 1250, and the change is saved
                    ' through Alter.
                    If (contratoPl.RowCount > 0) Then
                        Dim informacaoContratoPl As ContratoPlInfo = New ContratoPlInfo
                        informacaoContratoPl = contratoPl.GetInfoData
                        informacaoContratoPl.ValorAprov_ContPl += itemSI.Preco_itsi
                        contratoPl.Alter(informacaoContratoPl)
                    End If

                Next
            Next

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This checks the total of the process's first invoice against totalMedicao, and a process
    ''' with no invoice passes.
    ''' </summary>
    Private Function ValidarTotalNFComTotalProcesso(processo As ProcessoPagamento, totalMedicao As Double) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim rsNF As Recordset = New Recordset
        Dim geNotaFiscalEntrada As New GerNotaFiscalEntrada

        Try

            resultadoExecucao.Sucesso = True

            ' An empty invoice list, or a first invoice numbered 0, gives 0, which returns success
            ' with no lookup.
            Dim nota = If(processo.listaNotFiscProc.Count <> 0, processo.listaNotFiscProc.FirstOrDefault.NumNfe_Proc, 0)
            If nota = 0 Then
                Return resultadoExecucao
            End If

            rsNF = geNotaFiscalEntrada.BuscarDadosGeraisNFEntradaPorNumNF(processo.Dados_proc.Empresa_proc, nota)
            ' Success is kept when no invoice record is found. Both values go through Dec before
            ' comparing, and a mismatch produces a message showing both amounts with two decimals.
            If (rsNF.RecordCount <> 0 AndAlso Dec(rsNF.Fields("ValorTotNota_nfe").Value) <> Dec(totalMedicao)) Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = " O valor total do documento deve ser igual ao valor total dos processos vinculados a ele." & vbNewLine &
                    "Valor do(s) processo(s) de serviço: " & FormatarCampoValor(totalMedicao, True, 2, False) & vbNewLine &
                    "Valor da nota fiscal: " & FormatarCampoValor(Dbl(rsNF.Fields("ValorTotNota_nfe").Value), True, 2, False)
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
