' Builds SQL Server query text for GeracaoComposicaoReal but never runs it; each method returns a
' string and keeps no state. RetornarSQLProcessos is the core: it unions per-process values from
' Dados_Proc/Parc_Proc with those from ContasPagas for one company and obra. The three
' RetornarConsulta methods embed that text as the derived table {0} and join it to VwDesembolso or
' ItemProcSI. They differ in scope: one planning month of an obra, or one CompInsInfo's product
' and contract, narrowed by an optional item prefix, composition and insumo.
' RetornarSQLProcessosInsumosPLInativos is a variant of the core query that also carries each
' process's PLMes_itsi and drops months found in Volta.
Imports UAU.Helpers.Extensions
Imports Talledex.UAU.Calculos
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces.Injectors
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces.Contratos
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces.Reajuste
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces.Validacoes
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Componentes
Imports Talledex.UAU.Helpers

Partial Public Class GeracaoComposicaoReal

    ''' <summary>
    ''' Returns one row per VwDesembolso grouping key, with TotalLiq_des summed as VlPagar, for
    ''' processes of the insumo's company and obra that have Tipo_ins = 1. The inner SELECT DISTINCT
    ''' on empresa/obra/number collapses the Tipo 0 and Tipo 1 rows that RetornarSQLProcessos can
    ''' give for one process. Without it, a process found in both Parc_Proc and ContasPagas would
    ''' join VwDesembolso twice and double VlPagar. Both OUTER APPLYs keep desembolso rows that have
    ''' no ItemProcSI price or PlanTotal row; Preco_itsi or ProdEq_plt is then NULL. The TOP 1 over
    ''' DISTINCT prices gives at most one price per desembolso row.
    ''' </summary>
    Private Function RetornarConsultaAprovacoesRealizadasFolhaInativa(insumo As CompInsInfo) As String
        Try
            Dim consulta = String.Empty
            ' Placeholders: {0} is the process subquery, {1}, {3} and {4} are the company, product
            ' and contract numbers inserted unquoted, and {2} is the obra inside quotes. A Nothing
            ' obra becomes an empty string, and each single quote is doubled so it stays inside
            ' the literal, e.g. A'B becomes A''B. The WHERE clause is left open so the optional
            ' filters below can be appended with AND.
            consulta = String.Format("SELECT Empresa_des, Obra_des, ProdutoPl_des, ContratoPl_des, CompPl_des, InsumoPl_des, ItemPl_des, PlMes_Des, TipoProc_des, NumProc_des, TipoIns_des, 
                               Encargo_Ins, CAST(SUM(TotalLiq_des) AS NUMERIC(38, 14)) as VlPagar, CAST(ips.Preco_itsi AS NUMERIC(38, 14)) AS Preco_itsi, pt.ProdEq_plt, Insumos.G1G2_ins
                        FROM (SELECT DISTINCT empresa_proc, obra_proc, num_proc FROM({0}) AS tab) AS TAB
                        INNER JOIN VwDesembolso 
                            ON empresa_proc = Empresa_des 
                            AND obra_proc = Obra_des 
                            AND num_proc = NumProc_des 
                        INNER JOIN Insumos 
                            ON Empresa_des = Empresa_ins 
                            AND Obra_des = Obra_ins 
                            AND InsumoPl_des = Cod_ins 
                        OUTER APPLY (SELECT TOP 1 Preco_itsi FROM(SELECT DISTINCT Preco_itsi
			                                                        FROM ItemProcSI
			                                                       WHERE Empresa_itsi = VwDesembolso.Empresa_Des
			                                                         AND Obra_itsi = VwDesembolso.Obra_Des
			                                                         AND Prod_itsi = VwDesembolso.ProdutoPl_Des
			                                                         AND Contrato_itsi = VwDesembolso.ContratoPl_Des
			                                                         AND Item_itsi = VwDesembolso.ItemPl_Des
			                                                         AND Comp_itsi = VwDesembolso.CompPl_Des
			                                                         AND InsumoPL_itsi = VwDesembolso.InsumoPl_Des
			                                                         AND PLMes_itsi =  VwDesembolso.PlMes_Des
			                                                         AND NumProc_itsi = VwDesembolso.numproc_Des
                                                                     AND InsumoProc_itsi = VwDesembolso.ItemProc_Des) AS ItemPSi ) AS ips
                        OUTER APPLY (SELECT ProdEq_plt 
			                         FROM PlanTotal 
			                         WHERE Empresa_plt = VwDesembolso.Empresa_Des
			                         AND Obra_plt = VwDesembolso.Obra_Des
			                         AND Prod_plt = VwDesembolso.ProdutoPl_Des
			                         AND Contrato_plt = VwDesembolso.ContratoPl_Des
			                         AND Serv_plt = VwDesembolso.CompPl_Des
			                         AND Item_plt = VwDesembolso.ItemPl_Des) pt
                        WHERE Tipo_ins = 1 
                            AND Empresa_des =  {1}
                            AND Obra_des = '{2}'
                            AND ProdutoPl_Des = {3}
                            AND ContratoPl_Des = {4}",
                                           RetornarSQLProcessos(insumo.Empresa_cins, insumo.Obra_cins),
                                           insumo.Empresa_cins,
                                           If(insumo.Obra_cins, "").Replace("'", "''"),
                                           insumo.Prod_cins,
                                           insumo.Contrato_cins)

            ' Each optional filter is added only when its CompInsInfo field is neither Nothing nor
            ' empty. The filters must be appended before the GROUP BY added next, or the SQL would
            ' be out of order. The item filter is a prefix match: an Item_cins of 01.02 also
            ' selects 01.02.003. Composition and insumo must match exactly.
            If Not IsNothing(insumo.Item_cins) AndAlso insumo.Item_cins <> "" Then consulta += String.Format(" AND ItemPl_Des LIKE '{0}%'", insumo.Item_cins.Replace("'", "''"))
            If Not IsNothing(insumo.Comp_cins) AndAlso insumo.Comp_cins <> "" Then consulta += String.Format(" AND CompPl_Des = '{0}'", insumo.Comp_cins.Replace("'", "''"))
            If Not IsNothing(insumo.Ins_cins) AndAlso insumo.Ins_cins <> "" Then consulta += String.Format(" AND InsumoPl_Des = '{0}'", insumo.Ins_cins.Replace("'", "''"))
            ' ips.Preco_itsi, pt.ProdEq_plt and G1G2_ins are in the GROUP BY so they can be
            ' selected beside the SUM. Desembolso rows that differ only in price are therefore
            ' summed separately. The ORDER BY keeps all rows of one insumo together, sorted by
            ' product, contract, composition and item.
            consulta += " GROUP BY Empresa_des, Obra_des, ProdutoPl_des, ContratoPl_des, CompPl_des, InsumoPl_des, ItemPl_des, PlMes_Des, TipoProc_des, 
                                 NumProc_des, TipoIns_des, Encargo_Ins, ips.Preco_itsi, pt.ProdEq_plt, Insumos.G1G2_ins
                         ORDER BY InsumoPl_des, ProdutoPl_des, ContratoPl_des, CompPl_des, ItemPl_des "


            Return consulta
        Catch ex As Exception
            ' Rethrows the caught exception unchanged, keeping its original stack trace, so
            ' callers get the same exception they would get without the Try.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Aggregates the ItemProcSI lines of one planning month (PLMes_itsi) across all products of an
    ''' obra, one row per planning key and process, for processes returned by RetornarSQLProcessos.
    ''' VlPagar is the sum of Porc_itsi times the process's ValLiq. For example, a Porc_itsi of 0.25
    ''' against a ValLiq of 1000 gives 250. Desconto applies the same share to DescVinc: 0.25 of 40
    ''' is 10. The INNER JOIN to PlanTotal drops ItemProcSI lines that have no matching PlanTotal
    ''' row. Lines with Tipo_ins = 1 and Encargo_Ins = 0 are excluded here; the desembolso-based
    ''' query covers Tipo_ins = 1 instead.
    ''' </summary>
    Private Function RetornarConsultaAprovacoesRealizadas(empresa As Short, obra As String, mes As Date) As String
        Try
            Dim consulta As String
            ' {1} is the month formatted month first, then day, then four-digit year, and compared
            ' as a literal with PLMes_itsi. {2} is the obra with quotes doubled, and {3} is the
            ' company unquoted. NaoExisteDescontoVinculado is -1 only for tipodoc_proc 16 with no
            ' ProcVinc rows. JaEntregue is -1 for any type outside 10 and 11, and for 10 or 11
            ' when no qualifying FEstoque row exists. The WHERE tests Adiantamento_procpar = 0, so
            ' FEstoque rows without a DadosProcParam match are not counted. DescVinc is NULL when
            ' no AcrescDesc_Proc row matches; SUM then skips it and ISNULL returns 0.
            consulta = String.Format("SELECT  Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, Item_itsi,
                            ISNULL(SUM(Qtde_itsi), 0)  AS QtdeSiAprovada,
                            ISNULL(SUM(CAST(Porc_itsi AS NUMERIC(30, 27)) * CAST(ValLiq AS NUMERIC(38, 27))), 0) AS VlPagar,
                            tipodoc_proc AS Tipo, num_proc AS NumProc, Tipo_ins, Encargo_ins, G1G2_ins,
                            ISNULL(SUM(Porc_itsi * DescVinc), 0) AS Desconto, ISNULL(ProcessosVinculados, '') ProcessosVinculados, NaoExisteDescontoVinculado, ISNULL(VTotal, 0) VTotal, ISNULL(STotal, 0) STotal, JaEntregue, ProdEq_plt
                    FROM   (
                                SELECT Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, Item_itsi, Qtde_itsi, Porc_itsi, ValLiq, TipoDoc_Proc, Num_Proc, Tipo_ins, Encargo_ins, Insumos.G1G2_ins, pt.ProdEq_plt,
                                       CASE WHEN tipodoc_proc = 16 AND ProcVinc.ProcessosVinculados IS NULL THEN -1 ELSE 0 END NaoExisteDescontoVinculado,
                                       CASE WHEN (tipodoc_proc IN (10, 11) AND FEstoque.Qtde = 0) OR (NOT tipodoc_proc IN (10, 11)) THEN -1 ELSE 0 END JaEntregue,
                                        ( SELECT SUM(Valor_acd) AS DescVinc
                                            FROM   AcrescDesc_Proc
                                            WHERE  Empresa_acd = Empresa_proc
                                                    AND Obra_acd = Obra_proc
                                                    AND NumProc_acd = Num_proc
                                                    AND Tipo_acd = 1
                                                    AND Modo_acd = 1
                                        ) AS DescVinc, 
                                        (SELECT STUFF(', ' + CAST(num_proc AS VARCHAR(10)) + ISNULL(ProcVinc.ProcessosVinculados, ''), 1, 1, '')) AS ProcessosVinculados, Itens.VTotal, Itens.STotal
                                FROM   ({0}) tab
                                        INNER JOIN ItemProcSI
                                        ON  empresa_proc = ItemProcSI.Empresa_itsi
                                        AND obra_proc = ItemProcSI.Obra_itsi
                                        AND num_proc = ItemProcSI.NumProc_itsi
                                        INNER JOIN Insumos
                                        ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                        AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                        AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                        INNER JOIN PlanTotal AS pt 
                                        ON pt.Empresa_plt = ItemProcSI.Empresa_itsi
                                        AND pt.Obra_plt = ItemProcSI.Obra_itsi 
                                        AND pt.Prod_plt = ItemProcSI.Prod_itsi
                                        AND pt.Contrato_plt = ItemProcSI.Contrato_itsi
                                        AND pt.Item_plt = ItemProcSI.Item_itsi
                                        AND pt.Serv_plt = ItemProcSI.Comp_itsi
                                        OUTER APPLY (SELECT (SELECT ', ' + CAST(NumProcVinc_PrVinc AS VARCHAR(10)) AS 'text()' 
						                            FROM ProcVinc 
						                            WHERE NumProc_PrVinc = Num_proc
						                            AND Obra_PrVinc = Obra_proc
						                            AND Empresa_PrVinc = Empresa_proc
						                            GROUP BY NumProcVinc_PrVinc
						                            FOR XML PATH('')) ProcessosVinculados) ProcVinc
                                        OUTER APPLY (SELECT ISNULL(SUM(Total_Item), 0) VTotal,
															ISNULL(SUM(SubTotal_item), 0) AS STotal			  
													 FROM Itens_Proc 
													 WHERE ObraProc_Item = Obra_proc
													 AND Empresa_Item = Empresa_proc
													 AND NumProc_Item  = Num_proc) Itens
                                        OUTER APPLY(SELECT COUNT(NumProc_est) Qtde
													FROM FEstoque
													LEFT JOIN DadosProcParam 
													ON Empresa_procpar = Empresa_est 
													AND Obra_procpar = Obra_est 
													AND NumProc_procpar = NumProc_est
													WHERE Obra_est = ItemProcSI.Obra_itsi
													AND Status_est = 1 
													AND Adiantamento_procpar = 0
													AND NumProc_est =  ItemProcSI.NumProc_itsi
													AND Empresa_est =  ItemProcSI.Empresa_itsi) FEstoque
                                WHERE  ItemProcSI.PLMes_itsi = '{1}'
                                        AND ItemProcSI.Obra_itsi = '{2}'
                                        AND empresa_proc = {3}
                                        AND NOT (Tipo_ins = 1 AND Encargo_Ins = 0)
                            ) AS Tab
                    GROUP BY Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, Item_itsi, tipodoc_proc, num_proc, Tipo_ins, 
                             Encargo_ins, G1G2_ins, ProcessosVinculados, NaoExisteDescontoVinculado, VTotal, STotal, JaEntregue, ProdEq_plt
                    ORDER BY InsumoPL_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, Item_itsi, TipoDoc_Proc, num_proc, Tipo_ins, Encargo_ins",
                                       RetornarSQLProcessos(empresa, obra),
                                       mes.ToString("MM/dd/yyyy"),
                                       If(obra, "").Replace("'", "''"), empresa)

            ' ProcessosVinculados is built by STUFF removing the first character of ', ' +
            ' num_proc + the FOR XML list. For process 15 linked to 20 and 21, the result is ' 15,
            ' 20, 21', keeping a leading space. For a process with no links, FOR XML yields NULL,
            ' so the result is ' 15'. VTotal and STotal are the Itens_Proc sums for the process,
            ' or 0 when it has none.
            Return consulta
        Catch ex As Exception
            ' Rethrows the caught exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same joins, flags and sums as RetornarConsultaAprovacoesRealizadas, but has no
    ''' month filter. The rows are limited to the company, obra, product and contract of one
    ''' CompInsInfo. PLMes_itsi is selected and grouped on, so each planning month yields its own
    ''' row for the same key and process.
    ''' </summary>
    Private Function RetornarConsultaAprovacoesRealizadasIinsumosInativos(insumo As CompInsInfo) As String
        Try
            Dim consulta = String.Empty
            ' This text ends inside the inner derived table with its WHERE still open. The
            ' optional filters and the closing ') AS Tab' must be appended after it. {1}, {3} and
            ' {4} go in unquoted, and {2} is the obra with quotes doubled.
            consulta = String.Format("SELECT  Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, Item_itsi, PLMes_itsi,
                            ISNULL(SUM(Qtde_itsi), 0)  AS QtdeSiAprovada,
                            ISNULL(SUM(CAST(Porc_itsi AS NUMERIC(30, 27)) * CAST(ValLiq AS NUMERIC(38, 27))), 0) AS VlPagar,
                            tipodoc_proc AS Tipo, num_proc AS NumProc, Tipo_ins, Encargo_ins, G1G2_ins,
                            ISNULL(SUM(Porc_itsi * DescVinc), 0) AS Desconto, ISNULL(ProcessosVinculados, '') ProcessosVinculados, NaoExisteDescontoVinculado, ISNULL(VTotal, 0) VTotal, ISNULL(STotal, 0) STotal, JaEntregue, ProdEq_plt
                    FROM   (
                                SELECT Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, Item_itsi, PLMes_itsi, Qtde_itsi, Porc_itsi, ValLiq, TipoDoc_Proc, Num_Proc, Tipo_ins, Encargo_ins, Insumos.G1G2_ins, pt.ProdEq_plt,
                                       CASE WHEN tipodoc_proc = 16 AND ProcVinc.ProcessosVinculados IS NULL THEN -1 ELSE 0 END NaoExisteDescontoVinculado,
                                       CASE WHEN (tipodoc_proc IN (10, 11) AND FEstoque.Qtde = 0) OR (NOT tipodoc_proc IN (10, 11)) THEN -1 ELSE 0 END JaEntregue,
                                        ( SELECT SUM(Valor_acd) AS DescVinc
                                            FROM   AcrescDesc_Proc
                                            WHERE  Empresa_acd = Empresa_proc
                                                    AND Obra_acd = Obra_proc
                                                    AND NumProc_acd = Num_proc
                                                    AND Tipo_acd = 1
                                                    AND Modo_acd = 1
                                        ) AS DescVinc, 
                                        (SELECT STUFF(', ' + CAST(num_proc AS VARCHAR(10)) + ISNULL(ProcVinc.ProcessosVinculados, ''), 1, 1, '')) AS ProcessosVinculados, Itens.VTotal, Itens.STotal
                                FROM   ({0}) tab
                                        INNER JOIN ItemProcSI
                                        ON  empresa_proc = ItemProcSI.Empresa_itsi
                                        AND obra_proc = ItemProcSI.Obra_itsi
                                        AND num_proc = ItemProcSI.NumProc_itsi
                                        INNER JOIN Insumos
                                        ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi
                                        AND Insumos.Obra_ins = ItemProcSI.Obra_itsi
                                        AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                        INNER JOIN PlanTotal AS pt 
                                        ON pt.Empresa_plt = ItemProcSI.Empresa_itsi
                                        AND pt.Obra_plt = ItemProcSI.Obra_itsi 
                                        AND pt.Prod_plt = ItemProcSI.Prod_itsi
                                        AND pt.Contrato_plt = ItemProcSI.Contrato_itsi
                                        AND pt.Item_plt = ItemProcSI.Item_itsi
                                        AND pt.Serv_plt = ItemProcSI.Comp_itsi
                                        OUTER APPLY (SELECT (SELECT ', ' + CAST(NumProcVinc_PrVinc AS VARCHAR(10)) AS 'text()' 
						                            FROM ProcVinc 
						                            WHERE NumProc_PrVinc = Num_proc
						                            AND Obra_PrVinc = Obra_proc
						                            AND Empresa_PrVinc = Empresa_proc
						                            GROUP BY NumProcVinc_PrVinc
						                            FOR XML PATH('')) ProcessosVinculados) ProcVinc
                                        OUTER APPLY (SELECT ISNULL(SUM(Total_Item), 0) VTotal,
															ISNULL(SUM(SubTotal_item), 0) AS STotal			  
													 FROM Itens_Proc 
													 WHERE ObraProc_Item = Obra_proc
													 AND Empresa_Item = Empresa_proc
													 AND NumProc_Item  = Num_proc) Itens
                                        OUTER APPLY(SELECT COUNT(NumProc_est) Qtde
													FROM FEstoque
													LEFT JOIN DadosProcParam 
													ON Empresa_procpar = Empresa_est 
													AND Obra_procpar = Obra_est 
													AND NumProc_procpar = NumProc_est
													WHERE Obra_est = ItemProcSI.Obra_itsi
													AND Status_est = 1 
													AND Adiantamento_procpar = 0
													AND NumProc_est =  ItemProcSI.NumProc_itsi
													AND Empresa_est =  ItemProcSI.Empresa_itsi) FEstoque
                                WHERE empresa_proc = {1}
                                AND ItemProcSI.Obra_itsi = '{2}'
                                AND Prod_itsi = {3} 
                                AND Contrato_itsi = {4}",
                                           RetornarSQLProcessos(insumo.Empresa_cins, insumo.Obra_cins),
                                           insumo.Empresa_cins,
                                           If(insumo.Obra_cins, "").Replace("'", "''"),
                                           insumo.Prod_cins,
                                           insumo.Contrato_cins)
            ' The optional filters go into the inner WHERE, before the GROUP BY, so they restrict
            ' the ItemProcSI lines before aggregation. Item is a prefix match through LIKE, while
            ' composition and insumo must match exactly. A field that is Nothing or empty adds no
            ' filter.
            If Not IsNothing(insumo.Item_cins) AndAlso insumo.Item_cins <> "" Then consulta += String.Format(" AND Item_itsi LIKE '{0}%'", insumo.Item_cins.Replace("'", "''"))
            If Not IsNothing(insumo.Comp_cins) AndAlso insumo.Comp_cins <> "" Then consulta += String.Format(" AND Comp_itsi = '{0}'", insumo.Comp_cins.Replace("'", "''"))
            If Not IsNothing(insumo.Ins_cins) AndAlso insumo.Ins_cins <> "" Then consulta += String.Format(" AND InsumoPL_itsi = '{0}'", insumo.Ins_cins.Replace("'", "''"))

            ' Adds the Tipo_ins/Encargo_Ins exclusion, closes the derived table opened in the
            ' format string and then adds grouping and ordering. It must run after the optional
            ' filters, because any text appended later would fall outside the inner query.
            consulta += " AND NOT (Tipo_ins = 1 AND Encargo_Ins = 0)) AS Tab
                          GROUP BY Empresa_itsi, Obra_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, Item_itsi, PLMes_itsi, tipodoc_proc, num_proc, Tipo_ins, 
                                    Encargo_ins, G1G2_ins, ProcessosVinculados, NaoExisteDescontoVinculado, VTotal, STotal, JaEntregue, ProdEq_plt
                          ORDER BY InsumoPL_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, Item_itsi, TipoDoc_Proc, num_proc, Tipo_ins, Encargo_ins"

            Return consulta
        Catch ex As Exception
            ' Rethrows the caught exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per process, document type and source for the company and obra. Tipo 0 rows
    ''' come from Parc_Proc joined to Dados_Proc, skipping installments with StatusParc_proc 2. In
    ''' them ValLiq is value plus additions minus discounts, and ValBruto is the plain value: 1000,
    ''' 50 and 20 give 1030 and 1000. Tipo 1 rows come from ContasPagas, where the paid amount is
    ''' ValLiq and ValBruto reverses the adjustments: 1030, 50 and 20 give 1000. UNION removes only
    ''' identical rows, so a process in both sources yields two rows that differ in Tipo.
    ''' </summary>
    Private Function RetornarSQLProcessos(empresa As Short, obra As String) As String
        Try
            Return String.Format("SELECT pp.Empresa_proc, pp.Obra_proc, pp.Num_proc, dp.TipoDoc_proc,
                            SUM(ValorParc_Proc + Acrescparc_proc - DescParc_proc) AS ValLiq,
                            SUM(ValorParc_Proc) AS ValBruto,
                            0 AS Tipo
                    FROM   Dados_Proc dp
                    INNER JOIN Parc_Proc pp
                    ON  dp.Num_Proc = pp.Num_Proc
                    AND dp.Obra_Proc = pp.Obra_Proc
                    AND dp.Empresa_Proc = pp.Empresa_Proc
                    WHERE  pp.Empresa_proc = {0}
					AND pp.Obra_proc = '{1}'
					AND pp.StatusParc_proc <> 2
					GROUP BY pp.Empresa_proc, pp.Obra_proc, pp.Num_proc, dp.TipoDoc_proc
                    UNION
                    SELECT Empresa_pag, ObraProc_pag, NumProc_pag, TipoProc_pag,
                            SUM(ValorProc_Pag) AS ValLiq,
                            SUM(ValorProc_Pag - AcrescParc_pag + DescParc_pag) AS ValBruto,
                            1 AS Tipo
                    FROM   ContasPagas
                    WHERE  Empresa_pag = {2}
                    AND ObraProc_pag = '{3}'
                    GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, TipoProc_pag",
                            empresa, If(obra, "").Replace("'", "''"), empresa, If(obra, "").Replace("'", "''"))
        Catch ex As Exception
            ' Rethrows the caught exception with its original stack trace.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Variant of RetornarSQLProcessos that keeps only processes having at least one ItemProcSI
    ''' line for the given product and contract, narrowed by the optional item prefix, composition
    ''' and insumo. The CROSS APPLY drops processes with no such line and attaches one PLMes_itsi
    ''' per process, which joins the grouping. The outer NOT EXISTS then removes each process whose
    ''' month has a Volta row for the same company and obra.
    ''' </summary>
    Private Function RetornarSQLProcessosInsumosPLInativos(
                empresa As Short,
                obra As String,
                produto As Integer,
                contrato As Integer,
                item As String,
                servico As String,
                insumoPL As String) As String
        Try

            ' The text is built in five pieces because each CROSS APPLY needs the optional filters
            ' inserted before its closing parenthesis.
            Dim sql As New Text.StringBuilder

            ' Opens the first branch (Parc_Proc and Dados_Proc) and leaves its CROSS APPLY WHERE
            ' open for the filters. {0} and {1} are the product and contract, inserted unquoted.
            sql.Append(String.Format(" SELECT *
                        FROM   (
                                   SELECT pp.Empresa_proc,
                                          pp.Obra_proc,
                                          pp.Num_proc,
                                          dp.TipoDoc_proc,
                                          SUM(ValorParc_Proc + Acrescparc_proc - DescParc_proc) AS ValLiq,
                                          SUM(ValorParc_Proc)  AS ValBruto,
                                          0                    AS Tipo,
                                          PLMes_itsi
                                   FROM   Dados_Proc dp
                                          INNER JOIN Parc_Proc pp
                                               ON  dp.Num_Proc = pp.Num_Proc
                                               AND dp.Obra_Proc = pp.Obra_Proc
                                               AND dp.Empresa_Proc = pp.Empresa_Proc
                                          CROSS APPLY(
                                       SELECT TOP 1 ItemProcSI.PLMes_itsi
                                       FROM   ItemProcSI
                                       WHERE  Empresa_itsi          = dp.Empresa_proc
                                              AND Obra_itsi         = dp.Obra_Proc
                                              AND NumProc_itsi      = dp.Num_Proc
                                              AND Prod_itsi         = {0}
                                              AND Contrato_itsi     = {1} ", produto, contrato))
            ' Each filter is added only when its argument is not Nothing or empty, and its quotes
            ' are doubled. Item is a prefix match; composition and insumo must match exactly.
            If Not String.IsNullOrEmpty(item) Then
                sql.Append(String.Format(" AND Item_itsi LIKE '{0}%' ", item.Replace("'", "''")))
            End If
            If Not String.IsNullOrEmpty(servico) Then
                sql.Append(String.Format(" AND Comp_itsi = '{0}' ", servico.Replace("'", "''")))
            End If
            If Not String.IsNullOrEmpty(insumoPL) Then
                sql.Append(String.Format(" AND InsumoPL_itsi = '{0}' ", insumoPL.Replace("'", "''")))
            End If
            ' Closes the first CROSS APPLY, filters by company and obra and excludes
            ' StatusParc_proc 2. It then opens the ContasPagas branch with its own CROSS APPLY.
            ' Here {0} and {1} are company and obra, and {2} and {3} repeat the product and
            ' contract.
            sql.AppendLine(String.Format("
                                   )                           AS ItemProcSi
                                   WHERE  pp.Empresa_proc = {0}
                                          AND pp.Obra_proc = '{1}'
                                          AND pp.StatusParc_proc <> 2
                                   GROUP BY
                                          pp.Empresa_proc,
                                          pp.Obra_proc,
                                          pp.Num_proc,
                                          dp.TipoDoc_proc,
                                          PLMes_itsi
                                   UNION
                                   SELECT Empresa_pag,
                                          ObraProc_pag,
                                          NumProc_pag,
                                          TipoProc_pag,
                                          SUM(ValorProc_Pag)  AS ValLiq,
                                          SUM(ValorProc_Pag - AcrescParc_pag + DescParc_pag) AS ValBruto,
                                          1                   AS Tipo,
                                          PLMes_itsi
                                   FROM   ContasPagas
                                          CROSS APPLY(
                                       SELECT TOP 1 ItemProcSI.PLMes_itsi
                                       FROM   ItemProcSI
                                       WHERE  Empresa_itsi          = Empresa_pag
                                              AND Obra_itsi         = ObraProc_Pag
                                              AND NumProc_itsi      = NumProc_Pag
                                              AND Prod_itsi         = {2}
                                              AND Contrato_itsi     = {3} ", empresa, If(obra, "").Replace("'", "''"), produto, contrato))
            ' Repeats the filters of the first branch, so both sides of the UNION select processes
            ' by the same ItemProcSI criteria. Changing one block without the other would make the
            ' two sources disagree.
            If Not String.IsNullOrEmpty(item) Then
                sql.Append(String.Format(" AND Item_itsi LIKE '{0}%' ", item.Replace("'", "''")))
            End If
            If Not String.IsNullOrEmpty(servico) Then
                sql.Append(String.Format(" AND Comp_itsi = '{0}' ", servico.Replace("'", "''")))
            End If
            If Not String.IsNullOrEmpty(insumoPL) Then
                sql.Append(String.Format(" AND InsumoPL_itsi = '{0}' ", insumoPL.Replace("'", "''")))
            End If

            ' Closes the second CROSS APPLY and the union, then applies the Volta exclusion.
            ' Inside the NOT EXISTS, Empresa_proc and Obra_proc resolve to the UNION's column
            ' names, which come from its first SELECT. They therefore also cover the ContasPagas
            ' rows.
            sql.AppendLine(String.Format("
                                   )  AS ItemProcSi
                                   WHERE  Empresa_pag = {0}
                                          AND ObraProc_pag = '{1}'
                                   GROUP BY
                                          Empresa_pag,
                                          ObraProc_pag,
                                          NumProc_pag,
                                          TipoProc_pag,
                                          PLMes_itsi
                               ) AS TabProc
                        WHERE  NOT EXISTS(
                                   SELECT NULL
                                   FROM   Volta AS v
                                   WHERE  v.Empresa_vo = Empresa_proc
                                          AND v.Obra_vo = Obra_proc
                                          AND v.Mes_vo = TabProc.PLMes_itsi
                               )", empresa, If(obra, "").Replace("'", "''")))
            ' Returns the assembled text.
            Return sql.ToString

        Catch ex As Exception
            ' Rethrows the caught exception with its original stack trace.
            Throw
        End Try
    End Function

End Class
