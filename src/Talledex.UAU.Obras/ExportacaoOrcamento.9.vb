' Builds the SQL that ties budget spreadsheet items to the planning schedule, and reads planned
' inputs back as objects. The two query builders take company, work, budget, product and contract
' from the first Planilha of the list. Both read monthly quantities from the table named by
' _tempPlanilhaCronograma, which must exist and hold the month rows when the SQL runs. One yields
' per-month service quantities for each PlanTotal row, and the other yields a per-month value for
' each OrcaPlanInsumo link. A third builder packs planned services into a delimited key list,
' which ConsultarInsumosPLPorListaServicos runs through the CompIns repository and maps to
' Planejamento objects.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Reports.Services

Partial Public Class ExportacaoOrcamento

    ''' <summary>
    ''' Returns a query with one row per PlanTotal entry and calendar month of its spreadsheet item.
    ''' Rows are limited to the services listed by MontarValuesPlanilha and to the product and
    ''' contract of the first list element. An empty list makes First throw before any SQL is built.
    ''' Dates are cut to month starts so that months in the temp table, PlanServ and Volta match by
    ''' equality.
    ''' </summary>
    Private Function MontarConsultaPraSincronizacaoComPlanejamentoServicos(ByVal listaPlanilha As List(Of Classes.Planilha)) As String
        ' QtdeAgrupada becomes 2 when the PlanTotal id is linked to more than one OrcaPlanTotal
        ' number, or when an input repeats for the same company, work, input, service, item,
        ' product and contract. In that case a positive summed monthly quantity is reported as 1
        ' instead of its sum, and zero or less stays as it is. Example: two links summing 8 in a
        ' month give Qtde_plm 1, while a single link with 8 gives 8.
        Try

            ' Placeholders {0} to {2} filter the parent-row lookup, {3} is the temp table name,
            ' {4} the derived table of services, and {5} and {6} filter OrcaPlan. The CROSS APPLY
            ' over master..spt_values type 'P' numbers from 0 expands each item into every month,
            ' from the first day of its start month to the last day of its finish month. For
            ' example, a start on the 10th and a finish mid-way through the second month after
            ' give three month rows. Months present in Volta are dropped, and only Obra is quoted,
            ' with its apostrophes doubled.
            Return String.Format(" SELECT Empresa_plt,
                            Obra_plt,
                            Item_plt,
                            Serv_plt,
                            Prod_plt,
                            Contrato_plt,
                            Id_plt,
                            Qtde_plt, qdade_pls,
                            CASE WHEN QtdeAgrupada > 1 AND  ISNULL(Qtde_plm,0) > 0 THEN 1 ELSE ISNULL(Qtde_plm, 0) END Qtde_plm, dini_pla,  dfim_pla, DataIni_plt, DataFim_plt, Periodo_plm, qdade_pai 
                       FROM(SELECT  Empresa_plt, Obra_plt, Item_plt, Serv_plt, Prod_plt, Contrato_plt, Id_plt,pt.Qtde_plt,
                                    ISNULL(MIN(PlanilhaPai.qdade_pai), 0) qdade_pai, 
                                    ISNULL(ps.qdade_pls, 0)  qdade_pls,
								    ISNULL(SUM(pc.Qtde_plm), 0) Qtde_plm,
                                    MIN( DATEADD(MONTH, DATEDIFF(MONTH, 0, pla.dini_pla), 0)) dini_pla,
	                                MAX(DATEADD(MONTH, DATEDIFF(MONTH, 0, dfim_pla) + 1, 0)) - 1 dfim_pla, 
	                                MIN(pt.DataIni_plt) AS DataIni_plt,
	                                MAX(pt.DataFim_plt) AS DataFim_plt, (MesesServico.IntervalDate) Periodo_plm, QtdeAgrupada
                    FROM OrcaPlan op
              INNER JOIN OrcaPlanTotal
					ON NumOp_opt = op.Num_op
                    INNER JOIN PLANILHA pla 
                        ON pla.Num_pla = op.NumPla_op
                        AND pla.Serv_pla <> '-1'
                    CROSS APPLY (
						 SELECT DATEADD(MONTH, number, DATEADD(MONTH, DATEDIFF(MONTH, 0, pla.dini_pla), 0)) AS IntervalDate
						FROM master..spt_values
						WHERE type = 'P'
						AND DATEADD(MONTH, number, DATEADD(MONTH, DATEDIFF(MONTH, 0, pla.dini_pla), 0)) <= DATEADD(MONTH, DATEDIFF(MONTH, 0, dfim_pla) + 1, 0) - 1 
					) MesesServico
                    LEFT JOIN (SELECT qdade_pla AS qdade_pai, Item_pla AS Item FROM planilha pla 
					                WHERE pla.Empresa_pla = {0} AND pla.Obra_pla = '{1}' AND pla.NumOrca_pla = {2} AND pla.ItemQtdeUnid_pla = 1) PlanilhaPai
			                ON PlanilhaPai.Item = pla.ItemPai_pla
                    INNER JOIN PlanTotal pt
		                ON pt.Empresa_plt = pla.Empresa_pla
		                AND pt.Obra_plt = pla.Obra_pla
		                AND pt.Prod_plt = op.Prod_op
		                AND pt.Contrato_plt = op.Contrato_op
		                AND pt.Id_plt = OrcaPlanTotal.IdPlt_opt
                    OUTER APPLY(SELECT CASE WHEN MIN(Num_opt) <> MAX(Num_opt) OR MAX(QtdeAgrupadaIns) > 1 THEN 2 ELSE 1 END  QtdeAgrupada FROM (SELECT opt.Num_opt, COUNT(1) OVER (PARTITION BY pins.Empresa_pi, pins.Obra_pi, pins.CodIns_pi, pins.Serv_pi, pins.Item_pi, pins.Prod_pi, pins.Contrato_pi) AS QtdeAgrupadaIns
								  FROM OrcaPlanTotal opt
							   INNER JOIN OrcaPlanInsumo opi
									  on opi.NumOp_opi = opt.NumOp_opt
									  INNER JOIN PlanInsumo pins
									  ON pins.Empresa_pi = opt.Empresa_opt
									  AND pins.Obra_pi = opt.Obra_opt
									  AND pins.Num_pi = opi.NumPi_opi
									  WHERE opt.Empresa_opt  = pt.Empresa_plt
										AND opt.Obra_opt = pt.Obra_plt
										AND opt.IdPlt_opt = pt.Id_plt) AS TAB) AS TABELA
	                OUTER APPLY (
		                SELECT SUM(pc.Qtde_plm) Qtde_plm, DATEADD(MONTH, DATEDIFF(MONTH, 0, pc.Periodo_plm), 0) Periodo_plm
			                FROM {3} pc
							INNER JOIN Planilha
							on pc.Empresa_plm = Planilha.Empresa_pla
			                AND pc.Obra_plm = Planilha.Obra_pla
			                AND pc.NumOrca_plm = Planilha.NumOrca_pla
			                AND pc.Serv_plm = Planilha.Serv_pla
			                and pc.Item_plm = Planilha.Item_pla
							INNER JOIN OrcaPlan
							ON Num_pla = NumPla_op
							INNER JOIN OrcaPlanTotal opt
							ON NumOp_opt = Num_op
							AND opt.Empresa_opt = OrcaPlanTotal.Empresa_opt
							AND opt.Obra_opt = OrcaPlanTotal.Obra_opt
							and opt.IdPlt_opt = OrcaPlanTotal.IdPlt_opt
			                and DATEADD(MONTH, DATEDIFF(MONTH, 0, pc.Periodo_plm), 0) = MesesServico.IntervalDate
			                GROUP BY DATEADD(MONTH, DATEDIFF(MONTH, 0, pc.Periodo_plm), 0)
	                ) PC
					left JOIN PLANSERV ps 
		                ON ps.Empresa_pls = pt.Empresa_plt
		                AND ps.Obra_pls = pt.Obra_plt
		                AND ps.Prod_pls = pt.Prod_plt
		                AND ps.Contrato_pls = pt.Contrato_plt
		                AND ps.Item_pls = pt.Item_plt
		                AND ps.Serv_pls = pt.Serv_plt
						and ps.Mes_pls = MesesServico.IntervalDate
                    LEFT JOIN Volta
						   ON  Empresa_vo = pt.Empresa_plt 
						   AND Obra_vo = pt.Obra_plt
						   AND Mes_vo = MesesServico.IntervalDate
                    INNER JOIN ({4}) SERVS 
                        ON SERVS.Empresa = Empresa_pla
                           AND SERVS.Obra = Obra_pla
                           AND SERVS.NumOrca = NumOrca_pla
                           AND SERVS.Item = PLA.Item_pla
                           AND SERVS.Servico = PLA.Serv_pla
                    WHERE op.Prod_op = {5}
                      AND op.Contrato_op = {6}
                      AND (ps.Empresa_pls is null or (ps.Empresa_pls is not null and ps.Mes_pls = MesesServico.IntervalDate))
                      AND Volta.Empresa_vo IS NULL
                      GROUP BY Empresa_plt, Obra_plt, Item_plt, Serv_plt, Prod_plt, Contrato_plt, Id_plt, qdade_pls, pt.Qtde_plt, pt.DataIni_plt, pt.DataFim_plt, QtdeAgrupada, MesesServico.IntervalDate) AS TABELA ", listaPlanilha.First.Empresa_pla, Replace(listaPlanilha.First.Obra_pla, "'", "''"), listaPlanilha.First.NumOrca_pla, _tempPlanilhaCronograma, MontarValuesPlanilha(listaPlanilha), listaPlanilha.First.Produto, listaPlanilha.First.Contrato)

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see the database or
            ' First error unchanged, as in every method here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the CTE text from GerOrcamento followed by a SELECT that reads it under the name
    ''' CTE, so the two pieces must stay joined in this order. Each row gives an OrcaPlanInsumo
    ''' number, its link data, a value and the month it belongs to, with the month taken from the
    ''' temp schedule table.
    ''' </summary>
    Private Function MontarConsultaComValorSincronizadoOrcaPlanInsumo(ByVal listaPlanilha As List(Of Classes.Planilha)) As String

        ' GerOrcamento is used only to produce the CTE text for the first element's company, work
        ' and budget.
        Dim gerOrca As New GerOrcamento
        ' In a month where CompIns has rows inside Volta for the same PlanInsumo, the closed total
        ' (price × coefficient × PlanServ quantity) replaces the computed value. G1G2 inputs take
        ' that total whole, while others share it in proportion to their computed values within
        ' the same input and month. For example, 30 and 70 against a closed 200 give 60 and 140.
        ' NULLIF turns a zero sum into 0 instead of a division error. A Volta month without closed
        ' rows yields 0, and any other month keeps the computed value.
        Try

            ' The computed value is the month quantity summed per service item and OrcaPlan, times
            ' Coef_cio alone for G1G2_ins = 1, and otherwise times a unit price times Coef_cio.
            ' When CivilPes_cio is 1, Tipo_cio 2 uses productive plus unproductive cost, and
            ' Tipo_cio 5 uses the same times DMT_PlaCIo (1 without a PlanilhaCInsOrca row); other
            ' cases use Preco_cio. Example: CoefProd 2 × Preco 10 plus CoefImProd 1 × PrecoImProd
            ' 4 gives 24, and with Coef_cio 0.5 and quantity 3 the value is 36.
            Return gerOrca.MontarConsultarOrcamentoCTE(listaPlanilha.First.Empresa_pla, listaPlanilha.First.Obra_pla, listaPlanilha.First.NumOrca_pla) &
            String.Format(" SELECT
	                                 TabFinal.Num_opi AS NumOpi_opiv
                                    ,TabFinal.NumOp_opi
                                    ,TabFinal.NumCio_opi
                                    ,TabFinal.NumPi_opi
                                    ,TabFinal.TipoAtualizacao_opi
                                    ,TabFinal.TipoAtualizacao_opi
                                    ,CASE WHEN MesesFechado.Mes_cins IS NOT NULL THEN CASE WHEN G1G2_ins = 1  THEN MesesFechado.TotalFechado ELSE  ISNULL((TabFinal.ValorSincronizado_opi / NULLIF(SUM(TabFinal.ValorSincronizado_opi) OVER (PARTITION BY TabFinal.NumPi_opi, MesesFechado.Mes_cins),0)),0) * ISNULL(MesesFechado.TotalFechado,0) END
									      ELSE CASE WHEN Volta.Empresa_vo IS NULL THEN TabFinal.ValorSincronizado_opi ELSE 0 END END ValorVinc_opiv
									,Periodo_plm AS MesVinc_opiv
                                 FROM (SELECT
		                                 OrcaPlanInsumo.Num_opi
	                                    ,OrcaPlanInsumo.NumOp_opi
	                                    ,OrcaPlanInsumo.NumCio_opi
	                                    ,OrcaPlanInsumo.NumPi_opi
	                                    ,OrcaPlanInsumo.TipoAtualizacao_opi
	                                    ,OrcaPlanInsumo.Peso_opi
	                                    ,OrcaPlanInsumo.Sincronizado_opi
										,Periodo_plm
                                        ,Empresa_plm
										,Obra_plm
										,ISNULL(Tab.QtdVincOrcaPlan * CASE WHEN Insumos.G1G2_ins = 1 THEN CinsOrca.Coef_cio ELSE (ISNULL((
                                               CASE CInsOrca.CivilPes_cio
                                                    WHEN 1 THEN (
                                                             CASE CInsOrca.Tipo_cio
                                                                  WHEN 2 THEN (
                                                                           (CinsOrca.CoefProd_cio * CInsOrca.Preco_cio) + (CinsOrca.CoefImProd_cio * CInsOrca.PrecoImProd_cio)
                                                                       )
                                                                  WHEN 5 THEN (
                                                                           (
                                                                               (CinsOrca.Preco_cio * CInsOrca.CoefProd_cio) + (CinsOrca.CoefImProd_cio * CInsOrca.PrecoImProd_cio)
                                                                           ) * ISNULL(PlanilhaCInsOrca.DMT_PlaCIo, 1)
                                                                       )
                                                                  ELSE (CInsOrca.Preco_cio)
                                                             END
                                                         )
                                                    ELSE CInsOrca.Preco_cio
                                               END), 0) * CinsOrca.Coef_cio) END, 0)  AS ValorSincronizado_opi, Insumos.G1G2_ins		
	                                 FROM OrcaPlanInsumo
	                                 INNER JOIN CTE CinsOrca
		                                 ON CinsOrca.Num_cio = OrcaPlanInsumo.NumCio_opi
                                     INNER JOIN PlanInsumo
			                             ON PlanInsumo.Empresa_pi = CinsOrca.Empresa_cio
			                            AND PlanInsumo.Obra_pi = CinsOrca.Obra_cio
									    AND PlanInsumo.Num_pi = OrcaPlanInsumo.NumPi_opi
                                     INNER JOIN Insumos
										 ON Empresa_ins = PlanInsumo.Empresa_pi
									    AND Obra_ins = Obra_pi
										AND Cod_ins = CodIns_pi
	                                 INNER JOIN (SELECT
			                                 PlanImp.Empresa_plm
		                                    ,PlanImp.Obra_plm
		                                    ,PlanImp.NumOrca_plm
		                                    ,PlanImp.Serv_plm
		                                    ,PlanImp.Item_plm
		                                    ,OrcaPlan.Num_op
		                                    ,SUM(PlanImp.Qtde_plm) AS QtdVincOrcaPlan
											,Periodo_plm
		                                 FROM {0} AS PlanImp
		                                 INNER JOIN Planilha
			                                 ON Planilha.Empresa_pla = PlanImp.Empresa_plm
			                                 AND Planilha.Obra_pla = PlanImp.Obra_plm
			                                 AND Planilha.NumOrca_pla = PlanImp.NumOrca_plm
			                                 AND Planilha.Item_pla = PlanImp.Item_plm
			                                 AND Planilha.Serv_pla = PlanImp.Serv_plm
		                                 INNER JOIN OrcaPlan
			                                 ON OrcaPlan.NumPla_op = Planilha.Num_pla
		                                 GROUP BY PlanImp.Empresa_plm
				                                 ,PlanImp.Obra_plm
				                                 ,PlanImp.NumOrca_plm
				                                 ,PlanImp.Serv_plm
				                                 ,PlanImp.Item_plm
				                                 ,OrcaPlan.Num_op
												 ,Periodo_plm) AS Tab
		                                 ON Tab.Empresa_plm = CinsOrca.Empresa_cio
		                                 AND Tab.Obra_plm = CinsOrca.Obra_cio
		                                 AND tab.NumOrca_plm = CinsOrca.NumOrca_cio
		                                 AND Tab.Item_plm = CinsOrca.Item_pla
		                                 AND Tab.Num_op = OrcaPlanInsumo.NumOp_opi
								 LEFT JOIN PlanilhaCInsOrca  AS PlanilhaCInsOrca
                                         ON  CInsOrca.Empresa_cio = PlanilhaCInsOrca.Empresa_PlaCIo
                                         AND CInsOrca.Obra_cio = PlanilhaCInsOrca.Obra_PlaCIo
                                         AND CInsOrca.NumOrca_cio = PlanilhaCInsOrca.NumOrca_PlaCIo
                                         AND CInsOrca.Comp_cio = PlanilhaCInsOrca.Comp_PlaCIo
                                         AND CInsOrca.Ins_cio = PlanilhaCInsOrca.Ins_PlaCIo
                                         AND Item_plm = PlanilhaCInsOrca.Item_PlaCIo) AS TabFinal
                                 LEFT JOIN Volta
			                                 ON Volta.Empresa_vo = TabFinal.Empresa_plm
			                                AND Volta.Obra_vo = TabFinal.Obra_plm
			                                AND Volta.Mes_vo = TabFinal.Periodo_plm
                                 OUTER APPLY (SELECT
		                                 TabMesesFechado.Num_pi
	                                    ,SUM(TabMesesFechado.Total) AS TotalFechado
                                        ,Mes_cins
	                                 FROM (SELECT
			                                 CompIns.Empresa_cins
		                                    ,CompIns.Obra_cins
		                                    ,CompIns.Prod_cins
		                                    ,CompIns.Contrato_cins
		                                    ,CompIns.Item_cins
		                                    ,CompIns.Ins_cins
		                                    ,CompIns.Mes_cins
		                                    ,PlanInsumo.Num_pi
		                                    ,(CompIns.preco_cins * CompIns.coef_cins) * PlanServ.qdade_pls AS Total
		                                 FROM CompIns
		                                 INNER JOIN Volta
			                                 ON Volta.Empresa_vo = CompIns.Empresa_cins
			                                 AND Volta.Obra_vo = CompIns.Obra_cins
			                                 AND Volta.Mes_vo = CompIns.Mes_cins
		                                 INNER JOIN PlanServ
			                                 ON PlanServ.Empresa_pls = CompIns.Empresa_cins
			                                 AND PlanServ.Obra_pls = CompIns.Obra_cins
			                                 AND PlanServ.Prod_pls = CompIns.Prod_cins
			                                 AND PlanServ.Contrato_pls = CompIns.Contrato_cins
			                                 AND PlanServ.Mes_pls = CompIns.Mes_cins
			                                 AND PlanServ.Item_pls = CompIns.Item_cins
		                                 INNER JOIN PlanInsumo
			                                 ON PlanInsumo.Empresa_pi = CompIns.Empresa_cins
			                                 AND PlanInsumo.Obra_pi = CompIns.Obra_cins
			                                 AND PlanInsumo.Item_pi = CompIns.Item_cins
			                                 AND PlanInsumo.Serv_pi = CompIns.Comp_cins
			                                 AND PlanInsumo.Prod_pi = CompIns.Prod_cins
			                                 AND PlanInsumo.Contrato_pi = CompIns.Contrato_cins
			                                 AND PlanInsumo.CodIns_pi = CompIns.Ins_cins
		                                   WHERE PlanInsumo.Num_pi = TabFinal.NumPi_opi
                                             AND Mes_cins = TabFinal.Periodo_plm) AS TabMesesFechado
	                                 GROUP BY TabMesesFechado.Num_pi, Mes_cins) AS MesesFechado", _tempPlanilhaCronograma)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the query from MontarConsultaInsumosPLPorListaServicos and turns each row of the first
    ''' result table into a Planejamento for one input of a planned service in one month. Only list
    ''' entries with no Insumo contribute keys, so entries that already name an input do not drive
    ''' the search.
    ''' </summary>
    Private Function ConsultarInsumosPLPorListaServicos(listaServicos As List(Of Planejamento)) As List(Of Planejamento)
        ' A new repository per call holds the DataSet that loadDefaultView fills and that is read
        ' right after.
        Dim _compInsRepository As New CompIns
        Try

            _compInsRepository.loadDefaultView(MontarConsultaInsumosPLPorListaServicos(listaServicos))

            ' Comp_cins becomes Servico, Coef_cins the original quantity and Preco_cins the
            ' original price. The PlanServ monthly quantity and the PlanTotal ProdEq_plt go into
            ' the nested ServicoPL object, so callers get the service context without a second
            ' query.
            Return _compInsRepository.GetDataSet.Tables(0).AsEnumerable.Select(Function(ins) New Planejamento With {.Empresa = ins("Empresa_cins"), .Obra = ins("Obra_cins"), .Produto = ins("Prod_cins"), .Contrato = ins("Contrato_cins"), .Servico = ins("Comp_cins"), .Item = ins("Item_cins"), .Insumo = ins("Ins_cins"), .QtdeOriginal = ins("Coef_cins"), .PrecoOriginal = ins("Preco_cins"), .Mes = ins("Mes_Cins"), .G1G2 = ins("G1G2_ins"), .ServicoPL = New Planejamento.ServicoPlanejamento With {.planServ = New PlanServInfo With {.Qdade_pls = ins("Qdade_pls")}, .prodEquipe = ins("ProdEq_plt")}}).ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a query returning every CompIns row whose company, work, product, contract, item,
    ''' service and month match one of the keys, together with the input's G1G2 flag and the
    ''' service's planned quantity and ProdEq_plt.
    ''' </summary>
    Private Function MontarConsultaInsumosPLPorListaServicos(listaServicos As List(Of Planejamento)) As String
        Dim delimitador As String = ","
        ' Each key has eight pipe-separated fields, with the seventh left empty. For example,
        ' Empresa 1, Obra A1, Produto 2, Contrato 3, Item 01.02, Servico S1 and month m give
        ' "1|A1|2|3|01.02|S1||m", and keys are then joined by commas.
        Dim servicos As Object = String.Join(delimitador, listaServicos.Where(Function(x) String.IsNullOrEmpty(x.Insumo)).Select(Function(serv) String.Format("{0}|{1}|{2}|{3}|{4}|{5}||{6}", serv.Empresa, serv.Obra, serv.Produto, serv.Contrato, serv.Item, serv.Servico, serv.Mes)).ToArray)

        Try

            ' dbo.fn_ListaChaveInsumoPlanejamento receives the key list and the same comma as
            ' delimitador, so both must change together. Doubling apostrophes keeps an Obra value
            ' containing one inside the SQL literal. PlanServ is matched on the month and
            ' PlanTotal is not. Only inputs registered in Insumos are returned.
            Return String.Format(" SELECT CompIns.*, G1G2_ins, qdade_pls, ProdEq_plt
        From CompIns
                    INNER JOIN Insumos
                         ON Empresa_ins = Empresa_cins
                        AND Obra_ins = Obra_cins
                        AND Cod_ins = Ins_cins			  
                    INNER JOIN dbo.fn_ListaChaveInsumoPlanejamento('{0}',',') AS tabServ
                     ON tabServ.Empresa = Empresa_cins
                    AND tabServ.Obra = Obra_cins
                    AND tabServ.Produto = Prod_cins
                    AND tabServ.Contrato = Contrato_cins
                    And tabServ.Item = Item_cins
                    AND tabServ.Servico = Comp_cins
                    AND tabServ.mesPl = Mes_cins
                  INNER JOIN PlanServ
			   		 ON Empresa_pls = Empresa_cins
					AND Obra_pls = Obra_cins
					AND Serv_pls = Comp_cins
					AND Prod_pls = Prod_cins
					AND Contrato_pls = Contrato_cins
					AND Item_pls = Item_cins
					AND Mes_pls = Mes_cins
                    INNER JOIN PlanTotal
					ON Empresa_plt = Empresa_cins
					AND Obra_plt = Obra_cins
					AND Prod_plt = Prod_cins
					AND Contrato_plt = Contrato_cins
					AND Serv_plt = Comp_cins
					AND Item_plt = Item_cins ", Replace(CStr(servicos), "'", "''"))

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
