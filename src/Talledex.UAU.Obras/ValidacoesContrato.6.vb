' Builds, without running it, one T-SQL query that lists ContratoPL rows joined to Contratos whose
' linked, approved, paid and measured amounts disagree. The query nests five levels. The
' innermost, TabGeral, groups each plan line with its process items and with per-contract totals
' taken from correlated subqueries. The next level casts these to two decimals and subtracts them
' into difference columns, adding a per-contract paid total. The third level drops old finished
' contracts and keeps the mismatching rows, the fourth adds ValorVincAtualizar and drops fully
' consistent rows, and the outermost only sorts. The optional arguments switch the mismatch
' filters and the sort on or off and append the empresa, obra and contract restrictions as text.
Partial Public Class ValidacoesContrato
#Region "Metodos Publicos"
    ''' <summary>
    ''' Only returns the query text; the caller runs it. Zero or empty arguments add no filter, so
    ''' the defaults give every inconsistent row of every empresa, sorted. When buscarTodos is True
    ''' both mismatch filters are left out, so every plan line of a contract started on or after the
    ''' fixed cutoff is returned, apart from those removed by the old-contract exclusion and the
    ''' argument filters.
    ''' </summary>
    Public Function RetornaSQLContratosInconsistentes(Optional empresa As Integer = 0, Optional obra As String = "", Optional contrato As Integer = 0, Optional empObra As String = "", Optional orderBy As Boolean = True, Optional buscarTodos As Boolean = False) As String
        Dim strSql As String
        ' Created up front but used only when empObra is not empty, to turn it into a condition on
        ' Empresa_contpl and Obra_contpl.
        Dim gerObras As New Comp.GerObras
        Try
            ' The outermost level only wraps the filtered rows in TabelaGeral, so the optional
            ' ORDER BY at the end sorts the final result.
            strSql = " SELECT *  " & vbNewLine
            strSql &= "    FROM (  " & vbNewLine
            ' With Situacao_cont 3, ValorVincAtualizar is exactly ValorAprov_contpl; otherwise it
            ' is the larger of the approved and linked values, so it never falls below the
            ' approval. Example: linked 500 and approved 700 with situation 1 give 700; linked 900
            ' and approved 700 with situation 3 give 700.
            strSql &= "    SELECT *, CASE WHEN Situacao_cont = 3  " & vbNewLine
            strSql &= "            THEN ValorAprov_contpl " & vbNewLine
            strSql &= "            ELSE CASE WHEN ValorAprov_contpl > ValorVinc_contpl " & vbNewLine
            strSql &= "                  THEN ValorAprov_Contpl " & vbNewLine
            strSql &= "                  ELSE ValorVinc_contpl " & vbNewLine
            strSql &= "                END " & vbNewLine
            strSql &= "           END AS ValorVincAtualizar " & vbNewLine
            strSql &= "      FROM ( " & vbNewLine
            ' DiffTotalPago compares the contract-level measured-plus-advances amount with the
            ' contract's process payments. DiffVincPago compares a line's linked value with its
            ' paid total. ISNULL turns the NULL that a scalar subquery yields when it finds no
            ' rows into 0, so the difference becomes the full amount rather than NULL.
            strSql &= "         SELECT *, ISNULL(MedidoPago,0) - ISNULL(TotalPagoContrato,0) AS DiffTotalPago, ISNULL(ValorVinc_contpl,0) - ISNULL(TotalPago,0) AS DiffVincPago  " & vbNewLine
            strSql &= "            FROM ( " & vbNewLine
            ' At this level the TabGeral sums are recast to NUMERIC(18,2) and turned into
            ' difference columns. Each operand is cast before it is added or subtracted, so every
            ' difference comes from values already rounded to two decimals. The later equality
            ' tests therefore compare amounts at that precision.
            strSql &= "               SELECT Empresa_contpl,Obra_contpl, CodCont_contpl,Ins_contpl,Item_contPl,Serv_contpl,Produto_contpl,Contrato_contpl,Processo,DataFim, " & vbNewLine
            strSql &= "                     CAST(ValorVinc_contpl AS NUMERIC(18,2)) AS ValorVinc_contpl, CAST(ISNULL(ValorAprov_contpl,0)  AS NUMERIC(18,2)) AS ValorAprov_contpl, " & vbNewLine
            ' DiffVinc is linked minus approved. Example: linked 1200.00 and approved 1000.00 give
            ' 200.00. A positive DiffVinc is what the last OR test of the third level checks for.
            strSql &= "                     CAST(CAST(ValorVinc_contpl AS NUMERIC(18,2)) - CAST(ISNULL(ValorAprov_contpl,0) AS NUMERIC(18,2)) AS NUMERIC(18,2)) AS DiffVinc, " & vbNewLine
            strSql &= "                     CAST(ISNULL(TotalItemProcSI,0)  AS NUMERIC(18,2)) AS TotalItemProcSI, " & vbNewLine
            strSql &= "                     CAST(ISNULL(TotalAdContSI,0) AS NUMERIC(18,2)) AS TotalAdContsi,  " & vbNewLine
            ' TotalPago adds what process items paid on this plan line to the advances booked
            ' against the same line. DiffPago is the approved value minus that sum. Example:
            ' approved 1000, items 700 and advances 300 give TotalPago 1000 and DiffPago 0. The
            ' final filter counts a row as consistent only when DiffPago is 0.
            strSql &= "                     CAST(CAST(ISNULL(TotalItemProcSI,0) AS NUMERIC(18,2)) + CAST(ISNULL(TotalAdContSI,0) AS NUMERIC(18,2)) AS NUMERIC(18,2)) AS TotalPago, " & vbNewLine
            strSql &= "                     CAST(ISNULL(ValorAprov_contpl,0) - (ISNULL(TotalItemProcSI,0) + ISNULL(TotalAdContSI,0)) AS NUMERIC(18,2)) AS DiffPago,  " & vbNewLine
            strSql &= "                     CAST(ValorVincPLTotal AS NUMERIC(18,2)) AS ValorVincPLTotal, " & vbNewLine
            strSql &= "                     CAST(ISNULL(ValorAprovTotal,0) AS NUMERIC(18,2)) AS ValorAprovTotal, " & vbNewLine
            strSql &= "                     CAST(ISNULL(FaltaMedir,0) AS NUMERIC(18,2)) AS FaltaMedir, " & vbNewLine
            strSql &= "                     CAST(ISNULL(Medido809,0) AS NUMERIC(18,2)) AS Medido809, " & vbNewLine
            ' TotalReajustado adds FaltaMedir to Medido809, and DiffTotalReaj subtracts the
            ' contract's ValorVincPLTotal from it. All three are per contract, so every line of
            ' one contract carries the same figures. Example: 155.00 plus 845.00 gives 1000.00;
            ' with ValorVincPLTotal 1000.00, DiffTotalReaj is 0.
            strSql &= "                     CAST(CAST(ISNULL(FaltaMedir,0) AS NUMERIC(18,2)) + CAST(ISNULL(Medido809,0) AS NUMERIC(18,2)) AS NUMERIC(18,2)) AS TotalReajustado, " & vbNewLine
            strSql &= "                     CAST(CAST(CAST(ISNULL(FaltaMedir,0) AS NUMERIC(18,2)) + CAST(ISNULL(Medido809,0) AS NUMERIC(18,2)) AS NUMERIC(18,2))  - CAST(ValorVincPLTotal AS NUMERIC(18,2))  AS NUMERIC(18,2)) AS DiffTotalReaj, " & vbNewLine
            ' MedidoPago is redefined here, and the outer levels see only this value. It takes
            ' TabGeral's measured amount and adds every advance on the contract, matched on
            ' empresa, obra and contract. It then subtracts the advance amounts tied through
            ' VincAdiantMedicao to measurements with Status_med 2 or 3, matched on empresa and
            ' contract only. Example: measured 1000, advances 300 and tied 200 give 1100.
            strSql &= "                     Situacao_cont, Status_Cont, CAST(ISNULL(MedidoPago,0)  " & vbNewLine
            strSql &= "                                    + (ISNULL((SELECT ISNULL(SUM(ISNULL(CAST(Preco_AdSi AS NUMERIC(18,2)),0)),0) AS Preco_AdSI " & vbNewLine
            strSql &= "                                                FROM AdContSI " & vbNewLine
            strSql &= "                                                   INNER JOIN AdiantamentoContrato " & vbNewLine
            strSql &= "                                                      ON Empresa_AdCont = Empresa_AdSi " & vbNewLine
            strSql &= "                                                      AND Contrato_AdCont = NumContrato_AdSi " & vbNewLine
            strSql &= "                                                      AND Num_AdCont = NumAd_AdSi " & vbNewLine
            strSql &= "                                                WHERE Empresa_adsi = Empresa_contpl " & vbNewLine
            strSql &= "                                                   AND Obra_adsi = Obra_contpl " & vbNewLine
            strSql &= "                                                   AND NumContrato_adsi = CodCont_contpl),0)  " & vbNewLine
            strSql &= "                                       - (ISNULL((SELECT SUM(ISNULL(CAST(Valor_AdMed AS NUMERIC(18,2)),0)) AS SomaValor_AdMed  " & vbNewLine
            strSql &= "                                                   FROM VincAdiantMedicao  " & vbNewLine
            strSql &= "                                                      INNER JOIN Medicoes " & vbNewLine
            strSql &= "                                                         ON VincAdiantMedicao.Empresa_AdMed = Medicoes.Empresa_med " & vbNewLine
            strSql &= "                                                         AND VincAdiantMedicao.CodMed_AdMed = Medicoes.Cod_med " & vbNewLine
            strSql &= "                                                         AND VincAdiantMedicao.Contrato_AdMed = Medicoes.Contrato_med " & vbNewLine
            strSql &= "                                                   WHERE Empresa_AdMed = Empresa_contpl  " & vbNewLine
            strSql &= "                                                      AND Contrato_AdMed = CodCont_contpl " & vbNewLine
            strSql &= "                                                      AND Status_med IN (2,3)),0))) " & vbNewLine
            strSql &= "                                 AS NUMERIC(18,2)) AS MedidoPago,  " & vbNewLine
            ' TotalPagoContrato reruns TabGeral's joins over every plan line of the current row's
            ' contract and sums quantity times price of all their process items, then adds the
            ' contract's advances. The WHERE fixes all three GROUP BY keys, so the subquery yields
            ' at most one row, as a scalar subquery must.
            strSql &= "                     CAST((SELECT ISNULL(SUM(Qtde_itsi * CAST(Preco_itsi AS NUMERIC(18,2))),0)  " & vbNewLine
            strSql &= "                              + ISNULL((SELECT ISNULL(SUM(ISNULL(CAST(Preco_AdSi AS NUMERIC(18,2)),0)),0) AS Preco_AdSI " & vbNewLine
            strSql &= "                                    FROM AdContSI " & vbNewLine
            strSql &= "                                       INNER JOIN AdiantamentoContrato " & vbNewLine
            strSql &= "                                          ON Empresa_AdSi = Empresa_AdCont " & vbNewLine
            strSql &= "                                          AND NumContrato_AdSi = Contrato_AdCont " & vbNewLine
            strSql &= "                                          AND NumAd_AdSi = Num_AdCont " & vbNewLine
            strSql &= "                                    WHERE Empresa_adsi = Empresa_contpl " & vbNewLine
            strSql &= "                                       AND Obra_adsi = Obra_contpl " & vbNewLine
            strSql &= "                                       AND NumContrato_adsi = CodCont_contpl),0) AS SOMATotalAdContSI " & vbNewLine
            strSql &= "                            FROM ContratoPL " & vbNewLine
            strSql &= "                               INNER JOIN Contratos " & vbNewLine
            strSql &= "                                   ON Empresa_contpl = Empresa_cont " & vbNewLine
            strSql &= "                                   AND CodCont_contpl = Cod_cont " & vbNewLine
            strSql &= "                                   AND Obra_contpl = Obra_cont " & vbNewLine
            ' TabProcs merges the contract's processes from Dados_proc and ContasPagas under
            ' shared column names, filtered by the same type conditions in both. UNION removes
            ' rows that are identical in both sources, so such a process is joined once.
            strSql &= "                               LEFT JOIN ( " & vbNewLine
            strSql &= "                                       SELECT Empresa_proc AS Empresa, Obra_proc AS Obra, Num_proc AS Processo, Data_proc AS Data, Contrato_Proc AS Contrato, CodMed_proc as Medicao " & vbNewLine
            strSql &= "                                           FROM Dados_proc " & vbNewLine
            strSql &= "                                           WHERE TipoDoc_Proc = 7 OR (ISNULL(CodMed_Proc, 0) > 0 AND TipoDoc_Proc <> 19)  " & vbNewLine
            strSql &= "                                           GROUP BY Empresa_proc, Obra_proc, Num_proc, Contrato_proc, Data_proc, CodMed_proc " & vbNewLine
            strSql &= "                                       UNION " & vbNewLine
            strSql &= "                                       SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, Contrato_Pag AS Contrato, CodMed_pag as Medicao " & vbNewLine
            strSql &= "                                           FROM ContasPagas " & vbNewLine
            strSql &= "                                           WHERE TipoProc_pag = 7 OR (ISNULL(CodMed_pag, 0) > 0 AND TipoProc_pag <> 19)  " & vbNewLine
            strSql &= "                                           GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag, CodMed_pag " & vbNewLine
            strSql &= "                                 ) TabProcs " & vbNewLine
            strSql &= "                                   ON TabProcs.Empresa = Empresa_cont " & vbNewLine
            strSql &= "                                   AND TabProcs.Contrato = Cod_cont " & vbNewLine
            strSql &= "                                   AND TabProcs.Obra = Obra_cont " & vbNewLine
            ' TabParcProcMedicao is grouped to one row per empresa, contract, measurement, process
            ' and Tipo_proc 0. This LEFT JOIN therefore adds at most one match per row and does
            ' not multiply the item rows being summed.
            strSql &= "                               LEFT JOIN ( " & vbNewLine
            strSql &= "                                       SELECT Empresa_Proc, Contrato_Proc, CodMed_Proc, Num_Proc, Tipo_proc,SUM(descParc_Proc) AS descParc_Proc" & vbNewLine
            strSql &= "                                          FROM ParcProcMedicao " & vbNewLine
            strSql &= "                                          WHERE ParcProcMedicao.Tipo_proc = 0 " & vbNewLine
            strSql &= "                                          GROUP BY Empresa_Proc, Contrato_Proc, CodMed_Proc, Num_Proc, Tipo_proc " & vbNewLine
            strSql &= "                                 ) TabParcProcMedicao " & vbNewLine
            strSql &= "                                    ON TabParcProcMedicao.Empresa_Proc = Empresa_cont " & vbNewLine
            strSql &= "                                    AND TabParcProcMedicao.Contrato_Proc = Cod_cont " & vbNewLine
            strSql &= "                                    AND TabParcProcMedicao.CodMed_Proc = medicao " & vbNewLine
            strSql &= "                                    AND TabParcProcMedicao.Num_Proc = Processo " & vbNewLine
            strSql &= "                                    AND TabParcProcMedicao.Tipo_proc = 0 " & vbNewLine
            ' Items are matched on empresa, obra, process and all five plan-line keys, so only
            ' items paid for this exact line enter the sum. Lines with no matching item keep NULL
            ' item columns, which SUM skips.
            strSql &= "                               LEFT JOIN ItemProcSI " & vbNewLine
            strSql &= "                                   ON Empresa_itsi = Empresa_contpl " & vbNewLine
            strSql &= "                                   AND Obra_itsi = Obra_contpl " & vbNewLine
            strSql &= "                                   AND NumProc_itsi = TabProcs.Processo " & vbNewLine
            strSql &= "                                   AND Item_itsi = Item_contPl " & vbNewLine
            strSql &= "                                   AND Prod_itsi = Produto_contpl " & vbNewLine
            strSql &= "                                   AND Contrato_itsi = Contrato_contpl " & vbNewLine
            strSql &= "                                   AND Comp_itsi = Serv_contpl " & vbNewLine
            strSql &= "                                   AND InsumoPL_itsi = Ins_contpl " & vbNewLine
            ' These conditions tie the subquery to the current TabGeral row. The start-date cutoff
            ' repeats TabGeral's own, so both totals cover the same contracts.
            strSql &= "                           WHERE Empresa_contpl = TabGeral.Empresa_contpl  " & vbNewLine
            strSql &= "                              AND CodCont_contpl = TabGeral.CodCont_contpl  " & vbNewLine
            strSql &= "                              AND Obra_contpl = TabGeral.Obra_contpl " & vbNewLine
            strSql &= "                              AND Contratos.DtInicio_cont >= '08/28/2006' " & vbNewLine
            strSql &= "                           GROUP BY Empresa_ContPl, CodCont_ContPl, Obra_ContPl)  " & vbNewLine
            strSql &= "                     AS NUMERIC(18,2)) AS TotalPagoContrato " & vbNewLine
            strSql &= "                  FROM ( " & vbNewLine
            ' TabGeral yields one row per plan line. Item payments are summed across all of the
            ' contract's processes, and the per-contract figures come from correlated subqueries.
            strSql &= "                     SELECT Empresa_contpl, Obra_contpl, CodCont_contpl, Ins_contpl,Item_contPl, Serv_contpl, Produto_contpl, Contrato_contpl, " & vbNewLine
            ' Processes join on the contract, not the line, so MAX returns the highest process
            ' number of the whole contract. It is NULL when the contract has no process.
            strSql &= "                           MAX(TabProcs.Processo) AS Processo, DtFim_Cont AS DataFim, CAST(ISNULL(ValorVinc_contpl,0) AS NUMERIC(18,2)) AS ValorVinc_contpl,  " & vbNewLine
            strSql &= "                           CAST(ISNULL(ValorAprov_contpl,0) AS NUMERIC(18,2)) AS ValorAprov_contpl, " & vbNewLine
            ' ISNULL turns the NULL quantity and price of unmatched LEFT JOIN rows into 0, so they
            ' add nothing. Example: items of 3 x 10.00 and 2 x 5.50 give 41.00.
            strSql &= "                           CAST(SUM(ISNULL(qtde_itsi ,0) * CAST(ISNULL(preco_itsi ,0) AS NUMERIC(18,2))) AS NUMERIC(18,2)) AS TotalItemProcSI,  " & vbNewLine
            ' Advances are matched at the same plan-line level as the process items, so
            ' TotalAdContSI belongs to this line alone. The advance sums used for MedidoPago and
            ' TotalPagoContrato cover the whole contract.
            strSql &= "                           CAST(ISNULL((SELECT ISNULL(CAST(SUM(ISNULL(Preco_AdSi,0)) AS NUMERIC(18,2)),0) AS Preco_AdSI " & vbNewLine
            strSql &= "                                 FROM AdContSI " & vbNewLine
            strSql &= "                                    INNER JOIN AdiantamentoContrato " & vbNewLine
            strSql &= "                                       ON Empresa_AdSi = Empresa_AdCont " & vbNewLine
            strSql &= "                                       AND NumContrato_AdSi = Contrato_AdCont " & vbNewLine
            strSql &= "                                       AND NumAd_AdSi = Num_AdCont " & vbNewLine
            strSql &= "                                 WHERE Empresa_adsi = Empresa_contpl " & vbNewLine
            strSql &= "                                    AND Obra_adsi = Obra_contpl " & vbNewLine
            strSql &= "                                    AND Item_adsi = Item_contPl " & vbNewLine
            strSql &= "                                    AND Prod_adsi = Produto_contpl " & vbNewLine
            strSql &= "                                    AND Contrato_adsi = Contrato_contpl " & vbNewLine
            strSql &= "                                    AND Comp_adsi = Serv_contpl " & vbNewLine
            strSql &= "                                    AND InsumoPL_adsi = Ins_contpl " & vbNewLine
            strSql &= "                                    AND NumContrato_adsi = CodCont_contpl " & vbNewLine
            strSql &= "                              ),0) AS NUMERIC(18,2)) AS TotalAdContSI, " & vbNewLine
            ' ValorVincPLTotal and ValorAprovTotal sum over every line of the contract through the
            ' ContratoPLLocal alias. The alias is needed because ContratoPL already names the
            ' outer table.
            strSql &= "                           ISNULL((SELECT SUM(CAST(ISNULL(ContratoPLLocal.ValorVinc_contpl,0) AS NUMERIC(18,2)))  AS ValorVincTotal " & vbNewLine
            strSql &= "                              FROM ContratoPL ContratoPLLocal " & vbNewLine
            strSql &= "                              WHERE ContratoPLLocal.Empresa_contpl = ContratoPL.Empresa_contpl " & vbNewLine
            strSql &= "                                 AND ContratoPLLocal.Obra_contpl = ContratoPL.Obra_contpl " & vbNewLine
            strSql &= "                                 AND ContratoPLLocal.CodCont_contpl = ContratoPL.CodCont_contpl  " & vbNewLine
            strSql &= "                           ),0) AS ValorVincPLTotal, " & vbNewLine
            strSql &= "                           ISNULL((SELECT SUM(CAST(ISNULL(ContratoPLLocal.ValorAprov_contpl,0) AS NUMERIC(18,2)))  AS ValorAprovTotal " & vbNewLine
            strSql &= "                                FROM ContratoPL ContratoPLLocal " & vbNewLine
            strSql &= "                                WHERE ContratoPLLocal.Empresa_contpl = ContratoPL.Empresa_contpl " & vbNewLine
            strSql &= "                                    AND ContratoPLLocal.Obra_contpl = ContratoPL.Obra_contpl " & vbNewLine
            strSql &= "                                    AND ContratoPLLocal.CodCont_contpl = ContratoPL.CodCont_contpl),0) AS ValorAprovTotal, " & vbNewLine
            ' For each ItensContrato item of the contract, FaltaMedir takes the contracted
            ' quantity minus the AcompExecContrato quantity with Status_aec 2, times the price,
            ' plus SaldoMedicao_itens, and sums the results. Quantities and price are first
            ' rounded to the contract's CasaDecQtde_cont and CasaDecPreco_cont places. Example:
            ' quantity 10, executed 4, price 25.00 and saldo 5.00 give 155.00. Without items the
            ' SUM is NULL, which the second level turns into 0.
            strSql &= "                           (SELECT SUM(ISNULL(Total809,0)) AS FaltaMedir " & vbNewLine
            strSql &= "                                       FROM ( " & vbNewLine
            strSql &= "                                             SELECT ItensContratoLocal.Item_Itens, ISNULL(Reaj_itens,0) AS ReajItens,  " & vbNewLine
            ' ABS wraps only the quantity difference. An item executed beyond its contracted
            ' quantity still adds a positive amount: 12 against 10 adds 2 x price.
            strSql &= "                                                   CAST(ABS(ROUND([Qtde_itens],(SELECT CasaDecQtde_cont  " & vbNewLine
            strSql &= "                                                                        FROM Contratos  " & vbNewLine
            strSql &= "                                                                        WHERE Empresa_cont = Empresa_itens " & vbNewLine
            strSql &= "                                                                           AND Cod_cont = Contrato_itens)) " & vbNewLine
            strSql &= "                                                   - ROUND(ISNULL(( " & vbNewLine
            strSql &= "                                                                        SELECT SUM(Qtde_aeccc) AS Qtde_aeccc " & vbNewLine
            ' Each execution quantity is rounded before summing. A NULL CasaDecQtde_cont rounds to
            ' 0 places here. Grouping by Cod_aec and Qtde_aec makes rows that share both count
            ' once.
            strSql &= "                                                                           FROM (SELECT ROUND(AECI.Qtde_aec,(SELECT ISNULL(CasaDecQtde_cont ,0) " & vbNewLine
            strSql &= "                                                                                                   FROM Contratos  " & vbNewLine
            strSql &= "                                                                                                   WHERE Empresa_cont = AECI.Empresa_aec " & vbNewLine
            strSql &= "                                                                                                      AND Cod_cont = AECI.Contrato_aec)) as Qtde_aeccc " & vbNewLine
            strSql &= "                                                                                    FROM AcompExecContrato AECI " & vbNewLine
            strSql &= "                                                                                    WHERE AECI.Empresa_aec = ItensContratoLocal.Empresa_itens " & vbNewLine
            strSql &= "                                                                                       AND AECI.Contrato_aec = ItensContratoLocal.Contrato_itens " & vbNewLine
            strSql &= "                                                                                       AND AECI.Item_aec = ItensContratoLocal.Item_Itens " & vbNewLine
            strSql &= "                                                                                       AND AECI.Status_aec = 2 " & vbNewLine
            strSql &= "                                                                                    GROUP BY AECI.Empresa_aec, AECI.Contrato_aec, AECI.Cod_aec, AECI.Qtde_aec " & vbNewLine
            strSql &= "                                                                              ) AS TAB " & vbNewLine
            strSql &= "                                                                     ),0),(SELECT CasaDecQtde_cont  " & vbNewLine
            strSql &= "                                                                        FROM Contratos  " & vbNewLine
            strSql &= "                                                                        WHERE Empresa_cont = Empresa_itens " & vbNewLine
            strSql &= "                                                                           AND Cod_cont = Contrato_itens))) " & vbNewLine
            strSql &= "                                                      * ROUND([Preco_itens],(SELECT CasaDecPreco_cont  " & vbNewLine
            strSql &= "                                                                        FROM Contratos  " & vbNewLine
            strSql &= "                                                                        WHERE Empresa_cont = Empresa_itens " & vbNewLine
            strSql &= "                                                                           AND Cod_cont = Contrato_itens)) + SaldoMedicao_itens AS NUMERIC(18,2)) AS TOTAL809  " & vbNewLine
            strSql &= "                                                FROM AcompExecContrato  " & vbNewLine
            ' RIGHT JOIN keeps items that have no execution entries, so they contribute their full
            ' quantity. Grouping by every item column shrinks the output, one row per entry, back
            ' to one row per item, so each item is counted once in the SUM.
            strSql &= "                                                   RIGHT JOIN ItensContrato ItensContratoLocal " & vbNewLine
            strSql &= "                                                      ON (AcompExecContrato.Item_aec = ItensContratoLocal.Item_Itens)  " & vbNewLine
            strSql &= "                                                      AND (AcompExecContrato.Contrato_aec = ItensContratoLocal.Contrato_itens)  " & vbNewLine
            strSql &= "                                                      AND (AcompExecContrato.Empresa_aec = ItensContratoLocal.Empresa_itens)  " & vbNewLine
            strSql &= "                                                WHERE ((ItensContratoLocal.Empresa_itens) = Empresa_contpl)  " & vbNewLine
            strSql &= "                                                   And ((ItensContratoLocal.Contrato_itens) = CodCont_contpl)  " & vbNewLine
            strSql &= "                                                GROUP BY ItensContratoLocal.Empresa_itens,ItensContratoLocal.Contrato_itens,ItensContratoLocal.Item_Itens, ItensContratoLocal.Reaj_itens, ItensContratoLocal.Qtde_itens, ItensContratoLocal.Preco_itens,  ItensContratoLocal.SaldoMedicao_itens " & vbNewLine
            strSql &= "                                             ) TabFaltaMedir) AS FaltaMedir, " & vbNewLine
            ' Medido809 totals Total_item over all measurement items of the contract, whatever
            ' their status. The MedidoPago subquery below adds the status filter and an INNER JOIN
            ' to ItensContrato, which drops measurement items without a matching contract item.
            strSql &= "                        ISNULL((SELECT SUM(CAST(ValorMedido AS NUMERIC(18,2))) AS ValorMedido " & vbNewLine
            strSql &= "                                       FROM ( " & vbNewLine
            strSql &= "                                          SELECT Empresa_med,Contrato_med, ISNULL(Total_item,0)  as ValorMedido   " & vbNewLine
            strSql &= "                                                                     FROM Medicoes   " & vbNewLine
            strSql &= "                                                                        INNER JOIN ItensMedicao   " & vbNewLine
            strSql &= "                                                                           ON ItensMedicao.Empresa_Item = Medicoes.Empresa_med   " & vbNewLine
            strSql &= "                                                                           AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med   " & vbNewLine
            strSql &= "                                                                           AND ItensMedicao.CodMed_Item = Medicoes.Cod_med                                                              " & vbNewLine
            strSql &= "                                       ) TabConvMedicao " & vbNewLine
            strSql &= "                                       WHERE Empresa_med = Empresa_contpl   AND Contrato_med = CodCont_contpl " & vbNewLine
            strSql &= "                                    ),0) AS Medido809,  " & vbNewLine
            strSql &= "                        ISNULL((SELECT SUM(CAST(ValorMedido AS NUMERIC(18,2))) AS ValorMedido " & vbNewLine
            strSql &= "                                       FROM ( " & vbNewLine
            strSql &= "                                          SELECT Empresa_med,Contrato_med, (ISNULL(Total_Item,0))  as ValorMedido   " & vbNewLine
            strSql &= "                                                                     FROM Medicoes   " & vbNewLine
            strSql &= "                                                                        INNER JOIN ItensMedicao   " & vbNewLine
            strSql &= "                                                                           ON ItensMedicao.Empresa_Item = Medicoes.Empresa_med   " & vbNewLine
            strSql &= "                                                                           AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med   " & vbNewLine
            strSql &= "                                                                           AND ItensMedicao.CodMed_Item = Medicoes.Cod_med  " & vbNewLine
            strSql &= "                                                         INNER JOIN ItensContrato" & vbNewLine
            strSql &= "                                                                           ON ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item" & vbNewLine
            strSql &= "                                                                           AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item" & vbNewLine
            strSql &= "                                                                           AND ItensContrato.Serv_itens = ItensMedicao.Ins_Item" & vbNewLine
            strSql &= "                                                                           AND ItensContrato.Item_Itens = ItensMedicao.ItensCont_Item" & vbNewLine
            strSql &= "                                                                     WHERE Status_med IN (2,3)                                 " & vbNewLine
            ' The CASE supplies the value that TipoServMat_Itens must differ from. With status 3
            ' that value is 1, removing type-1 items. With status 2 it is 999, so only items whose
            ' type equals 999 would be removed.
            strSql &= "                                                       AND ItensContrato.TipoServMat_Itens <> " & vbNewLine
            strSql &= "                                                         (CASE WHEN Medicoes.Status_med = 3" & vbNewLine
            strSql &= "                                                            THEN 1 /*Se mediçao com Status 3 - Proc Serv Gerado, não considerar itens de Material*/" & vbNewLine
            strSql &= "                                                            ELSE 999 /*Se medição com Status 2 - Medico, considerar todos os itens*/" & vbNewLine
            strSql &= "                                                         END)                          " & vbNewLine
            strSql &= "                                       ) TabConvMedicao " & vbNewLine
            strSql &= "                                       WHERE Empresa_med = Empresa_contpl   AND Contrato_med = CodCont_contpl " & vbNewLine
            strSql &= "                                    ),0) AS MedidoPago,                  " & vbNewLine
            strSql &= "                           Situacao_cont, Status_Cont " & vbNewLine
            ' These joins match those of the TotalPagoContrato subquery, so the contract total and
            ' the per-line sums come from the same rows.
            strSql &= "                      FROM ContratoPL " & vbNewLine
            strSql &= "                         INNER JOIN Contratos " & vbNewLine
            strSql &= "                             ON Empresa_contpl = Empresa_cont " & vbNewLine
            strSql &= "                             AND CodCont_contpl = Cod_cont " & vbNewLine
            strSql &= "                             AND Obra_contpl = Obra_cont " & vbNewLine
            strSql &= "                         LEFT JOIN ( " & vbNewLine
            strSql &= "                                 SELECT Empresa_proc AS Empresa, Obra_proc AS Obra, Num_proc AS Processo, Data_proc AS Data, Contrato_Proc AS Contrato, CodMed_proc AS Medicao " & vbNewLine
            strSql &= "                                     FROM Dados_proc " & vbNewLine
            strSql &= "                                     WHERE TipoDoc_Proc = 7 OR (ISNULL(CodMed_Proc, 0) > 0 AND TipoDoc_Proc <> 19)  " & vbNewLine
            strSql &= "                                     GROUP BY Empresa_proc, Obra_proc, Num_proc, Contrato_proc, Data_proc, CodMed_proc " & vbNewLine
            strSql &= "                                 UNION " & vbNewLine
            strSql &= "                                 SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, Contrato_Pag AS Contrato, CodMed_pag AS Medicao " & vbNewLine
            strSql &= "                                     FROM ContasPagas " & vbNewLine
            strSql &= "                                     WHERE TipoProc_pag = 7 OR (ISNULL(CodMed_pag, 0) > 0 AND TipoProc_pag <> 19)  " & vbNewLine
            strSql &= "                                     GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag, CodMed_pag " & vbNewLine
            strSql &= "                           ) TabProcs " & vbNewLine
            strSql &= "                             ON TabProcs.Empresa = Empresa_cont " & vbNewLine
            strSql &= "                             AND TabProcs.Contrato = Cod_cont " & vbNewLine
            strSql &= "                             AND TabProcs.Obra = Obra_cont " & vbNewLine
            strSql &= "                         LEFT JOIN ( " & vbNewLine
            strSql &= "                                 SELECT Empresa_Proc, Contrato_Proc, CodMed_Proc, Num_Proc, Tipo_proc,SUM(descParc_Proc) AS descParc_Proc" & vbNewLine
            strSql &= "                                    FROM ParcProcMedicao " & vbNewLine
            strSql &= "                                    WHERE ParcProcMedicao.Tipo_proc = 0 " & vbNewLine
            strSql &= "                                    GROUP BY Empresa_Proc, Contrato_Proc, CodMed_Proc, Num_Proc, Tipo_proc " & vbNewLine
            strSql &= "                                 ) TabParcProcMedicao " & vbNewLine
            strSql &= "                              ON TabParcProcMedicao.Empresa_Proc = Empresa_cont " & vbNewLine
            strSql &= "                              AND TabParcProcMedicao.Contrato_Proc = Cod_cont " & vbNewLine
            strSql &= "                              AND TabParcProcMedicao.CodMed_Proc = medicao " & vbNewLine
            strSql &= "                              AND TabParcProcMedicao.Num_Proc = Processo " & vbNewLine
            strSql &= "                              AND TabParcProcMedicao.Tipo_proc = 0 " & vbNewLine
            strSql &= "                         LEFT JOIN ItemProcSI " & vbNewLine
            strSql &= "                             ON Empresa_itsi = Empresa_contpl " & vbNewLine
            strSql &= "                             AND Obra_itsi = Obra_contpl " & vbNewLine
            strSql &= "                             AND NumProc_itsi = TabProcs.Processo " & vbNewLine
            strSql &= "                             AND Item_itsi = Item_contPl " & vbNewLine
            strSql &= "                             AND Prod_itsi = Produto_contpl " & vbNewLine
            strSql &= "                             AND Contrato_itsi = Contrato_contpl " & vbNewLine
            strSql &= "                             AND Comp_itsi = Serv_contpl " & vbNewLine
            strSql &= "                             AND InsumoPL_itsi = Ins_contpl " & vbNewLine
            ' The GROUP BY lists every column that is not aggregated, so the rows that the joins
            ' produce for one plan line collapse into one.
            strSql &= "                     WHERE Contratos.DtInicio_cont >= '08/28/2006' " & vbNewLine
            strSql &= "                     GROUP BY Empresa_contpl, Obra_contpl, CodCont_contpl, Ins_contpl, Serv_contpl, Produto_contpl, Contrato_contpl, ValorVinc_contpl,ValorAprov_contpl,Item_contPl,Situacao_cont, Status_Cont, DtFim_Cont " & vbNewLine
            strSql &= "                  ) TabGeral " & vbNewLine
            strSql &= "            ) TabExterna " & vbNewLine
            ' The first test removes lines of contracts whose DATAFIM falls before a fixed date,
            ' unless Situacao_cont is 0. Its opening parenthesis stays open until the lone closing
            ' parenthesis appended after the optional block, so the argument filters land outside
            ' it and apply to every row.
            strSql &= "            WHERE (NOT (DATAFIM < '01/01/2008' AND Situacao_cont <> 0) " & vbNewLine
            ' Each added OR test flags one mismatch. They are approval against process payments
            ' plus advances; contract totals that differ under Situacao_cont 3; linked below
            ' approved; linked different from approved under Situacao_cont 3; and
            ' measured-plus-advances against the contract payment total.
            If Not buscarTodos Then
                strSql &= "            AND (CAST(ValorAprov_ContPl AS NUMERIC(18,2)) <> CAST(CAST(ISNULL(TotalItemProcSI,0) AS NUMERIC(18,2)) + CAST(ISNULL(TotalAdContSI,0) AS NUMERIC(18,2)) AS NUMERIC(18,2))" & vbNewLine
                strSql &= "            OR (CAST(ValorVincPlTotal AS NUMERIC(18,2)) <> CAST(ValorAprovTotal AS NUMERIC(18,2)) AND Situacao_cont = 3)" & vbNewLine
                strSql &= "            OR (CAST(ValorVinc_contpl AS NUMERIC(18,2)) < CAST(ValorAprov_contpl AS NUMERIC(18,2)))" & vbNewLine
                strSql &= "            OR (CAST(ValorVinc_contpl AS NUMERIC(18,2)) <> CAST(ValorAprov_contpl AS NUMERIC(18,2)) AND Situacao_cont = 3)" & vbNewLine
                ' Both sides are NUMERIC(18,2), so any gap of 0.01 or more passes. The last
                ' closing parenthesis ends the group opened by AND ( above.
                strSql &= "            OR (ABS(CAST(ISNULL(MedidoPago,0) AS NUMERIC(18,2)) - CAST(ISNULL(TotalPagoContrato,0) AS NUMERIC(18,2))) > .00))" & vbNewLine
                ' This test sits outside that group. Because AND binds tighter than OR, lines
                ' where linked exceeds approved, with Status_cont 1 or Situacao_cont 3, are
                ' returned even when the date test would exclude them.
                strSql &= "            OR DiffVinc > 0 AND (Status_cont = 1 OR situacao_cont = 3) " & vbNewLine
            End If
            strSql &= "         )" & vbNewLine
            ' empresa and contrato are Integers and are written as plain numbers. obra has its
            ' single quotes doubled, as T-SQL string literals require.
            If empresa <> 0 Then
                strSql &= "       AND Empresa_contpl = " & empresa & vbNewLine
            End If
            If obra <> "" Then
                strSql &= "       AND Obra_contpl = '" & Replace(obra, "'", "''") & "'" & vbNewLine
            End If
            If contrato <> 0 Then
                strSql &= "       AND Codcont_contpl = " & contrato & vbNewLine
            End If
            If empObra <> "" Then
                ' The text from MontaWhereEmpresaEObras is enclosed in parentheses, so an OR
                ' inside it cannot regroup with the ANDs before it.
                strSql &= " AND (" & gerObras.MontaWhereEmpresaEObras(empObra, "Empresa_contpl", "Obra_contpl") & ") " & vbNewLine
            End If
            ' This closes the second level, and the following WHERE sees its total and difference
            ' columns.
            strSql &= "   ) Tabela" & vbNewLine
            If Not buscarTodos Then
                ' Rows consistent on all five points at once are dropped. Example:
                ' ValorVincPLTotal and TotalReajustado both 1000, ValorAprovTotal 900, MedidoPago
                ' equal to TotalPagoContrato, DiffPago 0 and linked 500 against approved 450 is
                ' dropped. If DiffPago were 10, the row would stay.
                strSql &= "   WHERE NOT (ValorVincPLTotal = TotalReajustado AND ValorVincPLTotal >= ValorAprovTotal AND MedidoPago = TotalPagoContrato AND DiffPago = 0 AND ValorVinc_contpl >= ValorAprov_contpl)" & vbNewLine
            End If
            strSql &= " )TabelaGeral " & vbNewLine
            ' Leaving ORDER BY off lets the text be wrapped as a derived table, where SQL Server
            ' rejects ORDER BY without TOP.
            If orderBy Then
                strSql &= " ORDER BY Empresa_contpl, Obra_contpl, Codcont_contpl "
            End If
            ' Assigning to the function name sets the value the function returns.
            RetornaSQLContratosInconsistentes = strSql
        Catch ex As Exception
            ' Throw without an argument rethrows the caught exception with its original stack
            ' trace.
            Throw
        End Try
    End Function
#End Region
End Class
