' Three private queries list records of one month that could be carried to a planned month:
' purchase-order items from ItemPedSI, and quotation transfers from TranspSi. Each query builds
' one SQL string with String.Format, loads it through a helper object's loadDefaultView and
' returns that object's DefaultView recordset, keeping no state between calls. All three take the
' target month from PlanTotal joined to PlanServ and skip months listed in VOLTA for the same
' company and work. Each row also carries the CompIns price of the source month and
' PlMes_pedsiDest, which shows whether a matching record already exists in the target month.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.MetodosGerais
Imports UAUADODB

Partial Public Class GerFechamentoMes

#Region "Métodos privados"

    ''' <summary>
    ''' Lists the purchase-order items of the closing month that can move to a given destination
    ''' month. It returns one row per item together with the planned-service data of that
    ''' destination month.
    ''' </summary>
    Private Function ConsultarItemPedSiTransferirAutomatico(codigoEmpresa As Integer, codigoObra As String, mesFechar As String, mesDestino As String) As Recordset
        ' Rows come from ItemPedSI for one company, one work and the closing month. The INNER JOIN
        ' to Insumos on InsVinc_pedsi drops any item whose linked input has no Insumos row for
        ' that company and work. The second CROSS APPLY joins the order item to ItensCot_temp or
        ' ItensCotServ_temp, the service table being matched on Serv_ServTemp against
        ' Insumo_pedsi. An item with no row in either table is dropped, and every matched row must
        ' have an estagio other than 5 or 6 and excluido equal to 0.
        Try
            ' The first CROSS APPLY looks only at the fixed destination month. It needs a
            ' PlanTotal and PlanServ row for the same item, service, product and contract in that
            ' month, and that month must not appear in VOLTA for the company and work. When no
            ' such row exists, the item is left out entirely instead of coming back with nulls.
            ' TOP 1 keeps at most one planned row per item.
            Dim itemPedSiTemp As New ItemPedSiTemp
            ' The two CompIns joins use different months. Alias ci matches the destination month,
            ' and its Ins_cins is returned, so it is null when the destination composition has no
            ' such input. The unaliased CompIns matches the closing month PlMes_pedsi and supplies
            ' preco_cins. ISNULL turns a missing price into 0, so callers can tell neither a
            ' missing source composition nor a zero price apart. Because both are LEFT JOINs, a
            ' missing composition never removes the item.
            Dim sql As New StringBuilder

            ' The placeholders are {0} destination month, {1} company, {2} work, {3} closing
            ' month, and the Format arguments must keep that order.
            sql.Append(String.Format("SELECT ItemPedSI.Empresa_pedsi   AS Empresa, 
                                        ItemPedSI.Obra_pedsi      AS Obra, 
                                        ItemPedSI.Item_pedsi      AS Item, 
                                        ItemPedSI.PlMes_pedsi       AS MesPL, 
                                        ItemPedSI.Servico_pedsi      AS Comp, 
                                        ItemPedSI.Produto_pedsi      AS Prod,
                                        ItemPedSI.Contrato_pedsi  AS Contrato, 
                                        ItemPedSI.InsVinc_pedsi  AS InsumoPL, 
                                        ItemPedSI.Insumo_pedsi    AS Insumo, 
                                        ItemPedSI.NumPedido_pedsi AS NumPed, 
                                        ItemPedSI.ItemPed_pedsi   AS ItemPed, 
                                        ItemPedSI.Qtde_pedsi      AS Qtde, 
                                        G1G2_ins,
                                        ServicoPL.*,
                                        ci.Ins_cins, 
                                        ISNULL(CompIns.preco_cins,0) AS preco_cins,
                                        Ipd.PlMes_pedsi AS PlMes_pedsiDest
                                    FROM ItemPedSI
                                INNER JOIN Insumos 
                                        ON ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins
                                    And ItemPedSI.Obra_pedsi = Insumos.Obra_ins
                                    AND ItemPedSI.InsVinc_pedsi  = Insumos.Cod_ins
                            CROSS APPLY(SELECT TOP 1 Mes_pls,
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
				                            AND Mes_pls NOT IN (SELECT Mes_vo
									                            FROM VOLTA
									                            WHERE Empresa_vo = Empresa_plt
										                            AND Obra_vo = Obra_plt
										                            AND Mes_vo = Mes_pls)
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
                                    ON CompIns.Empresa_cins = Empresa_pedsi
                                    AND CompIns.Obra_cins = Obra_pedsi
                                    AND CompIns.Ins_cins = InsVinc_pedsi
                                    AND CompIns.Mes_cins = PlMes_pedsi
                                    AND CompIns.Item_cins = Item_pedsi
                                    AND CompIns.Comp_cins = Servico_pedsi
                                    AND CompIns.Prod_cins = Produto_pedsi
                                    AND CompIns.Contrato_cins = Contrato_pedsi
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
                       CROSS APPLY(
		                    SELECT Estagio_temp AS estagio, Excluido_temp AS excluido FROM ItensCot_temp
		                    WHERE Empresa_temp = ItemPedSI.Empresa_pedsi AND Obra_temp = ItemPedSI.Obra_pedsi AND NumPedido_temp = ItemPedSI.NumPedido_pedsi 
			                    AND  Insumo_temp = ItemPedSI.Insumo_pedsi AND ItemPed_Temp = ItemPedSI.ItemPed_pedsi
		                    UNION ALL
		                    SELECT Estagio_ServTemp AS estagio, Excluido_Servtemp AS excluido FROM ItensCotServ_temp 
		                    WHERE Empresa_ServTemp = ItemPedSI.Empresa_pedsi AND Obra_ServTemp = ItemPedSI.Obra_pedsi AND NumPedido_ServTemp = ItemPedSI.NumPedido_pedsi 
			                    AND Serv_ServTemp = ItemPedSI.Insumo_pedsi AND ItemPed_ServTemp = ItemPedSI.ItemPed_pedsi
	                     ) AS ItemPed
                    WHERE ItemPedSI.Empresa_pedsi = {1}
                    AND ItemPedSI.Obra_pedsi = '{2}'
                    AND ItemPedSI.PlMes_pedsi = {3}
                    AND ItemPed.estagio NOT IN (5,6) AND ItemPed.excluido = 0", FormatarDataBD(CDate(mesDestino), False), codigoEmpresa, Replace(codigoObra, "'", "''"), FormatarDataBD(CDate(mesFechar), False)))

            ' itemPedSiTemp only runs the query, and the caller receives its DefaultView
            ' recordset.
            itemPedSiTemp.loadDefaultView(sql.ToString)
            ' Alias Ipd is the same order item (order number, order item, input, linked input,
            ' item, service, product and contract) already present in the destination month.
            ' PlMes_pedsiDest is therefore null when the item has not yet been carried there and
            ' equals the destination month when it has. If nothing matches the filters, the
            ' recordset comes back with no rows and no error is raised.
            Return itemPedSiTemp.DefaultView
        Catch ex As Exception
            ' Throw with no argument rethrows with the original stack trace, so errors reach the
            ' caller unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta as transferências que podem ser transferidas
    ''' </summary>
    Private Function ConsultarTranspSiTransferir(empresa As Integer, obra As String, mesPl As String) As Recordset
        ' Lists the quotation transfers of month mesPl and, for each one, the next planned month
        ' it would move to.
        Dim sql As New StringBuilder
        ' Only transfers whose quotation in Cotacao has Status_cot 0 or 1 are returned, because of
        ' the INNER JOIN. The constant columns NumPed and ItemPed set to 0 and G1G2_ins set to 2,
        ' with Valor_TransSi aliased as Qtde, give these rows the same column names as the
        ' purchase-order query. Numcot, CondPag, CodForn and CapIns are added on top of that
        ' shape. A caller can read both recordsets with one set of field names.
        Dim transpSi As New TranspSi

        ' Placeholders here are {0} company, {1} work, {2} month, an order different from the
        ' automatic variant.
        Try
            'Alteração 09/07/2014 inserida a coluna ts.CapIns_TransSi no select.
            sql.Append(String.Format("SELECT ts.Empresa_TransSi      AS Empresa,
                                ts.Obra_TransSi         AS Obra,
                                ts.Item_TransSi         AS Item,
                                ts.Mes_TransSi          AS MesPL,
                                ts.Serv_TransSi         AS Comp,
                                ts.Prod_TransSi         AS Prod,
                                ts.Contrato_TransSi     AS Contrato,
                                ts.InsPL_TransSi        AS InsumoPL,
                                ts.CodIns_TransSi       AS Insumo,
                                0                    AS NumPed,
                                0                    AS ItemPed,
                                ts.Valor_TransSi        AS Qtde,
                                ts.Numcot_TransSi,
                                ts.CondPag_TransSi,
                                ts.CodForn_TransSi,
                                ts.CapIns_TransSi,
                                2                    AS G1G2_ins,
                                ServicoPL.*,
                                comp.Ins_cins, 
                                ISNULL(ci.preco_cins,0) AS preco_cins,
                                tsi.Mes_TransSi AS PlMes_pedsiDest
                           FROM TranspSi ts
                     INNER JOIN Cotacao c
                             ON c.Empresa_cot = ts.Empresa_TransSi
                            AND c.Num_cot = ts.Numcot_TransSi
                            AND c.Status_cot IN (0, 1)
                    CROSS APPLY(SELECT TOP 1 Mes_pls,
				                       Qdade_pls,
				                       ProdEq_plt
		                        FROM   PlanTotal
				            INNER JOIN PlanServ
				                   ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls
					               AND PlanTotal.Obra_plt = PlanServ.Obra_pls
					               AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
					               AND PlanTotal.Prod_plt = PlanServ.Prod_pls
					               AND PlanTotal.Item_plt = PlanServ.Item_pls
					               AND PlanTotal.Serv_plt = PlanServ.Serv_pls
		                         WHERE Empresa_plt = Empresa_TransSi
				                   AND Obra_plt = Obra_TransSi
				                   AND Item_plt = Item_TransSi
				                   AND Serv_plt = Serv_TransSi
				                   AND Prod_plt = Prod_TransSi
				                   AND Contrato_plt = Contrato_TransSi
				                   AND Mes_pls > Mes_TransSi
                                   AND Qdade_pls > 0
				                   AND Mes_pls NOT IN (SELECT Mes_vo
									                     FROM VOLTA
									                    WHERE Empresa_vo = Empresa_plt
											              AND Obra_vo = Obra_plt
											              AND Mes_vo = Mes_pls)
		                    ORDER BY
				                    Mes_pls) AS ServicoPL
                    LEFT JOIN CompIns AS comp
                                 ON comp.Empresa_cins = Empresa_TransSi
                                   AND comp.Obra_cins =  Obra_TransSi
                                   AND comp.Ins_cins = InsPL_TransSi
                                   AND comp.Mes_cins = Mes_pls
                                   AND comp.Item_cins = Item_TransSi
                                   AND comp.Comp_cins = Serv_TransSi
                                   AND comp.Prod_cins = Prod_TransSi
                                   AND comp.Contrato_cins = Contrato_TransSi
                    LEFT JOIN CompIns AS ci
                                 ON ci.Empresa_cins = Empresa_TransSi
                                   AND ci.Obra_cins =  Obra_TransSi
                                   AND ci.Ins_cins = InsPL_TransSi
                                   AND ci.Mes_cins = Mes_TransSi
                                   AND ci.Item_cins = Item_TransSi
                                   AND ci.Comp_cins = Serv_TransSi
                                   AND ci.Prod_cins = Prod_TransSi
                                   AND ci.Contrato_cins = Contrato_TransSi
                    LEFT JOIN TranspSi AS tsi
                                 ON tsi.Empresa_TransSi = ts.Empresa_TransSi
                                   AND tsi.Numcot_TransSi = ts.Numcot_TransSi
                                   AND tsi.CodIns_TransSi = ts.CodIns_TransSi
                                   AND tsi.CondPag_TransSi = ts.CondPag_TransSi
                                   AND tsi.CodForn_TransSi = ts.CodForn_TransSi
                                   AND tsi.CapIns_TransSi = ts.CapIns_TransSi
                                   AND tsi.Obra_TransSi = ts.Obra_TransSi
                                   AND tsi.Item_TransSi = ts.Item_TransSi
                                   AND tsi.Serv_TransSi = ts.Serv_TransSi
                                   AND tsi.Prod_TransSi = ts.Prod_TransSi
                                   AND tsi.Contrato_TransSi = ts.Contrato_TransSi
                                   AND tsi.InsPl_TransSi = ts.InsPl_TransSi
                                   AND tsi.Mes_TransSi = Mes_pls
                          WHERE ts.Empresa_TransSi = {0}
                            AND ts.Obra_TransSi = '{1}'
                            AND ts.Mes_TransSi = {2}", empresa, Replace(obra, "'", "''"), FormatarDataBD(CDate(mesPl), False)))

            ' transpSi only runs the query, and the caller receives its DefaultView recordset.
            transpSi.loadDefaultView(sql.ToString)

            ' The target month is the earliest planned month after Mes_TransSi whose Qdade_pls is
            ' above 0 and that is not in VOLTA. TOP 1 with ORDER BY Mes_pls picks it. For a
            ' transfer in month M where M+1 is listed in VOLTA, M+2 has quantity 0 and M+3 has
            ' quantity 5, the row comes back with Mes_pls equal to M+3. A transfer with no
            ' qualifying later month is omitted, because CROSS APPLY removes rows whose subquery
            ' is empty.
            Return transpSi.DefaultView
        Catch ex As Exception
            ' Errors reach the caller from here, including a mesPl that CDate cannot convert,
            ' which fails before any SQL is sent. Because sql and transpSi are declared before the
            ' Try, nothing else is done with them on failure.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as ConsultarTranspSiTransferir, except the destination is the fixed month mesDestino
    ''' instead of the next month with quantity.
    ''' </summary>
    Private Function ConsultarTranspSiTransferirAutomatico(codigoEmpresa As Integer, codigoObra As String, mesFechar As String, mesDestino As String) As Recordset
        ' The query matches the next-month query except in the ServicoPL subquery. Here Mes_pls
        ' must equal the destination month, and no Qdade_pls > 0 test is made, so a destination
        ' month planned with zero quantity still qualifies. A transfer is left out when the
        ' destination month has no PlanTotal and PlanServ row for its item, service, product and
        ' contract, or when that month is in VOLTA.
        Try
            ' Compared with the purchase-order query, the alias roles are swapped: here comp is
            ' the destination month, which supplies Ins_cins, and ci is the source month
            ' Mes_TransSi, which supplies preco_cins. The meaning of each output column stays the
            ' same, however. Ins_cins always comes from the destination composition and preco_cins
            ' always from the source one, defaulting to 0.
            Dim sql As New StringBuilder
            ' Placeholders are {0} destination month, {1} company, {2} work, {3} closing month.
            Dim transpSi As New TranspSi

            'Alteração 09/07/2014 inserida a coluna ts.CapIns_TransSi no select.
            sql.Append(String.Format("SELECT ts.Empresa_TransSi      AS Empresa,
                                ts.Obra_TransSi         AS Obra,
                                ts.Item_TransSi         AS Item,
                                ts.Mes_TransSi          AS MesPL,
                                ts.Serv_TransSi         AS Comp,
                                ts.Prod_TransSi         AS Prod,
                                ts.Contrato_TransSi     AS Contrato,
                                ts.InsPL_TransSi        AS InsumoPL,
                                ts.CodIns_TransSi       AS Insumo,
                                0                    AS NumPed,
                                0                    AS ItemPed,
                                ts.Valor_TransSi        AS Qtde,
                                ts.Numcot_TransSi,
                                ts.CondPag_TransSi,
                                ts.CodForn_TransSi,
                                ts.CapIns_TransSi,
                                2                    AS G1G2_ins,
                                ServicoPL.*,
                                comp.Ins_cins, 
                                ISNULL(ci.preco_cins,0) AS preco_cins,
                                tsi.Mes_TransSi AS PlMes_pedsiDest
                           FROM TranspSi ts
                     INNER JOIN Cotacao c
                             ON c.Empresa_cot = ts.Empresa_TransSi
                            AND c.Num_cot = ts.Numcot_TransSi
                            AND c.Status_cot IN (0, 1)
                    CROSS APPLY(SELECT TOP 1 Mes_pls,
				                       Qdade_pls,
				                       ProdEq_plt
		                        FROM   PlanTotal
				            INNER JOIN PlanServ
				                   ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls
					               AND PlanTotal.Obra_plt = PlanServ.Obra_pls
					               AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
					               AND PlanTotal.Prod_plt = PlanServ.Prod_pls
					               AND PlanTotal.Item_plt = PlanServ.Item_pls
					               AND PlanTotal.Serv_plt = PlanServ.Serv_pls
		                         WHERE Empresa_plt = Empresa_TransSi
				                   AND Obra_plt = Obra_TransSi
				                   AND Item_plt = Item_TransSi
				                   AND Serv_plt = Serv_TransSi
				                   AND Prod_plt = Prod_TransSi
				                   AND Contrato_plt = Contrato_TransSi
				                   AND Mes_pls = {0}
				                   AND Mes_pls NOT IN (SELECT Mes_vo
									                     FROM VOLTA
									                    WHERE Empresa_vo = Empresa_plt
											              AND Obra_vo = Obra_plt
											              AND Mes_vo = Mes_pls)
		                    ORDER BY
				                    Mes_pls) AS ServicoPL
                    LEFT JOIN CompIns AS comp
                                 ON comp.Empresa_cins = Empresa_TransSi
                                   AND comp.Obra_cins =  Obra_TransSi
                                   AND comp.Ins_cins = InsPL_TransSi
                                   AND comp.Mes_cins = Mes_pls
                                   AND comp.Item_cins = Item_TransSi
                                   AND comp.Comp_cins = Serv_TransSi
                                   AND comp.Prod_cins = Prod_TransSi
                                   AND comp.Contrato_cins = Contrato_TransSi
                    LEFT JOIN CompIns AS ci
                                 ON ci.Empresa_cins = Empresa_TransSi
                                   AND ci.Obra_cins =  Obra_TransSi
                                   AND ci.Ins_cins = InsPL_TransSi
                                   AND ci.Mes_cins = Mes_TransSi
                                   AND ci.Item_cins = Item_TransSi
                                   AND ci.Comp_cins = Serv_TransSi
                                   AND ci.Prod_cins = Prod_TransSi
                                   AND ci.Contrato_cins = Contrato_TransSi
                    LEFT JOIN TranspSi AS tsi
                                 ON tsi.Empresa_TransSi = ts.Empresa_TransSi
                                   AND tsi.Numcot_TransSi = ts.Numcot_TransSi
                                   AND tsi.CodIns_TransSi = ts.CodIns_TransSi
                                   AND tsi.CondPag_TransSi = ts.CondPag_TransSi
                                   AND tsi.CodForn_TransSi = ts.CodForn_TransSi
                                   AND tsi.CapIns_TransSi = ts.CapIns_TransSi
                                   AND tsi.Obra_TransSi = ts.Obra_TransSi
                                   AND tsi.Item_TransSi = ts.Item_TransSi
                                   AND tsi.Serv_TransSi = ts.Serv_TransSi
                                   AND tsi.Prod_TransSi = ts.Prod_TransSi
                                   AND tsi.Contrato_TransSi = ts.Contrato_TransSi
                                   AND tsi.InsPl_TransSi = ts.InsPl_TransSi
                                   AND tsi.Mes_TransSi = Mes_pls
                          WHERE ts.Empresa_TransSi = {1}
                            AND ts.Obra_TransSi = '{2}'
                            AND ts.Mes_TransSi = {3}", FormatarDataBD(CDate(mesDestino), False), codigoEmpresa, Replace(codigoObra, "'", "''"), FormatarDataBD(CDate(mesFechar), False)))

            ' Alias tsi finds a TranspSi row with the same company, work, quotation, input,
            ' payment condition, supplier, CapIns, item, service, product, contract and InsPl in
            ' the destination month. Its Mes_TransSi fills PlMes_pedsiDest, which is null when the
            ' transfer does not yet exist in that month.
            transpSi.loadDefaultView(sql.ToString)

            ' The returned rows have the same column names as those of
            ' ConsultarTranspSiTransferir, so either recordset can be read the same way. If no
            ' transfer passes the filters, the recordset is empty.
            Return transpSi.DefaultView
        Catch ex As Exception
            ' Rethrows with the original stack trace and leaves handling to the caller.
            Throw
        End Try
    End Function

#End Region

End Class
