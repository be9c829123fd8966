' Brings the planned quantity and the start and end months of PlanTotal rows into line with the
' budget plan and the schedule held in the temporary table named by _tempPlanilhaCronograma, and
' turns planning rows into Planejamento objects. The sync first runs a SELECT that lists only the
' rows that differ, then checks the user's update permission, then runs a matching UPDATE. The
' pre-update rows are used for the change message. Both SQL builders share one derivation of
' quantity and month bounds and differ mainly in their final comparison and in the order of their
' format arguments. The two converters map DataTable rows to Planejamento objects, one per changed
' input row or one per service group.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio

Partial Public Class ExportacaoOrcamento

    ''' <summary>
    ''' Returns success with no message when nothing differs or nothing is updated. Returns with
    ''' only the permission message when the user lacks update rights on "OBPLNOBR" for this company
    ''' and work; in that case Sucesso is not set here. Any exception is rethrown unchanged.
    ''' </summary>
    Private Function SincronizarServicoOrcamentoComPlanTotal(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer,
                                                 ByVal produto As Integer, ByVal contrato As Integer) As ResultadoExecucao
        Dim pt As New PlanTotal
        Dim result As New ResultadoExecucao
        Try

            ' The SELECT runs before the permission check, so a user without rights is only
            ' refused when there is actually something to change.
            pt.loadDefaultView(MontarConsultaSincronizacaoOrcamentoComPlanTotal(empresa, obra, orcamento, produto, contrato))
            If pt.RowCount = 0 Then
                result.Sucesso = True
                Return result
            End If

            ' dt is read before the UPDATE runs, so it holds the old PlanTotal values next to the
            ' computed ones (first and last day of the month columns). The change message is built
            ' from it.
            Dim dt As DataTable = pt.GetDataTable("")

            Dim gerPermissoes As New GerPermissoes

            Dim podeSincronizar As ValidadePermissao = gerPermissoes.UsuarioPossuiPermissao(UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                                                            empresa,
                                                                                            obra, "OBPLNOBR",
                                                                                            EnumPermissaoUAU.Atualizar)
            If Not podeSincronizar.TemPermissao Then
                result.Mensagem = podeSincronizar.MensValidacao.ToString
                Return result
            End If

            pt = New PlanTotal
            Dim rowCount As Integer
            ' The UPDATE runs on a new PlanTotal instance; rowCount is read after the call as the
            ' number of rows changed.
            pt.ExecuteSql(MontarUpdateSincronizacaoOrcamentoComPlanTotal(empresa, obra, orcamento, produto, contrato),
                          Nothing, UAUADODB.CommandTypeEnum.adCmdText, rowCount)

            ' The SELECT compares quantities rounded to four places while the UPDATE does not. So
            ' the UPDATE can still touch rows even when dt listed them, and a zero count is
            ' treated as a plain success.
            If rowCount = 0 Then
                result.Sucesso = True
                Return result
            End If

            ' The UPDATE has already run at this point; _simularSincronizacao only decides whether
            ' the message listing the changes is built.
            If Not _simularSincronizacao Then
                result.Mensagem = MontarMensagemAlteracoesQtdePlanejadaServicos(dt)
            End If
            result.Sucesso = True
        Catch ex As Exception
            Throw
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Placeholders are {0} temp table, {1} company, {2} work, {3} product, {4} contract, {5}
    ''' budget. That order differs from the SELECT builder, so keep the String.Format arguments
    ''' matched to each query.
    ''' </summary>
    Private Function MontarUpdateSincronizacaoOrcamentoComPlanTotal(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer,
                                                                    ByVal produto As Integer, ByVal contrato As Integer) As String
        Try
            ' P sums qdade_pla per budget over the Planilha rows linked to each PlanTotal through
            ' OrcaPlan and OrcaPlanTotal; CROSS APPLY drops PlanTotal rows with no link.
            ' QtdeAgrupada is used only when the PlanTotal links more than one Num_opt, or an
            ' insumo key appears more than once. It counts the periods with a positive Qtde_plm in
            ' the temp table. For example, links to 5 and 7 with quantities in three periods give
            ' Qtde_plt 3; otherwise sums 10 and 15 give 25. Dates move to the first day of the
            ' start month and the last day of the end month.
            Dim query As String = "UPDATE pt
                    SET pt.Qtde_plt = CASE WHEN ISNULL(QtdeAgrupada, 0) > 0 THEN QtdeAgrupada ELSE p.qdade_pla END,
                        pt.DataIni_plt = DATEADD(MONTH, DATEDIFF(MONTH, 0, p.dini_pla), 0),
                        pt.DataFim_plt = DATEADD(MONTH, DATEDIFF(MONTH, 0, p.dfim_pla) + 1, 0) - 1
                    FROM  PlanTotal AS pt
					CROSS APPLY(SELECT SUM(qdade_pla) AS qdade_pla, MIN(dini_pla) AS dini_pla, MAX(dfim_pla) AS dfim_pla, NumOrca_pla
					              FROM OrcaPlan
								  INNER JOIN Planilha
								  ON NumPla_op = Num_pla 
								  INNER JOIN OrcaPlanTotal 
								  ON NumOp_opt = Num_op
								  WHERE Empresa_plt = Empresa_opt
								    AND Obra_plt = Obra_opt
									AND Id_plt = IdPlt_opt
									AND Prod_plt = Prod_op
									AND Contrato_plt = Contrato_op
									GROUP BY NumOrca_pla) AS P
                     OUTER APPLY (SELECT CASE WHEN QtdeVincAgrup > 0 THEN COUNT(1) ELSE 0 END QtdeAgrupada
	                                FROM (SELECT
			                                SUM(Qtde_plm) AS Qtde_plm
		                                   ,Periodo_plm
		                                   ,CASE
				                                WHEN minNum <> maxNum OR MAX(QtdeAgrupadaIns) > 1 THEN 1
				                                ELSE 0
			                                END AS QtdeVincAgrup
		                                FROM (SELECT
				                                pc.Periodo_plm
			                                   ,pc.Qtde_plm
			                                   ,MIN(Num_opt) OVER (PARTITION BY opt.Empresa_opt, Obra_opt, IdPlt_opt) AS minNum
			                                   ,MAX(Num_opt) OVER (PARTITION BY opt.Empresa_opt, Obra_opt, IdPlt_opt) AS maxNum
                                               ,QtdeAgrupadaIns
			                                FROM {0} pc
			                                INNER JOIN Planilha
				                                ON pc.Empresa_plm = Planilha.Empresa_pla
				                                AND pc.Obra_plm = Planilha.Obra_pla
				                                AND pc.NumOrca_plm = Planilha.NumOrca_pla
				                                AND pc.Serv_plm = Planilha.Serv_pla
				                                AND pc.Item_plm = Planilha.Item_pla
			                                INNER JOIN OrcaPlan
				                                ON Num_pla = NumPla_op
			                                INNER JOIN OrcaPlanTotal opt
				                                ON NumOp_opt = Num_op
                                            CROSS APPLY (SELECT COUNT(1) OVER (PARTITION BY pins.Empresa_pi, pins.Obra_pi, pins.CodIns_pi, pins.Serv_pi, pins.Item_pi, pins.Prod_pi, pins.Contrato_pi) AS QtdeAgrupadaIns
				                                           FROM OrcaPlanInsumo opi
				                                     INNER JOIN PlanInsumo pins
					                                         ON pins.Empresa_pi = opt.Empresa_opt
					                                        AND pins.Obra_pi = opt.Obra_opt
					                                        AND pins.Num_pi = opi.NumPi_opi
				                                            WHERE opi.NumOp_opi = opt.NumOp_opt) tabInsumos
			                                WHERE Empresa_plt = Empresa_opt
			                                AND Obra_plt = Obra_opt
			                                AND Id_plt = IdPlt_opt
			                                AND Prod_plt = Prod_op
			                                AND Contrato_plt = Contrato_op) TAB
		                                WHERE TAB.Qtde_plm > 0
		                                GROUP BY minNum
				                                ,maxNum
				                                ,Periodo_plm) PC
	                                GROUP BY QtdeVincAgrup) AS PC
                    WHERE Empresa_plt = {1}
                      AND Obra_plt = '{2}'
                      AND Prod_plt = {3}
                      AND Contrato_plt = {4}
					  AND NumOrca_pla = {5}
                      AND ((CASE WHEN ISNULL(QtdeAgrupada, 0) > 0 THEN QtdeAgrupada ELSE p.qdade_pla END <> pt.Qtde_plt)
                           OR (DATEADD(MONTH, DATEDIFF(MONTH, 0, p.dini_pla), 0) <> pt.DataIni_plt)
                           OR (DATEADD(MONTH, DATEDIFF(MONTH, 0, p.dfim_pla) + 1, 0) - 1 <> pt.DataFim_plt))"

            ' A null work becomes an empty string, and single quotes are doubled so the value
            ' stays inside its SQL literal; numeric arguments are inserted as they are.
            Return String.Format(query, _tempPlanilhaCronograma, empresa, If(obra, "").Replace("'", "''"), produto, contrato, orcamento)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Placeholders are {0} temp table, {1} company, {2} work, {3} budget, {4} product, {5}
    ''' contract. This order differs from the UPDATE builder.
    ''' </summary>
    Private Function MontarConsultaSincronizacaoOrcamentoComPlanTotal(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer,
                                                                    ByVal produto As Integer, ByVal contrato As Integer) As String
        Try
            ' Uses the same derivation as the UPDATE and returns every PlanTotal column plus the
            ' derived month bounds. A start on the 17th of a month yields day 1 of that month; an
            ' end on the 10th of a 30-day month yields the 30th. Quantities are compared after
            ' ROUND to four places, so differences below 0.0001 are not listed.
            Dim query As String = "SELECT *, DATEADD(MONTH, DATEDIFF(MONTH, 0, p.dini_pla), 0)  dini_pla_primeiro_dia_mes,  DATEADD(MONTH, DATEDIFF(MONTH, 0, p.dfim_pla) + 1, 0) - 1 dfim_pla_ultimo_dia_mes
                    FROM  PlanTotal AS pt
					CROSS APPLY(SELECT SUM(qdade_pla) AS qdade_pla, MIN(dini_pla) AS dini_pla, MAX(dfim_pla) AS dfim_pla, NumOrca_pla
					              FROM OrcaPlan
								  INNER JOIN Planilha
								  ON NumPla_op = Num_pla 
								  INNER JOIN OrcaPlanTotal 
								  ON NumOp_opt = Num_op
								  WHERE Empresa_plt = Empresa_opt
								    AND Obra_plt = Obra_opt
									AND Id_plt = IdPlt_opt
									AND Prod_plt = Prod_op
									AND Contrato_plt = Contrato_op
									GROUP BY NumOrca_pla) AS P
                    OUTER APPLY (SELECT CASE WHEN QtdeVincAgrup > 0 THEN COUNT(1) ELSE 0 END QtdeAgrupada
	                    FROM (SELECT
			                    SUM(Qtde_plm) AS Qtde_plm
		                       ,Periodo_plm
		                       ,CASE
				                    WHEN minNum <> maxNum OR MAX(QtdeAgrupadaIns) > 1 THEN 1
				                    ELSE 0
			                    END AS QtdeVincAgrup
		                    FROM (SELECT
				                    pc.Periodo_plm
			                       ,pc.Qtde_plm
			                       ,MIN(Num_opt) OVER (PARTITION BY opt.Empresa_opt, Obra_opt, IdPlt_opt) AS minNum
			                       ,MAX(Num_opt) OVER (PARTITION BY opt.Empresa_opt, Obra_opt, IdPlt_opt) AS maxNum
                                   ,QtdeAgrupadaIns
			                    FROM {0} pc
			                    INNER JOIN Planilha
				                    ON pc.Empresa_plm = Planilha.Empresa_pla
				                    AND pc.Obra_plm = Planilha.Obra_pla
				                    AND pc.NumOrca_plm = Planilha.NumOrca_pla
				                    AND pc.Serv_plm = Planilha.Serv_pla
				                    AND pc.Item_plm = Planilha.Item_pla
			                    INNER JOIN OrcaPlan
				                    ON Num_pla = NumPla_op
			                    INNER JOIN OrcaPlanTotal opt
				                    ON NumOp_opt = Num_op
                                CROSS APPLY (SELECT COUNT(1) OVER (PARTITION BY pins.Empresa_pi, pins.Obra_pi, pins.CodIns_pi, pins.Serv_pi, pins.Item_pi, pins.Prod_pi, pins.Contrato_pi) AS QtdeAgrupadaIns
				                               FROM OrcaPlanInsumo opi
				                            INNER JOIN PlanInsumo pins
					                             ON pins.Empresa_pi = opt.Empresa_opt
					                            AND pins.Obra_pi = opt.Obra_opt
					                            AND pins.Num_pi = opi.NumPi_opi
				                            WHERE opi.NumOp_opi = opt.NumOp_opt) tabInsumos
			                    WHERE Empresa_plt = Empresa_opt
			                    AND Obra_plt = Obra_opt
			                    AND Id_plt = IdPlt_opt
			                    AND Prod_plt = Prod_op
			                    AND Contrato_plt = Contrato_op) TAB
		                    WHERE TAB.Qtde_plm > 0
		                    GROUP BY minNum
				                    ,maxNum
				                    ,Periodo_plm) PC
	                    GROUP BY QtdeVincAgrup) AS PC
                    WHERE Empresa_plt = {1} 
                      AND Obra_plt = '{2}'
                      AND p.NumOrca_pla = {3}
                      AND Prod_plt = {4}
                      AND Contrato_plt = {5}
                      AND ((ROUND(CASE WHEN ISNULL(QtdeAgrupada, 0) > 0 THEN QtdeAgrupada ELSE p.qdade_pla END, 4) <> ROUND(pt.Qtde_plt, 4))
                           OR (DATEADD(MONTH, DATEDIFF(MONTH, 0, p.dini_pla), 0) <> pt.DataIni_plt)
                           OR (DATEADD(MONTH, DATEDIFF(MONTH, 0, p.dfim_pla) + 1, 0) - 1 <> pt.DataFim_plt))"

            ' The work value is escaped the same way as in the UPDATE builder: a null becomes an
            ' empty string and quotes are doubled.
            Return String.Format(query, _tempPlanilhaCronograma, empresa, If(obra, "").Replace("'", "''"), orcamento, produto, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces one Planejamento per input row whose insumo coefficient, price or planned quantity
    ''' changed. The *_cio columns are the new values and *_cins the originals.
    ''' </summary>
    Private Function ConverterListaPlanejamentoModeloInsumos(ByVal dt As DataTable) As List(Of Planejamento)

        Dim listaPlanejamento As New List(Of Planejamento)
        Try

            ' Null coefficients and prices count as 0 on both sides, so a null Preco_cins next to
            ' a Preco_cio of 0 is no change. Qtde_plm and qdade_pls are compared as they are,
            ' without that null handling. A row with equal coefficients, both prices 0, and 10
            ' against 10 is dropped; a Preco_cio of 12 keeps it.
            Dim plans = From plan In dt.AsEnumerable()
                                        Where If(IsDBNull(plan("Coef_cins")), 0, plan("Coef_cins")) <> If(IsDBNull(plan("Coef_cio")), 0, plan("Coef_cio")) OrElse
                                              If(IsDBNull(plan("Preco_cins")), 0, plan("Preco_cins")) <> If(IsDBNull(plan("Preco_cio")), 0, plan("Preco_cio")) OrElse
                                              plan("Qtde_plm") <> plan("qdade_pls")

            ' The query is deferred, so the filter and these conversions run at ToList inside the
            ' Try. Mes_cins is parsed with DateTime.Parse and rewritten as dd/MM/yyyy. Null start
            ' or end dates become DateTime.MinValue. prodEquipe and ValidarCusto are fixed at 1
            ' and 0.
            Dim planejamentos = (From p In plans Select New Planejamento With {.Empresa = p("Empresa_cins"),
                   .Obra = p("Obra_cins"),
                   .Produto = p("Prod_cins"),
                   .Contrato = p("Contrato_cins"),
                   .Item = p("Item_cins"),
                   .Servico = p("Comp_cins"),
                   .Insumo = p("Ins_cins"),
                   .Mes = p("Mes_cins"),
                   .MesDate = DateTime.Parse(p("Mes_cins")).ToString("dd/MM/yyyy"),
                   .Qtde = If(IsDBNull(p("Coef_cio")), 0, p("Coef_cio")),
                   .QtdeOriginal = If(IsDBNull(p("Coef_cins")), 0, p("Coef_cins")),
                   .Preco = If(IsDBNull(p("Preco_cio")), 0, CDbl(p("Preco_cio"))),
                   .PrecoOriginal = If(IsDBNull(p("Preco_cins")), 0, p("Preco_cins")),
                   .PlanejamentoControlado = CByte(Planejamento.PlanejamentoStatus.Independentet),
                   .InsumoPL = New Planejamento.Compins() With {
                       .TipoInsumo = p("Tipo_ins"),
                       .G1G2 = p("G1G2_ins")
                       },
                   .ServicoPL = New Planejamento.ServicoPlanejamento() With {
                       .prodEquipe = 1,
                       .ValidarCusto = 0,
                       .QdadePai = p("qdade_pai"),
                       .QdadeAlterada = p("Qtde_plm"),
                       .planServ = New PlanServInfo() With {
                            .Qdade_pls = p("qdade_pls"),
                            .Dini_pls = If(IsDBNull(p("dini_pla")), DateTime.MinValue, p("dini_pla")),
                            .Dfim_pls = If(IsDBNull(p("dfim_pla")), DateTime.MinValue, p("dfim_pla"))
                       }
                    }}).ToList()

            listaPlanejamento.AddRange(planejamentos)

        Catch ex As Exception
            Throw
        End Try
        Return listaPlanejamento
    End Function

    ''' <summary>
    ''' Unlike the insumo version, this does no filtering: every group of rows becomes one
    ''' Planejamento, with price and insumo fields set to 0.
    ''' </summary>
    Private Function ConverterListaPlanejamentoModeloServicos(ByVal dt As DataTable) As List(Of Planejamento)

        Dim listaPlanejamento As New List(Of Planejamento)
        Try

            ' Rows are grouped by item, service, period, changed quantity and original quantity.
            ' Rows that differ only in other columns, such as company or contract, fall into the
            ' same group.
            Dim plans = From plan In dt.AsEnumerable()
                         Group plan By itemPL = plan("Item_plt"),
                                servico = plan("Serv_plt"),
                                mes = plan("Periodo_plm"),
                                qtdeAlterada = plan("Qtde_plm"),
                                qtdeOriginal = plan("qdade_pls") Into Group
                         Select itemPL,
                                servico,
                                mes,
                                qtdeAlterada,
                                qtdeOriginal,
                                Group


            ' Company, work, product and contract come from the group's first row. QdadePai and
            ' Dini_pls take the group minimum; for example, qdade_pai values 20, 18 and 25 give
            ' 18.
            Dim planejamentos = (From p In plans Select New Planejamento With {.Empresa = p.Group(0)("Empresa_plt"),
                   .Obra = p.Group(0)("Obra_plt"),
                   .Produto = p.Group(0)("Prod_plt"),
                   .Contrato = p.Group(0)("Contrato_plt"),
                   .Item = p.itemPL,
                   .Servico = p.servico,
                   .Mes = p.mes,
                   .MesDate = DateTime.Parse(p.mes).ToString("dd/MM/yyyy"),
                   .Qtde = p.qtdeAlterada,
                   .QtdeOriginal = p.qtdeOriginal,
                   .Preco = 0,
                   .PrecoOriginal = 0,
                   .PlanejamentoControlado = CByte(Planejamento.PlanejamentoStatus.Independentet),
                   .InsumoPL = New Planejamento.Compins() With {
                       .TipoInsumo = 0,
                       .G1G2 = 0
                       },
                   .ServicoPL = New Planejamento.ServicoPlanejamento() With {
                       .prodEquipe = 1,
                       .ValidarCusto = 0,
                       .QdadePai = p.Group.Min(Function(item) item("qdade_pai")),
                       .QdadeAlterada = p.qtdeAlterada,
                       .planServ = New PlanServInfo() With {
                            .Qdade_pls = p.qtdeOriginal,
                            .Dini_pls = p.Group.Min(Function(item) item("dini_pla")),
                            .Dfim_pls = p.Group.Min(Function(item) item("dfim_pla"))
                       }
                    }}).ToList()

            listaPlanejamento.AddRange(planejamentos)

        Catch ex As Exception
            Throw
        End Try
        Return listaPlanejamento

    End Function

End Class
