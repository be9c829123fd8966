' Builds and runs SQL for contract advances (AdiantamentoContrato) and for linking a process's
' direct billing to its parent process's advance. GravarFatDiretoDescVinculado drives the main
' path in a fixed order. It finds the parent's advance, calls CriarTabTempVinculoFatDireto, fills
' #siadiant and #siprocesso through InserirDadosTabTempVinculoFatDireto, then calls
' VincularProcFaturamentoDireto. ConsultarDadosSIFatDiretoTemp reads those same session temp
' tables back, so it depends on them having been filled on the same connection. The remaining
' members check linked-process advances, compute a direct-billing total, or return a balance query
' as text for the caller to run.
Imports System.Text
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class GerAdiantamentoContrato


    ''' <summary>
    ''' Returns True only when at least one of two counts is above one. The first counts advances on
    ''' processes that have the given process linked to them; the second counts advances on
    ''' processes linked to the given process. If the counts are 2 and 0, the 2 survives the outer
    ''' filter and the result is True. If they are 1 and 1, nothing survives and the result is
    ''' False.
    ''' </summary>
    Private Function VerificaAdiantParaProcessoPaiOuVinculado(empresa As Short, obra As String, processo As Integer) As Boolean
        Dim bdAdCont As New Repositorio.AdiantamentoContrato
        Dim SQL As New StringBuilder

        Try

            ' ProcVinc is grouped on every selected column first, so repeated link rows do not
            ' multiply the join. The first branch matches the advance on the parent process number
            ' and the second on the linked process number. Apostrophes in obra are doubled because
            ' it sits inside a quoted literal.
            SQL.Append(String.Format(" SELECT qtdeReg 
                         FROM (
                       SELECT COUNT(1) AS qtdeReg
                         FROM AdiantamentoContrato AS ac
                        INNER JOIN (SELECT Empresa_PrVinc, Obra_PrVinc, NumProc_PrVinc, NumProcVinc_PrVinc, PLMes_PrVinc FROM ProcVinc AS pv
                                   GROUP BY Empresa_PrVinc, Obra_PrVinc, NumProc_PrVinc, NumProcVinc_PrVinc, PLMes_PrVinc) AS pv
                          ON ac.Empresa_AdCont = pv.Empresa_PrVinc
                           AND ac.Obra_AdCont = pv.Obra_PrVinc
                           AND ac.NumProc_AdCont = pv.NumProc_PrVinc
                         WHERE ac.Empresa_AdCont = {0}
                           AND ac.Obra_AdCont = '{1}'
                           AND pv.NumProcVinc_PrVinc = {2}
                        UNION
                       SELECT COUNT(1) AS qtdeReg
                         FROM AdiantamentoContrato AS ac
                       INNER JOIN (SELECT Empresa_PrVinc, Obra_PrVinc, NumProc_PrVinc, NumProcVinc_PrVinc, PLMes_PrVinc FROM ProcVinc AS pv
                                    GROUP BY Empresa_PrVinc, Obra_PrVinc, NumProc_PrVinc, NumProcVinc_PrVinc, PLMes_PrVinc) AS pv
                          ON ac.Empresa_AdCont = pv.Empresa_PrVinc
                         AND ac.Obra_AdCont = pv.Obra_PrVinc 
                         AND ac.NumProc_AdCont = pv.NumProcVinc_PrVinc 
                       WHERE ac.Empresa_AdCont = {3}
                         AND ac.Obra_AdCont = '{4}'
                         AND pv.NumProc_PrVinc = {5}) AS Tabela 
                       WHERE qtdeReg > 1 ", empresa, Replace(obra, "'", "''"), processo, empresa, Replace(obra, "'", "''"), processo))

            ' Any returned row means one of the counts was above one, so only the row count is
            ' checked.
            bdAdCont.loadDefaultView(SQL.ToString())

            If bdAdCont.RowCount <> 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per grouped insumo of the temporary advance row idAdCont. Each row carries
    ''' the summed amount to abate, and the same amount scaled by porcentualAdiant. It also holds
    ''' the first CompIns month on or after mesPL for that insumo, service, item, contract and
    ''' product. Finally, it gives the matching ItemProcSi price for numProcesso, or 0 when there is
    ''' none.
    ''' </summary>
    Private Function ConsultarDadosSIFatDiretoTemp(empresa As Short, obra As String, idAdCont As Integer, mesPL As String, porcentualAdiant As Double, numProcesso As Integer) As UAUADODB.Recordset
        Dim bdSIAdCont As New Repositorio.AdiantamentoContrato
        Dim SQL As New StringBuilder
        Try
            ' insproc_tmp in #siprocesso holds code, space, description, so Left up to the first
            ' space recovers the code. Str writes porcentualAdiant with a period as the decimal
            ' separator whatever the culture. CROSS APPLY drops any grouped row for which the
            ' applied subquery returns nothing.
            SQL.Append(String.Format("SELECT Tabela.*, Preco_itsi, TotalAdContSi
	                   FROM(SELECT Tbl.*,
                               (SELECT Top 1 Mes_cins 
                                  FROM CompIns
                                 WHERE Empresa_cins = {0}
                                   AND Obra_cins = '{1}'
                                   AND Mes_cins >= {2}
                                   AND Ins_cins = ins_tmp
                                   AND Comp_cins = serv_tmp
                                   AND Item_cins = item_tmp
                                   AND Contrato_cins = contrato_tmp
                                   AND Prod_cins = produto_tmp) AS mes_tmp
                           FROM (SELECT SiAd.id_tmp, Left(SiPro.insproc_tmp, charindex(' ',SiPro.insproc_tmp) -1) as insproc_tmp, SiAd.ins_tmp, 
                                        SiAd.serv_tmp, Sum(SiPro.valabater_tmp) * {3} as Qtde_tmp2, Sum(SiPro.valabater_tmp) as preco_tmp, 2 as g1g2_tmp,
                                        SiAd.contrato_tmp, SiAd.produto_tmp, SiAd.itempl_tmp as item_tmp, SiAd.itemcont_tmp, 
                                        '{4}' as obra_tmp, SiAd.unid_tmp, SiAd.descrins_tmp, SiAd.descrserv_tmp
                                  FROM #siadiant as SiAd INNER JOIN #siprocesso as SiPro ON SiPro.idsiad_tmp = SiAd.id_tmp
                                 WHERE SiAd.id_tmp = {5}
                              GROUP BY SiAd.id_tmp, SiPro.insproc_tmp, SiAd.ins_tmp, SiAd.serv_tmp,
                                       SiAd.contrato_tmp, SiAd.produto_tmp, SiAd.itempl_tmp, SiAd.itemcont_tmp,
                                       SiAd.unid_tmp, SiAd.descrins_tmp, SiAd.descrserv_tmp) as Tbl) AS Tabela
                                 CROSS APPLY(SELECT SUM(SiProc.valabater_tmp) AS TotalAdContSi,
                                                    ISNULL(Preco_itsi,0) Preco_itsi
                                               FROM #siadiant AS siadiant
                                         INNER JOIN #siprocesso SiProc ON SiProc.idsiad_tmp = siadiant.id_tmp
                                          LEFT JOIN ItemProcSi
								                 ON Empresa_itsi = {6}
                                                AND Obra_itsi = '{7}'
                                                AND NumProc_itsi = {8}
                                                AND InsumoProc_itsi = Tabela.insproc_tmp
                                                AND Item_itsi =siadiant.itempl_tmp
                                                AND Prod_itsi = siadiant.produto_tmp
                                                AND Contrato_itsi = siadiant.contrato_tmp
                                                AND Comp_itsi = siadiant.serv_tmp 
                                                AND InsumoPL_itsi =siadiant.ins_tmp
                                                AND PLMes_itsi = Tabela.mes_tmp
                                              WHERE Left(SiProc.insproc_tmp, charindex(' ',SiProc.insproc_tmp)) = Tabela.insproc_tmp
                                                AND siadiant.itempl_tmp = Tabela.item_tmp
                                                AND siadiant.produto_tmp = Tabela.produto_tmp
                                                AND siadiant.contrato_tmp = Tabela.contrato_tmp
                                                AND siadiant.serv_tmp =Tabela.serv_tmp
                                                AND siadiant.ins_tmp = Tabela.ins_tmp
                                                GROUP BY Preco_itsi) AS TabTotalVinc", empresa, Replace(obra, "'", "''"), FormatarDataBD(mesPL), Str(porcentualAdiant), Replace(obra, "'", "''"), idAdCont, empresa, Replace(obra, "'", "''"), numProcesso))
            ' The query reads local temp tables, which SQL Server scopes to a session, so it must
            ' run on the connection where they were created and filled.
            bdSIAdCont.loadDefaultView(SQL.ToString())

            Return bdSIAdCont.DefaultView

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' valorFat is a percentage of the process total. With valorFat 20 and ValorProc 5000, the
    ''' result is 0.2 × 5000 = 1000. When processoFat is absent from the direct-billing rows, the
    ''' result stays 0.
    ''' </summary>
    Private Function RetornaTotalFaturamentoDireto(empresa As Short, obra As String, processoFat As Integer, valorFat As Double) As Double
        Dim bdFaturamentoDireto As New Repositorio.AdiantamentoContrato
        Dim totalFatDireto As Double

        Try

            ' The inner SQL comes from RetornarSQLProcessosParaFaturamentoContrato with 0 as its
            ' third argument. Its rows are summed per person, process and quote, then filtered to
            ' processoFat.
            bdFaturamentoDireto.loadDefaultView(String.Format(" SELECT * FROM (
                                        SELECT Cod_Pes, Nome_Pes, Cpf_Pes, NumProc, NumCot, SUM(ValorProc) AS ValorProc 
                                        FROM ({0} ) as Tab 
                                        GROUP BY Cod_Pes, Nome_Pes, Cpf_Pes, NumProc, NumCot
                                        ) TAB WHERE TAB.NumProc = {1}", RetornarSQLProcessosParaFaturamentoContrato(empresa, obra, 0), (processoFat)))

            If bdFaturamentoDireto.RowCount <> 0 Then
                ' Only the current row's ValorProc is read, and both factors pass through Dec
                ' before they are multiplied.
                totalFatDireto = Dec(valorFat / 100) * Dec(bdFaturamentoDireto.GetColumn("ValorProc"))
            End If

            Return totalFatDireto
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Criar e vincular faturamento direto com processo vinculado seu adiantamento de contrato
    ''' </summary>
    Public Function GravarFatDiretoDescVinculado(empresa As Integer, obra As String, NumProc As Integer, contrato As Integer, MesVencimento As String, dblValor As Double, NumProcPai As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim ContratosOBRAS As New Comp.GerContratos
        Dim bdAdCont As Repositorio.AdiantamentoContrato

        Dim numAd As Integer

        Try
            'Consulta adiantamento do processo pai
            bdAdCont = ContratosOBRAS.ConsultarAdiantamentoContratoPorContratoEProcesso(empresa, contrato, NumProcPai)

            ' Only the first advance row's number is used. With no advance, the method returns a
            ' failed result with a message instead of throwing, and no temp table is touched.
            If bdAdCont.RowCount > 0 Then
                numAd = bdAdCont.GetColumn("Num_AdCont")
            Else
                resultado.Sucesso = False
                resultado.Mensagem = String.Format("Não foi possível localizado adiantamento de contrato vinculado ao processo <{0}>.", NumProcPai)
                Return resultado
            End If

            'Gera o valor total de faturamento direto para os processos popular as tabelas temporarias
            CriarTabTempVinculoFatDireto()
            ' This runs after the creation call because it inserts into the tables that call sets
            ' up. dblValor is the amount spread across the advance's items.
            InserirDadosTabTempVinculoFatDireto(empresa, obra, contrato, numAd, dblValor)

            ' The linked amount is dblValor scaled by the advance percentage Valor_AdCont, so
            ' 10000 at 30 gives 3000. The flags, current user and origin text are fixed for this
            ' path, and the parent process number is forwarded.
            resultado = VincularProcFaturamentoDireto(empresa, obra, NumProc, MesVencimento, contrato, True, numAd, bdAdCont.Valor_AdCont, dblValor * bdAdCont.Valor_AdCont / 100, UAUInfra.ContextoSeguranca.UsuarioUAU, "API - /ProcessoPagamento/GerarProcesso", False, True,, True, NumProcPai)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queues one #siadiant row and one #siprocesso row for each AdContSi item of the advance, then
    ''' runs them all in a single call. valorAdiant is split among the items in proportion to each
    ''' item's price over the total of its own process's advance.
    ''' </summary>
    Private Sub InserirDadosTabTempVinculoFatDireto(empresa As Integer,
                                                    obra As String,
                                                    contrato As Integer,
                                                    numAd As Integer,
                                                    valorAdiant As Double)
        Dim bdContrato As New Comp.GerContratos
        Dim bdAdContSI As Repositorio.AdContSi
        Dim comandos As New ComandosSQLNoQuery
        Dim retorno As New DAL.SqlClientEntity

        Dim SQLinsert As String
        Dim SQLinsertSI As String
        Dim sqlComando As String

        Try
            bdAdContSI = bdContrato.ConsultarAdContSiComItemDetalhado(empresa, obra, contrato, numAd)
            SQLinsert = " INSERT INTO #siadiant (insproc_tmp, ins_tmp, descrins_tmp, unid_tmp, serv_tmp, descrserv_tmp, itempl_tmp, itemcont_tmp, contrato_tmp, produto_tmp, mes_tmp, valor_tmp, saldo_tmp, numchaveadsi_tmp,totalvincitem_tmp,totalaprovsi_tmp) "
            SQLinsertSI = "INSERT INTO #siprocesso (insproc_tmp, ins_tmp,descrins_tmp, unid_tmp, serv_tmp, descrserv_tmp , itempl_tmp, contrato_tmp, produto_tmp, mes_tmp, valabater_tmp, idsiad_tmp,total_tmp,tipo_tmp)"

            Dim i = 0
            Dim somaValoralc As Double
            Dim thisValue As Double
            While Not bdAdContSI.DefaultView.EOF
                i += 1

                ' The advance total is looked up per item, using that item's own process number,
                ' so items from different processes are weighed against different totals.
                thisValue = Dbl(bdContrato.ConsultarAdiantamentoContratoPorContratoEProcesso(empresa, contrato, bdAdContSI.NumProc_AdSi).Total_AdCont)
                ' Each share is rounded to cents away from zero. For example, a price of 400 over
                ' a total of 1200, with valorAdiant 100, gives 33.33.
                thisValue = Round(Dbl(bdAdContSI.Preco_AdSi / thisValue * valorAdiant), 2, MidpointRounding.AwayFromZero)
                somaValoralc = somaValoralc + thisValue

                ' On the last row, the rounding gap is added back so the shares sum exactly to
                ' valorAdiant. Three shares of 33.33 total 99.99, so the last one becomes 33.34.
                If bdAdContSI.RowCount = i Then
                    If somaValoralc <> valorAdiant Then
                        thisValue = thisValue + (valorAdiant - somaValoralc)
                    End If
                End If

                ' valor_tmp takes the rounded share, saldo_tmp the item's full price, and both
                ' running totals start at 0. Numbers go through Str so they use a period as the
                ' decimal separator.
                sqlComando = SQLinsert & String.Format(" VALUES('{0}',
                                                 '{1}',
                                                 '{2}',
                                                 '{3}',
                                                 '{4}',
                                                 '{5}',
                                                 '{6}',
                                                 '{7}',
                                                  {8},
                                                  {9},
                                                  {10},
                                                  {11},
                                                  {12},
                                                  '{13}',0,0)",
                                                      TextoSql(bdAdContSI.InsumoProc_AdSi),
                                                      TextoSql(bdAdContSI.InsumoPL_AdSi),
                                                      Convert.ToString(bdAdContSI.GetColumn("Descr_ins")).Replace("'", "''"),
                                                      Convert.ToString(bdAdContSI.GetColumn("UnidadeIns")).Replace("'", "''"),
                                                      TextoSql(bdAdContSI.Comp_AdSi),
                                                      Convert.ToString(bdAdContSI.GetColumn("Descr_plt")).Replace("'", "''"),
                                                      TextoSql(bdAdContSI.Item_AdSi),
                                                      TextoSql(bdAdContSI.ItemCont_AdSi),
                                                      bdAdContSI.Contrato_AdSi,
                                                      bdAdContSI.Prod_AdSi,
                                                      FormatarDataBD(bdAdContSI.PLMes_AdSi),
                                                      Str(thisValue),
                                                      Str(bdAdContSI.Preco_AdSi),
                                                      bdAdContSI.Num_AdSi)

                comandos.AdicionarComando(sqlComando)

                ' insproc_tmp is written as code, space, item description, which
                ' ConsultarDadosSIFatDiretoTemp splits on the first space.
                ' IDENT_CURRENT('#siadiant') ties this row to the #siadiant row queued just before
                ' it. That link relies on the two inserts staying paired and running in queue
                ' order.
                sqlComando = SQLinsertSI & String.Format(" VALUES('{0} {1}',
                                                   '{2}',
                                                   '{3}',
                                                   '{4}',
                                                   '{5}',
                                                   '{6}',
                                                   '{7}',
                                                    {8},
                                                    {9},
                                                    {10},
                                                    {11},
                                                    IDENT_CURRENT('#siadiant'),
                                                    {12},2)",
                                                      TextoSql(bdAdContSI.InsumoProc_AdSi),
                                                      Convert.ToString(bdAdContSI.GetColumn("DescItem")).Replace("'", "''"),
                                                      TextoSql(bdAdContSI.InsumoPL_AdSi),
                                                      Convert.ToString(bdAdContSI.GetColumn("Descr_ins")).Replace("'", "''"),
                                                      Convert.ToString(bdAdContSI.GetColumn("UnidadeIns")).Replace("'", "''"),
                                                      TextoSql(bdAdContSI.Comp_AdSi),
                                                      Convert.ToString(bdAdContSI.GetColumn("Descr_plt")).Replace("'", "''"),
                                                      TextoSql(bdAdContSI.Item_AdSi),
                                                      bdAdContSI.Contrato_AdSi,
                                                      bdAdContSI.Prod_AdSi,
                                                      FormatarDataBD(bdAdContSI.PLMes_AdSi),
                                                     Str(thisValue),
                                                      Str(thisValue))

                comandos.AdicionarComando(sqlComando)
                bdAdContSI.MoveNext()
            End While

            ' Nothing reaches the database until this call; the loop above only queues commands.
            comandos.ExecutarComandos("Incluindo registros nas tabelas temporarias...", True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Doubles apostrophes so the value can sit inside a quoted SQL literal. Nothing and DBNull
    ''' both become an empty string through Convert.ToString.
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns SQL text rather than a value. The query gives the contract's advance balance: the
    ''' advance share of installment values plus the advance share of paid amounts, minus amounts
    ''' already linked to measurements. For example, installments of 1000 and payments of 500 at 30
    ''' percent give 300 + 150; links of 200 then leave 250.
    ''' </summary>
    Public Function RetornaSqlTotSaldoAdiantCont(lngEmpresa As Integer, lngContrato As Integer) As String
        Dim sSQL(1) As String

        Try

            ' Each installment is valued as value plus addition minus discount, cast to two
            ' decimals, then multiplied by the advance percentage and divided by 100. COALESCE
            ' turns an empty match into 0.
            sSQL(0) = " COALESCE((SELECT CAST(SUM(((((CAST(ValorParc_Proc AS NUMERIC(18,2)) + CAST(AcrescParc_Proc AS NUMERIC(18,2))) - CAST(DescParc_Proc AS NUMERIC(18,2)))) * Valor_adcont ) /100) AS NUMERIC(18,2)) AS Valor " & _
                     " FROM Parc_Proc INNER JOIN AdiantamentoContrato " & _
                                " ON Empresa_Proc = Empresa_AdCont" & _
                               " AND Obra_Proc = Obra_AdCont" & _
                               " AND Num_Proc = NumProc_AdCont " & _
                     " WHERE Empresa_Adcont = " & lngEmpresa & _
                     " AND Contrato_AdCont = " & lngContrato & "),0)  "

            ' Paid amounts with status 1 are summed per process first, and each process total is
            ' then scaled by its advance percentage. COALESCE gives 0 when nothing is paid.
            sSQL(1) = "COALESCE((SELECT CAST(SUM(cp.ValorProc_Pag * cp.Valor_AdCont) / 100 AS NUMERIC(18, 2)) AS Valor " & _
                            " FROM (     SELECT         SUM(cpag.ValorProc_Pag) AS ValorProc_Pag, cpag.Empresa_pag, cpag.ObraProc_Pag, cpag.NumProc_Pag, adct.Valor_AdCont" & _
                            "     FROM         ContasPagas AS cpag     INNER JOIN         AdiantamentoContrato AS adct         ON cpag.Empresa_pag = adct.Empresa_AdCont" & _
                            "         AND cpag.ObraProc_Pag = adct.Obra_AdCont         AND cpag.NumProc_Pag = adct.NumProc_AdCont     WHERE         cpag.Status_Pag = 1" & _
                            "         AND adct.Empresa_AdCont = " & lngEmpresa & "" & _
                            "        AND adct.Contrato_AdCont = " & lngContrato & "" & _
                            "    GROUP BY         cpag.Empresa_pag, cpag.ObraProc_Pag, cpag.NumProc_Pag, adct.Valor_AdCont ) AS cp), 0)"


            ' OUTER APPLY gives each advance its linked measurement total, 0 when it has none, and
            ' the outer SUM adds these across the contract. Grouping by contract yields one row,
            ' or no row when the contract has no advances for that company.
            Return " SELECT (" & sSQL(1) & " + " & sSQL(0) & ") -  SUM(Vinculo) AS ValorAdiant " &
                   "   FROM AdiantamentoContrato " &
                   " OUTER APPLY (SELECT COALESCE(SUM(Valor_AdMed), 0) AS Vinculo " &
                   "                 FROM VincAdiantMedicao " &
                   "                WHERE VincAdiantMedicao.Empresa_AdMed = AdiantamentoContrato.Empresa_AdCont " &
                   "                  AND VincAdiantMedicao.Contrato_AdMed = AdiantamentoContrato.Contrato_AdCont " &
                   "                  AND VincAdiantMedicao.NumAdiant_AdMed = AdiantamentoContrato.Num_AdCont) VincAdiantMedicao " &
                   "  WHERE Empresa_AdCont = " & lngEmpresa &
                   "    AND Contrato_AdCont = " & lngContrato &
                   "  GROUP BY Contrato_AdCont "

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
