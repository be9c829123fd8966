' Reconciles the real composition of works in three passes that run in a fixed order inside one
' public function. First, unless a general setting turns it off, it raises ItemProcSI link
' quantities until their total matches each process item's quantity, then has GerSiAprov
' recalculate the item's percentages. Next it collects company/work/month triples whose planned
' composition or cost differs from what is linked or disbursed, and regenerates each month through
' GerarComposicaoRealPorMes. Last it collects inputs in months without a Volta record whose linked
' quantity exceeds the plan, or whose coefficient times price is zero, and regenerates each
' through GerarComposicaoRealPorInsumo. Every query shares one work filter: a single
' "company|work" pair from configuration when the caller passes no list, otherwise the caller's
' list.
Partial Public Class GeracaoComposicaoReal

    ''' <summary>
    ''' Runs the three reconciliation passes against the database through cmd and reports progress
    ''' through _EventosAcoesValue. It returns early with the first failed per-input result, and any
    ''' exception is rethrown unchanged.
    ''' </summary>
    Public Function GerarComposicaoRealMesesComDiferencaPlanejadoEAprovado(ByVal strObrasSel As String,
                                                             ByVal usuario As String,
                                                             ByVal moedaAtiva As String) As Comp.ResultadoExecucao

        Dim voGerenciadorDA = New GerSiAprov
        Dim rstItemProcSi As UAUADODB.Recordset
        Dim rstItemProc As UAUADODB.Recordset
        ' Holds every SQL statement in turn. Each pass assigns it afresh before appending further
        ' clauses, so no text carries over between statements.
        Dim dblSqlString As String
        Dim dblSaldoSi As Double
        ' Quantity still left to hand out among the current process item's links. It starts at the
        ' item's Diferenca and only decreases.
        Dim dblQtdeAux As Double
        Dim voGerSiAprov As New GerSiAprov()

        ' Filled only when the caller's list is blank. When it is non-blank, it takes precedence
        ' over strObrasSel in every filter below.
        Dim strObraSel As String = String.Empty

        ' Optional planning-month bounds read from configuration. When non-empty, each must
        ' convert with CDate, or the conversion throws before any query is built.
        Dim mesInicioPlanejado As String
        Dim mesFimPlanejado As String

        Dim vsConfiguracoesUAU As New Comp.GerConfiguracoesUAU
        Dim resultadoExecucao As New Comp.ResultadoExecucao

        Dim vsGerObras As New Comp.GerObras

        Try
            ' The configured work is read only when the caller supplies no list. When the caller
            ' supplies one, strObraSel stays empty and the list is used instead.
            If Trim(strObrasSel) = "" Then
                'Pega as obras da configuração
                strObraSel = Trim(vsConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WEmpresaObraComposicaoReal", ""))
            End If

            'Trazendo a configuração WMesPLInicioComposicaoReal
            mesInicioPlanejado = Trim(vsConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WMesPLInicioComposicaoReal", ""))

            'Trazendo a configuração WMesPLFimComposicaoReal
            mesFimPlanejado = Trim(vsConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WMesPLFimComposicaoReal", ""))

            ' The link-correction pass runs only when this setting converts to zero. Any other
            ' number skips straight to the month and input passes.
            If Comp.MetodosGerais.Dbl(Trim(vsConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WAjusteSomenteComposicaoReal", ""))) = 0 Then
                _EventosAcoesValue.onExecutarAcao("Consultando vínculos do item do processo com total menor que a quantidade do item ...", 10, 100)

                ' Selects process items whose quantity exceeds the sum of their linked ItemProcSI
                ' quantities. Only links whose planned input has G1G2_ins = 1 and the same unit as
                ' the item are summed. The result is exposed as Diferenca.
                dblSqlString = " SELECT Itens_Proc.*, qtdeproc_item - TotalVinc AS Diferenca    FROM Itens_Proc " &
                                    "  CROSS APPLY(select sum(Qtde_itsi) as TotalVinc, count(1) qtdeVinc " &
                                    "                from ItemProcSI " &
                                    "          INNER JOIN Insumos " &
                                    "             on Cod_ins = InsumoPL_itsi " &
                                    "            and Empresa_ins = Empresa_itsi " &
                                    "            and Obra_ins = Obra_itsi " &
                                    "          Where Empresa_itsi = Empresa_Item " &
                                    "            and Obra_itsi = ObraProc_Item " &
                                    "            and InsumoProc_itsi = CodInsProc_Item " &
                                    "            and NumProc_itsi = NumProc_Item " &
                                    "            and G1G2_ins = 1 " &
                                    "            and Unid_ins = UnidProc_Item " &
                                    "           ) as VinculosMesmaUnidade "

                dblSqlString = dblSqlString & "  CROSS APPLY(select count(1) qtdeTodosVinc " &
                                    "                FROM ItemProcSI " &
                                    "          INNER JOIN Insumos " &
                                    "             on Cod_ins = InsumoPL_itsi " &
                                    "            and Empresa_ins = Empresa_itsi " &
                                    "            and Obra_ins = Obra_itsi " &
                                    "          Where Empresa_itsi = Empresa_Item " &
                                    "            and Obra_itsi = ObraProc_Item " &
                                    "            and InsumoProc_itsi = CodInsProc_Item " &
                                    "            and NumProc_itsi = NumProc_Item ) as TodosVinculos " &
                                    " Where QtdeProc_Item - TotalVinc > 0.02 " &
                                    "   AND qtdeTodosVinc = qtdeVinc "

                If Not Trim(strObraSel) = "" Then
                    ' The configured value must hold "company|work" separated by a pipe. The first
                    ' part goes through CLng, and reading index 1 throws if there is no pipe.
                    dblSqlString = dblSqlString & " AND Empresa_Item  = " & CLng(Split(strObraSel, "|")(0)) &
                                                 " AND ObraProc_Item = '" & TextoLiteralSql(Split(strObraSel, "|")(1)) & "'"
                ElseIf Not Trim(strObrasSel) = "" Then
                    ' MontaWhereMultEmpresa builds the condition for the caller's multi-work list
                    ' from the two column names given.
                    dblSqlString = dblSqlString & " AND " & vsGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_Item", "ObraProc_Item") & " "
                End If

                rstItemProc = cmd.LoadSqlRecordset(dblSqlString)
                Do While Not rstItemProc.EOF
                    ' Progress uses the recordset Bookmark as the position and RecordCount as the
                    ' total.
                    _EventosAcoesValue.onExecutarAcao("Corrigindo vínculos do item do processo com total menor que a quantidade do item " & "...", rstItemProc.Bookmark, rstItemProc.RecordCount)

                    ' Seeds the amount to distribute for this item. The query guarantees it is
                    ' above 0.02.
                    dblQtdeAux = rstItemProc.Fields("Diferenca").Value

                    ' Loads every link of the process item with its pending balance, treating a
                    ' missing SiPend row as zero. Ordering by planning month, then balance, both
                    ' descending, makes the latest and largest balances absorb the difference
                    ' first.
                    dblSqlString = "SELECT ItemProcSI.*, ISNULL(SiPend.Qdade_si,0) as SaldoPl " &
                            "  From ItemProcSI " &
                            "  LEFT JOIN SiPend " &
                            "    ON Empresa_itsi = Empresa_si " &
                            "   AND Obra_itsi = Obra_si " &
                            "   AND Prod_itsi = Prod_si " &
                            "   AND Contrato_itsi = Contrato_si " &
                            "   AND Item_itsi = Item_si " &
                            "   AND Comp_itsi = Comp_si " &
                            "   AND InsumoPL_itsi = Ins_si " &
                            "   AND PLMes_itsi = PlMes_si " &
                            " WHERE Empresa_itsi = " & rstItemProc.Fields("Empresa_Item").Value &
                            "   AND Obra_itsi = '" & TextoLiteralSql(rstItemProc.Fields("ObraProc_Item").Value) & "'" &
                            "   AND NumProc_itsi = " & rstItemProc.Fields("NumProc_Item").Value &
                            "   AND InsumoProc_itsi = '" & TextoLiteralSql(rstItemProc.Fields("CodInsProc_Item").Value) & "'" &
                            " ORDER BY PLMes_itsi Desc, Qdade_si Desc  "

                    rstItemProcSi = cmd.LoadSqlRecordset(dblSqlString)
                    Do While Not rstItemProcSi.EOF

                        ' Reset for each link so a link that receives nothing is skipped by the
                        ' update check below.
                        dblSaldoSi = 0
                        ' Each link takes the smaller of its balance and what remains. Example: a
                        ' difference of 10 over balances 6, 3, 0 gives 6 (4 left), then 3 (1
                        ' left). The zero-balance row gets nothing here.
                        If rstItemProcSi.Fields("SaldoPl").Value > 0 And dblQtdeAux > 0 Then
                            ' The comparison is done in Decimal, so exact equality of balance and
                            ' remainder takes the first branch and zeroes the remainder.
                            If CDec(rstItemProcSi.Fields("SaldoPl").Value) >= CDec(dblQtdeAux) Then
                                dblSaldoSi = dblQtdeAux
                                dblQtdeAux = 0
                            Else
                                dblSaldoSi = CDec(rstItemProcSi.Fields("SaldoPl").Value)
                                dblQtdeAux = CDec(dblQtdeAux) - CDec(rstItemProcSi.Fields("SaldoPl").Value)
                            End If
                        End If

                        ' A Bookmark equal to RecordCount is treated as the last row. Whatever is
                        ' still left is added to that link even without balance, so in the example
                        ' above the third link receives 1 and the 10 is fully placed.
                        If rstItemProcSi.Bookmark = rstItemProcSi.RecordCount AndAlso dblQtdeAux > 0 Then
                            'Jogando a diferença na última linha isso para planejar sem saldo
                            dblSaldoSi = Comp.MetodosGerais.Dec(dblSaldoSi) + Comp.MetodosGerais.Dec(dblQtdeAux)
                            dblQtdeAux = 0
                        End If

                        ' Links that receive nothing are not touched in the database.
                        If dblSaldoSi <> 0 Then
                            ' Str always writes a period as the decimal separator, so the
                            ' increment forms a valid SQL number whatever the machine's regional
                            ' settings. The WHERE clause matches the full link key, including the
                            ' planning month.
                            dblSqlString = "UPDATE ItemProcSI " &
                   "   SET Qtde_itsi = Qtde_itsi + " & Str(dblSaldoSi) &
                   " WHERE Empresa_itsi = " & rstItemProcSi.Fields("Empresa_itsi").Value &
                   "   AND Obra_itsi = '" & TextoLiteralSql(rstItemProcSi.Fields("Obra_itsi").Value) & "'" &
                   "   AND NumProc_itsi = " & rstItemProcSi.Fields("NumProc_itsi").Value &
                   "   AND InsumoProc_itsi = '" & TextoLiteralSql(rstItemProcSi.Fields("InsumoProc_itsi").Value) & "'" &
                   "   AND Prod_itsi = " & rstItemProcSi.Fields("Prod_itsi").Value &
                   "   AND Contrato_itsi = " & rstItemProcSi.Fields("Contrato_itsi").Value &
                   "   AND Item_itsi = '" & TextoLiteralSql(rstItemProcSi.Fields("Item_itsi").Value) & "'" &
                   "   AND Comp_itsi = '" & TextoLiteralSql(rstItemProcSi.Fields("Comp_itsi").Value) & "'" &
                   "   AND InsumoPL_itsi = '" & TextoLiteralSql(rstItemProcSi.Fields("InsumoPL_itsi").Value) & "'" &
                   "   AND PLMes_itsi = " & Comp.MetodosGerais.FormatarDataBD(CDate(rstItemProcSi.Fields("PLMes_itsi").Value), False)

                            cmd.ExecuteSql(dblSqlString)

                        End If

                        rstItemProcSi.MoveNext()
                    Loop

                    'Executando ajuste de porcentagem
                    voGerSiAprov.AtualizaPorcentItemProcSi(rstItemProc.Fields("Empresa_Item").Value, rstItemProc.Fields("ObraProc_Item").Value, rstItemProc.Fields("NumProc_Item").Value, moedaAtiva, usuario, False, False, True, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)

                    ' Advances only after the percentage recalculation, so each process item has
                    ' all its links adjusted before its percentages are recomputed.
                    rstItemProc.MoveNext()
                Loop
            End If

            'Verificando a criação de itemProcSI
            _EventosAcoesValue.onExecutarAcao("Consultando insumos com o total planejado diferente do total aprovado em meses fechados " & "...", 10, 100)

            ' The inner query computes the planned total per composition input. For Tipo_ins 1 or
            ' 2, it is Qdade_pls times Coef_cins divided by ProdEq_plt, with 0 or null read as 1.
            ' Otherwise it is Qdade_pls times Coef_cins. The input's own Tipo_ins is preferred
            ' over the general one. It also sums the linked quantity and net linked value.
            dblSqlString = "SELECT * FROM(select Empresa_cins, Obra_cins, Mes_cins from( " &
                    " select Empresa_cins, Obra_cins, Prod_cins, Mes_cins,Contrato_cins, Item_cins, Comp_cins, " &
                    " Ins_cins, Insumos.G1G2_ins, ProdEq_plt, " &
                    " ISNULL(CASE " &
                    " WHEN ISNULL(Insumos.Tipo_ins, InsumosGeral.Tipo_ins) = 1 " &
                    "  OR ISNULL(Insumos.Tipo_ins, InsumosGeral.Tipo_ins) = 2 " &
                    "THEN (Qdade_pls * Coef_cins) / " &
                    "CASE ProdEq_plt " &
                    "                                           WHEN 0 THEN 1 " &
                    "                                           ELSE ISNULL(ProdEq_plt, 1) " &
                    "                                      End     " &
                    " ELSE Qdade_pls * (Coef_cins) " &
                    "END,0) AS TOTALCoef_cins, preco_cins, ISNULL(SUM(Qtde_itsi),0) AS TotalQtde_itsi, " &
                    "ISNULL(SUM(Qtde_itsi * (Preco_itsi - ValDesconto_itsi + ValAcrescimo_itsi)),0) AS TotalPreco_itsi " &
                    " From Compins " &
                    " inner join Insumos " &
                    " on Empresa_ins = Empresa_cins " &
                    " and Obra_ins = Obra_cins " &
                    " and Cod_ins = Ins_cins " &
                    " inner join InsumosGeral " &
                    " on Ins_cins = InsumosGeral.Cod_ins " &
                    " left JOIN itemprocsi "

            ' The left join keeps composition inputs that have no links at all. Their linked
            ' totals become 0 through ISNULL, so the whole planned quantity counts as the
            ' difference.
            dblSqlString = dblSqlString & " on Empresa_cins = Empresa_itsi " &
                " and Obra_cins = Obra_itsi " &
                " and Prod_cins = Prod_itsi " &
                " and Contrato_cins = Contrato_itsi " &
                " and Item_cins = Item_itsi " &
                " and Comp_cins = Comp_itsi " &
                " and Mes_cins = PLMes_itsi " &
                " and Ins_cins = InsumoPL_itsi " &
                " INNER join PlanServ " &
                " on Empresa_cins = Empresa_pls " &
                " and Obra_cins = Obra_pls " &
                " and Prod_cins = Prod_pls " &
                " and Contrato_cins = Contrato_pls " &
                " and Item_cins = Item_pls " &
                " and Comp_cins = Serv_pls " &
                " and Mes_cins = Mes_pls " &
                " INNER JOIN PlanTotal "

            ' The inner join to Volta with Status_vo = 1 limits this branch to months that have
            ' such a record, which the progress text calls closed months.
            dblSqlString = dblSqlString & " ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls " &
                " AND PlanTotal.Obra_plt = PlanServ.Obra_pls " &
                " AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls " &
                " AND PlanTotal.Prod_plt = PlanServ.Prod_pls " &
                " AND PlanTotal.Item_plt = PlanServ.Item_pls " &
                " AND PlanTotal.Serv_plt = PlanServ.Serv_pls " &
                " INNER JOIN Volta AS v " &
                "              ON Empresa_cins = v.Empresa_vo " &
                "             AND Obra_cins = v.Obra_vo " &
                "             AND Mes_cins = v.Mes_vo " &
                "             AND Status_vo = 1 "

            ' The planned-month bounds narrow Mes_cins. Without a configured start, a fixed
            ' earliest month is used instead.
            If Not mesInicioPlanejado = "" Then
                dblSqlString = dblSqlString & "   WHERE Mes_cins >= " & Comp.MetodosGerais.FormatarDataBD(CDate(mesInicioPlanejado), False)
            Else
                dblSqlString = dblSqlString & "   WHERE Mes_cins >= '01/01/2010' "
            End If

            If Not mesFimPlanejado = "" Then
                dblSqlString = dblSqlString & "   AND Mes_cins <= " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFimPlanejado), False)
            End If

            ' Only inputs with G1G2_ins = 1 are kept. Months are listed when any input's planned
            ' and linked totals differ by more than 0.05 in either direction, and grouping
            ' collapses them to one row per company, work and month.
            dblSqlString = dblSqlString & " AND Insumos.G1G2_ins = 1 " &
                    " group by " &
                    " Empresa_cins, Obra_cins, Prod_cins, Mes_cins,Contrato_cins, coef_cins,qdade_pls,Item_cins, " &
                    "Comp_cins, Ins_cins , Insumos.G1G2_ins, " &
                    " ProdEq_plt,Insumos.Tipo_ins, InsumosGeral.Tipo_ins, preco_cins " &
                    " ) as tabela " &
                    " where abs(case when tabela.G1G2_ins = 1 then " &
                    " TOTALCoef_cins - TotalQtde_itsi " &
                    "else (TOTALCoef_cins * tabela.preco_cins) - tabela.TotalPreco_itsi END) > 0.05 " &
                    " group by " &
                    " Empresa_cins, Obra_cins, Mes_cins "

            ' The union sits inside the outer derived table. Its columns take the first branch's
            ' names, so Mes_pls is read later as Mes_cins. This branch lists months from
            ' VwCalculoCusto that have any Volta record, whatever its status.
            dblSqlString = dblSqlString & " UNION 
                     SELECT EMPRESA_CINS, OBRA_CINS, MES_PLS
 FROM VwCalculoCusto
INNER JOIN Volta
ON Empresa_vo = Empresa_cins
AND Obra_vo = Obra_cins
AND Mes_vo = Mes_pls
OUTER APPLY(
SELECT
	empresa
   ,obra
   ,produto
   ,contrato
   ,item
   ,Servico
   ,SUM(valor) VALOR
FROM (SELECT
		Empresa_Des AS Empresa
	   ,Obra_Des AS Obra
	   ,ProdutoPl_Des AS Produto
	   ,ContratoPl_Des AS Contrato
	   ,ItemPl_Des AS Item
	   ,CompPl_Des AS Servico
	   ,SUM(TotalLiq_Des) AS Valor
	   ,0 AS Tipo
	FROM VwDesembolsoAPagar
	LEFT JOIN BancoContaUsuarios
		ON Usuario_BcoCont = 'SUPORTE'
		AND VwDesembolsoAPagar.Empresa_Des = BancoContaUsuarios.Empresa_BcoCont
		AND VwDesembolsoAPagar.Banco_Des = BancoContaUsuarios.Banco_BcoCont
		AND VwDesembolsoAPagar.ContaCorr_Des = BancoContaUsuarios.Conta_BcoCont
	WHERE Empresa_des = Empresa_cins
	AND Obra_des = Obra_cins
	AND StatusParc_Des <> 2
	AND BancoContaUsuarios.Empresa_BcoCont IS NULL
	and CompPL_des = Comp_cins
	and ProdutoPL_des = Prod_cins
	and ContratoPL_des = Contrato_cins
	and ItemPL_des = Item_cins
	and InsumoPL_des = Ins_cins
	and PlMes_des = Mes_pls
and PlMes_des = Mes_pls "

            ' The same month bounds are applied to the pending disbursements summed in this half
            ' of the OUTER APPLY.
            If Not mesInicioPlanejado = "" Then
                dblSqlString = dblSqlString & "         And PlMes_des >= " & Comp.MetodosGerais.FormatarDataBD(CDate(mesInicioPlanejado), False)
            Else
                dblSqlString = dblSqlString & "   And PlMes_des >= '01/01/2010' "
            End If
            If Not mesFimPlanejado = "" Then
                dblSqlString = dblSqlString & "         And PlMes_des <= " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFimPlanejado), False)
            End If
            ' The second half adds paid disbursements (StatusParc_Des = 2) to the pending ones
            ' (status other than 2). Both exclude bank accounts registered for the fixed user
            ' named in the join, and the outer grouping sums them per product, contract, item and
            ' service.
            dblSqlString = dblSqlString & "	GROUP BY Empresa_Des
			,Obra_Des
			,ItemPl_Des
			,CompPl_Des
			,ProdutoPl_Des
			,ContratoPl_Des UNION SELECT
		Empresa_Des AS Empresa
	   ,Obra_Des AS Obra
	   ,ProdutoPl_Des AS Produto
	   ,ContratoPl_Des AS Contrato
	   ,ItemPl_Des AS Item
	   ,CompPl_Des AS Servico
	   ,SUM(TotalLiq_Des) AS Valor
	   ,1 AS Tipo
	FROM VwDesembolsoPago
	LEFT JOIN BancoContaUsuarios
		ON Usuario_BcoCont = 'SUPORTE'
		AND VwDesembolsoPago.Empresa_Des = BancoContaUsuarios.Empresa_BcoCont
		AND VwDesembolsoPago.Banco_Des = BancoContaUsuarios.Banco_BcoCont
		AND VwDesembolsoPago.ContaCorr_Des = BancoContaUsuarios.Conta_BcoCont
	WHERE Empresa_des = Empresa_cins
	AND Obra_des = Obra_cins
	AND StatusParc_Des = 2
	AND BancoContaUsuarios.Empresa_BcoCont IS NULL	
	and CompPL_des = Comp_cins
		and ProdutoPL_des = Prod_cins
	and ContratoPL_des = Contrato_cins
	and ItemPL_des = Item_cins
	and InsumoPL_des = Ins_cins
	and PlMes_des = Mes_pls
and PlMes_des = Mes_pls "
            If Not mesInicioPlanejado = "" Then
                dblSqlString = dblSqlString & "         And PlMes_des >= " & Comp.MetodosGerais.FormatarDataBD(CDate(mesInicioPlanejado), False)
            Else
                dblSqlString = dblSqlString & "   And PlMes_des >= '01/01/2010' "
            End If
            If Not mesFimPlanejado = "" Then
                dblSqlString = dblSqlString & "         And PlMes_des <= " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFimPlanejado), False)
            End If
            ' A month is listed when total disbursements, with none counted as 0, differ from
            ' CustoTotal by at least 0.02.
            dblSqlString = dblSqlString & " GROUP BY Empresa_Des
			,Obra_Des
			,ItemPl_Des
			,CompPl_Des
			,ProdutoPl_Des
			,ContratoPl_Des) AS Desemb
GROUP BY empresa
		,obra
		,produto
		,contrato
		,item
		,Servico) AS Desembolso
WHERE ABS(ISNULL(Desembolso.VALOR,0) - CustoTotal) >= 0.02 "
            ' The month bounds are applied again to the cost view's own month column, which limits
            ' which rows are compared.
            If Not mesInicioPlanejado = "" Then
                dblSqlString = dblSqlString & "         And mes_pls >= " & Comp.MetodosGerais.FormatarDataBD(CDate(mesInicioPlanejado), False)
            Else
                dblSqlString = dblSqlString & "   And mes_pls >= '01/01/2010' "
            End If
            If Not mesFimPlanejado = "" Then
                dblSqlString = dblSqlString & "         And mes_pls <= " & Comp.MetodosGerais.FormatarDataBD(CDate(mesFimPlanejado), False)
            End If

            ' The work filter here narrows only the cost-view branch before its grouping.
            If Not Trim(strObraSel) = "" Then
                dblSqlString = dblSqlString & "   AND Empresa_cins  = " & CLng(Split(strObraSel, "|")(0)) & "   AND Obra_cins = '" & TextoLiteralSql(Split(strObraSel, "|")(1)) & "'"
            ElseIf Not strObrasSel.Trim = "" Then
                dblSqlString = dblSqlString & " AND " & vsGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_cins", "Obra_cins") & " "
            End If

            dblSqlString = dblSqlString & " GROUP BY EMPRESA_CINS, OBRA_CINS, MES_PLS ) AS Tabela "

            ' The outer filter narrows the combined result, so the first branch is also limited to
            ' the selected works.
            If Not Trim(strObraSel) = "" Then
                dblSqlString = dblSqlString & " WHERE Empresa_cins  = " & CLng(Split(strObraSel, "|")(0)) & "   AND Obra_cins = '" & TextoLiteralSql(Split(strObraSel, "|")(1)) & "'"
            ElseIf Not strObrasSel.Trim = "" Then
                dblSqlString = dblSqlString & " WHERE " & vsGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_cins", "Obra_cins") & " "
            End If

            ' Rows are processed by company, work and month, so the progress text runs
            ' chronologically within each work.
            dblSqlString = dblSqlString & " ORDER BY Empresa_cins, Obra_cins, Mes_cins "

            rstItemProc = cmd.LoadSqlRecordset(dblSqlString)
            Do While Not rstItemProc.EOF
                _EventosAcoesValue.onExecutarAcao("Atualizando composição real do mês " & CDate(rstItemProc.Fields("Mes_cins").Value).ToString("MM/yyyy") & "  Empresa/Obra: " & rstItemProc.Fields("Empresa_cins").Value & "/" & rstItemProc.Fields("Obra_cins").Value & " ...", rstItemProc.Bookmark, rstItemProc.RecordCount)
                ' Regenerates the whole month for that company and work. Nothing is read back from
                ' this call, so a problem in one month does not stop the loop.
                GerarComposicaoRealPorMes(rstItemProc.Fields("Empresa_cins").Value, rstItemProc.Fields("Obra_cins").Value, rstItemProc.Fields("Mes_cins").Value)
                rstItemProc.MoveNext()
            Loop

            _EventosAcoesValue.onExecutarAcao("Consulta insumos com Valor aprovado maior que o valor planejado em mês aberto " _
                        & "...", 10, 100)

            ' The inner query mirrors the closed-month query's planned total. Here, though, linked
            ' sums have no ISNULL and the value sum ignores discount and surcharge. An input with
            ' no links gets a null difference and falls out of the comparison below.
            dblSqlString = " SELECT * FROM(select Empresa_cins, Obra_cins, Prod_cins, Mes_cins,Contrato_cins,Item_cins, Comp_cins, Ins_cins, " _
                    & "       (CASE WHEN G1G2_ins = 1 THEN TOTALCoef_cins - TotalQtde_itsi " _
                    & "        ELSE (TOTALCoef_cins * tabela.preco_cins) - TotalPreco_itsi " _
                    & "        END) AS Diferenca " _
                    & " FROM( " _
                    & " select Empresa_cins, Obra_cins, Prod_cins, Mes_cins,Contrato_cins, Item_cins, Comp_cins, " _
                    & " Ins_cins, Insumos.G1G2_ins, ProdEq_plt, " _
                    & " CASE " _
                    & " WHEN ISNULL(Insumos.Tipo_ins, InsumosGeral.Tipo_ins) = 1 " _
                    & "  Or ISNULL(Insumos.Tipo_ins, InsumosGeral.Tipo_ins) = 2 " _
                    & "Then (Qdade_pls * Coef_cins) / " _
                    & "Case ProdEq_plt " _
                    & "                                           When 0 Then 1 " _
                    & "                                           Else ISNULL(ProdEq_plt, 1) " _
                    & "                                      End     " _
                    & " Else Qdade_pls * (Coef_cins) " _
                    & "End As TOTALCoef_cins, preco_cins, SUM(Qtde_itsi) As TotalQtde_itsi, " _
                    & "SUM(Qtde_itsi * Preco_itsi) As TotalPreco_itsi " _
                    & " From Compins " _
                    & " inner join Insumos " _
                    & " On Empresa_ins = Empresa_cins " _
                    & " And Obra_ins = Obra_cins " _
                    & " And Cod_ins = Ins_cins " _
                    & " inner join InsumosGeral " _
                    & " On Ins_cins = InsumosGeral.Cod_ins " _
                    & " left JOIN itemprocsi "

            dblSqlString = dblSqlString & " On Empresa_cins = Empresa_itsi " _
                    & " And Obra_cins = Obra_itsi " _
                    & " And Prod_cins = Prod_itsi " _
                    & " And Contrato_cins = Contrato_itsi " _
                    & " And Item_cins = Item_itsi " _
                    & " And Comp_cins = Comp_itsi " _
                    & " And Mes_cins = PLMes_itsi " _
                    & " And Ins_cins = InsumoPL_itsi " _
                    & " INNER join PlanServ " _
                    & " On Empresa_cins = Empresa_pls " _
                    & " And Obra_cins = Obra_pls " _
                    & " And Prod_cins = Prod_pls " _
                    & " And Contrato_cins = Contrato_pls " _
                    & " And Item_cins = Item_pls " _
                    & " And Comp_cins = Serv_pls " _
                    & " And Mes_cins = Mes_pls " _
                    & " INNER JOIN PlanTotal "

            ' The left join to Volta with the null check keeps only months with no status-1
            ' record. The final condition, a difference below -0.01, selects inputs whose linked
            ' quantity exceeds the plan.
            dblSqlString = dblSqlString & " On  PlanTotal.Empresa_plt = PlanServ.Empresa_pls " _
                & " And PlanTotal.Obra_plt = PlanServ.Obra_pls " _
                & " And PlanTotal.Contrato_plt = PlanServ.Contrato_pls " _
                & " And PlanTotal.Prod_plt = PlanServ.Prod_pls " _
                & " And PlanTotal.Item_plt = PlanServ.Item_pls " _
                & " And PlanTotal.Serv_plt = PlanServ.Serv_pls " _
                & " LEFT JOIN Volta As v " _
                & "              On Empresa_cins = v.Empresa_vo " _
                & "             And Obra_cins = v.Obra_vo " _
                & "             And Mes_cins = v.Mes_vo " _
                & "             And Status_vo = 1 " _
                & " where v.Empresa_vo Is NULL " _
                & "   And Insumos.G1G2_ins = 1 " _
                & " group by " _
                & " Empresa_cins, Obra_cins, Prod_cins, Mes_cins,Contrato_cins, coef_cins,qdade_pls,Item_cins, " _
                & "Comp_cins, Ins_cins , Insumos.G1G2_ins, " _
                & " ProdEq_plt,Insumos.Tipo_ins, InsumosGeral.Tipo_ins, preco_cins " _
                & " ) As tabela " _
                & " where (Case When tabela.G1G2_ins = 1 Then " _
                & " TOTALCoef_cins - TotalQtde_itsi Else (TOTALCoef_cins * tabela.preco_cins) - tabela.TotalPreco_itsi End) < - 0.01 "

            ' The second branch adds inputs that have links but whose Coef_cins times Preco_cins
            ' is zero, reported with a difference of 0. It covers months with no Volta record of
            ' any status, from a fixed earliest month on.
            dblSqlString = dblSqlString & "UNION " &
                "Select DISTINCT Empresa_cins, Obra_cins, Prod_cins, Mes_cins,Contrato_cins,Item_cins, Comp_cins, Ins_cins, 0 As Diferenca " &
                "  FROM ItemProcSi As ips " &
                " INNER JOIN CompIns  As ci " &
                "    On ci.Obra_cins = ips.Obra_itsi " &
                "   And ci.Item_cins = ips.Item_itsi " &
                "   And ci.Prod_cins = ips.Prod_itsi " &
                "   And ci.Contrato_cins = ips.Contrato_itsi " &
                "   And ci.Comp_cins = ips.Comp_itsi " &
                "   And ci.Ins_cins = ips.InsumoPL_itsi " &
                "   And ci.Mes_cins = ips.PLMes_itsi " &
                "   And ci.Empresa_cins = ips.Empresa_itsi " &
                " LEFT JOIN Volta As v " &
                "    On ips.Empresa_itsi = v.Empresa_vo " &
                "   And ips.Obra_itsi = v.Obra_vo " &
                "   And ips.PLMes_itsi = v.Mes_vo " &
                " WHERE ci.Coef_cins * ci.Preco_cins = 0 " &
                "   And v.Empresa_vo Is NULL " &
                "   And Mes_cins >= '01/01/2019' ) AS TAB "

            ' Only the outer filter narrows this query. It uses the same precedence as before: the
            ' configured work first, then the caller's list.
            If Not Trim(strObraSel) = "" Then
                dblSqlString = dblSqlString & " WHERE Empresa_cins  = " & CLng(Split(strObraSel, "|")(0)) & "   AND Obra_cins = '" & TextoLiteralSql(Split(strObraSel, "|")(1)) & "'"
            ElseIf Not strObrasSel.Trim = "" Then
                dblSqlString = dblSqlString & " WHERE " & vsGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_cins", "Obra_cins") & " "
            End If

            ' Ordering by input before month keeps all months of one input together.
            dblSqlString = dblSqlString & " ORDER BY Empresa_cins, Obra_cins, Ins_cins, Mes_cins "

            rstItemProc = cmd.LoadSqlRecordset(dblSqlString)
            Do While Not rstItemProc.EOF

                _EventosAcoesValue.onExecutarAcao("Atualizando composição real do mês " & CDate(rstItemProc.Fields("Mes_cins").Value).ToString("MM/yyyy") & "  Empresa/Obra: " & rstItemProc.Fields("Empresa_cins").Value & "/" & rstItemProc.Fields("Obra_cins").Value & "   Insumo: " & rstItemProc.Fields("Ins_cins").Value & " ...", rstItemProc.Bookmark, rstItemProc.RecordCount)
                ' Regenerates the real composition for one input in one month. The last argument
                ' is passed as True.
                resultadoExecucao = GerarComposicaoRealPorInsumo(
                    rstItemProc.Fields("Empresa_cins").Value,
                    rstItemProc.Fields("Obra_cins").Value,
                    rstItemProc.Fields("Prod_cins").Value,
                    rstItemProc.Fields("Contrato_cins").Value,
                    rstItemProc.Fields("Item_cins").Value,
                    rstItemProc.Fields("Comp_cins").Value,
                    rstItemProc.Fields("Ins_cins").Value,
                    rstItemProc.Fields("Mes_cins").Value,
                    True)

                ' The first failed input ends the whole run, and its result, with its message, is
                ' returned to the caller.
                If Not resultadoExecucao.Sucesso Then
                    Return resultadoExecucao
                End If
                rstItemProc.MoveNext()
            Loop

            ' Success is taken from whether the last result's message is blank. When the input
            ' query returned no rows, that is the instance created at the start of the method.
            resultadoExecucao.Sucesso = resultadoExecucao.Mensagem.Trim = ""


            Return resultadoExecucao

        Catch ex As Exception
            ' Rethrows with the original stack trace. Nothing is rolled back here, so updates made
            ' before the failure remain applied.
            Throw
        End Try

    End Function

    ' TextoLiteralSql stands once, in GeracaoComposicaoReal.5.vb.
#If False Then
    Private Shared Function TextoLiteralSql(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function
#End If
End Class
