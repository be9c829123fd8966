' Builds the text of a SQL Server query that recomputes, for each input and month of a budget's
' planning, the coefficient, price and scheduled quantity, and returns the rows where these differ
' from what Compins and PlanServ hold. The one function takes the whole listaPlanilha and uses it
' in two ways. Key values come from its first entry, while MontarValuesPlanilha turns the full
' list into the service filter. Two table names held in class fields are merged in as well, so
' those fields must hold usable names before the call. The method only returns the text and does
' not run it.
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Obras.Classes
Imports System
Imports System.Collections.Generic
Imports System.Linq


Namespace Global.Talledex.UAU.Obras
Partial Public Class ExportacaoOrcamento


#If False Then
    ''' <summary>
    ''' The value is placed as a table name in several FROM clauses of the schedule query
    ''' (Periodo_plm, Qtde_plm). It must name a table readable on the connection that runs the
    ''' query. Nothing gives an empty name and SQL that does not parse.
    ''' </summary>
    Private _tempPlanilhaCronograma As String
    ''' <summary>
    ''' The value is placed as a table name where the query reads budget inputs (the _cio columns
    ''' plus Item_pla). It has the same requirement as the schedule table name.
    ''' </summary>
    Private _tempTabDadosOrcamentoSinc As String
#End If

    ''' <summary>
    ''' Monta a consulta que ir´d trazer as divergencias entre as tabelas [ServAuxExp] e [TabDadosOrcamentoSinc]
    ''' </summary>
    ''' <param name="listaPlanilha"></param>
    ''' <returns></returns>
    ''' <remarks>Projeto: 27268 - UAUWEB - Aba Planejamento - Necessario atualizar valor preco Insumos quando CoefAtualizado e PrecoAtualizado (Esta em cronograma nao est´d vinculado as planilhas</remarks>
    Private Function MontarConsultaPraSincronizacaoComPlanejamentoInsumos(ByVal listaPlanilha As List(Of Planilha)) As String
        ' The query unions the existing Compins rows with zero-valued rows for scheduled months
        ' that have no Compins row yet, found by the LEFT JOIN with the IS NULL test. Every date
        ' is cut to the first day of its month with DATEADD(DATEDIFF), so a period on the 17th of
        ' a month becomes the 1st. For dfim_pla, one month is added and one day is then taken
        ' away, which gives the last day of that month. Values are compared after rounding to two
        ' places, so 1.004 and 1.001 both become 1.00 and raise no row. Months that have a Volta
        ' row are left out.
        Try
            ' The query text sits in an XML literal with CDATA, and .Value returns it raw, so the
            ' SQL can use < and > without escaping. Because the text then goes through
            ' String.Format, any literal brace added to the SQL must be doubled or the call throws
            ' FormatException. Argument order must match the placeholders: {0} company, {1} site,
            ' {2} budget number, {3} and {6} the budget sync table, {4}, {5}, {7} and {8} the
            ' schedule table, {9} the service list from MontarValuesPlanilha, {10} product and
            ' {11} contract. Company, site, budget, product and contract come only from the first
            ' entry of listaPlanilha, so every entry should share them. An empty list makes First
            ' throw InvalidOperationException, and Nothing throws ArgumentNullException. Single
            ' quotes in the site are doubled because {1} sits inside a quoted SQL literal.
            Return String.Format(<![CDATA[SELECT Empresa_cins, Obra_cins, Ins_cins, coef_cins, preco_cins, Comp_cins, Prod_cins, Contrato_cins, Item_cins, Mes_cins,
                             Tipo_ins, G1G2_ins,
                             MAX(qdade_pla) AS qdade_pla, 
                             MAX(qdade_pai) AS qdade_pai, 
                             MAX(Qtde_plm) AS Qtde_plm,
                             MIN(dini_pla) AS dini_pla,
	                         MAX(dfim_pla) AS dfim_pla, 
	                         MIN(DataIni_plt) AS DataIni_plt,
	                         MAX(DataFim_plt) AS  DataFim_plt,
							 Num_pi,
							 Coef_Atualizar AS Coef_cio,
							 Preco_Atualizar Preco_cio, ISNULL(qdade_pls,0) qdade_pls
                FROM(SELECT ci.Empresa_cins, ci.Obra_cins, ci.Ins_cins, ci.coef_cins, ci.preco_cins, ci.Comp_cins, ci.Prod_cins, ci.Contrato_cins, ci.Item_cins, ci.Mes_cins,
                             insumos.Tipo_ins, insumos.G1G2_ins,
                             pla.qdade_pla, 
                             ISNULL(PlanilhaPai.qdade_pai, 0) qdade_pai, 
                             ps.qdade_pls, pt.Qtde_plt,
                             DATEADD(MONTH, DATEDIFF(MONTH, 0, pla.dini_pla), 0) dini_pla,
	                         DATEADD(MONTH, DATEDIFF(MONTH, 0, dfim_pla) + 1, 0) - 1 dfim_pla, 
	                         pt.DataIni_plt,
	                         pt.DataFim_plt,
							 pins.Num_pi, 
							 CASE WHEN QtdeAgrupada > 1 THEN CASE WHEN G1G2_ins = 1 THEN CASE WHEN isnull(QtdeCroAgrup,0) > 0 THEN TabVinc.CoefAtualizar ELSE CoefAtualizarSemServPlanejado END ELSE 1 END ELSE TabVinc.Coef_cio END Coef_Atualizar,
							 CASE WHEN G1G2_ins = 1 THEN TabVinc.Preco_cio ELSE  CASE WHEN QtdeAgrupada > 1 THEN CASE WHEN isnull(QtdeCroAgrup,0) > 0 THEN TabVinc.TotalAtualizar ELSE TabVinc.TotalAtualizarSemServPlanejado END ELSE TabVinc.Preco_cio END END Preco_Atualizar,
							 CASE WHEN QtdeAgrupada > 1 AND isnull(QtdeCroAgrup,0) > 0 THEN 1 ELSE  ISNULL(pc.Qtde_plm, 0) END Qtde_plm, QtdeAgrupada
                    FROM OrcaPlan op
                    INNER JOIN PLANILHA pla 
                        ON pla.Num_pla = op.NumPla_op
                        AND pla.Serv_pla <> '-1'
                    LEFT JOIN (SELECT qdade_pla AS qdade_pai, Item_pla AS Item FROM planilha pla 
									WHERE pla.Empresa_pla = {0} AND pla.Obra_pla = '{1}' AND pla.NumOrca_pla = {2} AND pla.ItemQtdeUnid_pla = 1) PlanilhaPai
							ON PlanilhaPai.Item = pla.ItemPai_pla
                    INNER JOIN (
						SELECT Empresa_cio ,
							   Obra_cio ,
							   NumOrca_cio ,
							   Comp_cio ,
							   Ins_cio ,
							   TIns_cio ,
							   ProdEq_Cio ,
                        civilPes_cio,
							   Tipo_cio,
							   SUM(Coef_cio) Coef_cio,
							   SUM(coefProd_cio) coefProd_cio,
							   SUM(coefImProd_cio) coefImProd_cio,
							   Preco_cio ,
							   precoImProd_cio ,
							   Item_pla ,
							   MIN(Num_cio) Num_cio
						FROM {3}
						WHERE TIns_cio = 0
						GROUP BY Empresa_cio ,
								 Obra_cio ,
								 NumOrca_cio ,
								 Comp_cio ,
								 Ins_cio ,
								 TIns_cio ,
								 ProdEq_Cio ,
                                 civilPes_cio,
							     Tipo_cio,
								 Preco_cio ,
								 precoImProd_cio ,
								 Item_pla
					) co 
                        ON co.Empresa_cio = pla.Empresa_pla
                        AND co.Obra_cio = pla.Obra_pla
                        AND co.NumOrca_cio = pla.NumOrca_pla
                        AND co.Comp_cio = pla.Serv_pla                    
                    INNER JOIN OrcaPlanInsumo opi 
                        ON opi.NumOp_opi = op.Num_op
						and opi.NumCio_opi = co.Num_cio						
                  INNER JOIN PlanInsumo pins 
                        ON pins.Empresa_pi = pla.Empresa_pla
                        AND pins.Obra_pi = pla.Obra_pla
                        AND pins.Prod_pi = op.Prod_op
                        AND pins.Contrato_pi = op.Contrato_op
                        AND opi.NumPi_opi = pins.Num_pi
                    CROSS APPLY(SELECT ci.Empresa_cins, ci.Obra_cins, ci.Ins_cins, ci.coef_cins, ci.preco_cins, ci.Comp_cins, ci.Prod_cins, ci.Contrato_cins, ci.Item_cins, ci.Mes_cins FROM Compins ci
	                    WHERE ci.Empresa_cins = pins.Empresa_pi
	                    AND ci.Obra_cins = pins.Obra_pi
	                    AND ci.Prod_cins = pins.Prod_pi
	                    AND ci.Contrato_cins = pins.Contrato_pi
	                    AND ci.Item_cins = pins.Item_pi
	                    AND ci.Comp_cins = pins.Serv_pi
	                    AND ci.Ins_cins = pins.CodIns_pi
						UNION
						SELECT pins.Empresa_pi,  pins.Obra_pi, pins.CodIns_pi, 0, 0,pins.Serv_pi,pins.Prod_pi, pins.Contrato_pi, pins.Item_pi,  DATEADD(MONTH, DATEDIFF(MONTH, 0, PlanilhaCronograma.Periodo_plm), 0) Mes_cins
						   FROM {4} PlanilhaCronograma
                      LEFT JOIN CompIns
						     ON CompIns.Empresa_cins = pins.Empresa_pi
	                        AND CompIns.Obra_cins = pins.Obra_pi
	                        AND CompIns.Prod_cins = pins.Prod_pi
	                        AND CompIns.Contrato_cins = pins.Contrato_pi
	                        AND CompIns.Item_cins = pins.Item_pi
	                        AND CompIns.Comp_cins = pins.Serv_pi
	                        AND CompIns.Ins_cins = pins.CodIns_pi
						    AND CompIns.Mes_cins = DATEADD(MONTH, DATEDIFF(MONTH, 0, PlanilhaCronograma.Periodo_plm), 0)
							WHERE PlanilhaCronograma.Empresa_plm = pla.Empresa_pla
							AND PlanilhaCronograma.Obra_plm = pla.Obra_pla
							AND PlanilhaCronograma.NumOrca_plm = pla.NumOrca_pla
							AND PlanilhaCronograma.Serv_plm = pla.Serv_pla
							and PlanilhaCronograma.Item_plm = pla.Item_pla
                            AND CompIns.Empresa_cins IS NULL) AS ci
                    LEFT JOIN PLANSERV ps 
						ON ps.Empresa_pls = ci.Empresa_cins
						AND ps.Obra_pls = ci.Obra_cins
						AND ps.Prod_pls = ci.Prod_cins
						AND ps.Contrato_pls = ci.Contrato_cins
						AND ps.Item_pls = ci.Item_cins
						AND ps.Serv_pls = ci.Comp_cins
						AND ps.Mes_pls = ci.Mes_cins 
                    INNER JOIN PlanTotal pt
						ON pt.Empresa_plt = pins.Empresa_pi
						AND pt.Obra_plt = pins.Obra_pi
						AND pt.Prod_plt = pins.Prod_pi
						AND pt.Contrato_plt = pins.Contrato_pi
						AND pt.Item_plt = pins.Item_pi
						AND pt.Serv_plt = pins.Serv_pi
                    LEFT JOIN Insumos	
	                    ON insumos.Empresa_ins = ci.Empresa_cins
	                    AND insumos.Obra_ins = ci.Obra_cins
	                    AND insumos.Cod_ins = ci.Ins_cins
                    OUTER APPLY (
						SELECT SUM(pc.Qtde_plm) Qtde_plm, DATEADD(MONTH, DATEDIFF(MONTH, 0, pc.Periodo_plm), 0) Periodo_plm
							FROM {5} pc
							WHERE pc.Empresa_plm = pla.Empresa_pla
							AND pc.Obra_plm = pla.Obra_pla
							AND pc.NumOrca_plm = pla.NumOrca_pla
							AND pc.Serv_plm = pla.Serv_pla
							and pc.Item_plm = pla.Item_pla
							and DATEADD(MONTH, DATEDIFF(MONTH, 0, pc.Periodo_plm), 0) = ci.Mes_cins
							GROUP BY DATEADD(MONTH, DATEDIFF(MONTH, 0, pc.Periodo_plm), 0)
					) PC
           OUTER APPLY(SELECT   * 
                         FROM (SELECT MAX(QtdeCroAgrup) AS QtdeCroAgrup, MAX(QtdeAgrupada) QtdeAgrupada, SUM( (ISNULL(QtdeCro,0) * CInsOrca.Coef_cio) * ISNULL((
                               CASE CInsOrca.CivilPes_cio
                                    WHEN 1 THEN (
                                             CASE CInsOrca.Tipo_cio
                                                  WHEN 2 THEN (
                                                           (CInsOrca.CoefProd_cio * CInsOrca.Preco_cio) + (CInsOrca.CoefImProd_cio * CInsOrca.PrecoImProd_cio)
                                                       )
                                                  WHEN 5 THEN (
                                                           (
                                                               (CInsOrca.Preco_cio * CInsOrca.CoefProd_cio) + (CInsOrca.CoefImProd_cio * CInsOrca.PrecoImProd_cio)
                                                           ) * ISNULL(PlanilhaCInsOrca.DMT_PlaCIo, 1)
                                                       )
                                                  ELSE (CInsOrca.Preco_cio)
                                             END
                                         )
                                    ELSE CInsOrca.Preco_cio
                               END
                           ), 0)) TotalAtualizar,
                           SUM(CInsOrca.Coef_cio * ISNULL((
						   CASE CInsOrca.CivilPes_cio
                                    WHEN 1 THEN (
                                             CASE CInsOrca.Tipo_cio
                                                  WHEN 2 THEN (
                                                           (CInsOrca.CoefProd_cio * CInsOrca.Preco_cio) + (CInsOrca.CoefImProd_cio * CInsOrca.PrecoImProd_cio)
                                                       )
                                                  WHEN 5 THEN (
                                                           (
                                                               (CInsOrca.Preco_cio * CInsOrca.CoefProd_cio) + (CInsOrca.CoefImProd_cio * CInsOrca.PrecoImProd_cio)
                                                           ) * ISNULL(PlanilhaCInsOrca.DMT_PlaCIo, 1)
                                                       )
                                                  ELSE (CInsOrca.Preco_cio)
                                             END
                                         )
                                    ELSE CInsOrca.Preco_cio
                               END
                           ), 0)) TotalAtualizarSemServPlanejado,
                            SUM((ISNULL(QtdeCro,0) * CInsOrca.Coef_cio)) CoefAtualizar, SUM(CInsOrca.Coef_cio) CoefAtualizarSemServPlanejado,  MIN(CInsOrca.Coef_cio) AS Coef_cio, MIN(ISNULL((
                               CASE CInsOrca.CivilPes_cio
                                    WHEN 1 THEN (
                                             CASE CInsOrca.Tipo_cio
                                                  WHEN 2 THEN (
                                                           (CInsOrca.CoefProd_cio * CInsOrca.Preco_cio) + (CInsOrca.CoefImProd_cio * CInsOrca.PrecoImProd_cio)
                                                       )
                                                  WHEN 5 THEN (
                                                           (
                                                               (CInsOrca.Preco_cio * CInsOrca.CoefProd_cio) + (CInsOrca.CoefImProd_cio * CInsOrca.PrecoImProd_cio)
                                                           ) * ISNULL(PlanilhaCInsOrca.DMT_PlaCIo, 1)
                                                       )
                                                  ELSE (CInsOrca.Preco_cio)
                                             END
                                         )
                                    ELSE CInsOrca.Preco_cio
                               END
                           ), 0)) AS Preco_cio 
					             FROM OrcaPlanInsumo
			               INNER JOIN OrcaPlan
				                   ON OrcaPlan.Num_op = OrcaPlanInsumo.NumOp_opi
                           INNER JOIN OrcaPlanTotal
						           ON OrcaPlanTotal.NumOp_opt = OrcaPlan.Num_op
						   OUTER APPLY(SELECT CASE WHEN MIN(Num_opt) <> MAX(Num_opt) THEN 2 ELSE MAX(QtdeAgrupadaIns) END AS QtdeAgrupada
                                         FROM (SELECT OPT.Num_opt, opt.Empresa_opt, opt.Obra_opt, opt.IdPlt_opt,
                                                      COUNT(1) OVER (PARTITION BY pins.Empresa_pi, pins.Obra_pi, pins.CodIns_pi, pins.Serv_pi, pins.Item_pi, pins.Prod_pi, pins.Contrato_pi) AS QtdeAgrupadaIns
                                                 FROM OrcaPlanTotal opt
			                               INNER JOIN OrcaPlanInsumo opi
			                                       ON opi.NumOp_opi = opt.NumOp_opt
			                               INNER JOIN PlanInsumo pins
			                                       ON pins.Empresa_pi = opt.Empresa_opt
			                                      AND pins.Obra_pi = opt.Obra_opt
			                                      AND pins.Num_pi = opi.NumPi_opi
			                                    WHERE opt.Empresa_opt  = OrcaPlanTotal.Empresa_opt
			                                      AND opt.Obra_opt = OrcaPlanTotal.Obra_opt
				                                  AND opt.IdPlt_opt = OrcaPlanTotal.IdPlt_opt
				                                ) AS TAB) AS TABELA
						   INNER JOIN Planilha
						   ON OrcaPlan.NumPla_op = Planilha.Num_pla
						   INNER JOIN {6} CInsOrca
						   ON CInsOrca.Num_cio = OrcaPlanInsumo.NumCio_opi
                       			AND CInsOrca.Item_pla = Planilha.Item_pla 
                     LEFT JOIN PlanilhaCInsOrca  AS PlanilhaCInsOrca
                          ON  CInsOrca.Empresa_cio = PlanilhaCInsOrca.Empresa_PlaCIo
                         AND CInsOrca.Obra_cio = PlanilhaCInsOrca.Obra_PlaCIo
                         AND CInsOrca.NumOrca_cio = PlanilhaCInsOrca.NumOrca_PlaCIo
                         AND CInsOrca.Comp_cio = PlanilhaCInsOrca.Comp_PlaCIo
                         AND CInsOrca.Ins_cio = PlanilhaCInsOrca.Ins_PlaCIo
                         AND CInsOrca.Item_pla = PlanilhaCInsOrca.Item_PlaCIo
						   OUTER APPLY(SELECT  PlanilhaCronograma.Qtde_plm QtdeCro
						   FROM {7} PlanilhaCronograma 
							WHERE PlanilhaCronograma.Empresa_plm = Planilha.Empresa_pla
							AND PlanilhaCronograma.Obra_plm = Planilha.Obra_pla
							AND PlanilhaCronograma.NumOrca_plm = Planilha.NumOrca_pla
							AND PlanilhaCronograma.Serv_plm = Planilha.Serv_pla
							and PlanilhaCronograma.Item_plm = Planilha.Item_pla
							and DATEADD(MONTH, DATEDIFF(MONTH, 0, PlanilhaCronograma.Periodo_plm), 0) = ci.Mes_cins) AS tabCro
                           OUTER APPLY(SELECT  ISNULL(MAX(PlanilhaCronograma.Qtde_plm),0) AS QtdeCroAgrup
						                 FROM  OrcaPlanTotal opt
						                  INNER JOIN OrcaPlan 
						                    ON opt.NumOp_opt = OrcaPlan.Num_op
						                   AND opt.IdPlt_opt = OrcaPlanTotal.IdPlt_opt
						                   AND opt.Empresa_opt = OrcaPlanTotal.Empresa_opt
						                   AND opt.Obra_opt = OrcaPlanTotal.Obra_opt
						                   INNER JOIN Planilha
						                   ON OrcaPlan.NumPla_op = Planilha.Num_pla
						                   INNER JOIN {8} PlanilhaCronograma 
							                ON PlanilhaCronograma.Empresa_plm = Planilha.Empresa_pla
							                AND PlanilhaCronograma.Obra_plm = Planilha.Obra_pla
							                AND PlanilhaCronograma.NumOrca_plm = Planilha.NumOrca_pla
							                AND PlanilhaCronograma.Serv_plm = Planilha.Serv_pla
							                and PlanilhaCronograma.Item_plm = Planilha.Item_pla
							                and DATEADD(MONTH, DATEDIFF(MONTH, 0, PlanilhaCronograma.Periodo_plm), 0) = ci.Mes_cins
							                WHERE opt.IdPlt_opt = OrcaPlanTotal.IdPlt_opt ) AS tabCroAgrupada
						   WHERE OrcaPlanInsumo.NumPi_opi = pins.Num_pi ) AS TabVinc ) AS TabVinc
                    INNER JOIN ({9}) SERVS 
                        ON SERVS.Empresa = Empresa_pla
                           AND SERVS.Obra = Obra_pla
                           AND SERVS.NumOrca = NumOrca_pla
                           AND SERVS.Item = pla.Item_pla
                           AND SERVS.Servico = pla.Serv_pla
                    WHERE op.Prod_op = {10}
                        AND op.Contrato_op = {11}
                        AND pins.Origem_pi = 1
                           /*OR (round(pla.qdade_pla, 2) <> round(pt.Qtde_plt, 2))
                           OR (round(PS.qdade_pls, 2) <> round(PC.Qtde_plm, 2))
	                       OR (DATEADD(MONTH, DATEDIFF(MONTH, 0, pla.dini_pla), 0)  <> pt.DataIni_plt)
	                       OR (DATEADD(MONTH, DATEDIFF(MONTH, 0, pla.dfim_pla) + 1, 0) - 1 <> pt.DataFim_plt)*/
	                       )  AS Tabela 
                         LEFT JOIN Volta
						    ON Empresa_vo = Tabela.Empresa_cins
						   AND Obra_vo = Tabela.Obra_cins
						   AND Mes_vo = Tabela.Mes_cins
                        WHERE ((round(Tabela.Coef_Atualizar, 2) <> round(coef_cins, 2))
                           OR (round(Tabela.Preco_Atualizar, 2) <> round(preco_cins, 2))
                           OR (round(Qtde_plm, 2) <> round(qdade_pls, 2)))
                          AND Volta.Empresa_vo IS NULL
                        GROUP BY
						   Empresa_cins, Obra_cins, Ins_cins, coef_cins, preco_cins, Comp_cins, Prod_cins, Contrato_cins, Item_cins, Mes_cins,
                             Tipo_ins, G1G2_ins, Num_pi, Coef_Atualizar, Preco_Atualizar, qdade_pls ]]>.Value, listaPlanilha.First().Empresa_pla, Replace(listaPlanilha.First().Obra_pla, "'", "''"), listaPlanilha.First().NumOrca_pla, _tempTabDadosOrcamentoSinc,
                             _tempPlanilhaCronograma, _tempPlanilhaCronograma, _tempTabDadosOrcamentoSinc, _tempPlanilhaCronograma, _tempPlanilhaCronograma, MontarValuesPlanilha(listaPlanilha), listaPlanilha.First().Produto, listaPlanilha.First().Contrato)

        Catch ex As Exception
            ' A bare Throw passes the exception on with its original stack trace; nothing is
            ' handled here.
            Throw
        End Try

    End Function

End Class
End Namespace
