' Supports a month-closing process for construction works: it builds a cost-increase report, runs
' the pre-closing checks and loads the works to be closed from their groups. The report compares
' two temporary cost tables, one from before and one from after the closing, and prints the input
' items whose total cost rose. Each pre-closing check returns a ResultadoExecucao whose Sucesso
' tells the caller whether closing may go on. Codes in dadosObra.infoVoltaAutomatico choose
' between stopping with a message and carrying the pending data into the next month through
' dadosObra.DadosParaTransferir. The checks append to class-level lists (ListaServicosAprovados,
' ListaServicosSemAcompanhamento, ListaParcelasProrrogacao, ListaDadosObrasFech) and never clear
' them, so values build up across calls on the same instance.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports [Return] = Talledex.UAU.Obras.GerFechamentoMes.Retorno
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Business
Imports Talledex.UAU.Dal.Spec

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Builds the text of the cost-increase report from the rows of
    ''' ConsultarDiferencaCustoInsAnteriorAtualFechaMes. Rows come sorted so that all months of one
    ''' input item sit next to each other. Each group prints one header, then one value block per
    ''' month, then a total. Returns an empty string when there is nothing to report.
    ''' </summary>
    Public Function MontarMensagemCustoImpactadosNoFechamento() As String
        Dim somaDifCusto As Double
        Dim oRs As New Recordset
        Dim sb As New StringBuilder
        Dim chaveNaoImprimirValoresHistorico As String = String.Empty
        Dim servPlanSinc As New GerPlanejamentoObra
        Try
            ' A nonzero result from the temp-table check ends the method with an empty report,
            ' without running the comparison query.
            If ValidarTemporariasCustoInsPL() <> 0 Then Return ""
            oRs = ConsultarDiferencaCustoInsAnteriorAtualFechaMes()
            ' An empty result also gives an empty string, so callers can append the return value
            ' without checking it first.
            If oRs.RecordCount = 0 Then Return String.Empty

            sb.AppendLine("Foram identificados insumos com aumento de custo após o fechamento do mês.")
            sb.AppendLine(" ")

            While Not oRs.EOF
                Dim custoCalculadoAnteriorMes As Decimal = oRs.Fields("CustoAnteriorMes").Value
                Dim custoCalculadoAtualMes As Decimal = oRs.Fields("CustoAtualMes").Value

                ' Rows with the same key belong to the same input item. The header and history
                ' block are printed only on the first row of each run of equal keys.
                Dim chaveAtual As String = ObterChaveComparacaoCusto(oRs)
                If chaveAtual <> chaveNaoImprimirValoresHistorico Then
                    ' The running difference restarts at each new input item, so every group total
                    ' covers only that item's months.
                    somaDifCusto = 0
                    sb.AppendLine("--------------------------------------------------")
                    sb.AppendLine(String.Format("Insumo: {0} - {1}", oRs.Fields("Ins_cins").Value, oRs.Fields("Descr_ins").Value))
                    sb.AppendLine(String.Format("Serviço: {0} - {1}", oRs.Fields("Comp_cins").Value, oRs.Fields("Descr_plt").Value))
                    sb.AppendLine(String.Format("Item: {0}", oRs.Fields("Item_cins").Value))
                    sb.AppendLine(String.Format("Produto: {0}", oRs.Fields("Prod_cins").Value))
                    sb.AppendLine(String.Format("Contrato: {0}", oRs.Fields("Contrato_cins").Value))
                    sb.AppendLine(" ")
                    sb.AppendLine("Legenda: valores apresentados no formato Anterior -> Atual")
                    sb.AppendLine(" ")
                    ' Concatenating with "" turns a database null into an empty string. When the
                    ' OUTER APPLY found no history row, the history block is skipped.
                    If oRs.Fields("Origem_hsi").Value & "" <> "" Then
                        ' G1G2_ins = 1 labels the history values as a planned quantity with six
                        ' decimals. Any other value labels them as a planned budget in reais with
                        ' two decimals.
                        If oRs.Fields("G1G2_ins").Value = 1 Then
                            sb.AppendLine("Histórico da última alteração de quantidade planejada")
                            sb.AppendLine(String.Format("Quantidade: {0:N6} -> {1:N6}", oRs.Fields("ValorSiAnt_hsi").Value, oRs.Fields("ValorSiAtual_hsi").Value))
                        Else
                            sb.AppendLine("Histórico da última alteração de verba planejada")
                            sb.AppendLine(String.Format("Preço: R$ {0:N2} -> R$ {1:N2}", oRs.Fields("ValorSiAnt_hsi").Value, oRs.Fields("ValorSiAtual_hsi").Value))
                        End If
                        ' The history row is the latest one for the item and does not depend on
                        ' the month. It is printed once per group, not once per row.
                        sb.AppendLine(String.Format("Origem da alteração: {0}", servPlanSinc.RetornarDescricaoOrigemAltprecoIns(oRs.Fields("Origem_hsi").Value)))
                        sb.AppendLine(String.Format("Mês: {0}", CDate(oRs.Fields("Mes_hsi").Value).ToString("MM/yyyy")))
                        sb.AppendLine(" ")
                    End If
                End If

                sb.AppendLine("Valores: ")
                sb.AppendLine(String.Format("Quant. Insumo: {0:N6} -> {1:N6}", oRs.Fields("QtdeAnteriorIns").Value, oRs.Fields("QtdeAtualIns").Value))
                sb.AppendLine(String.Format("Preço unitário: R$ {0:N2} -> R$ {1:N2}", oRs.Fields("PrecoAnteriorIns").Value, oRs.Fields("PrecoAtualIns").Value))
                sb.AppendLine(String.Format("Qtde. serviço: {0:N6} -> {1:N6}", oRs.Fields("QtdeAnteriorServ").Value, oRs.Fields("QtdeAtualServ").Value))
                ' Example: a previous cost of 1,000.00 and a current cost of 1,250.00 print "R$
                ' 1.000,00 -> R$ 1.250,00" under a pt-BR culture, then a difference of 250.00 on
                ' the next line.
                sb.AppendLine(String.Format("Custo total: R$ {0:N2} -> R$ {1:N2}", custoCalculadoAnteriorMes, custoCalculadoAtualMes))
                sb.AppendLine(String.Format("Diferença: R$ {0:N2}", custoCalculadoAtualMes - custoCalculadoAnteriorMes))
                sb.AppendLine(String.Format("Mês: {0}", CDate(oRs.Fields("Mes_pls").Value).ToString("MM/yyyy")))
                sb.AppendLine()
                ' A single month can be negative even though the group's net total is positive.
                ' The query filters on the group sum, not on each row.
                somaDifCusto += custoCalculadoAtualMes - custoCalculadoAnteriorMes

                ' Stores the key of the row just printed, so the lookahead below can compare it
                ' with the next row.
                chaveNaoImprimirValoresHistorico = chaveAtual

                oRs.MoveNext()
                ' OrElse keeps the key function from reading fields when the cursor is past the
                ' last row. Example: rows with differences 250 and -50 for the same key print a
                ' total of 200 after the second row.
                If oRs.EOF OrElse chaveNaoImprimirValoresHistorico <> ObterChaveComparacaoCusto(oRs) Then
                    sb.AppendLine(">>> Total da diferença do insumo: " & String.Format("R$ {0:N2}", somaDifCusto))
                    sb.AppendLine()
                End If
            End While

            Return sb.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Montar chave para identificar o insumo
    ''' </summary>
    ''' <param name="rs"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ObterChaveComparacaoCusto(rs As Recordset) As String
        Try
            ' Joins company, work, product, contract, service, item and input code with "|". Two
            ' rows give the same key only when all seven fields match. The same seven columns form
            ' the PARTITION BY and the join in the cost query.
            Return rs.Fields("Empresa_cins").Value & "|" &
                rs.Fields("Obra_cins").Value & "|" &
                rs.Fields("Prod_cins").Value & "|" &
                rs.Fields("Contrato_cins").Value & "|" &
                rs.Fields("Comp_cins").Value & "|" &
                rs.Fields("Item_cins").Value & "|" &
                rs.Fields("Ins_cins").Value
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obter diferença de insumos entre as temporárias que serão processados contendo somatória de custos total agrupando por contrato/serviço/item/produto com criticas: informando quando custo atual estiver maior que o custo anterior com msg formada
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConsultarDiferencaCustoInsAnteriorAtualFechaMes() As Recordset
        Try
            Dim sqlBuilder As New StringBuilder
            ' A is the post-closing table and B the pre-closing one, joined on the seven-field key
            ' plus Mes_pls. A month missing from B counts as a previous cost of 0. The inner WHERE
            ' keeps only months whose cost changed. The window sums then add those rows per input
            ' item across months. Unchanged months would add the same value to both sums, so
            ' dropping them does not change the comparison.
            sqlBuilder.Append($"SELECT * FROM(
                         SELECT A.Empresa_cins,
                                A.Obra_cins,
                                A.Contrato_cins,
                                A.Prod_cins,
                                A.Item_cins,
                                A.Comp_cins,
                                A.Ins_cins,
                                A.Mes_pls,
                                A.Qdade_pls QtdeAtualServ,
	                            B.Qdade_pls QtdeAnteriorServ,
                                A.Serv_plt,
                                A.Descr_plt,
                                A.Descr_ins,
                                A.Coef_cins QtdeAtualIns,
	                            B.Coef_cins QtdeAnteriorIns,
                                A.Preco_cins PrecoAtualIns,
	                            B.Preco_cins PrecoAnteriorIns,
                                A.G1G2_ins,
                                A.Tipo_ins,
                                A.CustoTotalOriginal AS CustoAtualMes,
                                ISNULL(B.CustoTotalOriginal, 0) AS CustoAnteriorMes,
                                SUM(A.CustoTotalOriginal) OVER (
                                    PARTITION BY
                                        A.Empresa_cins,
                                        A.Obra_cins,
                                        A.Contrato_cins,
                                        A.Prod_cins,
                                        A.Item_cins,
                                        A.Comp_cins,
                                        A.Ins_cins
                                ) AS CustoTotalAtual,

                                SUM(ISNULL(B.CustoTotalOriginal, 0)) OVER (
                                    PARTITION BY
                                        A.Empresa_cins,
                                        A.Obra_cins,
                                        A.Contrato_cins,
                                        A.Prod_cins,
                                        A.Item_cins,
                                        A.Comp_cins,
                                        A.Ins_cins
                                ) AS CustoTotalAnterior,
	                            ValorSiAnt_hsi, 
	                            ValorSiAtual_hsi, 
	                            Mes_hsi, 
	                            Origem_hsi
                            FROM {_tabTempCustoInsumoPLPosFechamento} A
                            LEFT JOIN {_tabTempCustoInsumoPLPreFechamento} B
                                    ON B.Empresa_cins   = A.Empresa_cins
                                    AND B.Obra_cins      = A.Obra_cins
                                    AND B.Contrato_cins  = A.Contrato_cins
                                    AND B.Prod_cins      = A.Prod_cins
                                    AND B.Item_cins      = A.Item_cins
                                    AND B.Comp_cins      = A.Comp_cins
                                    AND B.Ins_cins       = A.Ins_cins
                                    AND B.Mes_pls        = A.Mes_pls
                            OUTER APPLY(SELECT TOP 1 ValorSiAnt_hsi, ValorSiAtual_hsi, Mes_hsi, Origem_hsi
	                                            FROM HistoricoAlteracaoSI
		                                        WHERE Empresa_hsi = A.Empresa_cins
			                                        AND Obra_hsi = A.Obra_cins
			                                        AND Prod_hsi = A.Prod_cins
			                                        AND Contrato_hsi = A.Contrato_cins
			                                        AND Item_hsi = A.Item_cins
			                                        AND Comp_hsi = A.Comp_cins
			                                        AND Ins_hsi = A.Ins_cins
			                                        ORDER BY DataAlt_hsi DESC) TabHist
	                            WHERE A.CustoTotalOriginal <> ISNULL(B.CustoTotalOriginal, 0)	
	                            )
	                                AS TabCusto
	                                WHERE TabCusto.CustoTotalAtual > TabCusto.CustoTotalAnterior
	                                ORDER BY Ins_cins,Prod_cins, Contrato_cins, Comp_cins, Item_cins, Mes_pls ")

            Dim rsConsulta = New RecordsetClass
            ' The outer WHERE returns every changed month of an item only when its current total
            ' exceeds its previous total. Example: months of +300 and -100 give 300 against 100,
            ' so both rows are returned.
            rsConsulta = New SqlClientEntity().LoadSqlRecordset(sqlBuilder.ToString)
            Return rsConsulta
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub RemoverSincronizacaoPlanComOrcamentoComAlteracoesCustoFech()
        Try
            Dim ger = New GerOrcamento
            ger.RemoverSincronizacaoPlanComOrcamentoAlteradoFechaMes(_tabTempPlanSincOrcPreFechamento, _tabTempPlanSincOrcPosFechamento) 'torna versão orçamentaria corrente para contratos com alterações a partir do fechamento - RN122
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks the work's planning limit through GerPlanejamento. On success it returns Sucesso =
    ''' True with no messages. On failure it gathers every explanation the user needs into one
    ''' result.
    ''' </summary>
    Private Function ValidarLimitePlanejamento(dadosObra As DadosObraFecharMes, listaServicosQtdeAlterada As List(Of PlanServInfo), usuario As String, mesFechamento As Date, Optional bloquearConfiguracaoNaoCadastrada As Boolean = True) As ResultadoExecucao
        Try
            Dim resultadoValidacao As New ResultadoExecucao
            Dim ger = New GerPlanejamento
            Dim msgErro As String = ""
            resultadoValidacao.Sucesso = True

            If Not ger.ValidarValorLimiteObra(dadosObra.Empresa, dadosObra.Obra, 0,
                                                usuario, False, msgErro,
                                                bloquearConfiguracaoNaoCadastrada:=bloquearConfiguracaoNaoCadastrada) Then
                resultadoValidacao.Sucesso = False
                ' The limit message goes through TrocarCaracteresEspeciais before display. The
                ' empty AddMensagem that follows adds a blank separator line.
                resultadoValidacao.Mensagem = MetodosGerais.TrocarCaracteresEspeciais(msgErro)
                resultadoValidacao.AddMensagem("")

                'informar serviços com quantidade planejada alterada por conta do replanejamento automático devido transferência de mês com verba planejada
                If listaServicosQtdeAlterada.Count Then
                    resultadoValidacao.AddMensagem($"Os serviços abaixo estavam sem quantidade planejada no mês subsequente. Foi necessário o replanejamento automaticamente por conta da transferência dos insumos com saldo de planejamento.
                                          Favor verificar se já possui insumos com coeficiente e preço já vinculados aos serviços no mês subsequente.
                                          Caso exista, verificar se os valores devem permanecer.")
                    For Each servicoQtdeAlterado In listaServicosQtdeAlterada
                        ' listaMesesFechamento.First throws when the list is empty, so the work
                        ' must have at least one closing month by this point.
                        resultadoValidacao.AddMensagem(MontarMensagemDadosServico(servicoQtdeAlterado, dadosObra.listaMesesFechamento.First.MesSubsequente))
                    Next
                End If

                ' new temps para carregar a diferença de custo dos insumos antes/depois
                CriarTabTempCustoInsumosPLPosFechaMes(dadosObra.Empresa, dadosObra.Obra, RetornaMesesFechamento(mesFechamento, dadosObra.listaMesesFechamento.First.MesSubsequente))

                ' The post-closing temp table is created just above, for the months from
                ' mesFechamento to the next month. It has to exist before the report below queries
                ' it together with the pre-closing table.
                resultadoValidacao.AddMensagem(" ")
                resultadoValidacao.AddMensagem(MontarMensagemCustoImpactadosNoFechamento()) 'alimentar temp com os insumos com diferença de custo indevido após o fechamento por conta de alterações de preço posteriores ao mesmo - LOG detalhado na tela J9104
            End If
            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ExecutarGeracaoComposicaoReal(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim geracaoComp As New GeracaoComposicaoReal
            ' The result is whatever GerarComposicaoRealPorMes returns, assigned through the
            ' function name. The local resultadoExecucao is not what gets returned.
            resultadoExecucao.Sucesso = True
            'PRE FECHAMENTO
            ExecutarGeracaoComposicaoReal = geracaoComp.GerarComposicaoRealPorMes(dadosObraFecharMes.Empresa, dadosObraFecharMes.Obra, mesFechamento)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExecutarAcoesPreFechamentoServicoSemAcompanhamento(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            ' As in the other pre-closing wrappers, the return value comes from the function-name
            ' assignment below, here the result of ValidacoesServicosSemAcompanhamento called with
            ' the class's _usuario.
            resultadoExecucao.Sucesso = True
            'PRE FECHAMENTO
            ExecutarAcoesPreFechamentoServicoSemAcompanhamento = ValidacoesServicosSemAcompanhamento(dadosObraFecharMes, _usuario, mesFechamento)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for services with no progress tracking in the closing month, then applies the
    ''' configured action. The decision in Select Case runs even when no such service was found.
    ''' </summary>
    Public Function ValidacoesServicosSemAcompanhamento(dadosObra As DadosObraFecharMes, usuario As String, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao With {.Sucesso = True}
            Dim planejamentoValido As Boolean = True
            Dim servicosSemAcompanhamento As New PlanServ

            servicosSemAcompanhamento = ConsultarServicosSemAcompanhamentoNaObra(dadosObra.Empresa, dadosObra.Obra, mesFechamento)

            ' Both lists are class-level and only appended to. The whole of
            ' ListaServicosAprovados, including anything added earlier, is copied into
            ' ListaServicosSemAcompanhamento.
            If servicosSemAcompanhamento.RowCount > 0 Then
                ListaServicosAprovados.AddRange(MontarListaServicosSemAcompanhamento(dadosObra.Empresa, dadosObra.Obra, mesFechamento, dadosObra.listaMesesFechamento.First.MesSubsequente, servicosSemAcompanhamento))
                ListaServicosSemAcompanhamento.AddRange(ListaServicosAprovados)

                MontarDicionarioDescComposicoes()
            End If

            'Se tiver serviços sem acompanhamento na obra, deve seguir um dos seguintes processos
            Select Case dadosObra.infoVoltaAutomatico.AcaoServicoNaoAcompanhado_va
                Case 0 '-Deve-se parar o fechamento e exibir tela de advertência com os serviços sem acompanhamento e os quais não podem ser descartados automaticamente 
                    ' Action 0: success depends only on what MontarMensagemServicoSemAcomp returns
                    ' for the collected services. An action value not covered by any case leaves
                    ' Sucesso = True.
                    resultadoExecucao.Sucesso = MontarMensagemServicoSemAcomp(ListaServicosSemAcompanhamento, dadosObra)

                Case 1 '-Encerrar Temp_PlanServ do Mês Corrente (Replicação do estado para o mês subsequente)
                    ' Action 1: the production-type check runs first, but its result is applied
                    ' only after the predecessor check. A failed type check therefore overrides a
                    ' successful predecessor check.
                    planejamentoValido = ValidarServicosComTipologiaDeProducao(ListaServicosSemAcompanhamento, dadosObra)

                    If Not dadosObra.infoVoltaAutomatico.AcaoDescartarPredecessorasServ_va Then
                        resultadoExecucao.Sucesso = ValidarServicoPredecessoras(ListaServicosSemAcompanhamento, dadosObra)
                    End If
                    If Not planejamentoValido Then
                        resultadoExecucao.Sucesso = planejamentoValido
                    End If
                Case 2 '-Replicar Planejamento Estado(Encerrar Temp_PlanServ do Mês Corrente e Replicá - lo para o mês subsequente ao Mês Corrente)
                    If Not dadosObra.infoVoltaAutomatico.AcaoDescartarPredecessorasServ_va Then
                        resultadoExecucao.Sucesso = ValidarServicoPredecessoras(ListaServicosSemAcompanhamento, dadosObra)
                    End If
                    ' Action 2: marks the work for transfer only when there are untracked services
                    ' to carry into the next month.
                    If ListaServicosSemAcompanhamento.Count > 0 Then ' define que pode ser efetivado
                        dadosObra.DadosParaTransferir = True
                    End If
            End Select

            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Function ExecutarAcoesPreFechamentoEstoqueSemAplicar(dadosObraFecharMes As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            ' Returns the result of ValidacoesEstoqueSemAplicar for the same work and month.
            resultadoExecucao.Sucesso = True
            'PRE FECHAMENTO
            ExecutarAcoesPreFechamentoEstoqueSemAplicar = ValidacoesEstoqueSemAplicar(dadosObraFecharMes, mesFechamento)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds stock items that were received but not applied and decides whether closing stops or
    ''' the items are carried forward.
    ''' </summary>
    Public Function ValidacoesEstoqueSemAplicar(dadosObra As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao With {.Sucesso = True}
            Dim rs As New Recordset
            Dim itensEstoqueSemAplicar As New List(Of ItensProcNaoAplicados)

            ' The automatic temp-stock insert runs before the query, so the items it writes are
            ' included in the check.
            InserirEstoqueTempAutomatico(dadosObra.Empresa, dadosObra.Obra, mesFechamento)
            rs = ConsultarItensNaoAcompanhadosPorObra(dadosObra.Empresa, dadosObra.Obra, mesFechamento, True)
            itensEstoqueSemAplicar.AddRange(MontarListaEstoqueNaoAplicadoValidacao(rs))
            ' With no unapplied items the configuration is ignored and the result stays
            ' successful.
            If itensEstoqueSemAplicar.Count > 0 Then
                ' Action 0 stops closing by showing the items. Action 1 keeps them and flags the
                ' work for transfer. Any other code leaves Sucesso = True with no flag.
                Select Case dadosObra.infoVoltaAutomatico.AcaoEstoqueNaoAplicado_va
                    Case 0 ' Deve-se parar o fechamento para o Usuario aplicar os itens que ainda estão em temp_estoque
                        resultadoExecucao.Sucesso = MontarMensagemProcessosSemAplicar(itensEstoqueSemAplicar, dadosObra)
                    Case 1 ' Deve-se Mater os itens na temp_estoque para planejamento futuro (Salvar)
                        dadosObra.DadosParaTransferir = True
                End Select
            End If

            Return resultadoExecucao
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Function ExecutarAcoesPreFechamentoProcessoSemAcompEntrega(dadosObra As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            ' Returns the result of ValidacoesProcSemAcompEntrega for the same work and month.
            resultadoExecucao.Sucesso = True
            'PRE FECHAMENTO
            ExecutarAcoesPreFechamentoProcessoSemAcompEntrega = ValidacoesProcSemAcompEntrega(dadosObra, mesFechamento)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects installments and process items that are waiting on delivery tracking, then applies
    ''' the configured payment action.
    ''' </summary>
    Public Function ValidacoesProcSemAcompEntrega(dadosObra As DadosObraFecharMes, mesFechamento As Date) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao With {.Sucesso = True}
            Dim tempEstoque As New EstoqueTemp
            Dim itensProcessoNaoAcompanhados As New List(Of ItensProcTempNaoAcompanhados)
            ' The installments are appended to the class-level ListaParcelasProrrogacao, which
            ' action 1 later validates.
            ListaParcelasProrrogacao.AddRange(MontarListaProcAcompEntregaPendenteApropCustoDtPgto(dadosObra))
            ' This call runs before the temp-stock query below, which then reads the untracked
            ' items for the closing month.
            BuscarItensNaoAcompanhadosParaFechamento(dadosObra.Empresa, dadosObra.Obra, mesFechamento)
            tempEstoque = New EstoqueTemp
            tempEstoque = ConsultarItensProcessoNaoAcompanhados(dadosObra.Empresa, dadosObra.Obra, mesFechamento)
            itensProcessoNaoAcompanhados.AddRange(MontarListaInsumoPorcTempNaoAcompanhado(tempEstoque))

            Select Case dadosObra.infoVoltaAutomatico.AcaoPgtoAcompEntrega_va
                Case 0 'Opção determinada no momento de configurar o Volta Automático Inicial como: igual para todas as obras/igual para todos os processos/igual para itens não aplicados/configurar individualmente. 
                    resultadoExecucao.Sucesso = MontarMensagemBloqueioItensProcSemAcompEntreg(itensProcessoNaoAcompanhados, dadosObra)
                Case 1
                    ' Action 1 replaces the whole result with the outcome of postponing
                    ' installment payment dates to the next month.
                    resultadoExecucao = ValidarParcelasProrrogarDtPgto(ListaParcelasProrrogacao, dadosObra.listaMesesFechamento.First.MesSubsequente, _usuario)
                    ' A failed postponement is logged for the automatic closing with
                    ' blnDeleta:=False and processing goes on. The transfer flag below is still
                    ' evaluated.
                    If Not resultadoExecucao.Sucesso Then
                        AddLogFechamentoAutomatico(dadosObra, mesFechamento, TipoLogFechaMesAuto.PagtoEntregaPrecedeFechaMesNaoConfigurado, resultadoExecucao.Mensagem, 1, blnDeleta:=False)
                    End If

                    ' The work is flagged for transfer when either installments or untracked items
                    ' exist. Installments are checked first.
                    If ListaParcelasProrrogacao.Count > 0 Then ' Deve-se Mater os itens na temp_estoque para planejamento futuro (Salvar)
                        dadosObra.DadosParaTransferir = True
                    ElseIf itensProcessoNaoAcompanhados.Count > 0 Then
                        dadosObra.DadosParaTransferir = True
                    End If
            End Select

            Return resultadoExecucao


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lista Dados Obras conforme selecionados com o grupo
    ''' </summary>
    ''' <param name="listaGrupos"></param>
    ''' <param name="usuario"></param>
    ''' <remarks></remarks>
    <ComVisible(False)>
    Public Sub MontarListaDadosObrasGrupoSelecionados(listaGrupos As List(Of String), usuario As String)
        ' Adds each active work of the chosen groups to ListaDadosObrasFech. A work already in the
        ' list is not added twice.
        Try
            Dim bllObras As New GerObras
            Dim rsObras As New Repositorio.Obras
            Dim listaStringGrupo As String = String.Empty
            ' Quotes each group code for an SQL IN-style list and doubles embedded quotes.
            ' Example: A and B'C become 'A', 'B''C'. A null code becomes ''.
            listaStringGrupo = String.Join(", ", listaGrupos.Select(Function(grupo) $"'{(grupo & "").Replace("'", "''")}'").ToArray())
            rsObras = bllObras.ConsultarObrasPorGrupos(listaStringGrupo)
            ' Only works with Status_obr = 0 pass the filter, and RowCount below is read after
            ' filtering.
            rsObras.Filter = " Status_obr = 0"

            If rsObras.RowCount > 0 Then
                Do While Not rsObras.DefaultView.EOF
                    ' Duplicates are judged by company plus work code. This covers repeats within
                    ' one result and works already added by an earlier call.
                    If ListaDadosObrasFech.Where(Function(x) x.Empresa = rsObras.Empresa_obr AndAlso x.Obra = rsObras.Cod_obr).Count = 0 Then

                        ListaDadosObrasFech.Add(New DadosObraFecharMes With {
                                                .Empresa = rsObras.Empresa_obr,
                                                .Obra = rsObras.Cod_obr,
                                                .DataInicio = rsObras.Dtini_obr,
                                                .DataFim = rsObras.Dtfim_obr,
                                                .CodigoGrupo = rsObras.CodGrupo_obr,
                                                .DescEmpresa = rsObras.GetColumn("Desc_emp"),
                                                .DescObra = rsObras.GetColumn("descr_obr")})
                    End If
                    rsObras.MoveNext()
                Loop
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
