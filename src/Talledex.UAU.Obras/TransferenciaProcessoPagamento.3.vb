' Moves payment processes from an origin work to a destination work by queuing SQL statements into
' one shared command batch and executing them together. Origin processes are grouped by process
' number, and each group key drives every statement. In a transfer between different works, each
' process gets the next number from the destination counter. Its purchase order may be copied
' under a new order number, many dependent tables are copied or updated, and linked processes then
' receive their own new numbers. In a same-work transfer, numbers are kept and only item links,
' exit records and link rows are rebuilt. After execution, item link percentages are recalculated
' and the linked-process mapping is merged into the shared old-to-new mapping, which callers read
' through class fields filled before the call.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class TransferenciaProcessoPagamento

    ''' <summary>
    ''' Returns success with no work when the item link list is empty. listaReqCompraAtualizar is
    ''' changed in place: the first entry whose old order matches a copied order receives the new
    ''' order number.
    ''' </summary>
    Public Function ProcessarTransferenciaProcessoPagamento(usuario As String, listaReqCompraAtualizar As List(Of DadosRequisicoesCompraAtualizar), listaCompInsDest As List(Of DadosCompIns), listaSiPendDest As List(Of SiPendInfo), transfMesmaObra As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        ' One group per origin process number; the grouped rows are later passed to the ItemProcSI
        ' insert under the process's destination number.
        Dim listaItemProcSIProcAgrupados = _listaItemProcSIProcessos.GroupBy(Function(vinc) vinc.NumProc_itsi).ToList()
        If _listaItemProcSIProcessos.Count = 0 Then
            resultado.Sucesso = True
            Return resultado
        End If

        Dim empresaDestino As Short
        Dim processoTransf, idx As Integer
        Dim obraOrigem As String
        Dim obraDestino As String
        Dim idOrdCompraProc As Integer
        Dim maxNumOC As Integer
        Dim gerNumControl As New GerNumControl
        Dim sql As New Text.StringBuilder()
        Dim contasFilho As New GerProcessoPagamento
        Dim geraSaida As New GerSiAprov
        Dim deParaProcessosVinc As New Dictionary(Of Integer, Integer)
        Dim ordemCompra As New OrdemCompra
        Dim deParaOC As New Dictionary(Of Integer, Integer)
        ' Replaced on every call so that commands queued by an earlier run are not executed again.
        cmdSQL = New ComandosSQLNoQuery(100000)

        Try
            ' All three values come from the first plan entry, so that list must hold at least one
            ' entry, or member access on Nothing throws; every entry is treated as sharing this
            ' company and these works.
            empresaDestino = _listaPlanTransfCusto.FirstOrDefault().Empresa
            obraOrigem = _listaPlanTransfCusto.FirstOrDefault().ObraOrigem
            obraDestino = _listaPlanTransfCusto.FirstOrDefault().ObraDestino
            ' Current destination process counter; each transferred process takes the next value,
            ' e.g. counter 120 gives 121, 122, and so on in iteration order.
            processoTransf = gerNumControl.ConsultarNumControlPorChave($"{empresaDestino}-PROC_PAG{obraDestino}")

            ' Destination order counter; each copied order increments it, so the first copy with
            ' counter 30 becomes order 31.
            Dim numOC As Integer = gerNumControl.ConsultarNumControlPorChave(String.Format("{0}-ORDEMCOMPRA-{1}", empresaDestino, obraDestino))
            ' Loads the highest existing order number in the destination work, with apostrophes
            ' doubled for the SQL literal. maxNumOC starts at that maximum but is overwritten with
            ' the order number assigned to each process that has an order.
            ordemCompra.loadDefaultView(String.Format("SELECT ISNULL(MAX(NumeroOC_Ocp),0) AS NumeroOC_Ocp " & _
                                                       " FROM OrdemCompra" & _
                                                       " WHERE Empresa_Ocp = {0}" & _
                                                       " AND Obra_Ocp = '{1}'", empresaDestino, If(obraDestino, "").Replace("'", "''")))
            If ordemCompra.NumeroOC_Ocp > maxNumOC Then
                maxNumOC = ordemCompra.NumeroOC_Ocp
            End If

            For Each proc In listaItemProcSIProcAgrupados
                If Not transfMesmaObra Then

                    processoTransf += 1

                    ' A positive result means the origin process is tied to a purchase order that
                    ' must follow it.
                    idOrdCompraProc = ObterOrdemCompra(empresaDestino, proc.Key, obraOrigem)

                    If idOrdCompraProc > 0 Then
                        ' deParaOC maps origin order to destination order so that processes
                        ' sharing an order copy it once. For example, if processes 10 and 11 both
                        ' use order 5, the first copies it as 31 and the second reuses 31.
                        If deParaOC.ContainsKey(idOrdCompraProc) Then
                            maxNumOC = deParaOC(idOrdCompraProc)
                        Else
                            numOC += 1
                            maxNumOC = numOC
                            cmdSQL.AdicionarComando(MontarInsertOrdemCompra(empresaDestino, idOrdCompraProc, obraOrigem, maxNumOC, obraDestino))
                            cmdSQL.AdicionarComando(MontarInsertItensOrdemCompra(empresaDestino, idOrdCompraProc, obraOrigem, maxNumOC, obraDestino))
                            ' Comment and attached-file records are re-keyed from the origin order
                            ' key string to the destination one, using the same "ORDEMCOMPRA
                            ' company-number-work" format.
                            cmdSQL.AdicionarComando(MontaInsertComentarioRegistros(empresaDestino, _
                                                           "ORDEMCOMPRA " & empresaDestino & "-" & idOrdCompraProc & "-" & obraOrigem, _
                                                           "ORDEMCOMPRA " & empresaDestino & "-" & maxNumOC & "-" & obraDestino))
                            cmdSQL.AdicionarComando(MontaInsertArquivoVinculadoRegistros(empresaDestino, _
                                                           "ORDEMCOMPRA " & empresaDestino & "-" & idOrdCompraProc & "-" & obraOrigem, _
                                                           "ORDEMCOMPRA " & empresaDestino & "-" & maxNumOC & "-" & obraDestino))
                            deParaOC.Add(idOrdCompraProc, maxNumOC)
                        End If

                        idx = listaReqCompraAtualizar.FindIndex(Function(reqCompraAtualizar) reqCompraAtualizar.OrdemCompraAntigo = idOrdCompraProc)
                        If idx <> -1 Then
                            listaReqCompraAtualizar.Item(idx).OrdemCompraNovo = maxNumOC
                        End If
                    End If

                    ' The order number is passed as 0 when the process has no purchase order.
                    cmdSQL.AdicionarComando(MontarInsertDadosProc(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino, If(idOrdCompraProc <> 0, maxNumOC, 0)))
                    cmdSQL.AdicionarComando(MontarInsertDadosProcParam(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))

                    ' Only the first pre-accompaniment entry matching this process and origin work
                    ' is copied.
                    idx = _listaPreAcompEntregaProcessos.FindIndex(Function(preAcEnt) preAcEnt.NumProc_pae = proc.Key AndAlso preAcEnt.Obra_pae = obraOrigem)

                    If idx <> -1 Then
                        cmdSQL.AdicionarComando(MontarInsertPreAcompEntrega(processoTransf, obraDestino, _listaPreAcompEntregaProcessos.Item(idx).Num_pae))
                    End If

                    cmdSQL.AdicionarComando(MontarUpdateEntSaiEmpAplicDadosProcParam(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))
                    cmdSQL.AdicionarComando(MontarInsertItensProc(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))

                    cmdSQL.AdicionarComando(MontarInsertHistoricoProcesso(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino, maxNumOC))
                    cmdSQL.AdicionarComando(MontarInsertHistoricoDtEntrega(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino, maxNumOC))

                    cmdSQL.AdicionarComando(MontarInsertParcProc(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))


                    cmdSQL.AdicionarComando(MontarInsertContasPagas(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino, If(idOrdCompraProc <> 0, maxNumOC, 0)))
                    cmdSQL.AdicionarComando(MontarInsertProcessoArquivoPgtoGerado(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))
                    cmdSQL.AdicionarComando(MontarInsertSequenciaParcelas(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))
                    cmdSQL.AdicionarComando(MontarInsertFEstoque(empresaDestino, proc.Key, obraOrigem, processoTransf, maxNumOC, obraDestino))
                    cmdSQL.AdicionarComando(MontarInsertEntrada(empresaDestino, proc.Key, obraOrigem, processoTransf, maxNumOC, obraDestino))

                    cmdSQL.AdicionarComando(MontarUpdateRequisicoes(empresaDestino, proc.Key, obraOrigem, obraDestino))
                    cmdSQL.AdicionarComando(MontarUpdateItensRequisicoes(empresaDestino, proc.Key, obraOrigem, processoTransf, maxNumOC))
                    cmdSQL.AdicionarComando(MontarUpdateSaida(empresaDestino, proc.Key, obraOrigem, processoTransf, maxNumOC, obraDestino))

                    cmdSQL.AdicionarComando(MontarUpdateTransfEstoque(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))
                    cmdSQL.AdicionarComando(MontarUpdateTransfAlmoxCentral(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))

                    cmdSQL.AdicionarComando(MontarInsertNotfiscProc(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))

                    cmdSQL.AdicionarComando(MontarInsertParcProcMedicao(empresaDestino, proc.Key, obraOrigem, processoTransf))
                    cmdSQL.AdicionarComando(MontarUpdateAcresDescMedicao(empresaDestino, proc.Key, obraOrigem, processoTransf))

                    cmdSQL.AdicionarComando(MontarInsertRelAdmObraProc(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))
                    cmdSQL.AdicionarComando(MontarInsertRelAdmObraProcVinc(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))
                    cmdSQL.AdicionarComando(MontarInsertAcrescDescProc(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))

                    ' Writes this group's item link rows under the new process number, resolved
                    ' against the destination composition and pending lists.
                    cmdSQL.AdicionarComando(MontarInsertItemProcSI(proc.ToList(), processoTransf, listaCompInsDest, listaSiPendDest))
                    cmdSQL.AdicionarComando(MontarUpdateCheqEmissao(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))
                    cmdSQL.AdicionarComando(MontarUpdateCheqContab(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))
                    cmdSQL.AdicionarComando(MontarUpdateResumoFiscal(empresaDestino, proc.Key, obraOrigem, processoTransf, obraDestino))

                    ' Process comments and attachments are re-keyed using the "PROCESSO
                    ' number-work" format.
                    cmdSQL.AdicionarComando(MontaInsertComentarioRegistros(empresaDestino, _
                                                           "PROCESSO " & proc.Key & "-" & obraOrigem, _
                                                           "PROCESSO " & processoTransf & "-" & obraDestino))
                    cmdSQL.AdicionarComando(MontaInsertArquivoVinculadoRegistros(empresaDestino, "PROCESSO " & proc.Key & "-" & obraOrigem, "PROCESSO " & processoTransf & "-" & obraDestino))

                    ' Receives the new process number; the same-work branch passes 0 instead.
                    MontarInsertSiSaidaTransf(proc.Key, proc.ToList(), _listaSaidaProcessos, processoTransf)

                    ' Dictionary.Add throws if the key already exists, so this shared mapping must
                    ' not already hold these origin numbers when the method is called.
                    _deParaProcessos.Add(proc.Key, processoTransf)
                Else
                    ' Same-work transfers keep the number, so the mapping is the identity.
                    _deParaProcessos.Add(proc.Key, proc.Key)

                    cmdSQL.AdicionarComando(MontarInsertItemProcSI(proc.ToList(), proc.Key, listaCompInsDest, listaSiPendDest))

                    MontarInsertSiSaidaTransf(proc.Key, proc.ToList(), _listaSaidaProcessos, 0)
                End If
            Next

            ' Vinculados
            For Each pr In _deParaProcessos.Keys
                ' For each main process, its linked processes are grouped by linked number so that
                ' each linked process is handled once per parent.
                Dim listaProcVincProc = _listaProcVinc.Where(Function(v) v.NumProc_PrVinc = pr).GroupBy(Function(x) x.NumProcVinc_PrVinc).ToList()
                For Each vincProc In listaProcVincProc

                    If Not transfMesmaObra Then
                        ' Linked processes continue the same counter after the main processes. For
                        ' example, with three main processes numbered 121–123, the first linked
                        ' process becomes 124.
                        processoTransf += 1
                        cmdSQL.AdicionarComando(MontarInsertDadosProc(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino, 0))
                        cmdSQL.AdicionarComando(MontarInsertDadosProcParam(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))

                        ' Pré-Acompanhamento de Entrada
                        MontarListaPreAcompEntregaProcessos(empresaDestino, obraOrigem, vincProc.Key)

                        idx = _listaPreAcompEntregaProcessos.FindIndex(Function(preAcEnt) preAcEnt.NumProc_pae = vincProc.Key AndAlso preAcEnt.Obra_pae = obraOrigem)

                        If idx <> -1 Then
                            cmdSQL.AdicionarComando(MontarInsertPreAcompEntrega(processoTransf, obraDestino, _listaPreAcompEntregaProcessos.Item(idx).Num_pae))
                        End If

                        cmdSQL.AdicionarComando(MontarInsertItensProc(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))

                        cmdSQL.AdicionarComando(MontarInsertParcProc(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))
                        cmdSQL.AdicionarComando(MontarInsertSequenciaParcelas(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))

                        cmdSQL.AdicionarComando(MontarInsertContasPagas(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino, 0))

                        cmdSQL.AdicionarComando(MontarInsertNotfiscProc(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))

                        cmdSQL.AdicionarComando(MontarInsertRelAdmObraProc(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))
                        cmdSQL.AdicionarComando(MontarInsertRelAdmObraProcVinc(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))
                        cmdSQL.AdicionarComando(MontarInsertAcrescDescProc(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))

                        ' Pior que procinfo tem primary key proc
                        cmdSQL.AdicionarComando(MontarInsertProcVinc(empresaDestino, obraDestino, _deParaProcessos.Item(pr), processoTransf))

                        ' Copies addition/discount links between the parent and this linked
                        ' process, passing both old and new numbers of each.
                        cmdSQL.AdicionarComando(MontarInsertAcrescDescProcVinculado(empresaDestino, pr, obraOrigem, _deParaProcessos(pr), obraDestino, vincProc.Key, processoTransf))

                        cmdSQL.AdicionarComando(MontarUpdateCheqEmissao(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))
                        cmdSQL.AdicionarComando(MontarUpdateCheqContab(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))
                        cmdSQL.AdicionarComando(MontarUpdateResumoFiscal(empresaDestino, vincProc.Key, obraOrigem, processoTransf, obraDestino))

                        ' A linked process that appears under two parents would make Add throw, so
                        ' each linked process is expected under one parent.
                        deParaProcessosVinc.Add(vincProc.Key, processoTransf)
                    Else
                        ' Same-work transfers rebuild link rows directly from the grouped entries
                        ' without renumbering.
                        cmdSQL.AdicionarComando(MontarInsertProcVincMesmaObra(vincProc.ToList()))
                    End If
                Next
            Next

            If Not transfMesmaObra Then
                ' Processos Vinculados aos acréscimos/descontos
                For Each pr In deParaProcessosVinc.Keys
                    For Each acDes In _listaAcresDescProcVinculados.Where(Function(a) a.NumProcPai_Acd = pr).ToList
                        ' Skips links whose child process was not itself transferred as a linked
                        ' process.
                        If deParaProcessosVinc.ContainsKey(acDes.NumProcFilho_Acd) Then
                            cmdSQL.AdicionarComando(MontarInsertAcrescDescProcVinculado(empresaDestino, pr, obraOrigem, deParaProcessosVinc(pr), obraDestino, acDes.NumProcFilho_Acd, deParaProcessosVinc.Item(acDes.NumProcFilho_Acd)))
                        End If
                    Next

                    ' Yields 0 when no addition/discount lists this process as a child.
                    Dim processoOrigemAcresDesc = _listaAcresDescProcVinculados.Where(Function(a) a.NumProcFilho_Acd = pr).Select(Function(x) x.NumProc_acd).FirstOrDefault()

                    ' An Integer condition is true for any nonzero value, so 0 skips the comment
                    ' copy. The target number is taken from the main mapping first, then the
                    ' linked mapping; a number in neither would make Item throw.
                    If processoOrigemAcresDesc Then
                        cmdSQL.AdicionarComando(MontaInsertComentarioProcVinc(empresaDestino, _
                                                                        "PROCESSO " & pr & "-" & obraOrigem, _
                                                                        "PROCESSO " & deParaProcessosVinc.Item(pr) & "-" & obraDestino,
                                                                        obraOrigem,
                                                                        processoOrigemAcresDesc, obraDestino, If(_deParaProcessos.ContainsKey(processoOrigemAcresDesc), _deParaProcessos.Item(processoOrigemAcresDesc), deParaProcessosVinc.Item(processoOrigemAcresDesc))))
                    End If

                    cmdSQL.AdicionarComando(MontaInsertArquivoVinculadoRegistros(empresaDestino, "PROCESSO " & pr & "-" & obraOrigem, "PROCESSO " & deParaProcessosVinc.Item(pr) & "-" & obraDestino))
                Next

                ' The counter update is queued last, so it executes in the same batch as the
                ' statements that consumed the numbers.
                cmdSQL.AdicionarComando(AtualizarNumControl(empresaDestino, obraDestino))
                cmdSQL.ExecutarComandos("Transferência de processos de pagamento", True, True)


                ' After execution, registers each paid-account process (company, work, number,
                ' document type) in the transferred list unless an equal entry is already there,
                ' so each key appears once.
                For Each contasPagas In _listaContasPagasProcessos
                    idx = _listaProcessosTransf.FindIndex(Function(proc) (proc.Empresa_proc = contasPagas.Empresa_pag AndAlso proc.Obra_Proc = contasPagas.ObraProc_Pag _
                                                                          AndAlso proc.Num_Proc = contasPagas.NumProc_Pag AndAlso proc.TipoDoc_Proc = contasPagas.TipoProc_Pag))

                    If idx = -1 Then
                        _listaProcessosTransf.Add(New Dados_ProcInfo With {
                           .Empresa_proc = contasPagas.Empresa_pag,
                           .Obra_Proc = contasPagas.ObraProc_Pag,
                           .Num_Proc = contasPagas.NumProc_Pag,
                           .TipoDoc_Proc = contasPagas.TipoProc_Pag
                       })
                    End If

                Next
            Else
                ' No counter update is queued here because same-work transfers consume no new
                ' numbers.
                cmdSQL.ExecutarComandos("Transferência de processos de pagamento", True, True)
            End If


            EventosAcoesValue.onExecutarAcao("Atualizando percentual dos vínculos dos processos...")
            For Each pr In _deParaProcessos.Keys
                ' Recalculates percentages under each main process's final number. Linked
                ' processes are not yet in the mapping, because they are merged below, so they are
                ' left out of this step.
                geraSaida.AtualizaPorcentItemProcSi(empresaDestino, obraDestino, _deParaProcessos(pr), "R$", usuario, False, False, True, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)
            Next

            ' Processos originados no aglutinador de NF's ou Rateio
            For Each pr In deParaProcessosVinc.Keys
                ' Merges linked processes into the shared mapping; in a same-work transfer this
                ' mapping is empty, so nothing is added.
                _deParaProcessos.Add(pr, deParaProcessosVinc(pr))
                _listaProcessosTransf.Add(_listaProcessosVinculados.Where(Function(p) p.Num_Proc = pr).FirstOrDefault())
            Next

            resultado.Sucesso = True
            resultado.LimparMensagem()
            ' The message is built from the transferred process data collected above.
            resultado.Mensagem = RetornaMensagemProcessosTransferidos()
            Return resultado
        Catch ex As Exception
            ' Rethrows the original exception with its stack trace unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an INSERT…SELECT that copies every ItemProcSI row of processoPai in the given company
    ''' and work into ProcVinc, stamping each row with processoVinc. The number of link rows
    ''' therefore equals the parent's item rows, and is zero if the parent has none. A Nothing work
    ''' becomes an empty literal, apostrophes are doubled, and the numeric arguments are
    ''' interpolated directly.
    ''' </summary>
    Private Function MontarInsertProcVinc(empresa As Short, obra As String, processoPai As Integer, processoVinc As Integer) As String
        Try
            Return $"INSERT INTO ProcVinc
                                (
                                Empresa_PrVinc,
                                Obra_PrVinc,
                                NumProc_PrVinc,
                                InsumoProc_PrVinc,
                                Item_PrVinc,
                                Prod_PrVinc,
                                Contrato_PrVinc,
                                Comp_PrVinc,
                                InsumoPL_PrVinc,
                                PLMes_PrVinc,
                                NumProcVinc_PrVinc
                                )
                            SELECT ItemProcSI.Empresa_itsi,
                                   ItemProcSI.Obra_itsi,
                                   ItemProcSI.NumProc_itsi,
                                   ItemProcSI.InsumoProc_itsi,
                                   ItemProcSI.Item_itsi,
                                   ItemProcSI.Prod_itsi,
                                   ItemProcSI.Contrato_itsi,
                                   ItemProcSI.Comp_itsi,
                                   ItemProcSI.InsumoPL_itsi,
                                   ItemProcSI.PLMes_itsi,
                                   {processoVinc}
                            FROM   ItemProcSI
                            WHERE  Empresa_itsi = {empresa}
                              AND Obra_itsi = '{If(obra, "").Replace("'", "''")}'
                              AND NumProc_itsi = {processoPai} "

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
