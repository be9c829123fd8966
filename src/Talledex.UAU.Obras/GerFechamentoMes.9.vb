' Two query methods of GerFechamentoMes each build one T-SQL statement and return ItemPedSI rows
' of one company, work and month to close, joined to the planning of a destination month. Each
' statement first defines the DadosProcesso CTE of processes and payments. It then links each
' ItemPedSI row to a stage-5 confirmed, non-excluded order item and to a process from that CTE.
' The first method keeps only items whose quotation number is 0 and that have a confirmed stage-1
' purchase requisition. The second keeps quotation numbers above 0 and has no requisition join.
' Each call uses its own ItemPedSI instance, so the methods share no state and need no call order.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Returns the rows whose order item has quotation 0 and is backed by a RequisicaoCompra row
    ''' that is confirmed and at stage 1. mesFechar selects the ItemPedSI month, and mesDestino
    ''' selects the planning month looked up for each row. Both strings go through CDate, so a value
    ''' that is not a date throws before any SQL runs. An empty recordset means no item passed every
    ''' join, for example when the destination month has no planning row.
    ''' </summary>
    Public Function BuscarItemPedSIProcNaoAcompanhadosRequisicoes(empresa As Int16, obra As String, mesFechar As String, mesDestino As String) As Recordset
        ' The CTE is appended first and the SELECT second, because T-SQL needs the WITH clause to
        ' come before the statement that uses it. Each fragment starts with a space, so the
        ' concatenated text never runs two tokens together.
        Dim sql As New StringBuilder()
        ' A fresh ItemPedSI is created on every call, and it both runs the SQL and holds the
        ' result. Concurrent or repeated calls therefore never see each other's rows.
        Dim itemPedSITabela As New ItemPedSI
        ' The Catch only rethrows with a bare Throw, which keeps the original stack trace.
        ' Date-conversion and database errors reach the caller unchanged, and nothing is logged or
        ' swallowed here.
        Try
            ' The first CTE branch is an anti-join. The LEFT JOIN matches only installments whose
            ' Conf_Proc contains Q, and the IS NULL test keeps processes that have none. For
            ' example, a process with installments 'N' and 'QX' is dropped, while one with only
            ' 'N', or with no installments, is kept. The second branch takes paid contaspagas rows
            ' (status 1) whose ConfProc_Pag lacks Q; a NULL ConfProc_Pag makes NOT LIKE unknown,
            ' so such rows are dropped. Both branches group by a type column they do not select,
            ' and UNION then removes the duplicate rows this produces.
            sql.Append(" WITH DadosProcesso
                                       AS (SELECT
                                         dados_proc.empresa_proc AS Empresa_dproc,
                                         dados_proc.obra_proc AS Obra_dproc,
                                         dados_proc.num_proc AS NumProc_dproc,
                                         dados_proc.numcot_proc AS NumCot_dproc,
                                         dados_proc.ordemcompra_proc AS NumOc_dproc
                                       FROM dados_proc
                                       LEFT JOIN parc_proc
                                         ON parc_proc.empresa_proc = dados_proc.empresa_proc
                                         AND parc_proc.obra_proc = dados_proc.obra_proc
                                         AND parc_proc.num_proc = dados_proc.num_proc
                                         AND Parc_Proc.Conf_Proc LIKE '%Q%'
                                       WHERE dados_proc.numcot_proc = 0
                                       AND parc_proc.Num_Proc IS NULL
                                       GROUP BY dados_proc.empresa_proc,
                                                dados_proc.obra_proc,
                                                dados_proc.num_proc,
                                                dados_proc.numcot_proc,
                                                dados_proc.tipodoc_proc,
                                                dados_proc.ordemcompra_proc
                                       UNION
                                       SELECT
                                         contaspagas.empresa_pag AS Empresa_dproc,
                                         contaspagas.obraproc_pag AS Obra_dproc,
                                         contaspagas.numproc_pag AS NumProc_dproc,
                                         contaspagas.numcot_pag AS NumCot_dproc,
                                         contaspagas.ordemcompra_pag AS NumOc_dproc
                                       FROM contaspagas
                                       WHERE contaspagas.status_pag = 1
                                       AND contaspagas.numcot_pag = 0
                                       AND contaspagas.ConfProc_Pag NOT LIKE '%Q%'
                                       GROUP BY contaspagas.empresa_pag,
                                                contaspagas.obraproc_pag,
                                                contaspagas.numproc_pag,
                                                contaspagas.numcot_pag,
                                                contaspagas.tipoproc_pag,
                                                contaspagas.OrdemCompra_Pag) ")

            ' {0} and {3} are inserted without quotes, so FormatarDataBD must return a complete
            ' SQL literal. {2} has apostrophes doubled, so O'B becomes 'O''B'. CROSS APPLY drops
            ' any ItemPedSI row that has no planning row for the destination month, and also every
            ' row when that month is listed in VOLTA for the work. Alias ci looks up CompIns at
            ' the destination month, and its Ins_cins is NULL when absent. The second CompIns join
            ' gives the source-month price, defaulting to 0. Ipd yields PlMes_pedsiDest only if
            ' the same order item already exists in the destination month.
            sql.Append(String.Format(" SELECT  ItemPedSI.Empresa_pedsi AS Empresa,
                             ItemPedSI.Obra_pedsi AS Obra,
                             ItemPedSI.Item_pedsi AS Item,
                             ItemPedSI.PlMes_pedsi AS MesPL,
                             ItemPedSI.Servico_pedsi AS Comp,
                                        ItemPedSI.Produto_pedsi   AS Prod,
                             ItemPedSI.Contrato_pedsi AS Contrato,
                             ItemPedSI.InsVinc_pedsi AS InsumoPL,
                             ItemPedSI.Insumo_pedsi AS Insumo,
                             ItemPedSI.NumPedido_pedsi AS NumPed,
                             ItemPedSI.ItemPed_pedsi AS ItemPed,
                                        ItemPedSI.Qtde_pedsi      AS Qtde,
                                        Insumos.G1G2_ins,
                             ci.Ins_cins,
                             ISNULL(CompIns.preco_cins, 0) AS preco_cins,
                                        ServicoPL.*,
                             Ipd.PlMes_pedsi AS PlMes_pedsiDest
                     FROM ItemPedSI
                     INNER JOIN Insumos
                                    ON  ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins
                                    AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins
                       AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins

                     CROSS APPLY (SELECT TOP 1
                                         Mes_pls,
				                                Qdade_pls,
				                                ProdEq_plt
		                                    FROM PlanTotal
		                            INNER JOIN PlanServ
				                            ON PlanTotal.Empresa_plt = PlanServ.Empresa_pls
				                            AND PlanTotal.Obra_plt = PlanServ.Obra_pls
				                            AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
				                            AND PlanTotal.Prod_plt = PlanServ.Prod_pls
				                            AND PlanTotal.Item_plt = PlanServ.Item_pls
				                            AND PlanTotal.Serv_plt = PlanServ.Serv_pls
		                                WHERE  Empresa_plt = Empresa_pedsi
				                            AND Obra_plt = Obra_pedsi
				                            AND Item_plt = Item_pedsi
				                            AND Serv_plt = Servico_pedsi
				                            AND Prod_plt = Produto_pedsi
				                            AND Contrato_plt = Contrato_pedsi
                                         AND Mes_pls = {0}
                                         AND Mes_pls NOT IN (SELECT Mes_vo FROM VOLTA WHERE Empresa_vo = Empresa_plt AND Obra_vo = Obra_plt AND Mes_vo = Mes_pls)
                                  ORDER BY Mes_pls) AS ServicoPL

                     LEFT JOIN CompIns AS ci
                                    ON ci.Empresa_cins = Empresa_pedsi
                                    AND ci.Obra_cins = Obra_pedsi
                                    AND ci.Ins_cins = InsVinc_pedsi
                                    AND ci.Mes_cins = ServicoPL.Mes_pls
                                    AND ci.Item_cins = Item_pedsi
                                    AND ci.Comp_cins = Servico_pedsi
                                    AND ci.Prod_cins = Produto_pedsi
                                    AND ci.Contrato_cins = Contrato_pedsi

                              LEFT JOIN CompIns
                                    ON CompIns.Empresa_cins = ItemPedSI.Empresa_pedsi
                                    AND CompIns.Obra_cins = ItemPedSI.Obra_pedsi
                                    AND CompIns.Ins_cins = ItemPedSI.InsVinc_pedsi
                                    AND CompIns.Mes_cins = ItemPedSI.PlMes_pedsi
                                    AND CompIns.Item_cins = ItemPedSI.Item_pedsi
                                    AND CompIns.Comp_cins = ItemPedSI.Servico_pedsi
                                    AND CompIns.Prod_cins = ItemPedSI.Produto_pedsi
                       AND CompIns.Contrato_cins = ItemPedSI.Contrato_pedsi

                     LEFT JOIN ItemPedSi AS Ipd
                                ON Ipd.Empresa_pedsi = ItemPedSI.Empresa_pedsi
	                            AND Ipd.Obra_pedsi = ItemPedSI.Obra_pedsi
	                            AND Ipd.InsVinc_pedsi = ItemPedSI.InsVinc_pedsi
								       AND Ipd.PlMes_pedsi = ServicoPL.Mes_pls
	                            AND Ipd.Item_pedsi = ItemPedSI.Item_pedsi
	                            AND Ipd.Servico_pedsi = ItemPedSI.Servico_pedsi
	                            AND Ipd.Produto_pedsi = ItemPedSI.Produto_pedsi
	                            AND Ipd.Contrato_pedsi = ItemPedSI.Contrato_pedsi
	                            AND Ipd.NumPedido_pedsi = ItemPedSI.NumPedido_pedsi
	                            AND Ipd.ItemPed_pedsi = ItemPedSI.ItemPed_pedsi
                       AND Ipd.Insumo_pedsi = ItemPedSI.Insumo_pedsi

                     INNER JOIN (SELECT  empresa_temp AS Empresa,
				                                                                 obra_temp       AS Obra,
				                                                                 cotacao_temp    AS Cotacao,
												                                         insumo_temp     AS InsumoServ,
												                                         estagio_temp    AS Estagio,
												                                         excluido_temp   AS Excluido,
												                                         confirmado_temp AS Confirmado,
												                                         numpedido_temp  AS Pedido,
                                         ItemPed_temp AS Item
                                 FROM itenscot_temp
			                                          UNION ALL
											                  SELECT empresa_servtemp    AS Empresa,
												                     obra_servtemp       AS Obra,
												                     cotacao_servtemp    AS Cotacao,
												                     serv_servtemp       AS InsumoServ,
												                     estagio_servtemp    AS Estagio,
												                     excluido_servtemp   AS Excluido,
												                     confirmado_servtemp AS Confirmado,
												                     numpedido_servtemp  AS Pedido,
                                        ItemPed_ServTemp AS Item
                                 FROM itenscotserv_temp) AS ItensPedido
                                                              ON ItensPedido.Empresa = ItemPedSI.Empresa_pedsi
                                                              AND ItensPedido.Obra = ItemPedSI.Obra_pedsi
                                                              AND ItensPedido.Pedido = ItemPedSI.NumPedido_pedsi
                                                              AND ItensPedido.Item = ItemPedSI.ItemPed_pedsi
                                                              AND ItensPedido.Estagio = 5
                                                              AND ItensPedido.Excluido = 0
                                                              AND ItensPedido.Confirmado = 1
                                                              AND ItensPedido.Cotacao = 0

																	
                     INNER JOIN RequisicaoCompra
                             ON RequisicaoCompra.Empresa_ReqComp = ItemPedSI.Empresa_pedsi
                             AND RequisicaoCompra.Obra_ReqComp = ItemPedSI.Obra_pedsi
                             AND RequisicaoCompra.NumPed_ReqComp = ItensPedido.Pedido
                             AND RequisicaoCompra.Confirmada_ReqComp = 1
                             AND RequisicaoCompra.Estagio_ReqComp = 1

                     INNER JOIN DadosProcesso
                                ON DadosProcesso.Empresa_dproc = ItemPedSI.Empresa_pedsi
                               AND DadosProcesso.Obra_dproc = ItemPedSI.Obra_pedsi
                               AND DadosProcesso.NumCot_dproc = ItensPedido.Cotacao
                               AND DadosProcesso.NumProc_dproc in (
				                    SELECT numproc_itsi 
				                    FROM ItemProcSI
				                    WHERE ItemProcSI.Empresa_itsi = ItemPedSI.Empresa_pedsi
				                    AND ItemProcSI.Obra_itsi = ItemPedSI.Obra_pedsi
				                    AND ItemProcSI.Prod_itsi = ItemPedSI.Produto_pedsi
				                    AND ItemProcSI.Contrato_itsi = ItemPedSI.Contrato_pedsi
				                    AND ItemProcSI.Item_itsi = ItemPedSI.Item_pedsi
				                    AND ItemProcSI.Comp_itsi = ItemPedSI.Servico_pedsi
				                    AND ItemProcSI.InsumoPL_itsi = ItemPedSI.InsVinc_pedsi
				                    AND ItemProcSI.InsumoProc_itsi = ItemPedSI.Insumo_pedsi
				                    GROUP BY numproc_itsi
		                        )
                     WHERE ItemPedSI.Empresa_pedsi = {1}
                        AND ItemPedSI.Obra_pedsi = '{2}'
                        AND COALESCE(ItemPedSI.ItemContrato_PedSi, 0) = 0
                        AND ItemPedSI.PlMes_pedsi = {3}

                     GROUP BY ItemPedSI.Empresa_pedsi,
                              ItemPedSI.Obra_pedsi,
                              ItemPedSI.Item_pedsi,
                              ItemPedSI.PlMes_pedsi,
                              ItemPedSI.Servico_pedsi,
                              ItemPedSI.Produto_pedsi,
                              ItemPedSI.Contrato_pedsi,
                              ItemPedSI.InsVinc_pedsi,
                              ItemPedSI.Insumo_pedsi,
                              ItemPedSI.NumPedido_pedsi,
                              ItemPedSI.ItemPed_pedsi,
                              ItemPedSI.Qtde_pedsi,
                              Insumos.G1G2_ins,
                              CompIns.preco_cins,
                              ci.Ins_cins,
                              ServicoPL.Mes_pls,
                              ServicoPL.ProdEq_plt,
                              ServicoPL.qdade_pls,
                              Ipd.PlMes_pedsi ", MetodosGerais.FormatarDataBD(CDate(mesDestino), False), empresa, Replace(obra, "'", "''"), MetodosGerais.FormatarDataBD(CDate(mesFechar), False)))
            ' The whole statement, CTE and SELECT, goes to loadDefaultView in one piece. The
            ' DadosProcesso name only resolves inside this single batch, so the two appended parts
            ' must never be sent separately.
            itemPedSITabela.loadDefaultView(sql.ToString)
            ' The caller receives the DefaultView of the local ItemPedSI instance. This instance
            ' goes out of scope here, so the returned Recordset is the only handle left to the
            ' loaded rows.
            Return itemPedSITabela.DefaultView
        Catch ex As Exception
            ' A bare Throw keeps the original exception and stack trace. Callers see the same
            ' error they would see without the Try block.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the order items that came from a quotation (quotation number above 0). It takes the
    ''' same parameters as the requisition variant and produces the same column set. Unlike that
    ''' variant, it has no RequisicaoCompra join, so an item qualifies with only the stage-5 order
    ''' item and a matching process. The quotation filter appears both in the CTE and in the
    ''' ItensPedido join. Changing one without the other makes the DadosProcesso join match nothing.
    ''' </summary>
    Public Function BuscarItemPedSIProcNaoAcompanhadosPedidos(empresa As Int16, obra As String, mesFechar As String, mesDestino As String) As Recordset
        ' The SQL is built in the same two steps as in the requisition variant: the CTE text, then
        ' the formatted SELECT.
        Dim sql As New StringBuilder()
        ' A separate ItemPedSI instance per call keeps the result of this query apart from any
        ' other load done by the caller.
        Dim itemPedSITabela As New ItemPedSI
        ' The error handling matches the requisition variant: any failure is rethrown unchanged to
        ' the caller.
        Try
            ' This CTE matches the requisition variant except that both branches require a
            ' quotation number above 0 instead of equal to 0. A process with numcot_proc 7 is
            ' therefore kept here, as long as it has no Q installment, and it never appears in the
            ' other method. Because DadosProcesso is joined on NumCot_dproc equal to
            ' ItensPedido.Cotacao, rows left out here could not match the positive quotations
            ' filtered below anyway.
            sql.Append(" WITH DadosProcesso
                                       AS (SELECT
                                         dados_proc.empresa_proc AS Empresa_dproc,
                                         dados_proc.obra_proc AS Obra_dproc,
                                         dados_proc.num_proc AS NumProc_dproc,
                                         dados_proc.numcot_proc AS NumCot_dproc,
                                         dados_proc.ordemcompra_proc AS NumOc_dproc
                                       FROM dados_proc
                                       LEFT JOIN parc_proc
                                         ON parc_proc.empresa_proc = dados_proc.empresa_proc
                                         AND parc_proc.obra_proc = dados_proc.obra_proc
                                         AND parc_proc.num_proc = dados_proc.num_proc
                                         AND Parc_Proc.Conf_Proc LIKE '%Q%'
                                       WHERE dados_proc.numcot_proc > 0
                                       AND parc_proc.Num_Proc IS NULL
                                       GROUP BY dados_proc.empresa_proc,
                                                dados_proc.obra_proc,
                                                dados_proc.num_proc,
                                                dados_proc.numcot_proc,
                                                dados_proc.tipodoc_proc,
                                                dados_proc.ordemcompra_proc
                                       UNION
                                       SELECT
                                         contaspagas.empresa_pag AS Empresa_dproc,
                                         contaspagas.obraproc_pag AS Obra_dproc,
                                         contaspagas.numproc_pag AS NumProc_dproc,
                                         contaspagas.numcot_pag AS NumCot_dproc,
                                         contaspagas.ordemcompra_pag AS NumOc_dproc
                                       FROM contaspagas
                                       WHERE contaspagas.status_pag = 1
                                       AND contaspagas.numcot_pag > 0
                                       AND contaspagas.ConfProc_Pag NOT LIKE '%Q%'
                                       GROUP BY contaspagas.empresa_pag,
                                                contaspagas.obraproc_pag,
                                                contaspagas.numproc_pag,
                                                contaspagas.numcot_pag,
                                                contaspagas.tipoproc_pag,
                                                contaspagas.OrdemCompra_Pag) ")

            ' The placeholders and joins mirror the requisition variant, and the SELECT list and
            ' GROUP BY must stay aligned with it. Callers read both results with the same columns.
            ' The GROUP BY collapses the duplicates that arise when an order item matches several
            ' processes or temp rows. For example, an item linked to processes 3 and 4 still
            ' returns one row. Every non-aggregated column in the SELECT, including all of
            ' ServicoPL.*, has to stay listed in the GROUP BY, or SQL Server rejects the query.
            sql.Append(String.Format(" SELECT  ItemPedSI.Empresa_pedsi AS Empresa,
                             ItemPedSI.Obra_pedsi AS Obra,
                             ItemPedSI.Item_pedsi AS Item,
                             ItemPedSI.PlMes_pedsi AS MesPL,
                             ItemPedSI.Servico_pedsi AS Comp,
                             ItemPedSI.Produto_pedsi AS Prod,
                             ItemPedSI.Contrato_pedsi AS Contrato,
                             ItemPedSI.InsVinc_pedsi AS InsumoPL,
                             ItemPedSI.Insumo_pedsi AS Insumo,
                             ItemPedSI.NumPedido_pedsi AS NumPed,
                             ItemPedSI.ItemPed_pedsi AS ItemPed,
                             ItemPedSI.Qtde_pedsi AS Qtde,
                             Insumos.G1G2_ins,
                             ci.Ins_cins,
                             ISNULL(CompIns.preco_cins, 0) AS preco_cins,
                             ServicoPL.*,
                             Ipd.PlMes_pedsi AS PlMes_pedsiDest
                     FROM ItemPedSI
                     INNER JOIN Insumos
                       ON ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins
                       AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins
                       AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins

                     CROSS APPLY (SELECT TOP 1
                                         Mes_pls,
                                         Qdade_pls,
                                         ProdEq_plt
                                       FROM PlanTotal
                                  INNER JOIN PlanServ
                                   ON PlanTotal.Empresa_plt = PlanServ.Empresa_pls
                                   AND PlanTotal.Obra_plt = PlanServ.Obra_pls
                                   AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
                                   AND PlanTotal.Prod_plt = PlanServ.Prod_pls
                                   AND PlanTotal.Item_plt = PlanServ.Item_pls
                                   AND PlanTotal.Serv_plt = PlanServ.Serv_pls
                                      WHERE Empresa_plt = Empresa_pedsi
                                         AND Obra_plt = Obra_pedsi
                                         AND Item_plt = Item_pedsi
                                         AND Serv_plt = Servico_pedsi
                                         AND Prod_plt = Produto_pedsi
                                         AND Contrato_plt = Contrato_pedsi
                                         AND Mes_pls = {0}
                                         AND Mes_pls NOT IN (SELECT Mes_vo FROM VOLTA WHERE Empresa_vo = Empresa_plt AND Obra_vo = Obra_plt AND Mes_vo = Mes_pls)
                                  ORDER BY Mes_pls) AS ServicoPL

                     LEFT JOIN CompIns AS ci
                       ON ci.Empresa_cins = Empresa_pedsi
                       AND ci.Obra_cins = Obra_pedsi
                       AND ci.Ins_cins = InsVinc_pedsi
                       AND ci.Mes_cins = ServicoPL.Mes_pls
                       AND ci.Item_cins = Item_pedsi
                       AND ci.Comp_cins = Servico_pedsi
                       AND ci.Prod_cins = Produto_pedsi
                       AND ci.Contrato_cins = Contrato_pedsi

                     LEFT JOIN CompIns
                       ON CompIns.Empresa_cins = ItemPedSI.Empresa_pedsi
                       AND CompIns.Obra_cins = ItemPedSI.Obra_pedsi
                       AND CompIns.Ins_cins = ItemPedSI.InsVinc_pedsi
                       AND CompIns.Mes_cins = ItemPedSI.PlMes_pedsi
                       AND CompIns.Item_cins = ItemPedSI.Item_pedsi
                       AND CompIns.Comp_cins = ItemPedSI.Servico_pedsi
                       AND CompIns.Prod_cins = ItemPedSI.Produto_pedsi
                       AND CompIns.Contrato_cins = ItemPedSI.Contrato_pedsi

                     LEFT JOIN ItemPedSi AS Ipd
                       ON Ipd.Empresa_pedsi = ItemPedSI.Empresa_pedsi
                       AND Ipd.Obra_pedsi = ItemPedSI.Obra_pedsi
                       AND Ipd.InsVinc_pedsi = ItemPedSI.InsVinc_pedsi
                       AND Ipd.PlMes_pedsi = ServicoPL.Mes_pls
                       AND Ipd.Item_pedsi = ItemPedSI.Item_pedsi
                       AND Ipd.Servico_pedsi = ItemPedSI.Servico_pedsi
                       AND Ipd.Produto_pedsi = ItemPedSI.Produto_pedsi
                       AND Ipd.Contrato_pedsi = ItemPedSI.Contrato_pedsi
                       AND Ipd.NumPedido_pedsi = ItemPedSI.NumPedido_pedsi
                       AND Ipd.ItemPed_pedsi = ItemPedSI.ItemPed_pedsi
                       AND Ipd.Insumo_pedsi = ItemPedSI.Insumo_pedsi

                     INNER JOIN (SELECT  empresa_temp AS Empresa,
                                         obra_temp AS Obra,
                                         cotacao_temp AS Cotacao,
                                         insumo_temp AS InsumoServ,
                                         estagio_temp AS Estagio,
                                         excluido_temp AS Excluido,
                                         confirmado_temp AS Confirmado,
                                         numpedido_temp AS Pedido,
                                         ItemPed_temp AS Item
                                 FROM itenscot_temp
                                 UNION ALL
                                 SELECT empresa_servtemp AS Empresa,
                                        obra_servtemp AS Obra,
                                        cotacao_servtemp AS Cotacao,
                                        serv_servtemp AS InsumoServ,
                                        estagio_servtemp AS Estagio,
                                        excluido_servtemp AS Excluido,
                                        confirmado_servtemp AS Confirmado,
                                        numpedido_servtemp AS Pedido,
                                        ItemPed_ServTemp AS Item
                                 FROM itenscotserv_temp) AS ItensPedido
                                                              ON ItensPedido.Empresa = ItemPedSI.Empresa_pedsi
                                                              AND ItensPedido.Obra = ItemPedSI.Obra_pedsi
                                                              AND ItensPedido.Pedido = ItemPedSI.NumPedido_pedsi
                                                              AND ItensPedido.Item = ItemPedSI.ItemPed_pedsi
                                                              AND ItensPedido.Estagio = 5
                                                              AND ItensPedido.Excluido = 0
                                                              AND ItensPedido.Confirmado = 1
                                                              AND ItensPedido.Cotacao > 0

                     INNER JOIN DadosProcesso
                                ON DadosProcesso.Empresa_dproc = ItemPedSI.Empresa_pedsi
                               AND DadosProcesso.Obra_dproc = ItemPedSI.Obra_pedsi
                               AND DadosProcesso.NumCot_dproc = ItensPedido.Cotacao
                               AND DadosProcesso.NumProc_dproc in (
				                    SELECT numproc_itsi 
				                    FROM ItemProcSI
				                    WHERE ItemProcSI.Empresa_itsi = ItemPedSI.Empresa_pedsi
				                    AND ItemProcSI.Obra_itsi = ItemPedSI.Obra_pedsi
				                    AND ItemProcSI.Prod_itsi = ItemPedSI.Produto_pedsi
				                    AND ItemProcSI.Contrato_itsi = ItemPedSI.Contrato_pedsi
				                    AND ItemProcSI.Item_itsi = ItemPedSI.Item_pedsi
				                    AND ItemProcSI.Comp_itsi = ItemPedSI.Servico_pedsi
				                    AND ItemProcSI.InsumoPL_itsi = ItemPedSI.InsVinc_pedsi
				                    AND ItemProcSI.InsumoProc_itsi = ItemPedSI.Insumo_pedsi
				                    GROUP BY numproc_itsi
		                        )

                     WHERE ItemPedSI.Empresa_pedsi = {1}
                           AND ItemPedSI.Obra_pedsi = '{2}'
                        AND COALESCE(ItemPedSI.ItemContrato_PedSi, 0) = 0
                        AND ItemPedSI.PlMes_pedsi = {3}

                     GROUP BY ItemPedSI.Empresa_pedsi,
                              ItemPedSI.Obra_pedsi,
                              ItemPedSI.Item_pedsi,
                              ItemPedSI.PlMes_pedsi,
                              ItemPedSI.Servico_pedsi,
                              ItemPedSI.Produto_pedsi,
                              ItemPedSI.Contrato_pedsi,
                              ItemPedSI.InsVinc_pedsi,
                              ItemPedSI.Insumo_pedsi,
                              ItemPedSI.NumPedido_pedsi,
                              ItemPedSI.ItemPed_pedsi,
                              ItemPedSI.Qtde_pedsi,
                              Insumos.G1G2_ins,
                              CompIns.preco_cins,
                              ci.Ins_cins,
                              ServicoPL.Mes_pls,
                              ServicoPL.ProdEq_plt,
                              ServicoPL.qdade_pls,
                              Ipd.PlMes_pedsi ", MetodosGerais.FormatarDataBD(CDate(mesDestino), False), empresa, Replace(obra, "'", "''"), MetodosGerais.FormatarDataBD(CDate(mesFechar), False)))
            ' The full batch is passed in one call, so the CTE and the SELECT that refers to it
            ' run together.
            itemPedSITabela.loadDefaultView(sql.ToString)
            ' The Recordset comes from this call's own ItemPedSI instance and holds only
            ' quotation-based items.
            Return itemPedSITabela.DefaultView
        Catch ex As Exception
            ' Exceptions propagate unchanged with their original stack trace, just as in the
            ' requisition variant.
            Throw
        End Try
    End Function

End Class
