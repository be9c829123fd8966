' Handles the month-closing steps for an obra in two areas. The first is payment-process
' instalments without quantity confirmation, which are deleted, confirmed, blocked or postponed
' according to infoVoltaAutomatico.AcaoPgtoSemQ_v. The second is approved services left without
' accompaniment, which are accompanied or transferred to the next month according to
' AcaoServicoNaoAcompanhado_va. Results flow back as ResultadoExecucao, and in the service paths
' Sucesso becomes True only when no message was gathered. The methods share class-level state:
' ListaParcelasSemConfQ, ListaParcelasProrrogacao, ListaServicosAprovados and the usuario/_usuario
' fields. After services are handled, PlanServ and EstruturaPlan quantities for the closing month
' are recomputed from the recorded accompaniments.
Imports System.Linq
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.GeracaoCustoReceber
Imports Talledex.UAU.Comp.GerProcessoPagamento
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports System.Net.Mime.MediaTypeNames
Imports Talledex.UAU.Obras.AcompanhamentosServicos
Imports Talledex.UAU.Obras.AcompanhamentosServicos.Classes
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.ContratosObras.CustosAReceber.Classes


Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Deletes every process instalment row in dadosProc through IniciaExclusaoProcesso, passing
    ''' company, obra, process number and instalment number. It then returns a success result whose
    ''' messages name the company and obra with their descriptions. Exceptions propagate unchanged.
    ''' </summary>
    Public Function ExcluirProcessosSemConfQ(ByVal dadosProc As Dados_Proc, ByVal usuario As String) As ResultadoExecucao
        Try

            Dim msg As String = String.Empty
            Dim result As New ResultadoExecucao
            Dim _gerEmpresas As New GerEmpresas
            Dim _gerObras As New GerObras
            Dim _parcelaDVQ As New ParcelaDVQ
            Dim _gerProcessoPagamento As New GerProcessoPagamento

            ' Company and obra are read from the row that is current on entry, before the loop
            ' moves the cursor. The summary therefore describes that row only, even if later rows
            ' belong to another obra.
            Dim empresaProc = dadosProc.GetColumn("Empresa_Proc")
            Dim obraProc = dadosProc.GetColumn("Obra_Proc")
            ' Makes one deletion call per row; MoveNext advances until EOF, so the cursor is left
            ' at the end of dadosProc.
            While Not dadosProc.DefaultView.EOF
                _gerProcessoPagamento.IniciaExclusaoProcesso(dadosProc.GetColumn("Empresa_proc"), dadosProc.GetColumn("Obra_proc"), dadosProc.GetColumn("num_proc"), dadosProc.GetColumn("NumParc_Proc"), usuario)
                dadosProc.MoveNext()
            End While

            result.AddMensagem("Foram excluídos os processos sem confirmação listados.")
            ' The descriptions come from key lookups whose results are cast directly to the
            ' company and obra record types.
            result.AddMensagem("Empresa: " & empresaProc & " - " & DirectCast(_gerEmpresas.ConsultarEmpresaChave(empresaProc), _Empresas).Desc_emp)
            result.AddMensagem("Obra: " & obraProc & " - " & DirectCast(_gerObras.ConsultarObraPorChave(empresaProc, obraProc), _Obras).Descr_obr)
            result.AddMensagem(msg)
            result.Sucesso = True

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Post-closing step in which only action code 1 does anything. It confirms quantities for the
    ''' instalments in ListaParcelasSemConfQ in the closing month, recorded under the class-level
    ''' usuario field rather than a parameter. Any other code returns the initial success result.
    ''' </summary>
    Public Function ExecutarAcoesProcessosSemConfirmacaoQ(ByVal dadosObra As DadosObraFecharMes, ByVal mesFechameto As Date) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao
            Dim _gerProcessoPagamento As New GerProcessoPagamento
            resultado.Sucesso = True

            Select Case dadosObra.infoVoltaAutomatico.AcaoPgtoSemQ_v
                Case 1
                    resultado = InserirConfirmacaoQtdeProcessosSemConfQ(ListaParcelasSemConfQ, mesFechameto, usuario)
            End Select

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Pre-closing step for instalments without confirmation. For action 0 or 2 it validates, and
    ''' only a successful validation goes on to prepare cost values for the month after the first
    ''' closing month. Code 1 and other codes return success untouched.
    ''' </summary>
    Public Function ExecutarAcoesPreFechamentoProcessosSemConfirmacaoQ(ByVal dadosObraFecharMes As DadosObraFecharMes, ByVal mesFechamento As Date) As ResultadoExecucao

        Try
            Dim resultado As New ResultadoExecucao With {.Sucesso = True}

            ' Runs first for every action code, so the class lists read by the validation below
            ' are handled before it.
            CarregarListasProcessoSemConfirmacaoQ(dadosObraFecharMes, mesFechamento)

            Select Case dadosObraFecharMes.infoVoltaAutomatico.AcaoPgtoSemQ_v
                Case 0, 2

                    resultado = ValidacoesProcessosSemConfirmacaoQ(dadosObraFecharMes, _usuario, mesFechamento)
                    If resultado.Sucesso Then
                        ' First throws if listaMesesFechamento is empty, so at least one closing
                        ' month must be loaded before action 0 or 2 runs.
                        PreparaValoresTransferenciaCustoProcSemConfirmacaoQ(dadosObraFecharMes, dadosObraFecharMes.listaMesesFechamento.First.MesSubsequente, mesFechamento)
                    End If

            End Select

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Action 0 returns whatever the blocking-message builder reports for ListaParcelasSemConfQ.
    ''' Action 2 validates moving the payment date of ListaParcelasProrrogacao to the subsequent
    ''' month. Other codes return success.
    ''' </summary>
    Public Function ValidacoesProcessosSemConfirmacaoQ(ByVal dadosObraFecharMes As DadosObraFecharMes, ByVal usuario As String, ByVal mesFechamento As Date) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao With {.Sucesso = True}
            resultado.Sucesso = True

            Select Case dadosObraFecharMes.infoVoltaAutomatico.AcaoPgtoSemQ_v
                Case 0
                    resultado = MontarMensagemBloqueioProcessosSemConfirmacaoQ(ListaParcelasSemConfQ, dadosObraFecharMes)
                Case 2
                    resultado = ValidarParcelasProrrogarDtPgto(ListaParcelasProrrogacao, dadosObraFecharMes.listaMesesFechamento.First.MesSubsequente, usuario)
                    If Not resultado.Sucesso Then
                        ' A failed postponement validation is written to the automatic-closing log
                        ' with its message before the failure is returned.
                        AddLogFechamentoAutomatico(dadosObraFecharMes, mesFechamento, 0, resultado.Mensagem, 1, False)
                    End If

                    ' DadosParaTransferir is raised whenever there is anything to postpone, even
                    ' if validation failed, so the flag alone does not mean validation passed.
                    If ListaParcelasProrrogacao.Count > 0 Then
                        dadosObraFecharMes.DadosParaTransferir = True
                    End If

            End Select

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Handles approved services of the closing month that lack accompaniment. Code 1 accompanies
    ''' them. Code 2 transfers those whose request is not approved, accompanies the approved ones,
    ''' then resyncs PlanServ with the accompaniments. Failure messages accumulate, and the result
    ''' succeeds only when none were gathered.
    ''' </summary>
    Public Function ExecutarAcoesServicosSemAcompanhamento(ByVal dadosObraFecharMes As DadosObraFecharMes, ByVal mesFechamento As Date) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao
            ' Starts as a failure with no message. If no branch replaces it (an empty candidate
            ' list or another action code), the check at the end turns it into success.
            Dim resultInterno As New ResultadoExecucao With {.Sucesso = False}

            Dim _repPlanServ As New PlanServ
            Dim _geracaoTransferenciaVerba As New GeracaoTransferenciaVerba
            Dim listServicoSemTransferencia As New List(Of ServicosFechadosAprov)
            Dim listServicoTransferir As New List(Of ServicosFechadosAprov)
            Dim logItensListaComSolicitacao As String = String.Empty

            'Apenas Pls sem estrutura
            listServicoSemTransferencia.AddRange(ListaServicosAprovados.Where(Function(cond) Not cond.TemEstrutura AndAlso (cond.Sequencia_sf = "" OrElse cond.Tipo_sf = 1) AndAlso cond.MesVo_sf = mesFechamento).Select(Function(list) list))

            ' Candidates are services without structure whose sequence is empty or whose Tipo_sf
            ' is 1, and whose MesVo_sf equals the closing month.
            Select Case dadosObraFecharMes.infoVoltaAutomatico.AcaoServicoNaoAcompanhado_va
                Case 1 'Acompanhar serviços com sis aprovadas
                    If listServicoSemTransferencia.Count > 0 Then
                        resultInterno = RealizarAcompanhamentoServicoPl(listServicoSemTransferencia, _usuario, mesFechamento)
                    End If
                Case 2 'Transferir para o próximo mês serviços com sis aprovadas
                    If listServicoSemTransferencia.Count > 0 Then

                        'List Serv com SiS Aprov, sem gerar no Pl
                        listServicoTransferir.AddRange(listServicoSemTransferencia.Where(Function(lt) lt.Aprovado = 0).AsEnumerable)

                        ' Example: with candidates A (Aprovado 0) and B (Aprovado 1), A is written
                        ' as a service and structure distribution. B is accompanied in the closing
                        ' month below and listed in the log.
                        resultInterno = _geracaoTransferenciaVerba.GravarDistribuicaoServico(listServicoTransferir.ToArray)
                        If Not resultInterno.Sucesso Then resultado.AddMensagem(resultInterno.Mensagem)
                        resultInterno = _geracaoTransferenciaVerba.GravarDistribuicaoEstrutura(listServicoTransferir.ToArray, _usuario)
                        If Not resultInterno.Sucesso Then resultado.AddMensagem(resultInterno.Mensagem)

                        'existem dois listas, uma que irá transferir o valor e outra que o Sis foi aprovada e irá ficar no mês do fechamento
                        listServicoTransferir = New List(Of ServicosFechadosAprov)
                        ' Services with Aprovado 1 keep their quantity in the closing month, so
                        ' they are accompanied instead of transferred.
                        listServicoTransferir.AddRange(listServicoSemTransferencia.Where(Function(lt) lt.Aprovado = 1).AsEnumerable)
                        resultInterno = RealizarAcompanhamentoServicoPl(listServicoTransferir, _usuario, mesFechamento)
                        If Not resultInterno.Sucesso Then resultado.AddMensagem(resultInterno.Mensagem)
                        ' From here resultInterno refers to resultado, which holds every failure
                        ' message from the three calls above; the final empty-message check
                        ' decides success.
                        resultInterno = resultado
                        'Gerar log de Acompanhamento nos Meses de fechamento
                        For Each serv As ServicosFechadosAprov In listServicoTransferir
                            logItensListaComSolicitacao += "Produto: " & serv.Prod_sf & ", Contrato: " & serv.Contrato_sf & ", ItemPl: " & serv.Item_sf & ", Serviço: " & serv.Comp_sf & vbNewLine
                        Next

                        ' Logs only when at least one approved service was accompanied despite the
                        ' transfer setting.
                        If Not String.IsNullOrEmpty(logItensListaComSolicitacao) Then
                            AddLogFechamentoAutomatico(dadosObraFecharMes, mesFechamento, 1, "Foi realizado o acompanhamento de alguns serviços, mesmo com a configuração de transferir para o próximo mês, pois existem Sis aprovadas que irão ficar no mês do fechamento." & vbNewLine & logItensListaComSolicitacao, 0, False)
                        End If

                    End If

                    ' Runs in case 2 even with no candidates. Every approved service of the
                    ' closing month, including those with structure, is passed on, and the update
                    ' applies its own filter.
                    listServicoTransferir = New List(Of ServicosFechadosAprov)
                    'Manter valores de acompanhamento Executado igual ao acompanhamento no fechamento
                    listServicoTransferir.AddRange(ListaServicosAprovados.Where(Function(cond) cond.MesVo_sf = mesFechamento).Select(Function(list) list).AsEnumerable)
                    AtualizarPlanServMesFechamentoComAcompExecutado(listServicoTransferir)
            End Select

            ' In case 1 the value is RealizarAcompanhamentoServicoPl's own result, already
            ' settled. This check mainly resolves the untouched initial value and case 2.
            If String.IsNullOrEmpty(resultInterno.Mensagem) Then
                resultInterno.Sucesso = True
            End If

            resultado = resultInterno

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queues one PlanServ UPDATE per service with an empty sequence and Tipo_sf 0. Each sets
    ''' qdade_pls to the sum of AcServico quantities with the same company, obra, product, contract,
    ''' item, service and month, or 0 when none exist. The batch runs once at the end, and single
    ''' quotes in text values are doubled.
    ''' </summary>
    Private Sub AtualizarPlanServMesFechamentoComAcompExecutado(ListaServicos As List(Of ServicosFechadosAprov))
        Try
            Dim _sqlExecute As New ComandosSQLNoQuery
            'Ajusta PlanServ no Mês de Fechamento
            For Each servPl In ListaServicos.Where(Function(x) x.Sequencia_sf = "" And x.Tipo_sf = 0).ToList()

                _sqlExecute.AdicionarComando(String.Format("UPDATE PlanServ
	                       SET qdade_pls =  ISNULL(( SELECT SUM(as1.Qtde_acs)
                                                       FROM AcServico AS as1
                                                      WHERE as1.Empresa_acs = Empresa_pls
                                                        AND as1.Obra_acs = Obra_pls
                                                        AND as1.Prod_acs = Prod_pls
                                                        AND as1.Contrato_acs = Contrato_pls
                                                        AND as1.Item_acs = Item_pls
                                                        AND as1.Serv_acs = Serv_pls
                                                        AND as1.Mes_acs = Mes_pls),0)
	                     WHERE Empresa_pls = {0}
	                       AND Obra_pls = '{1}'
	                       AND Prod_pls = {2}
	                       AND Contrato_pls = {3}
	                       AND Serv_pls = '{4}'
	                       AND Item_pls = '{5}'
	                       AND Mes_pls = {6};", servPl.Empresa_sf, Replace(servPl.Obra_sf, "'", "''"), servPl.Prod_sf, servPl.Contrato_sf, Replace(servPl.Comp_sf, "'", "''"), Replace(servPl.Item_sf, "'", "''"), FormatarDataBD(servPl.MesVo_sf)))

                ' Structured services update EstruturaPlan immediately, so those writes land
                ' before the queued PlanServ batch is executed.
                If servPl.TemEstrutura Then
                    AtualizaPlanEstrutura(servPl.Empresa_sf, servPl.Obra_sf, servPl.Prod_sf, servPl.Contrato_sf, servPl.Comp_sf, servPl.Item_sf, servPl.MesVo_sf)
                End If
            Next
            _sqlExecute.ExecutarComandos("Atualizando PlanServ")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes EstruturaPlan quantities for one service in one month. Each sequence from
    ''' ConsultarEstruturaPlanMesFechamento gets its accompanied quantity, and each ancestor
    ''' sequence gets the sum of its matching descendants. Rows whose result is not positive are
    ''' deleted.
    ''' </summary>
    Private Sub AtualizaPlanEstrutura(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal servico As String, ByVal item As String, ByVal mes As Date)
        Try

            Dim rsEstrut As New Recordset
            Dim rsAcServExec As New Recordset
            Dim arrSeq As New List(Of String)
            Dim ChaveProcura As String
            Dim cont As Integer
            Dim xQtd As Double
            Dim SqlQtde As String

            Dim _sqleEstrutura As New SqlClientEntity

            ' Builds the WHERE fragment for the service and month, reused by the ancestor SUM and
            ' by every UPDATE and DELETE.
            ChaveProcura = " Empresa_ep = " & empresa & " AND " & _
                                  "Obra_ep = '" & Replace(obra, "'", "''") & "' AND " & _
                                  "Item_ep = '" & Replace(item, "'", "''") & "' AND " & _
                                  "Serv_ep = '" & Replace(servico, "'", "''") & "' AND " & _
                                  "Prod_ep = " & produto & " AND " & _
                                  "Contrato_ep = " & contrato & " AND " & _
                                  "Mes_ep = " & FormatarDataBD(mes)

            rsEstrut = ConsultarEstruturaPlanMesFechamento(empresa, obra, produto, contrato, servico, item, mes)

            Do While Not rsEstrut.EOF
                arrSeq = New List(Of String)
                ' Splits Sequencia_ep into dotted prefixes by jumping cont to each dot, with Next
                ' stepping past it. Example: "1.2.3" has dots at 2 and 4, giving "1", "1.2", then
                ' the full "1.2.3" once no dot remains.
                For cont = 1 To Len(rsEstrut.Fields("Sequencia_ep").Value)
                    cont = InStr(cont, rsEstrut.Fields("Sequencia_ep").Value, ".", vbBinaryCompare)
                    If cont > 0 Then
                        arrSeq.Add(Left(rsEstrut.Fields("Sequencia_ep").Value, cont - 1))
                    Else
                        arrSeq.Add(rsEstrut.Fields("Sequencia_ep").Value)
                        Exit For
                    End If
                Next

                If arrSeq.Count <> 0 Then
                    ' Walks from the full sequence back to the root. The leaf is written before
                    ' its ancestors are summed, so each parent sum sees the updated children.
                    For cont = arrSeq.Count - 1 To 0 Step -1

                        If arrSeq(cont) = rsEstrut.Fields("Sequencia_ep").Value Then
                            ' The full sequence takes the accompanied quantity from the query,
                            ' rounded to six decimals by Format and CDec.
                            xQtd = CDec(Format(rsEstrut.Fields("Qtde_acest").Value, "###,###,###,###,##0.000000"))
                        Else

                            ' An ancestor's quantity is the sum of Qtde_ep over rows with the same
                            ' key and month whose sequence starts with the prefix plus a dot and
                            ' whose total row has Tipo_ept 1. So "1" includes both "1.2" and
                            ' "1.2.3".
                            SqlQtde = String.Format(" SELECT Coalesce(Sum(Qtde_ep),0) as SomaQtde 
                                        FROM EstruturaPlanTotal 
                                  INNER JOIN EstruturaPlan 
                                          ON EstruturaPlanTotal.Empresa_ept = EstruturaPlan.Empresa_ep 
                                         AND EstruturaPlanTotal.Obra_ept = EstruturaPlan.Obra_ep 
                                         AND EstruturaPlanTotal.Item_ept = EstruturaPlan.Item_ep 
                                         AND EstruturaPlanTotal.Serv_ept = EstruturaPlan.Serv_ep 
                                         AND EstruturaPlanTotal.Prod_ept = EstruturaPlan.Prod_ep 
                                         AND EstruturaPlanTotal.Contrato_ept = EstruturaPlan.Contrato_ep 
                                         AND EstruturaPlanTotal.Sequencia_ept = EstruturaPlan.Sequencia_ep 
                                       WHERE {0}
                                         AND Sequencia_ep like '{1}.%'
                                         AND Tipo_ept = 1 ", ChaveProcura, Replace(arrSeq(cont), "'", "''"))
                            xQtd = CDec(Format(CDec(_sqleEstrutura.LoadSqlRecordset(SqlQtde).Fields("SomaQtde").Value), "###,###,###,###,##0.000000"))
                        End If

                        ' Zero, including no accompaniment or an ancestor with nothing beneath,
                        ' deletes the row instead of storing zero. Str writes the value with a
                        ' period as decimal separator whatever the culture.
                        If xQtd > 0 Then
                            SqlQtde = String.Format("UPDATE EstruturaPlan
                                        SET Qtde_ep = {0}
                                      WHERE {1} 
                                        AND Sequencia_ep = '{2}'", Str(CDec(xQtd)), ChaveProcura, Replace(arrSeq(cont), "'", "''"))
                        Else
                            SqlQtde = "DELETE FROM EstruturaPlan 
                                      WHERE " & ChaveProcura & " AND Sequencia_ep = '" & Replace(arrSeq(cont), "'", "''") & "'"
                        End If

                        ' Executes at once rather than in a batch, so the next prefix's SUM reads
                        ' this write.
                        _sqleEstrutura.ExecuteSql(SqlQtde)

                    Next
                End If
                rsEstrut.MoveNext()
            Loop

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns one row per Sequencia_ep of the service in the given month whose EstruturaPlanTotal
    ''' entry has Tipo_ept 1. Qtde_acest is summed from AcServicoEstrut for the same key, sequence
    ''' and month. The LEFT JOIN keeps sequences without accompaniment, reported as 0.
    ''' </summary>
    Private Function ConsultarEstruturaPlanMesFechamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal servico As String, ByVal item As String, ByVal mes As Date) As Recordset
        Dim rsEstrut As Recordset
        Try

            Dim _sqlExecute As New ComandosSQLNoQuery
            Dim SqlText As String = ""
            Dim rsAcs As New Recordset
            Dim _sqlEntity As New SqlClientEntity

            SqlText = String.Format(" SELECT Sequencia_ep, ISNULL(Sum(Qtde_acest),0) AS Qtde_acest 
                               FROM EstruturaPlan
                          LEFT JOIN AcServicoEstrut
                                 ON EstruturaPlan.Empresa_ep = AcServicoEstrut.Empresa_acest 
                                AND EstruturaPlan.Obra_ep = AcServicoEstrut.Obra_acest 
                                AND EstruturaPlan.Item_ep = AcServicoEstrut.Item_acest 
                                AND EstruturaPlan.Serv_ep = AcServicoEstrut.Serv_acest
                                AND EstruturaPlan.Prod_ep = AcServicoEstrut.Prod_acest
                                AND EstruturaPlan.Contrato_ep = AcServicoEstrut.Contrato_acest
                                AND EstruturaPlan.Sequencia_ep = AcServicoEstrut.Sequencia_acest
                                AND EstruturaPlan.Mes_ep = AcServicoEstrut.Mes_acest 
                         INNER JOIN EstruturaPlanTotal 
                                 ON EstruturaPlanTotal.Empresa_ept = EstruturaPlan.Empresa_ep 
                                AND EstruturaPlanTotal.Obra_ept = EstruturaPlan.Obra_ep 
                                AND EstruturaPlanTotal.Item_ept = EstruturaPlan.Item_ep 
                                AND EstruturaPlanTotal.Serv_ept = EstruturaPlan.Serv_ep 
                                AND EstruturaPlanTotal.Prod_ept = EstruturaPlan.Prod_ep 
                                AND EstruturaPlanTotal.Contrato_ept = EstruturaPlan.Contrato_ep 
                                AND EstruturaPlanTotal.Sequencia_ept = EstruturaPlan.Sequencia_ep 
                              WHERE Empresa_ep = {0}
	                            AND Obra_ep = '{1}'
	                            AND Prod_ep = {2}
	                            AND Contrato_ep = {3}
	                            AND Serv_ep = '{4}'
	                            AND Item_ep = '{5}'
	                            AND Mes_ep = {6}
                                AND Tipo_ept = 1 
                                GROUP BY Sequencia_ep ", empresa, Replace(obra, "'", "''"), produto, contrato, Replace(servico, "'", "''"), Replace(item, "'", "''"), FormatarDataBD(mes))

            rsEstrut = _sqlEntity.LoadSqlRecordset(SqlText.ToString)

        Catch ex As Exception
            Throw
        End Try
        Return rsEstrut
    End Function

    ''' <summary>
    ''' Generates a PL accompaniment in mesFechar with Qtde_sf for each service without structure
    ''' whose sequence is empty or whose Tipo_sf is 1; other services are skipped silently. Failure
    ''' messages accumulate, and Sucesso becomes True only when none were added, including for an
    ''' empty list. ComVisible(False) keeps the method out of COM exposure.
    ''' </summary>
    <ComVisible(False)>
    Public Function RealizarAcompanhamentoServicoPl(listServico As List(Of ServicosFechadosAprov), usuarioLog As String, mesFechar As Date) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao With {.Sucesso = False}
            Dim resultadoInterno As New ResultadoExecucao With {.Sucesso = True}
            Dim _acompServico As New Obras.AcompanhamentosServicos.Classes.AcompanhamentoServico

            For Each serv In listServico
                'Apenas Pls sem estrutura
                If Not serv.TemEstrutura _
                    And (serv.Sequencia_sf = "" Or serv.Tipo_sf = 1) Then

                    resultadoInterno = _acompServico.GerarAcompanhamentoServicoPL(serv.Empresa_sf, serv.Obra_sf, serv.Prod_sf,
                                                              serv.Contrato_sf, serv.Item_sf, serv.Comp_sf,
                                                              mesFechar, usuarioLog, serv.Qtde_sf, serv.Sequencia_sf, "", True)

                    If Not resultadoInterno.Sucesso Then
                        resultado.AddMensagem(resultadoInterno.Mensagem)
                    End If

                End If
            Next

            If String.IsNullOrEmpty(resultado.Mensagem) Then
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
