' Filters the payment processes queued for a cost transfer so that a process moves only when each
' of its distinct item links has a matching entry in the cost transfer plan.
' ValidarVinculosProcessos groups the links by process, splits them into planned and unplanned
' links, and finds each process's contract through RetornaContrato. When a process is rejected and
' has a contract, the code drops that contract, its plan and measurement rows, and the processes,
' purchase requisitions and orders tied to it. The Remover helpers do this work, and each returns
' a comma-separated list of what it removed. The shared _listaProcessosTransf and
' _listaItemProcSIProcessos lists are changed in place, so the caller sees the reduced set after
' the call.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class TransferenciaProcessoPagamento

    ''' <summary>
    ''' Returns a ResultadoExecucao whose messages explain each rejected process. When a rejected
    ''' process carries a contract, listaContratosTransf, listaContratoPl, listaMedicaoPl,
    ''' listaRequisicoes and listaPedidosTransf are also changed in place.
    ''' </summary>
    Private Function ValidarVinculosProcessos(vinculos As List(Of ItemProcSIInfo), listaContratosTransf As List(Of ContratosInfo), listaContratoPl As List(Of ContratoPlInfo), listaPedidosTransf As List(Of PedidosInfo), listaItensPedidosTransf As List(Of ItensCot_tempInfo), listaRequisicoes As List(Of RequisicaoCompraInfo), listaItensrequisicaoTransf As List(Of ItensCot_tempInfo), listaMedicaoPl As List(Of MedicaoPLInfo)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim msgItemCusto As String
        Dim msgNaoTransferidos As String = ""
        Dim msgTransferidos As String = ""
        ' Grouping by NumProc_itsi means every later check, message and removal works per process.
        ' An empty vinculos list adds no messages and reports success.
        Dim processosAgrupadosItem = vinculos.GroupBy(Function(vinc) vinc.NumProc_itsi).ToList
        Dim vinculosProc As New List(Of ItemProcSIInfo)
        Dim nContrato As Integer = 0
        Dim msgProcContrato As String = ""
        Dim msgPedidosContrato As String = ""
        Dim msgRequisicoesContrato As String = ""
        Try
            For Each processo In processosAgrupadosItem
                ' Both message buffers and the list of links already seen are reset for each
                ' process, so one process's links never appear in another process's report.
                msgNaoTransferidos = ""
                msgTransferidos = ""
                vinculosProc = New List(Of ItemProcSIInfo)
                For Each vinc In processo.ToList
                    ' Duplicate links are listed once. The key includes InsumoPL_itsi, so links
                    ' that differ only there are each reported and checked against the plan.
                    If vinculosProc.FindIndex(Function(vinculoProc) vinculoProc.Empresa_itsi = vinc.Empresa_itsi And
                                                                vinculoProc.Obra_itsi = vinc.Obra_itsi And
                                                                vinculoProc.Grupo_itsi = vinc.Grupo_itsi And
                                                                vinculoProc.Prod_itsi = vinc.Prod_itsi And
                                                                vinculoProc.Contrato_itsi = vinc.Contrato_itsi And
                                                                vinculoProc.Item_itsi = vinc.Item_itsi And
                                                                vinculoProc.Comp_itsi = vinc.Comp_itsi And
                                                                vinculoProc.InsumoPL_itsi = vinc.InsumoPL_itsi) = -1 Then
                        msgItemCusto = "Empresa: " & vinc.Empresa_itsi & vbNewLine &
                                       "Obra origem: " & vinc.Obra_itsi & vbNewLine &
                                       "Produto origem: " & vinc.Prod_itsi & vbNewLine &
                                       "Contrato origem: " & vinc.Contrato_itsi & vbNewLine &
                                       "Item origem: " & vinc.Item_itsi & vbNewLine &
                                       "Serviço origem: " & vinc.Comp_itsi & vbNewLine &
                                       "Insumo PL origem: " & vinc.InsumoPL_itsi & vbNewLine & vbNewLine
                        ' The plan match compares only obra, contrato, item and insumo. Empresa,
                        ' grupo, produto and serviço appear in the message but do not decide the
                        ' outcome.
                        If _listaPlanTransfCusto.Where(Function(plan) plan.ObraOrigem = vinc.Obra_itsi And
                                                      plan.ContratoOrigem = vinc.Contrato_itsi And
                                                      plan.ItemOrigem = vinc.Item_itsi And
                                                      plan.InsumoOrigem = vinc.InsumoPL_itsi).Count = 0 Then
                            msgNaoTransferidos = msgNaoTransferidos & msgItemCusto
                        Else
                            msgTransferidos = msgTransferidos & msgItemCusto
                        End If
                        vinculosProc.Add(vinc)
                    End If
                Next
                ' A result of 0 means the process has no contract, and then every contract step
                ' below is skipped.
                nContrato = RetornaContrato(processo.Key)
                If nContrato <> 0 Then
                    ' A process whose contract is not among the contracts being transferred cannot
                    ' move either. It is dropped from the shared lists whatever the link check
                    ' finds.
                    If listaContratosTransf.Where(Function(cont) cont.Cod_cont = nContrato).ToList.Count = 0 Then
                        _listaProcessosTransf.RemoveAll(Function(proc) proc.Num_Proc = processo.Key)
                        _listaItemProcSIProcessos.RemoveAll(Function(prc) prc.NumProc_itsi = processo.Key)
                    End If
                End If
                ' Any unplanned link rejects the whole process, because the transfer must be
                ' total. The planned links are listed only to show the user which part was
                ' informed.
                If msgNaoTransferidos <> "" Then

                    resultado.AddMensagem(String.Format("A transferência de custo do processo {0} não foi realizada, pois foi informado apenas alguns dos seus vínculos para transferência, e a transferência deve ser feita total.", processo.Key))
                    resultado.AddMensagem("Vínculos que não foram informados para transferência: ")
                    resultado.AddMensagem(msgNaoTransferidos)
                    If msgTransferidos <> "" Then
                        resultado.AddMensagem("Vínculos que foram informados para transferência: ")
                        resultado.AddMensagem(msgTransferidos)
                    End If

                    If nContrato <> 0 Then
                        ' Removes the first matching contract. When the contract is not in the
                        ' list, FirstOrDefault gives Nothing and List.Remove removes nothing.
                        listaContratosTransf.Remove(listaContratosTransf.Where(Function(cont) cont.Cod_cont = nContrato).FirstOrDefault)
                        listaContratoPl.RemoveAll(Function(cont) cont.CodCont_ContPl = nContrato)
                        listaMedicaoPl.RemoveAll(Function(med) med.CodCont_medpl = nContrato)
                        ' Rejecting one process spreads to everything that shares its contract.
                        ' This includes processes that passed their own link check earlier in this
                        ' loop.
                        msgProcContrato = RemoverProcessosContrato(nContrato)
                        msgRequisicoesContrato = RemoverRequisicoesContrato(nContrato, listaRequisicoes, listaItensrequisicaoTransf)
                        msgPedidosContrato = RemoverPedidosContrato(nContrato, listaPedidosTransf, listaItensPedidosTransf)
                        ' The contract block is reported only when at least one linked process,
                        ' requisition or order was actually removed. The contract, plan and
                        ' measurement rows above are dropped even when nothing was removed.
                        If msgProcContrato <> "" Or msgRequisicoesContrato <> "" Or msgPedidosContrato <> "" Then
                            resultado.AddMensagem("Por ser um processo que possui vínculo com contrato de material/serviço, também não serão transferidos os custos do contrato e de todos os processos, requisições de compra e pedidos vinculados ao contrato.")
                            resultado.AddMensagem(String.Format("Contrato: {0}", nContrato))
                            If msgProcContrato <> "" Then
                                resultado.AddMensagem(String.Format("Processos de pagamento vinculados ao contrato: {0}", msgProcContrato))
                            End If
                            If msgRequisicoesContrato <> "" Then
                                resultado.AddMensagem(String.Format("Requisições de compra vinculadas ao contrato: {0}", msgRequisicoesContrato))
                            End If
                            If msgPedidosContrato <> "" Then
                                resultado.AddMensagem(String.Format("Pedidos de compra vinculados ao contrato : {0}", msgPedidosContrato))
                            End If
                            resultado.AddMensagem(" ")
                        End If
                    End If
                    ' Removes the rejected process itself. When RemoverProcessosContrato has
                    ' already taken it, this finds nothing.
                    _listaProcessosTransf.RemoveAll(Function(proc) proc.Num_Proc = processo.Key)
                    _listaItemProcSIProcessos.RemoveAll(Function(prc) prc.NumProc_itsi = processo.Key)
                End If
            Next
            ' Success means no process was rejected, judged by the message text being empty after
            ' trimming.
            resultado.Sucesso = (resultado.Mensagem.Trim = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub ValidarProcessosMedicaoEAdiantContrato()
        Try
            For Each p In _listaProcessosTransf
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function RetornaContrato(processo As Integer) As Integer
        Try
            ' Concatenating with "" turns a missing column value into an empty string before the
            ' numeric test. If several processes share the number, the first one wins.
            Dim result As String = _listaProcessosTransf.Where(Function(p) p.Num_Proc = processo).Select(Function(x) x.GetValueColumn("Contrato_Proc") & "").FirstOrDefault
            If MetodosGerais.Dbl(result) = 0 Then
                ' When the process has no contract value in its column, the contract comes from
                ' the advance-on-contract entry with the same process number.
                result = _listaAdiantContrato.Where(Function(adc) adc.Numproc_AdCont = processo).Select(Function(ad) ad.Contrato_AdCont).FirstOrDefault
            End If
            ' Example: with Contrato_Proc "0" and an advance entry for contract 15, the result is
            ' 15. A nonzero Contrato_Proc is used as it is, and the advance list is not read.
            Return CInt(MetodosGerais.Dbl(result))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RemoverProcessosContrato(contrato As Integer) As String
        Try
            Dim result, contAux As String
            result = ""
            contAux = ""
            ' Looping over a ToList snapshot lets the loop remove entries from
            ' _listaProcessosTransf without breaking the enumeration.
            Dim processosAux = _listaProcessosTransf.ToList
            For Each proc In processosAux
                ' Uses the same contract lookup as RetornaContrato, column first and the advance
                ' list as fallback, so both agree on which processes share a contract.
                contAux = _listaProcessosTransf.Where(Function(p) p.Num_Proc = proc.Num_Proc).Select(Function(x) x.GetValueColumn("Contrato_Proc") & "").FirstOrDefault
                If MetodosGerais.Dbl(contAux) = 0 Then
                    contAux = _listaAdiantContrato.Where(Function(adc) adc.Numproc_AdCont = proc.Num_Proc).Select(Function(ad) ad.Contrato_AdCont).FirstOrDefault
                End If
                If MetodosGerais.Dbl(contAux) = contrato Then
                    _listaProcessosTransf.Remove(proc)
                    _listaItemProcSIProcessos.RemoveAll(Function(pgto) pgto.NumProc_itsi = proc.Num_Proc)
                    ' Builds a list such as "101, 205". An empty string tells the caller that no
                    ' process was linked to the contract.
                    result &= (If(result <> "", ", ", "") & CStr(proc.Num_Proc))
                End If
            Next
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RemoverPedidosContrato(contrato As Integer, listaPedidos As List(Of PedidosInfo), listaItensPed As List(Of ItensCot_tempInfo)) As String
        Try
            Dim result As String = ""
            ' The snapshot lets orders be removed from listaPedidos during the loop. Only
            ' listaPedidos changes, and the item list is only read.
            Dim pedidosAux = listaPedidos.ToList
            For Each ped In pedidosAux
                Dim contPed As Integer = listaItensPed.Where(Function(pedPl) pedPl.NumContServico_temp = ped.Cod_ped).Select(Function(contp) contp.NumContServico_temp).FirstOrDefault
                If contPed = contrato Then
                    listaPedidos.Remove(ped)
                    ' Order codes are joined as in "12, 40". An empty result tells the caller that
                    ' no order was removed.
                    result &= (If(result <> "", ", ", "") & CStr(ped.Cod_ped))
                End If
            Next
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RemoverRequisicoesContrato(contrato As Integer, listaRequisicoes As List(Of RequisicaoCompraInfo), listaItensReq As List(Of ItensCot_tempInfo)) As String
        Try
            Dim result As String = ""
            ' Follows the same pattern as RemoverPedidosContrato for requisitions: a snapshot
            ' loop, removal from listaRequisicoes only, and a comma-separated list of the removed
            ' requisition numbers.
            Dim requisicoesAux = listaRequisicoes.ToList
            For Each req In requisicoesAux
                Dim contPed As Integer = listaItensReq.Where(Function(reqPl) reqPl.NumContServico_temp = req.Num_ReqComp).Select(Function(contp) contp.NumContServico_temp).FirstOrDefault
                If contPed = contrato Then
                    listaRequisicoes.Remove(req)
                    result &= (If(result <> "", ", ", "") & CStr(req.Num_ReqComp))
                End If
            Next
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
