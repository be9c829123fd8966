' Builds and runs the SQL and in-memory steps that carry a budget's services and inputs into the
' planning tables. SincronizarOrcamentoPlanejamento drives the flow: it fills sync temp tables,
' reads the planning rows, drops rows whose quantity and price did not change, and adds
' zero-quantity rows for services planned outside the budgeted period. It then applies the result
' through EfetivarAprovacaoPlanejamento and validates the distributed quantities. The class field
' _simularSincronizacao decides which writes happen, and critiques go into
' _listDadosPlanejamentoComCritica. The predecessor helpers only return SQL text; they do not
' execute it.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.CalculoParcelas

Partial Public Class ExportacaoOrcamento

    ''' <summary>
    ''' Returns, without executing, a DELETE that removes the predplanserv rows of one company and
    ''' obra whose id_pps matches a plantotal id reached through predplanservorca, planilha and
    ''' orcaplan. Unlike the insert below, it is not limited to one budget number. A null obra
    ''' becomes an empty string, and single quotes are doubled so the value stays inside its SQL
    ''' literal.
    ''' </summary>
    Private Function DeletarPredecessorasPlanejamento(empresa As Short, obra As String) As String
        Try
            Return $"DELETE predplanserv
                                    FROM predplanserv
                                    INNER JOIN
                                      (SELECT p.empresa_pla,
                                              p.obra_pla,
                                              pt.id_plt
                                       FROM predplanservorca ppso
                                       INNER JOIN planilha p ON p.num_pla = ppso.numpla_opps
                                       INNER JOIN orcaplan op ON op.numpla_op = p.num_pla
                                       INNER JOIN plantotal pt 
                                       ON pt.empresa_plt = p.empresa_pla
                                           AND pt.obra_plt = p.obra_pla
                                           AND pt.prod_plt = op.prod_op
                                           AND pt.contrato_plt = op.contrato_op
                                           AND pt.item_plt = p.item_pla
                                           AND pt.serv_plt = p.serv_pla
                                    ) ppso 
                                    ON ppso.empresa_pla = predplanserv.empresa_pps
                                        AND ppso.obra_pla = predplanserv.obra_pps
                                        AND ppso.id_plt = predplanserv.id_pps
                                    WHERE predplanserv.empresa_pps = {empresa}
                                        AND predplanserv.obra_pps = '{If(obra, "").Replace("'", "''")}'"
        Catch ex As Exception
            ' Rethrows with the original stack trace; the same pattern repeats in every member
            ' below.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Marks every PlanInsumo row listed in _listPlanInsumoAtualizar with Origem_pi = 1. All the
    ''' statements go into one batch and run with a single ExecuteSql call.
    ''' </summary>
    Private Sub AtualizarPlanInsumoSincronizacao()
        Dim sql As New StringBuilder()
        Dim dal As New SqlClientEntity()

        Try
            ' Each item adds one UPDATE ending in a semicolon. Text values are quoted with doubled
            ' single quotes, and a null text value becomes an empty string.
            For Each item In _listPlanInsumoAtualizar
                sql.AppendLine($"UPDATE PlanInsumo SET Origem_pi = 1 
                                      WHERE Empresa_pi = {item.Empresa_pi}
                                        AND Obra_pi = '{If(item.Obra_pi, "").Replace("'", "''")}'
                                        AND Prod_pi = {item.Prod_pi}
                                        AND Contrato_pi = {item.Contrato_pi}
                                        AND Item_pi = '{If(item.Item_pi, "").Replace("'", "''")}' 
                                        AND Serv_pi = '{If(item.Serv_pi, "").Replace("'", "''")}'
                                        AND CodIns_pi = '{If(item.CodIns_pi, "").Replace("'", "''")}'; ")
            Next

            ' An empty list leaves the builder empty, so no database call is made.
            If sql.ToString <> "" Then dal.ExecuteSql(sql.ToString())
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns, without executing, an INSERT that rebuilds predplanserv rows from predplanservorca
    ''' for one company, obra and budget. Each budget sheet and its predecessor sheet are mapped to
    ''' their plantotal ids under the same product and contract, and the link type and latency are
    ''' copied as they are. Pairs with no matching plantotal row on either side drop out of the
    ''' inner joins.
    ''' </summary>
    Private Function InserirPredecessorasPlanejamento(empresa As Short, obra As String, orcamento As Integer) As String
        Try
            Return $"INSERT INTO [dbo].[predplanserv]
                                                ([empresa_pps],
                                                 [obra_pps],
                                                 [id_pps],
                                                 [idpred_pps],
                                                 [tipo_pps],
                                                 [latencia_pps])
                                    SELECT p.empresa_pla,
                                           p.obra_pla,
                                           pt.id_plt,
                                           ptpred.id_plt idpred_plt,
                                           ppso.tipo_opps,
                                           ppso.latencia_opps
                                    FROM   predplanservorca ppso
                                           INNER JOIN planilha p
                                                   ON p.num_pla = ppso.numpla_opps
                                           INNER JOIN planilha pred
                                                   ON pred.num_pla = ppso.numplapred_opps
                                           INNER JOIN orcaplan op
                                                   ON op.numpla_op = p.num_pla
                                           INNER JOIN plantotal pt
                                                   ON pt.empresa_plt = p.empresa_pla
                                                      AND pt.obra_plt = p.obra_pla
                                                      AND pt.prod_plt = op.prod_op
                                                      AND pt.contrato_plt = op.contrato_op
                                                      AND pt.item_plt = p.item_pla
                                                      AND pt.serv_plt = p.serv_pla
                                           INNER JOIN plantotal ptpred
                                                   ON ptpred.empresa_plt = p.empresa_pla
                                                      AND ptpred.obra_plt = p.obra_pla
                                                      AND ptpred.prod_plt = op.prod_op
                                                      AND ptpred.contrato_plt = op.contrato_op
                                                      AND ptpred.item_plt = pred.item_pla
                                                      AND ptpred.serv_plt = pred.serv_pla
                                    WHERE  p.empresa_pla = {empresa}
                                           AND p.obra_pla = '{If(obra, "").Replace("'", "''")}'
                                           AND p.numorca_pla = {orcamento} "

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Syncs the flagged budget services into planning and returns the outcome. It returns early
    ''' with success when nothing needs to change, and returns at once on a failed plantotal sync or
    ''' a failed validation. The rows of listaPlanilha are taken to share the first row's company,
    ''' obra, budget, product and contract, so the list must not be empty.
    ''' </summary>
    Private Function SincronizarOrcamentoPlanejamento(listaPlanilha As List(Of Classes.Planilha)) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao()
        ' Planning is changed through this object: rows go into its temporary table first, and
        ' AlterarPlanejamentoPelaTemp then applies them.
        Dim adicionarParaZerarPlanejamentoForaDoCronograma As New EfetivarAprovacaoPlanejamento(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "R$", OrigemAlteracaoSI.ExportacaoParaPlanejamento)
        Dim planPreSincronizacao As New List(Of Planejamento)
        ' Only rows flagged SincronizadoComPlanejamento count. If none are flagged, nothing is
        ' created or queried.
        Dim servicosNovoPeriodo As List(Of Classes.Planilha) = _listaPlanilha _
            .Where(Function(item) item.SincronizadoComPlanejamento).ToList
        Dim validacoes As New ValidacoesPlanejamento()
        Dim listaErros As New List(Of String)()
        Dim listaInsumoPL As New List(Of Planejamento)
        Dim listaOrcaPlanInSincronizados As New List(Of OrcaPlanInsumoVincMesInfo)

        Try
            resultadoExecucao.Sucesso = True

            If servicosNovoPeriodo.Count = 0 Then Return resultadoExecucao

            ' The three queries below run between creating these sync temp tables and dropping
            ' them.
            CriarTabelasTempSincronizacaoOrcamentoPlan(listaPlanilha.First().Empresa_pla, listaPlanilha.First.Obra_pla,
                                                       listaPlanilha.First().NumOrca_pla)

            ' The flagged services are passed next to the full list, so the temp data can tell
            ' synced rows from the other rows.
            GravarTempPlanilhaCronograma(listaPlanilha, servicosNovoPeriodo)

            ' Input rows and service rows end up in one list. Rows with an empty Insumo are
            ' services and are handled differently by the filters below.
            planPreSincronizacao.AddRange(
                ConverterListaPlanejamentoModeloInsumos(ConsultarDadosPlanejamentoSincronizadoInsumos(listaPlanilha).GetDataTable("")))
            planPreSincronizacao.AddRange(
                ConverterListaPlanejamentoModeloServicos(ConsultarDadosPlanejamentoSincronizadoServicos(listaPlanilha).GetDataTable("")))

            listaOrcaPlanInSincronizados.AddRange(
                ConsultarDadosInsSincronizadoOrcaPlanInsumo(listaPlanilha).GetToList(Of OrcaPlanInsumoVincMesInfo))


            ExcluirTabelasTempSincronizacaoOrcamentoPlan()

            ' In simulation the OrcaPlanInsumo synced values are not written, but the rest of the
            ' flow still runs to collect critiques.
            If _simularSincronizacao = False Then
                AtualizarValorSincronizadoOrcaPlanInsumo(listaOrcaPlanInSincronizados, listaPlanilha)
            End If

            If planPreSincronizacao.Count = 0 Then Return resultadoExecucao


            ' Drops service rows whose changed quantity equals the planned quantity at six
            ' decimals. For example, 10.0000004 and 10.0000001 both round to 10.000000, so that
            ' row is removed as unchanged.
            planPreSincronizacao.RemoveAll(Function(item)
                                               Return String.IsNullOrEmpty(item.Insumo) AndAlso
                                                      MetodosGerais.Round(item.ServicoPL.QdadeAlterada, 6, MidpointRounding.AwayFromZero) =
                                                          MetodosGerais.Round(item.ServicoPL.planServ.Qdade_pls, 6, MidpointRounding.AwayFromZero)
                                           End Function)

            ' Loads the planning inputs of the services still in the list; these feed the cost
            ' recalculation at the end.
            listaInsumoPL = ConsultarInsumosPLPorListaServicos(planPreSincronizacao)

            ' Removes inputs that match an unchanged planning input row on insumo, item, service,
            ' quantity and price at six decimals. This must run before the next filter, which
            ' deletes exactly those unchanged rows from planPreSincronizacao.
            listaInsumoPL.RemoveAll(Function(itemIns)
                                        Return itemIns.Insumo <> "" AndAlso
                                               planPreSincronizacao.Any(
                                                   Function(itemPL) itemPL.Insumo = itemIns.Insumo AndAlso
                                                                    itemPL.Item = itemIns.Item AndAlso
                                                                    itemPL.Servico = itemIns.Servico AndAlso
                                                                    MetodosGerais.Round(itemPL.QtdeOriginal,
                                                                                        6) =
                                                                    MetodosGerais.Round(itemPL.Qtde, 6) AndAlso
                                                                    MetodosGerais.Round(itemPL.PrecoOriginal,
                                                                                        6) =
                                                                    MetodosGerais.Round(itemPL.Preco, 6)
                                               )
                                    End Function)

            ' Drops input rows whose quantity and price both match their originals at six
            ' decimals. Preco.Value requires every input row to carry a price.
            planPreSincronizacao.RemoveAll(
                Function(item)
                    Return Not String.IsNullOrEmpty(item.Insumo) AndAlso
                           MetodosGerais.Round(item.QtdeOriginal, 6, MidpointRounding.AwayFromZero) =
                           MetodosGerais.Round(item.Qtde, 6, MidpointRounding.AwayFromZero) AndAlso
                           MetodosGerais.Round(item.PrecoOriginal, 6, MidpointRounding.AwayFromZero) =
                           MetodosGerais.Round(item.Preco.Value, 6, MidpointRounding.AwayFromZero)
                End Function)


            ' A failed plantotal sync ends the run before planning is touched.
            resultadoExecucao = SincronizarServicoOrcamentoComPlanTotal(listaPlanilha.First().Empresa_pla, listaPlanilha.First().Obra_pla,
                                                      listaPlanilha.First().NumOrca_pla, listaPlanilha.First().Produto,
                                                      listaPlanilha.First().Contrato)

            If resultadoExecucao.Sucesso = False Then Return resultadoExecucao

            ' Adds zero-quantity rows for services planned in months outside the budgeted service
            ' period, so applying the list clears them.
            planPreSincronizacao.AddRange(
                AdicionarParaZerarServicosPLForaDoPeriodoServOrcado(
                    ConsultarServicosPLForaDoPeriodoServicoOrcado(listaPlanilha).GetDataTable("")))

            ' The sync message is kept so it can be joined into the final message.
            listaErros.Add(resultadoExecucao.Mensagem)

            ' The zeroing rows can be the only content of the list, which is why this check is
            ' repeated after them.
            If planPreSincronizacao.Count = 0 Then Return resultadoExecucao


            ' The rows are sorted by item and then by month, for the log and for the temp insert.
            planPreSincronizacao = planPreSincronizacao _
                .OrderBy(Function(x) x.Item) _
                .ThenBy(Function(x) x.MesDate) _
                .ToList()

            ' The change log is only built for a real run, and its text becomes part of the
            ' returned message.
            If _simularSincronizacao = False Then
                listaErros.Add(MontarLogAlteracoesInsumosOuServicosNosMeses(planPreSincronizacao))
            End If

            adicionarParaZerarPlanejamentoForaDoCronograma.InserirDadosNaTabelaTemporaria(planPreSincronizacao)

            ' The planning key is passed as "company|obra", together with the first row's product.
            resultadoExecucao =
                adicionarParaZerarPlanejamentoForaDoCronograma.AlterarPlanejamentoPelaTemp($"{listaPlanilha.First.Empresa_pla}|{listaPlanilha.First.Obra_pla}", "", listaPlanilha.First.Produto, OrigemAlteracaoSI.ExportacaoParaPlanejamento)

            ' The critiques are kept either way. A real run stops here, while a simulation goes on
            ' so the validation below can add its own critiques.
            If resultadoExecucao.Sucesso = False Then
                _listDadosPlanejamentoComCritica.AddRange(adicionarParaZerarPlanejamentoForaDoCronograma.ListaDadosPlanComCritica)
                If _simularSincronizacao = False Then Return resultadoExecucao
            End If

            ' Checks that no service has more quantity distributed than planned. A failure returns
            ' in both modes.
            resultadoExecucao = validacoes.ValidarServicosComQtdeDistribuidaMaiorQuePlanejada(listaPlanilha.First().Empresa_pla, listaPlanilha.First().Obra_pla,
                                                                                              listaPlanilha.First().Produto, listaPlanilha.First().Contrato)

            If resultadoExecucao.Sucesso = False Then
                _listDadosPlanejamentoComCritica.AddRange(validacoes.ListaDadosPlanComCritica)
                Return resultadoExecucao
            End If

            ' Input costs are recalculated only for a real run, using the inputs kept by the
            ' filter after ConsultarInsumosPLPorListaServicos.
            If _simularSincronizacao = False Then CalcularCustoInsumosNaoExportadosAposQtdeServicoPLAlterada(listaInsumoPL, planPreSincronizacao)


            ' Non-empty messages are joined with a blank line between them. With none, the
            ' validation result's message stays as it is.
            If listaErros.Where(Function(x) String.IsNullOrEmpty(x) = False).Count > 0 Then
                resultadoExecucao.Mensagem = String.Join(Environment.NewLine + Environment.NewLine, listaErros.ToArray)
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads a PlanServ view with the query for planned services that fall outside the budgeted
    ''' period. The caller reads it back through GetDataTable.
    ''' </summary>
    Private Function ConsultarServicosPLForaDoPeriodoServicoOrcado(listaPlanilha As List(Of Classes.Planilha)) As PlanServ
        Dim planServ As New PlanServ()
        Try
            planServ.loadDefaultView(MontarConsultaServicosPLForaDoPeriodoServicoOrcado(listaPlanilha))
            Return planServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the out-of-period rows into Planejamento entries that set planned quantity and price
    ''' to zero. An empty table gives an empty list.
    ''' </summary>
    Private Function AdicionarParaZerarServicosPLForaDoPeriodoServOrcado(dt As DataTable) As List(Of Planejamento)
        Dim listaRetorno As New List(Of Planejamento)()
        Try

            ' Rows group on item, service, month and original quantity. The constant zero key only
            ' carries the target quantity into each group. Rows that differ only in qdade_pls
            ' therefore stay in separate groups.
            Dim servicosExcluirNoPlan = (From plan In dt
                                         Group By itemPL = plan("Item_pls"),
                                                  servico = plan("Serv_pls"),
                                                  mes = plan("Mes_pls"),
                                                  qtdeAlterada = 0,
                                                  qtdeOriginal = plan("qdade_pls")
                                Into Group
                                         )

            ' Company, obra, product and contract come from the first row of each group. MesDate
            ' is built by parsing Mes_pls as a date and writing it back as dd/MM/yyyy.
            Dim listaPlanServInsumo = servicosExcluirNoPlan.Select(Function(g)
                                                                       Dim servico = New Planejamento() With
                                                            {
                                                                .Empresa = CType(g.Group(0)("Empresa_pls"), Integer),
                                                                .Obra = CType(g.Group(0)("Obra_pls"), String),
                                                                .Produto = CType(g.Group(0)("Prod_pls"), Integer),
                                                                .Contrato = CType(g.Group(0)("Contrato_pls"), Integer),
                                                                .Item = g.itemPL,
                                                                .Servico = g.servico,
                                                                .Mes = g.mes,
                                                                .MesDate = DateTime.Parse(g.mes).ToString("dd/MM/yyyy"),
                                                                .Qtde = g.qtdeAlterada,
                                                                .QtdeOriginal = g.qtdeOriginal,
                                                                .Preco = 0.00,
                                                                .PrecoOriginal = 0.00,
                                                                .PlanejamentoControlado = 0
                                                            }
                                                                       ' The input part has type and G1G2 set to zero,
                                                                       ' since these entries carry no input.
                                                                       servico.InsumoPL = New Planejamento.Compins() With
                                                                {
                                                                    .TipoInsumo = 0,
                                                                    .G1G2 = 0
                                                                }

                                                                       ' QdadeAlterada is zero and Qdade_pls keeps the
                                                                       ' original quantity, so the planned quantity is seen
                                                                       ' as changed. The dates are the earliest DataIni_plt
                                                                       ' and the earliest DataFim_plt found in the group.
                                                                       servico.ServicoPL = New Planejamento.ServicoPlanejamento() With
                                                                {
                                                                    .prodEquipe = 1,
                                                                    .ValidarCusto = 0,
                                                                    .QdadePai = 0,
                                                                    .QdadeAlterada = g.qtdeAlterada,
                                                                        .planServ = New PlanServInfo With
                                                                        {
                                                                            .Qdade_pls = g.qtdeOriginal,
                                                                            .Dini_pls = CType(g.Group.Min(Function(item) item("DataIni_plt")), Date),
                                                                            .Dfim_pls = CType(g.Group.Min(Function(item) item("DataFim_plt")), Date)
                                                                        }
                                                                }

                                                                       Return servico
                                                                   End Function).ToList()
            ' The list is copied into a new result list that the caller appends to
            ' planPreSincronizacao.
            listaRetorno.AddRange(listaPlanServInsumo)

            Return listaRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
