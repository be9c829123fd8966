' Builds and runs SQL queries over quotation simulations and purchase orders. The first method
' lists order items whose quantity was not fully quoted, or was bought and then partly discarded.
' It covers both material items and service items, joined with UNION ALL, and keeps only the
' company/work pairs, or company/work/quotation triples, passed in as one string. The second
' method reports whether any order item of a quotation is the origin of a reuse record. Both
' methods build the text in a StringBuilder and hand it to the repository object's
' loadDefaultView.
Imports System.Text

Partial Public Class GerItensSimuladosConf

    Public Function ConsultarItensPedidosQtdeNaoCotadosOuDescartados(ByVal empresasObrasCotacao As String, ByVal carregarControleCotacao As Boolean, ByVal selecionadaCotacao As Boolean, Optional ByVal dataInicio As String = "", Optional ByVal dataFim As String = "") As Repositorio.ItensSimuladosConf

        Try
            Dim itensSimulados As New Repositorio.ItensSimuladosConf
            Dim strSQL As New StringBuilder
            ' The value is placed inside a quoted SQL literal passed to Fn_ListEmpObr or
            ' Fn_ListEmpObrNum, so each single quote is doubled to keep it inside that literal.
            Dim empresasObrasCotacaoSql As String = Replace(empresasObrasCotacao, "'", "''")
            With strSQL
                ' When false, the outer query returns every column plus Tipo_cot from the matching
                ' Cotacao row. When true, it returns only company, work and quotation, which are
                ' later grouped at the end into distinct triples.
                If carregarControleCotacao = False Then
                    .AppendLine("SELECT *, (SELECT ISNULL(Cotacao3.Tipo_cot, 0) 
                                              FROM Cotacao AS Cotacao3 
                                             WHERE Cotacao3.Num_Cot = Cotacao_Simc 
                                               AND Cotacao3.Empresa_cot = Empresa_Simc 
                                             GROUP BY  Cotacao3.Tipo_cot) AS Tipo_cot
                                  FROM (")
                Else
                    .AppendLine("SELECT Empresa_Simc, Obra_Simc, Cotacao_simc FROM (")
                End If
                ' PEDIDO FINALIDADE NÃO FORAM CONSIDERADOS
                .AppendLine("SELECT Empresa_Simc, Obra_Simc, NumPedido_temp, Cotacao_simc, CodIns_Simc, COALESCE(NumOc_dproc,0) AS NumOc_dproc, Unid_temp, DtPedido_ped, Tipo_ped,")
                .AppendLine("       COALESCE(CAST(Especificacao_temp AS VARCHAR(8000)),'') AS Especificacao_temp, COALESCE(CAST(ObsPedido_ped AS VARCHAR(8000)),'') AS ObsPedido_ped,")
                ' PercPropItemPedido is this order's share of the quantity for the same company,
                ' work, quotation and input. Simulated and entered quantities are known only per
                ' quotation, so both are scaled by that share; orders of 30 and 70 give shares 0.3
                ' and 0.7, so a simulated 50 splits into 15 and 35.
                .AppendLine("       QtdeCot_temp, COALESCE(QtdeSimu_Simc * PercPropItemPedido,0) AS QtdeSimu_Simc, (PercPropItemPedido * QtdeEntrada) AS QtdeEntrada, Qtde_est,")
                ' If prorated entries exist and prorated stock is zero, the discarded amount is
                ' simulated minus entered; with stock, it is 0. With no entries, the whole
                ' simulated amount counts only when stock is zero and a purchase order was found;
                ' otherwise the CASE is NULL and COALESCE makes it 0. Example: simulated 35,
                ' entries 0.7*20=14, no stock gives 21, and with 5 reused the result is 16.
                .AppendLine("       ROUND(COALESCE(CASE WHEN (PercPropItemPedido * QtdeEntrada) > 0 THEN")
                .AppendLine("          CASE WHEN (PercPropItemPedido * Qtde_est) = 0 AND (PercPropItemPedido * QtdeEntrada) > 0 THEN")
                .AppendLine("             COALESCE(QtdeSimu_Simc * PercPropItemPedido, 0) -(PercPropItemPedido * QtdeEntrada)")
                .AppendLine("          ELSE")
                .AppendLine("             0")
                .AppendLine("          END")
                .AppendLine("       ELSE")
                .AppendLine("          CASE WHEN (PercPropItemPedido * Qtde_est) = 0 AND TabAux.NumOc_dproc > 0  THEN")
                .AppendLine("             COALESCE(QtdeSimu_Simc * PercPropItemPedido, 0)")
                .AppendLine("          END")
                .AppendLine("       END,0) - QtdeDescartadaReaproveitada, CasaDecQtde_Ped) AS QtdeDescartada,")
                ' Quantity still waiting for a quote is the order's quoted quantity minus its
                ' share of the simulated one; 40 quoted against a 35 share leaves 5, rounded to
                ' the order's CasaDecQtde_Ped decimals.
                .AppendLine("       ROUND(((QtdeCot_temp - COALESCE(QtdeSimu_Simc * PercPropItemPedido,0))), CasaDecQtde_Ped) As QtdeNaoCotada, QtdeDescartadaReaproveitada,")
                .AppendLine("       PercPropItemPedido, Desc_emp, descr_obr, Descr_ins, NumSimu_Simc, Condicao_Simc, QtdeFornPorItem, CasaDecQtde_Ped")
                .AppendLine("FROM (")
                .AppendLine("      SELECT Empresa_Simc, Obra_Simc, ItensCot_temp.NumPedido_temp, Cotacao_simc, NumeroOC_Ocp AS NumOc_dproc, CodIns_Simc, itenscot_temp.Unid_temp, Desc_emp, descr_obr, QtdeSolicit_item, QtdeCot_item,")
                .AppendLine("             Descr_ins, NumSimu_Simc, Condicao_Simc, DtPedido_ped, Tipo_ped, ")
                .AppendLine("             itenscot_temp.QtdeCot_temp, CAST(itenscot_temp.Especificacao_temp As VARCHAR(8000)) As Especificacao_temp, CAST(ObsPedido_ped As VARCHAR(8000)) As ObsPedido_ped,")
                ' The denominator sums only items not flagged Excluido_temp, matching the
                ' Excluido_temp = 0 condition on the main join, so shares across one input's
                ' orders add up to 1.
                .AppendLine("             itenscot_temp.Qtde_temp / COALESCE((SELECT SUM(itenscot_temp.Qtde_temp)")
                .AppendLine("                 FROM itenscot_temp")
                .AppendLine("                 WHERE Empresa_temp = ItensSimuladosConf.Empresa_Simc")
                .AppendLine("                 And Obra_temp = ItensSimuladosConf.Obra_Simc")
                .AppendLine("                 And Cotacao_temp = ItensSimuladosConf.Cotacao_simc")
                .AppendLine("                 And Insumo_temp = ItensSimuladosConf.CodIns_Simc")
                .AppendLine("                 And itenscot_temp.Excluido_temp = 0),0) As PercPropItemPedido,")
                .AppendLine("             QtdeSimu_Simc,")
                ' Entries are summed per company, work, quotation and input in a subquery, not
                ' through the entrada join, so the total is not multiplied by joined rows.
                .AppendLine("             COALESCE((Select SUM(Qtde_ent) As Qtde_ent FROM Entrada WHERE Empresa_ent = Empresa_Simc And Obra_ent = obra_Simc And NumCot_ent = Cotacao_Simc And Ins_ent = CodIns_Simc),0) As QtdeEntrada,")
                ' Only stock records with Status_Est = 1 count toward Qtde_est.
                .AppendLine("             COALESCE((Select SUM(Qtde_Est) As Qtde_est FROM Festoque WHERE Empresa_est = Empresa_Simc And Obra_Est = Obra_Simc And NumCot_Est = Cotacao_Simc And Ins_Est = CodIns_Simc And Status_Est = 1),0) As Qtde_est,")
                ' Sums the quantities of items in other orders that reuse this order item. The
                ' link is NumPedidoOrigem_iroc and ItemPed_iroc, and that amount is subtracted
                ' from the discarded quantity.
                .AppendLine("             COALESCE((SELECT SUM(ItensCotTempReaproveitado.Qtde_temp) As QtdeDescartadaReaproveitada")
                .AppendLine("             From ItensReaproveitamentoOC")
                .AppendLine("             INNER Join itenscot_temp AS ItensCotTempReaproveitado")
                .AppendLine("             On  ItensCotTempReaproveitado.Obra_temp = ItensReaproveitamentoOC.Obra_iroc")
                .AppendLine("             And ItensCotTempReaproveitado.Empresa_temp = ItensReaproveitamentoOC.Empresa_iroc")
                .AppendLine("             And ItensCotTempReaproveitado.Insumo_temp = ItensReaproveitamentoOC.CodInsumo_iroc")
                .AppendLine("             And ItensCotTempReaproveitado.NumPedido_temp = ItensReaproveitamentoOC.NumPedido_iroc")
                .AppendLine("             And ItensCotTempReaproveitado.ItemPed_Temp = ItensReaproveitamentoOC.ItemPed_iroc")
                .AppendLine("             WHERE  Empresa_iroc = ItensCot_temp.Empresa_temp")
                .AppendLine("             And Obra_iroc = itenscot_temp.Obra_temp")
                .AppendLine("             And ItemPed_iroc = itenscot_temp.ItemPed_Temp")
                .AppendLine("             And CodInsumo_iroc = itenscot_temp.Insumo_temp")
                .AppendLine("             And NumPedidoOrigem_iroc = itenscot_temp.NumPedido_temp")
                .AppendLine("             ),0)  AS QtdeDescartadaReaproveitada,")
                ' Counts, over the whole quotation rather than just this input, the
                ' input/simulation groups that have more than one supplier. The outer filter keeps
                ' rows only when this count is 0.
                .AppendLine("             COALESCE((SELECT COUNT(QtdeSimulacaoItem) As QtdeSimulacaoItem FROM (")
                .AppendLine("             SELECT COUNT(CodForn_Sim) As QtdeSimulacaoItem /*, CodIns_Sim, NumSimu_sim*/")
                .AppendLine("             FROM ItensSimulados")
                .AppendLine("             WHERE Empresa_Sim = ItensSimuladosConf.Empresa_Simc")
                .AppendLine("             And Cotacao_Sim = ItensSimuladosConf.Cotacao_simc")
                .AppendLine("             GROUP BY CodIns_Sim, NumSimu_sim")
                .AppendLine("             HAVING COUNT(CodForn_Sim) > 1) AS TabAux), 0) AS QtdeFornPorItem, CasaDecQtde_Ped")
                .AppendLine("      FROM   pedidos")
                .AppendLine("      INNER JOIN itenscot_temp")
                .AppendLine("           On  itenscot_temp.Empresa_temp = pedidos.Empresa_ped")
                .AppendLine("           And itenscot_temp.Obra_temp = pedidos.Obra_ped")
                .AppendLine("           And itenscot_temp.NumPedido_temp = pedidos.cod_ped")
                ' Material branch: these order types are left out here. The service branch takes
                ' 2, 11, 12, 13, 15 and 16, so type 5 appears in neither branch.
                .AppendLine("           And Tipo_ped Not In (2, 11, 12, 13, 5, 15, 16)")
                .AppendLine("      INNER JOIN ItensSimuladosConf")
                .AppendLine("           On  ItensSimuladosConf.Empresa_Simc = ItensCot_temp.Empresa_temp")
                .AppendLine("           And ItensSimuladosConf.Obra_Simc = itenscot_temp.Obra_temp")
                .AppendLine("           And ItensSimuladosConf.Cotacao_simc = itenscot_temp.Cotacao_temp")
                .AppendLine("           And ItensSimuladosConf.CodIns_Simc = itenscot_temp.Insumo_temp")
                .AppendLine("		    And itenscot_temp.Excluido_temp = 0")
                ' Matching on supplier and payment condition as well ties each simulation row to
                ' the quotation item of the supplier it chose.
                .AppendLine("		    INNER JOIN ItensCotacao")
                .AppendLine("		    On ItensCotacao.Empresa_item = ItensSimuladosConf.Empresa_Simc")
                .AppendLine("		    And ItensCotacao.NumCot_item = ItensSimuladosConf.Cotacao_simc")
                .AppendLine("		    And ItensCotacao.CodIns_item = ItensSimuladosConf.CodIns_Simc")
                .AppendLine("		    AND ItensCotacao.CondPag_item = ItensSimuladosConf.Condicao_Simc")
                .AppendLine("		    and ItensCotacao.CodForn_item = ItensSimuladosConf.CodForn_Simc")
                ' Takes the highest purchase order number for the same company, work, quotation
                ' and supplier, skipping Origem_Ocp 6. It applies only when the simulation has
                ' Aprovado_Simc = 2; otherwise the result is NULL and becomes 0 later.
                .AppendLine(" OUTER APPLY (SELECT TOP 1 OrdemCompra.NumeroOC_Ocp  ")
                .AppendLine("                FROM OrdemCompra ")
                .AppendLine("               WHERE ItensCot_temp.Empresa_temp = OrdemCompra.Empresa_Ocp ")
                .AppendLine("                 AND ItensCot_temp.Obra_temp = OrdemCompra.Obra_Ocp ")
                .AppendLine("                 AND ItensCot_temp.Cotacao_temp = OrdemCompra.NumCot_Ocp ")
                .AppendLine("                 AND OrdemCompra.CodForn_Ocp = ItensSimuladosConf.CodForn_Simc ")
                .AppendLine("                 AND OrdemCompra.Origem_Ocp <> 6 ")
                .AppendLine("                 AND ItensSimuladosConf.Aprovado_Simc = 2 ")
                .AppendLine("                ORDER BY NumeroOC_Ocp DESC) AS OrdemCompra ")
                ' This join can repeat a row once per entry. The GROUP BY after the WHERE, which
                ' lists every selected column, folds those repeats back into one row.
                .AppendLine("	   LEFT JOIN  entrada")
                .AppendLine("	        ON entrada.Empresa_ent = ItensSimuladosConf.Empresa_Simc")
                .AppendLine("	        And entrada.Obra_ent = ItensSimuladosConf.Obra_Simc")
                .AppendLine("	        And entrada.NumCot_ent = ItensSimuladosConf.Cotacao_simc")
                .AppendLine("	        And entrada.Ins_ent = ItensSimuladosConf.CodIns_Simc")
                .AppendLine("	   LEFT JOIN insumosgeral On insumosgeral.Cod_ins = ItensSimuladosConf.CodIns_Simc")
                .AppendLine("	   LEFT JOIN empresas On Codigo_emp = Empresa_Simc")
                .AppendLine("	   LEFT JOIN obras On Empresa_obr = Empresa_Simc And cod_obr = Obra_Simc")
                ' Ent supplies the total entered quantity that the WHERE clause below compares
                ' with the simulated quantity.
                .AppendLine("	   OUTER APPLY (Select SUM(Qtde_ent) As Qtde_ent FROM Entrada WHERE Empresa_ent = Empresa_Simc And Obra_ent = obra_Simc And NumCot_ent = Cotacao_Simc And Ins_ent = CodIns_Simc) Ent ")
                ' TRATAMENTO PARA FILTRAR OS INSUMOS DE EMPRESA E OBRAS DA COTACAO
                If selecionadaCotacao = False Then
                    ' Without a selected quotation, rows are restricted to the company/work pairs
                    ' that Fn_ListEmpObr returns from the comma-separated string. With one,
                    ' Fn_ListEmpObrNum also returns a number matched to the quotation.
                    .AppendLine("      INNER JOIN (Select * FROM Fn_ListEmpObr('" & empresasObrasCotacaoSql & "',',')) AS EmpObra")
                    .AppendLine("           ON Empresa_Simc = EmpObra.Empresa And Obra_Simc = EmpObra.Obra")
                Else
                    .AppendLine("      INNER JOIN (SELECT * FROM Fn_ListEmpObrNum ('" & empresasObrasCotacaoSql & "', ',' )) AS EmpresaObraCotacao")
                    .AppendLine("           ON Empresa_Simc = Empresa AND Obra_Simc = Obra AND Cotacao_Simc = Numero")
                End If

                ' A row stays if requested and quoted quantities differ, or if a purchase order
                ' exists and the simulated quantity differs from what has been entered.
                .AppendLine("WHERE (QtdeSolicit_item <> QtdeCot_item) Or (qtdesimu_simc <> ISNULL(Ent.Qtde_ent, 0) And ISNULL(NumeroOC_Ocp,0) <> 0)")
                .AppendLine(") AS TabAux")
                .AppendLine("GROUP BY Empresa_Simc, Obra_Simc, NumSimu_Simc, Condicao_Simc, NumPedido_temp, Cotacao_simc, TabAux.NumOc_dproc, CodIns_Simc, Unid_temp, QtdeCot_temp, QtdeSimu_Simc, Desc_emp, descr_obr, Descr_ins, DtPedido_ped, Tipo_ped, ")
                .AppendLine("         PercPropItemPedido, QtdeEntrada, Qtde_est, CAST(Especificacao_temp As VARCHAR(8000)), CAST(ObsPedido_ped As VARCHAR(8000)),")
                .AppendLine("         QtdeDescartadaReaproveitada, QtdeFornPorItem, CasaDecQtde_Ped")
                ' The service branch has the same column order as the material branch, so the
                ' union's column names come from the first branch. Condicao_Simc is fixed at 1,
                ' the description comes from Composicoes, and service quantities are looked up in
                ' Entrada and Festoque by service code.
                .AppendLine("UNION ALL
                              SELECT TabAux.Empresa_SimcServ, TabAux.Obra_SimcServ, TabAux.NumPedido_Servtemp, TabAux.Cotacao_simcServ, TabAux.Serv_SimcServ, ISNULL(TabAux.NumOc_dproc,0) AS NumOc_dproc, TabAux.Unid_Servtemp, TabAux.DtPedido_ped, TabAux.Tipo_ped,
                                     ISNULL(CAST(Especificacao_ServTemp AS VARCHAR(8000)),'') AS Especificacao_temp, ISNULL(CAST(ObsPedido_ped AS VARCHAR(8000)),'') AS ObsPedido_ped,
                                     QtdeCot_Servtemp, ISNULL(TabAux.QtdeSimu_SimcServ * PercPropItemPedido, 0) AS QtdeSimu_Simc, (PercPropItemPedido * QtdeEntrada) AS QtdeEntrada, Qtde_est,
                                     ROUND(ISNULL(CASE WHEN (PercPropItemPedido * QtdeEntrada) > 0 THEN
                                        CASE WHEN (PercPropItemPedido * Qtde_est) = 0 AND (PercPropItemPedido * QtdeEntrada) > 0 THEN
                                            ISNULL(TabAux.QtdeSimu_SimcServ * PercPropItemPedido, 0) - (PercPropItemPedido * QtdeEntrada)
                                        ELSE
                                            0
                                        END
                                     ELSE
                                        CASE WHEN (PercPropItemPedido * Qtde_est) = 0 AND TabAux.NumOc_dproc > 0  THEN
                                            ISNULL(TabAux.QtdeSimu_SimcServ * PercPropItemPedido, 0)
                                        END
                                     END, 0) - QtdeDescartadaReaproveitada, CasaDecQtde_Ped) AS QtdeDescartada,
                                    ROUND(((QtdeCot_Servtemp - ISNULL(TabAux.QtdeSimu_SimcServ * PercPropItemPedido,0))), CasaDecQtde_Ped) AS QtdeNaoCotada, QtdeDescartadaReaproveitada,
                                    PercPropItemPedido, Desc_emp, descr_obr, Descr_ins, TabAux.NumSimu_SimcServ, Condicao_Simc, QtdeFornPorItem, CasaDecQtde_Ped
                            FROM (
                                    SELECT iscs.Empresa_SimcServ, iscs.Obra_SimcServ, icst.NumPedido_Servtemp, Cotacao_simcServ, NumeroOC_Ocp AS NumOc_dproc, Serv_SimcServ, icst.Unid_Servtemp, Desc_emp, descr_obr, ics.QtdeSolicit_ItemServ, ics.QtdeCot_ItemServ,
                                            c.Descr_comp Descr_ins, iscs.NumSimu_SimcServ, 1 Condicao_Simc, DtPedido_ped, Tipo_ped, 
                                            icst.QtdeCot_ServTemp, CAST(ObsPedido_ped AS VARCHAR(8000)) AS ObsPedido_ped, ISNULL(CAST(Especificacao_ServTemp AS VARCHAR(8000)),'') AS Especificacao_ServTemp , 
                                            icst.Qtde_ServTemp / ISNULL((SELECT SUM(ItensCotServ_temp.Qtde_Servtemp)
											                            FROM ItensCotServ_temp
											                            WHERE Empresa_Servtemp = iscs.Empresa_SimcServ
											                            AND Obra_Servtemp = iscs.Obra_SimcServ
											                            AND Cotacao_Servtemp = iscs.Cotacao_SimcServ
											                            AND Serv_Servtemp = iscs.Serv_SimcServ
											                            AND ItensCotServ_temp.Excluido_Servtemp = 0),0) AS PercPropItemPedido,
                                            iscs.QtdeSimu_SimcServ,
                                            ISNULL((Select SUM(Qtde_ent) As Qtde_ent FROM Entrada WHERE Empresa_ent = iscs.Empresa_SimcServ And Obra_ent = iscs.Obra_SimcServ And NumCot_ent = iscs.Cotacao_SimcServ And Ins_ent = iscs.Serv_SimcServ),0) As QtdeEntrada,
											ISNULL((Select SUM(Qtde_Est) As Qtde_est FROM Festoque WHERE Empresa_est = iscs.Empresa_SimcServ And Obra_Est = iscs.Obra_SimcServ And NumCot_Est = iscs.Cotacao_SimcServ And Ins_Est = iscs.Serv_SimcServ And Status_Est = 1),0) As Qtde_est,
                                            ISNULL((SELECT SUM(ItensCotServTempReaproveitado.Qtde_Servtemp) AS QtdeDescartadaReaproveitada
						                            FROM ItensReaproveitamentoOC
						                            INNER Join ItensCotServ_temp AS ItensCotServTempReaproveitado
						                            ON  ItensCotServTempReaproveitado.Obra_Servtemp = ItensReaproveitamentoOC.Obra_iroc
						                            AND ItensCotServTempReaproveitado.Empresa_Servtemp = ItensReaproveitamentoOC.Empresa_iroc
						                            AND ItensCotServTempReaproveitado.Serv_ServTemp = ItensReaproveitamentoOC.CodInsumo_iroc
						                            AND ItensCotServTempReaproveitado.NumPedido_Servtemp = ItensReaproveitamentoOC.NumPedido_iroc
						                            AND ItensCotServTempReaproveitado.ItemPed_ServTemp = ItensReaproveitamentoOC.ItemPed_iroc
						                            WHERE ItensReaproveitamentoOC.Empresa_iroc = icst.Empresa_Servtemp
						                            AND ItensReaproveitamentoOC.Obra_iroc = icst.Obra_Servtemp
						                            AND ItensReaproveitamentoOC.ItemPed_iroc = icst.ItemPed_ServTemp
						                            AND ItensReaproveitamentoOC.CodInsumo_iroc = icst.Serv_Servtemp
						                            AND ItensReaproveitamentoOC.NumPedidoOrigem_iroc = icst.NumPedido_Servtemp), 0)  AS QtdeDescartadaReaproveitada,
                                            ISNULL((SELECT COUNT(QtdeSimulacaoItem) AS QtdeSimulacaoItem 
					                                FROM (SELECT COUNT(CodForn_SimServ) AS QtdeSimulacaoItem
						                                FROM ItensSimuladosServ AS iss
						                                WHERE iss.Empresa_SimServ = iscs.Empresa_SimcServ
						                                AND iss.Cotacao_SimServ = iscs.Cotacao_SimcServ
						                                GROUP BY Serv_SimServ, NumSimu_SimServ
						                                HAVING COUNT(iss.CodForn_SimServ) > 1) AS TabAux), 0) AS QtdeFornPorItem, CasaDecQtde_Ped
                                    FROM pedidos
                                    INNER JOIN ItensCotServ_temp AS icst
                                    ON icst.Empresa_ServTemp = pedidos.Empresa_ped
	                                AND icst.Obra_ServTemp = pedidos.Obra_ped
	                                AND icst.NumPedido_ServTemp = pedidos.cod_ped
	                                AND Tipo_ped IN (2, 11, 12, 13, 15, 16)
                                    INNER JOIN ItensSimuladosConfServ AS iscs
                                    ON  iscs.Empresa_SimcServ = icst.Empresa_Servtemp
                                    AND iscs.Obra_SimcServ = icst.Obra_Servtemp
                                    AND iscs.Cotacao_simcServ = icst.Cotacao_Servtemp
                                    AND iscs.Serv_SimcServ = icst.Serv_ServTemp
                                    AND icst.Excluido_Servtemp = 0
                                    INNER JOIN ItensCotacaoServ AS ics
                                    ON ics.Empresa_ItemServ = iscs.Empresa_SimcServ
                                    AND ics.NumCot_ItemServ = iscs.Cotacao_simcServ
                                    AND ics.Serv_ItemServ = iscs.Serv_SimcServ
                                    OUTER APPLY (SELECT TOP 1 OrdemCompra.NumeroOC_Ocp  
                                                   FROM OrdemCompra 
                                                  WHERE icst.Empresa_ServTemp = OrdemCompra.Empresa_Ocp 
                                                    AND icst.Obra_ServTemp = OrdemCompra.Obra_Ocp 
                                                    AND icst.Cotacao_ServTemp = OrdemCompra.NumCot_Ocp 
                                                    AND OrdemCompra.CodForn_Ocp = iscs.CodForn_SimcServ
                                                    AND OrdemCompra.Origem_Ocp <> 6
                                                    AND iscs.Aprovado_SimcServ = 2 
                                                   ORDER BY NumeroOC_Ocp DESC) As OrdemCompra
                                    LEFT JOIN entrada
								    ON entrada.Empresa_ent = iscs.Empresa_SimcServ
								    AND entrada.Obra_ent = iscs.Obra_SimcServ
								    AND entrada.NumCot_ent = iscs.Cotacao_SimcServ
								    AND entrada.Ins_ent = iscs.Serv_SimcServ
                                    LEFT JOIN Composicoes AS c ON c.Cod_comp = iscs.Serv_SimcServ
                                    LEFT JOIN empresas ON Codigo_emp = iscs.Empresa_SimcServ
                                    LEFT JOIN obras ON Empresa_obr = iscs.Empresa_SimcServ AND cod_obr = Obra_SimcServ 
                                    OUTER APPLY (Select SUM(Qtde_ent) As Qtde_ent FROM Entrada WHERE Empresa_ent = iscs.Empresa_SimcServ And Obra_ent = iscs.Obra_SimcServ And NumCot_ent = iscs.Cotacao_SimcServ And Ins_ent = iscs.Serv_SimcServ) Ent")
                ' Applies the same company/work or company/work/quotation restriction to the
                ' service branch, using the same doubled-quote string.
                If selecionadaCotacao = False Then
                    .AppendLine(" INNER JOIN (Select * FROM Fn_ListEmpObr('" & empresasObrasCotacaoSql & "',',')) AS EmpObra")
                    .AppendLine(" ON Empresa_SimcServ = EmpObra.Empresa And Obra_SimcServ = EmpObra.Obra")
                Else
                    .AppendLine(" INNER JOIN (SELECT * FROM Fn_ListEmpObrNum ('" & empresasObrasCotacaoSql & "', ',' )) AS EmpresaObraCotacao")
                    .AppendLine(" ON Empresa_SimcServ = Empresa AND Obra_SimcServ = Obra AND Cotacao_SimcServ = Numero")
                End If
                ' The LEFT JOIN paired with Empresa_ReqComp IS NULL drops service orders that any
                ' purchase requisition names as its NumPedFrete_ReqComp order.
                .AppendLine(" LEFT JOIN RequisicaoCompra AS rc 
                              ON rc.NumPedFrete_ReqComp = pedidos.cod_ped 
                              AND rc.Empresa_ReqComp = pedidos.Empresa_ped 
                              AND rc.Obra_ReqComp = pedidos.Obra_ped
                              WHERE ((ics.QtdeSolicit_ItemServ <> ics.QtdeCot_itemServ) Or (iscs.QtdeSimu_SimcServ <> ISNULL(Ent.Qtde_ent, 0) And ISNULL(NumeroOC_Ocp,0) <> 0))
                              AND rc.Empresa_ReqComp IS NULL) AS TabAux
                              GROUP BY Empresa_SimcServ, Obra_SimcServ, NumSimu_SimcServ, Condicao_Simc, NumPedido_Servtemp, TabAux.Cotacao_simcServ, TabAux.NumOc_dproc, Serv_SimcServ, Unid_Servtemp,
		                               QtdeCot_Servtemp, TabAux.QtdeSimu_SimcServ, Desc_emp, descr_obr, Descr_ins, DtPedido_ped, Tipo_ped, 
                                       PercPropItemPedido, QtdeEntrada, Qtde_est, CAST(ObsPedido_ped AS VARCHAR(8000)),CAST(Especificacao_ServTemp AS VARCHAR(8000)), QtdeDescartadaReaproveitada, QtdeFornPorItem, CasaDecQtde_Ped ")
                ' Wrapping the union in TabAuxAux lets the following filters use the computed
                ' aliases QtdeNaoCotada and QtdeDescartada.
                .AppendLine(") AS TabAuxAux")
                ' The 0.0001 margin keeps rounding residue from counting as an unquoted quantity.
                .AppendLine("WHERE (QtdeNaoCotada > 0.0001 OR QtdeDescartada > 0 )")
                ' Drops every row of a quotation in which some input simulation has more than one
                ' supplier.
                .AppendLine("AND QtdeFornPorItem < 1")
                ' The date filter is added only when both dates are given; if either is empty, no
                ' date restriction applies. The values are appended as raw SQL text, so they must
                ' already be in a form the database compares against DtPedido_ped.
                If dataInicio <> "" And dataFim <> "" Then
                    .AppendLine("AND DtPedido_ped >= " & dataInicio)
                    .AppendLine("AND DtPedido_ped <= " & dataFim)
                End If
                If carregarControleCotacao = False Then
                    .AppendLine("ORDER BY Empresa_Simc, Obra_Simc, NumPedido_temp, Cotacao_simc, CodIns_Simc")
                Else
                    ' Grouping only by the three selected columns yields one row per company, work
                    ' and quotation that has at least one pending item.
                    .AppendLine("GROUP BY Empresa_Simc, Obra_Simc, Cotacao_simc")
                    .AppendLine("ORDER BY Empresa_Simc, Obra_Simc, Cotacao_simc")
                End If
            End With
            ' The finished SQL text goes to loadDefaultView, and the repository object is returned
            ' with whatever that call loaded.
            itensSimulados.loadDefaultView(strSQL.ToString)
            Return itensSimulados

        Catch ex As Exception
            ' A bare Throw passes the exception on with its stack trace intact.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when any order item in the given company and quotation is the origin of a reuse
    ''' record. The record may be in ItensReaproveitamentoCompra or in ItensReaproveitamentoOC.
    ''' </summary>
    Public Function ConsultarPedidoOrigemReaproveitado(empresa As String, cotacao As Integer) As Boolean
        Try
            Dim reaproveitado As New Repositorio.ItensReaproveitamentoCompra
            Dim strSQL As New StringBuilder

            With strSQL
                .AppendLine("SELECT * FROM(")
                .AppendLine("SELECT Empresa_temp, Cotacao_temp, NumPedido_temp")
                .AppendLine("FROM itenscot_temp")
                .AppendLine("INNER Join ItensReaproveitamentoCompra")
                .AppendLine("ON   ItensReaproveitamentoCompra.ItemPed_irc = itenscot_temp.ItemPed_Temp")
                .AppendLine("AND ItensReaproveitamentoCompra.NumPedidoOrigem_irc = itenscot_temp.NumPedido_temp")
                .AppendLine("AND ItensReaproveitamentoCompra.CodInsumo_irc = itenscot_temp.Insumo_temp")
                .AppendLine("AND ItensReaproveitamentoCompra.Obra_irc = itenscot_temp.Obra_temp")
                .AppendLine("AND ItensReaproveitamentoCompra.Empresa_irc = itenscot_temp.Empresa_temp")
                ' UNION rather than UNION ALL removes items listed in both reuse tables, though
                ' only whether any row exists matters here.
                .AppendLine("UNION")
                .AppendLine("SELECT Empresa_temp, Cotacao_temp, NumPedido_temp")
                .AppendLine("FROM itenscot_temp")
                .AppendLine("INNER Join itensreaproveitamentoOC ")
                .AppendLine("ON  itensreaproveitamentoOC.CodInsumo_iroc = itenscot_temp.Insumo_temp")
                .AppendLine("AND itensreaproveitamentoOC.Empresa_iroc = itenscot_temp.Empresa_temp")
                .AppendLine("AND itensreaproveitamentoOC.Obra_iroc = itenscot_temp.Obra_temp")
                .AppendLine("AND itensreaproveitamentoOC.NumPedidoOrigem_iroc = itenscot_temp.NumPedido_temp")
                .AppendLine("AND itensreaproveitamentoOC.ItemPed_iroc = itenscot_temp.ItemPed_Temp) AS TabAux")
                ' The company and quotation filters go on the combined result, so both reuse
                ' sources are filtered the same way. empresa is appended without quotes, so it
                ' must already be valid SQL for Empresa_temp.
                .AppendLine("WHERE Empresa_temp = " & empresa)
                .AppendLine("AND Cotacao_temp = " & cotacao)
            End With

            reaproveitado.loadDefaultView(strSQL.ToString)
            ' BOF on the loaded view is taken as an empty result, meaning no reuse record exists
            ' for this quotation.
            If reaproveitado.DefaultView.BOF = True Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
