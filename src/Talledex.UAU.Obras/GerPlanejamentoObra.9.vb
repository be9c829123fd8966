' Builds, but does not run, the SQL text that lists the payment processes behind one planning row,
' read from the current record of rsTabComp: product, contract, composition, item, input and
' month. Two SELECTs with the same filters over fn_desembolsoAPagarEPagoPorParcela are joined by
' UNION. When estornoCusto is set, a UNION ALL branch adds reversed-cost processes with negated
' values. The whole union is then wrapped in an outer query that joins Insumos for Descr_ins,
' either row by row or grouped per process. Every text value goes through TextoSql, and bank
' restrictions come from AlteraCampoBancoConta.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp.MetodosGerais
Imports UAUADODB

Partial Public Class GerPlanejamentoObra

    ''' <summary>
    ''' Returns the SQL string. tipo picks the key filters: -1 filters composition, item and input;
    ''' 1 composition and item; 0 item only; 2 input only; any other value applies none of them.
    ''' With G1G2_ins = 2 the quantity is grouped and the unit price summed; otherwise the unit
    ''' price is grouped and the quantity summed.
    ''' </summary>
    Public Function SelecionaProcessosPagtoPlan(empresa As Short, obra As String, rsTabComp As Recordset, bcoAprovado As Boolean, bcoUsr As String, Optional estornoCusto As Boolean = False, Optional tipo As Integer = -1, Optional agruparPorProcesso As Boolean = False) As String

        ' Both start at -1 but are overwritten from rsTabComp before they reach the SQL, so the -1
        ' never appears in the query.
        Dim Prod As Integer = -1
        Dim Cont As Integer = -1

        ' These become text arguments of the table function. ChkIns stays empty unless tipo is 2
        ' or -1, so the function is called with an empty input code in the other modes.
        Dim ChkItem = ""
        Dim ChkComp = ""
        Dim ChkIns = ""
        Dim ChkMes = ""

        '#1611
        SelecionaProcessosPagtoPlan = " SELECT SUM(TotalLiq_des) AS TotFinal,"

        ' The SELECT list must agree with the GROUP BY chosen further down. This branch leaves
        ' QtdeItem_des unaggregated, so it is grouped by QtdeItem_des. For process types 3, 4 and
        ' 16, when ApropDataPgto_des = 0, PrecoUnit is the summed net total and the quantity is
        ' forced to 1.
        If (Dbl(rsTabComp.Fields("G1G2_ins").Value) = 2) Then
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " (CASE WHEN (TipoProc_des = 4 or TipoProc_des = 3 or TipoProc_des = 16) AND ApropDataPgto_des = 0 THEN SUM(TotalLiq_des) ELSE SUM(ValorUnitItem_des) END) AS PrecoUnit, (CASE WHEN TipoProc_des = 4 or TipoProc_des = 3 or TipoProc_des = 16 THEN 1 ELSE QtdeItem_des END) as Qtde_itsi,"
        Else
            ' Here ValorUnitItem_des is the unaggregated column, so the GROUP BY below must start
            ' with ValorUnitItem_des. For types 3, 4 and 16 the price is the summed net total with
            ' quantity 1, whatever ApropDataPgto_des holds.
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " (CASE WHEN TipoProc_des = 4 or TipoProc_des = 3 or TipoProc_des = 16 THEN SUM(TotalLiq_des) ELSE ValorUnitItem_des END) AS PrecoUnit, (CASE WHEN TipoProc_des = 4 or TipoProc_des = 3 or TipoProc_des = 16 THEN 1 ELSE SUM(QtdeItem_des) END) AS Qtde_itsi,"
        End If

        Prod = rsTabComp.Fields("Prod_cins").Value
        Cont = rsTabComp.Fields("Contrato_cins").Value

        ChkComp = TextoSql(rsTabComp.Fields("comp_cins").Value)
        ChkItem = TextoSql(rsTabComp.Fields("Item_cins").Value)
        ' The month goes to the table function as month-first text. The PLMes_des filter below
        ' instead uses FormatarDataBD, so the two date forms are built independently.
        ChkMes = CType(rsTabComp.Fields("Mes_cins").Value, DateTime).ToString("MM/dd/yyyy")

        If (tipo = 2 Or tipo = -1) Then
            ChkIns = TextoSql(rsTabComp.Fields("Ins_cins").Value)
        End If

        ' The column order here must match the second branch and the reversal branch position by
        ' position, because UNION pairs columns by position.
        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " NumProc_des as Num_Proc, NumParc_des as NumParc_Proc, OrdemCompra_des AS OrdemCompra_Proc, DtPgto_des as DtPagParc_Proc, NominalProc_des as ChqNome_Proc, InsumoPL_des as InsumoPL_itsi, ItemPL_des as Item_itsi, /*DescInsPL_des as Descr_ins,*/ TipoProc_des as TipoDoc, Empresa_des AS Empresa_Proc, 0 as Tipo,TotalBrutoParc_des AS ValorTotal, AcrescParc_des AS Acrescimo, DescParc_des AS Desconto, TotalLiqParc_des AS TotalLiq, SUM(Acrescimo_des) AcrescAprov, SUM(Desconto_des) DescontoAprov, ApropDataPgto_des "

        ' The function receives the same keys that the WHERE clause repeats, so the function's
        ' rows are filtered again by company, work, product and contract.
        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " FROM fn_desembolsoAPagarEPagoPorParcela(" & empresa & ", '" & TextoSql(obra) & "'," & Prod & "," & Cont & ", '" & ChkItem & "', '" & ChkComp & "','" & ChkIns & "','" & ChkMes & "' )"
        ' Product and contract are appended unquoted, so they are treated as numbers.
        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " WHERE Empresa_des = " & empresa & " AND Obra_des = '" & TextoSql(obra) & "' AND ProdutoPL_des = " & rsTabComp.Fields("Prod_cins").Value & " AND ContratoPL_des = " & rsTabComp.Fields("Contrato_cins").Value
        If (tipo = 1 Or tipo = -1) Then
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND CompPL_des = '" & TextoSql(rsTabComp.Fields("comp_cins").Value) & "'" & " AND ItemPL_des = '" & TextoSql(rsTabComp.Fields("Item_cins").Value) & "'"
        ElseIf tipo = 0 Then
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND ItemPL_des = '" & TextoSql(rsTabComp.Fields("Item_cins").Value) & "'"
        End If

        ' Applies only when the bank is not approved. A non-empty bcoUsr is a condition template
        ' whose placeholders are renamed to this query's columns. An empty bcoUsr adds "0 = 1",
        ' which returns no rows from this branch rather than all banks.
        If Not bcoAprovado Then
            If bcoUsr <> "" Then
                SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND " & AlteraCampoBancoConta(bcoUsr, "Banco_des", "ContaCorr_des", "Empresa_des")
            Else
                SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND 0 = 1 "
            End If
        End If

        If (tipo = 2 Or tipo = -1) Then
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND InsumoPL_des = '" & TextoSql(rsTabComp.Fields("Ins_cins").Value) & "'"
        End If

        ' The month filter compares PLMes_des with the date text that FormatarDataBD produces for
        ' Mes_cins.
        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND PLMes_des = " & FormatarDataBD(CType(rsTabComp.Fields("Mes_cins").Value, DateTime), False)

        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND Obra_des = '" & TextoSql(obra) & "' /*AND StatusParc_des <> 2*/"

        ' Chooses the leading GROUP BY column so it pairs with the SELECT form picked earlier.
        ' Swapping one branch without the other would leave a non-aggregated column outside the
        ' GROUP BY.
        If (Dbl(rsTabComp.Fields("G1G2_ins").Value) = 2) Then
            '--> PROCESSOS EM QUE AINDA NÃO FORAM APROPRIADOS (IMPOSTOS E TARIFAS BANCÁRIAS)
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " GROUP BY QtdeItem_des,"
        Else
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " GROUP BY ValorUnitItem_des,"
        End If

        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " NumProc_des, NumParc_des, OrdemCompra_des, DtPgto_des, NominalProc_des, InsumoPL_des, ItemPL_des, /*DescInsPL_des,*/ TipoProc_des, Empresa_des, TotalBrutoParc_des,AcrescParc_des, DescParc_des, TotalLiqParc_des, ApropDataPgto_des "
        ' UNION, not UNION ALL, so rows that come out identical from both branches appear only
        ' once.
        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " UNION SELECT SUM(TotalLiq_des) AS TotFinal,"

        If (Dbl(rsTabComp.Fields("G1G2_ins").Value) = 2) Then
            '--> PROCESSOS EM QUE AINDA NÃO FORAM APROPRIADOS (INDICE 6 IMPOSTOS E TARIFAS BANCÁRIAS)
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " (CASE WHEN  (TipoProc_des = 4 or TipoProc_des = 3 or TipoProc_des = 16) AND ApropDataPgto_des = 0 THEN SUM(TotalLiq_des) ELSE SUM(ValorUnitItem_des) END) AS PrecoUnit, (CASE WHEN TipoProc_des = 4 or TipoProc_des = 3 or TipoProc_des = 16 THEN 1 ELSE QtdeItem_des END) as Qtde_itsi,"
        Else
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " (CASE WHEN TipoProc_des = 4 or TipoProc_des = 3 or TipoProc_des = 16 THEN SUM(TotalLiq_des) ELSE ValorUnitItem_des END) AS PrecoUnit, (CASE WHEN TipoProc_des = 4 or TipoProc_des = 3 or TipoProc_des = 16 THEN 1 ELSE SUM(QtdeItem_des) END) AS Qtde_itsi,"
        End If

        ' The aliases in this branch differ from the first SELECT, but a UNION takes its column
        ' names from the first SELECT. The outer query therefore still sees Num_Proc,
        ' DtPagParc_Proc and so on.
        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " NumProc_des as NumProc_Pag, NumParc_des as NumParc_Pag, OrdemCompra_des AS OrdemCompra_Pag, DtPgto_des as DataEmissao_Pag, NominalProc_des as ChqNome_Pag, InsumoPL_des as InsumoPL_itsi, ItemPL_des as Item_itsi, /*DescInsPL_des as Descr_ins,*/ TipoProc_des as TipoDoc, Empresa_des AS Empresa_Proc, 0 as Tipo ,TotalBrutoParc_des AS ValorTotal, AcrescParc_des AS Acrescimo, DescParc_des AS Desconto, TotalLiqParc_des AS TotalLiq, SUM(Acrescimo_des) AcrescAprov, SUM(Desconto_des) DescontoAprov, ApropDataPgto_des"

        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " FROM fn_desembolsoAPagarEPagoPorParcela(" & empresa & ", '" & TextoSql(obra) & "'," & Prod & "," & Cont & ", '" & ChkItem & "', '" & ChkComp & "','" & ChkIns & "','" & ChkMes & "' )"
        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " WHERE Empresa_des = " & empresa & " AND Obra_des = '" & TextoSql(obra) & "' AND ProdutoPL_des = " & rsTabComp.Fields("Prod_cins").Value & " AND ContratoPL_des = " & rsTabComp.Fields("Contrato_cins").Value
        If (tipo = 1 Or tipo = -1) Then
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND CompPL_des = '" & TextoSql(rsTabComp.Fields("comp_cins").Value) & "'" & " AND ItemPL_des = '" & TextoSql(rsTabComp.Fields("Item_cins").Value) & "'"
        ElseIf tipo = 0 Then
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND ItemPL_des = '" & TextoSql(rsTabComp.Fields("Item_cins").Value) & "'"
        End If
        ' Same bank rule as the first branch, so both halves of the UNION are restricted alike.
        If Not bcoAprovado Then
            If bcoUsr <> "" Then
                SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND " & AlteraCampoBancoConta(bcoUsr, "Banco_des", "ContaCorr_des", "Empresa_des")
            Else
                SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND 0 = 1 "
            End If
        End If
        ' Same month and input filters as the first branch, in a different order; the order of AND
        ' terms does not change the result.
        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND PLMes_des = " & FormatarDataBD(CType(rsTabComp.Fields("Mes_cins").Value, DateTime), False)
        If (tipo = 2 Or tipo = -1) Then
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " AND InsumoPL_des = '" & TextoSql(rsTabComp.Fields("Ins_cins").Value) & "'"
        End If

        If (Dbl(rsTabComp.Fields("G1G2_ins").Value) = 2) Then
            '--> PROCESSOS EM QUE AINDA NÃO FORAM APROPRIADOS (IMPOSTOS E TARIFAS BANCÁRIAS)
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " GROUP BY QtdeItem_des,"
        Else
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " GROUP BY ValorUnitItem_des,"
        End If

        SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & " NumProc_des, NumParc_des, OrdemCompra_des, DtPgto_des, NominalProc_des, InsumoPL_des, ItemPL_des, /*DescInsPL_des,*/ TipoProc_des, Empresa_des, TotalBrutoParc_des, AcrescParc_des , DescParc_des, TotalLiqParc_des, ApropDataPgto_des "

        ' PARTE ADICIONADA PARA CONSIDERAR PREVISÃO DE CUSTO DOS PROCESSOS ESTORNADOS QUE NÃO FORAM REAPROPRIADOS
        If estornoCusto Then
            ' UNION ALL keeps every reversal row, even ones equal to a normal row. These rows
            ' carry Tipo = 1, against 0 elsewhere, and ApropDataPgto_des = 0. Values are negated
            ' so they subtract from totals. For example, with parcel 100, discount 5 and surcharge
            ' 10, TotFinal, PrecoUnit and TotalLiq are each -115, and ValorTotal is -100.
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & "UNION ALL " & vbCrLf
            ' The inner query reaches item lines by two LEFT JOIN paths: through parcels
            ' (ItemProcSIEstornoCusto) and through surcharge and discount entries (Its). Each
            ' COALESCE prefers the parcel path and falls back to the other. The INNER JOIN on
            ' Pessoas keeps only processes whose supplier exists there.
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & "SELECT ((TabProcEst.ValorParcela + TabProcEst.ValorDesconto + TabProcEst.ValorAcrescimo) *-1) AS TotFinal,  " & vbCrLf &
                "((TabProcEst.ValorParcela + TabProcEst.ValorDesconto + TabProcEst.ValorAcrescimo)*-1) AS PrecoUnit, " & vbCrLf &
                "TabProcEst.Qtde_itsi, TabProcEst.Num_Proc, TabProcEst.NumParc_Proc, TabProcEst.OrdemCompra_Proc, " & vbCrLf &
                "TabProcEst.DtPagParc_Proc, TabProcEst.ChqNome_Proc, TabProcEst.InsumoPL_itsi,  " & vbCrLf &
                "TabProcEst.Item_itsi, /*Insumos.Descr_ins,*/ TabProcEst.TipoDoc, TabProcEst.Empresa_Proc, 1 AS Tipo,(TabProcEst.ValorParcela *-1) ValorTotal, (TabProcEst.ValorAcrescimo * -1) AS Acrescimo, (TabProcEst.ValorDesconto * -1) AS Desconto, ((TabProcEst.ValorParcela + TabProcEst.ValorDesconto + TabProcEst.ValorAcrescimo) *-1) AS TotalLiq," & vbCrLf &
                "TabProcEst.ValorAcrescimo * -1 AcrescAprov , TabProcEst.ValorDesconto * -1 DescontoAprov , 0 ApropDataPgto_des " & vbCrLf &
                "FROM (SELECT  SUM(COALESCE(ItemProcSIEstornoCusto.ValParcelaExcluida_itest,0)) AS ValorParcela, " & vbCrLf &
                "       SUM(COALESCE(Its.ValDesconto_itest,0)) AS ValorDesconto, SUM(COALESCE(Its.ValAcrescimo_itest,0)) AS ValorAcrescimo, " & vbCrLf &
                "       1 AS Qtde_itsi, NumProc_dest AS Num_Proc, COALESCE(NumParc_pest,NumParc_adest) AS NumParc_Proc, 0 AS OrdemCompra_Proc, " & vbCrLf &
                "       DataProc_dest AS DtPagParc_Proc, Pessoas.nome_pes AS ChqNome_Proc, " & vbCrLf &
                "       COALESCE(ItemProcSIEstornoCusto.Ins_itest, Its.Ins_itest) AS InsumoPL_itsi, " & vbCrLf &
                "       COALESCE(ItemProcSIEstornoCusto.Item_itest, Its.Item_itest) AS Item_itsi, " & vbCrLf &
                "       TipoDoc_dest AS TipoDoc, Empresa_dest AS Empresa_Proc, DadosProcEstornoCusto.Obra_dest " & vbCrLf &
                "FROM DadosProcEstornoCusto  " & vbCrLf &
                "LEFT JOIN ParcProcEstornoCusto ON ParcProcEstornoCusto.NumCont_pest = DadosProcEstornoCusto.NumCont_dest " & vbCrLf &
                "LEFT JOIN ItemProcSIEstornoCusto ON ItemProcSIEstornoCusto.NumContParc_itest = ParcProcEstornoCusto.NumCont_pest  " & vbCrLf &
                "AND ItemProcSIEstornoCusto.NumParc_itest = ParcProcEstornoCusto.NumParc_pest " & vbCrLf &
                "LEFT JOIN AcrescDescProcEstornoCusto ON AcrescDescProcEstornoCusto.NumCont_adest = DadosProcEstornoCusto.NumCont_dest " & vbCrLf &
                "LEFT JOIN ItemProcSIEstornoCusto Its ON Its.NumContAcrescDesc_itest = AcrescDescProcEstornoCusto.NumCont_adest  " & vbCrLf &
                "AND Its.NumParcAcrescDesc_itest = AcrescDescProcEstornoCusto.NumParc_adest  " & vbCrLf &
                "AND Its.NumeroAcrescDesc_itest = AcrescDescProcEstornoCusto.Numero_adest  " & vbCrLf &
                "AND Its.TipoAcresDesc_itest = AcrescDescProcEstornoCusto.Tipo_adest " & vbCrLf &
                "INNER JOIN Pessoas ON CodForn_dest = Pessoas.cod_pes" & vbCrLf
            ' Filters run on the COALESCEd columns. A reversal row reached by neither path has
            ' NULL in these columns and is dropped by the equality tests.
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & "Where DadosProcEstornoCusto.Empresa_dest = " & empresa & vbCrLf & " AND DadosProcEstornoCusto.Obra_dest = '" & TextoSql(obra) & "'" & vbCrLf & "AND COALESCE(ItemProcSIEstornoCusto.MesOrigem_itest, Its.MesOrigem_itest) = " & FormatarDataBD(CType(rsTabComp.Fields("Mes_cins").Value, DateTime), False) & vbCrLf & "AND COALESCE(ItemProcSIEstornoCusto.Prod_itest, Its.Prod_itest) = " & rsTabComp.Fields("Prod_cins").Value & vbCrLf & "AND COALESCE(ItemProcSIEstornoCusto.Contrato_itest, Its.Contrato_itest) = " & rsTabComp.Fields("Contrato_cins").Value & vbCrLf
            ' The tipo rules mirror the main branches, so the reversal rows are narrowed by the
            ' same keys.
            If (tipo = 1 Or tipo = -1) Then
                SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & "AND COALESCE(ItemProcSIEstornoCusto.Comp_itest, Its.Comp_itest) = '" & TextoSql(rsTabComp.Fields("comp_cins").Value) & "'" & vbCrLf & "AND COALESCE(ItemProcSIEstornoCusto.Item_itest, Its.Item_itest) = '" & TextoSql(rsTabComp.Fields("Item_cins").Value) & "'" & vbCrLf
            ElseIf tipo = 0 Then
                SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & "AND COALESCE(ItemProcSIEstornoCusto.Item_itest, Its.Item_itest) = '" & TextoSql(rsTabComp.Fields("Item_cins").Value) & "'" & vbCrLf
            End If
            If (tipo = 2 Or tipo = -1) Then
                SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & "AND COALESCE(ItemProcSIEstornoCusto.Ins_itest, Its.Ins_itest) = '" & TextoSql(rsTabComp.Fields("Ins_cins").Value) & "'" & vbCrLf
            End If
            ' The GROUP BY closes the derived table TabProcEst. The join to Insumos then keeps
            ' only reversals whose input is registered for the same company and work.
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan & "GROUP BY NumProc_dest, COALESCE(NumParc_pest,NumParc_adest), DataProc_dest, Pessoas.nome_pes, COALESCE(ItemProcSIEstornoCusto.Ins_itest, Its.Ins_itest), " & vbCrLf &
                "COALESCE(ItemProcSIEstornoCusto.Item_itest, Its.Item_itest), TipoDoc_dest, Empresa_dest, DadosProcEstornoCusto.Obra_dest) AS TabProcEst " & vbCrLf &
                "INNER JOIN Insumos ON TabProcEst.InsumoPL_itsi = Insumos.Cod_ins " & vbCrLf &
                "AND TabProcEst.Empresa_Proc =Insumos.Empresa_ins " & vbCrLf &
                "AND TabProcEst.Obra_dest = Insumos.Obra_ins"
        End If

        ' Groups the union to one row per process, type, document type, input and parcel totals.
        ' PrecoUnit is summed when ApropDataPgto_des = 1 and otherwise takes the MAX across the
        ' grouped rows. ValorTotal, Acrescimo, Desconto and TotalLiq are replaced by process-wide
        ' totals from the OUTER APPLY. OUTER APPLY keeps a process with no parcels, leaving those
        ' totals NULL. Parcels with StatusParc_proc = 2 are excluded from the Parc_Proc part. For
        ' example, value 1000, surcharge 20 and discount 50 give TotalLiqParc 970.
        If agruparPorProcesso Then
            SelecionaProcessosPagtoPlan = "SELECT CASE WHEN tab.ApropDataPgto_des = 1 THEN SUM(PrecoUnit) ELSE MAX(PrecoUnit) END as PrecoUnit, " &
                "       MAX(tab.Qtde_itsi) AS Qtde_itsi, SUM(tab.AcrescAprov) AcrescAprov, SUM(tab.DescontoAprov) DescontoAprov, SUM(TotFinal) TotFinal, " &
                "       InsumoPL_itsi, Descr_ins, NUM_PROC, Tipo, TipoDoc, parcelasTotal.ValorParc_Proc ValorTotal, parcelasTotal.AcrescParc_Proc Acrescimo, parcelasTotal.descParc_Proc Desconto, parcelasTotal.TotalLiqParc TotalLiq, tab.OrdemCompra_Proc, " &
                "       Empresa_Proc FROM ( " & SelecionaProcessosPagtoPlan & " ) tab " &
                " INNER JOIN insumos " &
                " ON tab.InsumoPL_itsi = insumos.Cod_ins " &
                " AND tab.Empresa_Proc = insumos.Empresa_ins " &
                " AND insumos.Obra_ins = '" & TextoSql(obra) & "'" &
                " OUTER APPLY (SELECT SUM(parcelasTotal.ValorParc_Proc) AS ValorParc_Proc, SUM(parcelasTotal.AcrescParc_Proc) AcrescParc_Proc, SUM(parcelasTotal.descParc_Proc) descParc_Proc, SUM(parcelasTotal.TotalLiqParc) TotalLiqParc " &
                "     FROM(SELECT  ValorParc_Proc , pt.AcrescParc_Proc, pt.descParc_Proc, (pt.ValorParc_Proc +  pt.AcrescParc_Proc -  pt.descParc_Proc) AS TotalLiqParc " &
                "           FROM Parc_Proc pt " &
                "          WHERE pt.Empresa_Proc = " & empresa &
                "           AND pt.Obra_Proc = '" & TextoSql(obra) & "' " &
                "           AND pt.Num_Proc = tab.Num_proc " &
                "            AND pt.StatusParc_proc <> 2 "

            ' Paid rows from ContasPagas are brought back to the gross form used by Parc_Proc. For
            ' example, ValorProc_Pag 970 with surcharge 20 and discount 50 gives ValorParc 1000
            ' and TotalLiqParc 970, so both sources add up on the same basis.
            SelecionaProcessosPagtoPlan = SelecionaProcessosPagtoPlan &
                " UNION ALL " &
                "          SELECT  (ValorProc_Pag - AcrescParc_Pag + descParc_Pag) ValorParc, AcrescParc_Pag, descParc_Pag, ContasPagas.ValorProc_Pag TotalLiqParc " &
                "            FROM ContasPagas " &
                "           WHERE ContasPagas.Empresa_pag = " & empresa &
                "            AND ContasPagas.ObraProc_Pag = '" & TextoSql(obra) & "'" &
                "            AND ContasPagas.NumProc_Pag = Num_Proc  ) AS parcelasTotal) " &
                " AS parcelasTotal " &
                " GROUP BY Num_proc, Tipo, TipoDoc, ApropDataPgto_des, InsumoPL_itsi, Descr_ins, parcelasTotal.ValorParc_Proc, parcelasTotal.AcrescParc_Proc, parcelasTotal.descParc_Proc, parcelasTotal.TotalLiqParc, tab.OrdemCompra_Proc, Empresa_Proc " &
                " Order By  tab.Num_Proc "
        Else
            ' Without grouping, every union row is returned with Descr_ins added. The INNER JOIN
            ' drops rows whose input is not registered for this company and work. Rows are sorted
            ' by process number.
            SelecionaProcessosPagtoPlan = "SELECT tab.*, Descr_ins FROM ( " & SelecionaProcessosPagtoPlan & " ) tab " &
                " INNER JOIN insumos " &
                " ON tab.InsumoPL_itsi = insumos.Cod_ins " &
                " AND tab.Empresa_Proc = insumos.Empresa_ins " &
                " AND insumos.Obra_ins = '" & TextoSql(obra) & "'" &
                " Order By  tab.Num_Proc "
        End If
    End Function

    ''' <summary>
    ''' Turns a bank-restriction template into a condition on the caller's columns by renaming
    ''' Banco_Aux, Conta_Aux and Empresa_Aux. For example, "Banco_Aux = 1" becomes "Banco_des = 1".
    ''' When empresa is omitted, Empresa_Aux is replaced by an empty string. The Catch only
    ''' rethrows, so errors reach the caller unchanged.
    ''' </summary>
    Private Function AlteraCampoBancoConta(bancoUsr As String, banco As String, conta As String, Optional empresa As String = "") As String

        Try
            AlteraCampoBancoConta = Replace(Replace(Replace(bancoUsr, "Banco_Aux", banco), "Conta_Aux", conta), "Empresa_Aux", empresa)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; "d'agua" becomes
    ''' "d''agua". Nothing or DBNull becomes an empty string through Convert.ToString.
    ''' </summary>
    Private Function TextoSql(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

End Class
