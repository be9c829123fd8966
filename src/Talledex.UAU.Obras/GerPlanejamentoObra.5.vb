' Builds SQL for consistency checks on construction stock movements, incoming cash-flow rows,
' labour component prices, contract advances and process item totals. Some methods only return SQL
' text for the caller to run. Others run their queries through a new SqlClientEntity and return
' ADO recordsets, a computed balance, or delete rows. The methods share no state and can be called
' in any order. Several of them paste caller-supplied SQL fragments into the statement as they
' are.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerPlanejamentoObra

    ''' <summary>
    ''' Returns, without running it, a query for Entrada, Saida and FEstoque rows whose quantity
    ''' times unit price is zero or negative. The three are merged into one derived table, TABELA,
    ''' which is then joined to process headers. strCriaTmp is placed between SELECT * and FROM.
    ''' strEmpObra is a condition with the placeholder "_XXX", rewritten for each table's suffix.
    ''' For example, " AND Empresa_XXX = 1" becomes " AND Empresa_Ent = 1", then "_Sai", then
    ''' "_Est".
    ''' </summary>
    Public Function VerificarEntradaSaidaEstoqueMenorZero(Optional strEmpObra As String = "", Optional strCriaTmp As String = "") As String

        Dim strComando As String

        Dim strCamposEntrada As String
        Dim strCamposSaida As String
        Dim strCamposEstoque As String

        ' Starts empty, so when no filter is given nothing is appended after any branch's WHERE.
        Dim strCondEmpObra As String = ""

        ' The outer SELECT * and the opening parenthesis wrap the whole union, which is closed by
        ' ") AS TABELA" at the end. Entrada has no central warehouse data, so the last two columns
        ' are constant zeros. This keeps the column count equal across the UNION branches.
        strCamposEntrada = " SELECT * " & strCriaTmp & " FROM " &
            "(" &
                "SELECT 'Entrada' AS TIPO, " &
                    "Empresa_ent AS Empresa, " &
                    "Obra_ent AS Obra, " &
                    "Ins_ent AS Insumo, " &
                    "       NumProc_ent AS Processo, " &
                    "NumOc_ent AS [O.C], " &
                    "ControlaEst_ent, " &
                    "Qtde_ent AS QTDE, " &
                    "       ValPrecoUnit_ent AS Preco, " &
                    "CAST((Qtde_ent * ValPrecoUnit_ent) AS NUMERIC(18,2)) AS Total, " &
                    "0 AS [Emp. Almox. Central], " &
                    "0 AS [Saida Almox. Central]  " &
                "FROM Entrada  " &
                "WHERE (Qtde_ent * ValPrecoUnit_ent) <= 0 "

        If Trim(strEmpObra) <> "" Then

            ' The fragment is appended straight after "WHERE ... <= 0 ", so it must start with a
            ' connector such as AND.
            strCondEmpObra = Replace(strEmpObra, "_XXX", "_Ent")

        End If

        ' The Entrada filter is appended here, before UNION, so it closes the Entrada branch. Each
        ' replace must happen before the next concatenation, or a branch would get another table's
        ' column suffix. Each COALESCE subquery takes the first matching TransfAlmoxCentral row,
        ' or 0 when none matches. TOP 1 has no ORDER BY, so when several rows match, which one is
        ' returned is not fixed.
        strCamposSaida = strCamposEntrada & strCondEmpObra & " UNION " &
            " SELECT 'Saida' AS TIPO, " &
                   "Empresa_sai AS Empresa, " &
                   "Obra_sai AS Obra, " &
                   "Ins_sai AS Insumo, " &
                   "       NumProc_sai AS Processo, " &
                   "NumOc_sai AS [O.C], " &
                   "ControlaEst_sai, " &
                   "Qtde_sai AS QTDE, " &
                   "       ValPrecoUnit_sai AS Preco, " &
                   "CAST((Qtde_sai * ValPrecoUnit_sai) AS NUMERIC(18,2)) AS Total, " &
                   "       COALESCE((SELECT TOP 1 tac.EmpresaSai_ItemAlmC" &
                   "                    FROM TransfAlmoxCentral AS tac" &
                   "                   WHERE tac.Empresa_ItemAlmC = Empresa_sai" &
                   "                     AND tac.ObraProc_ItemAlmC = Obra_sai" &
                   "                     AND tac.NumProc_ItemAlmC = NumProc_sai" &
                   "                     AND tac.CodInsProc_ItemAlmC =Ins_sai),0) AS [Emp. Almox. Central], " &
                   "       COALESCE((SELECT TOP 1 tac.NumSai_ItemAlmC" &
                   "                    FROM TransfAlmoxCentral AS tac" &
                   "                   WHERE tac.Empresa_ItemAlmC = Empresa_sai" &
                   "                     AND tac.ObraProc_ItemAlmC = Obra_sai" &
                   "                     AND tac.NumProc_ItemAlmC = NumProc_sai" &
                   "                     AND tac.CodInsProc_ItemAlmC =Ins_sai),0) As [Saida Almox. Central] " &
            " FROM Saida  " &
            "WHERE (Qtde_sai * ValPrecoUnit_sai) <= 0 "

        If Trim(strEmpObra) <> "" Then

            strCondEmpObra = Replace(strEmpObra, "_XXX", "_Sai")

        End If

        ' Stock rows carry no purchase order, so [O.C] is the constant 0.
        strCamposEstoque = strCamposSaida & strCondEmpObra & " UNION " &
            " SELECT 'Estoque' AS TIPO, " &
                    "Empresa_est AS Empresa, " &
                    "Obra_est AS Obra, " &
                    "Ins_est AS Insumo, " &
                    "       NumProc_est AS Processo, " &
                    "0 AS [O.C], " &
                    "ControlaEst_est, " &
                    "Qtde_est AS QTDE, " &
                    "       ValPrecoUnit_est AS Preco, " &
                    "CAST((Qtde_est * ValPrecoUnit_est) AS NUMERIC(18,2)) AS Total, " &
                     "       COALESCE((SELECT TOP 1 tac.EmpresaSai_ItemAlmC" &
                     "                    FROM TransfAlmoxCentral AS tac" &
                     "                   WHERE tac.Empresa_ItemAlmC = Empresa_est" &
                     "                     AND tac.ObraProc_ItemAlmC = Obra_Est" &
                     "                     AND tac.NumProc_ItemAlmC = NumProc_Est" &
                     "                     AND tac.CodInsProc_ItemAlmC =Ins_Est),0) AS [Emp. Almox. Central], " &
                     "       COALESCE((SELECT TOP 1 tac.NumSai_ItemAlmC" &
                     "                    FROM TransfAlmoxCentral AS tac" &
                     "                   WHERE tac.Empresa_ItemAlmC = Empresa_est" &
                     "                     AND tac.ObraProc_ItemAlmC = Obra_Est" &
                     "                     AND tac.NumProc_ItemAlmC = NumProc_Est" &
                     "                     AND tac.CodInsProc_ItemAlmC =Ins_Est),0) As [Saida Almox. Central] " &
            " FROM FEstoque  " &
            "WHERE (Qtde_est * ValPrecoUnit_est) <= 0 "
        If Trim(strEmpObra) <> "" Then

            strCondEmpObra = Replace(strEmpObra, "_XXX", "_Est")

        End If

        ' UNION, not UNION ALL, also merges identical rows across the three branches. The inner
        ' join keeps only movements whose company, work and process appear in Dados_Proc or
        ' ContasPagas. A process listed in both with a different date or type yields two header
        ' rows, so its movements repeat.
        strComando = strCamposEstoque & strCondEmpObra & ") AS TABELA " &
            "  INNER JOIN (" &
                        "             SELECT *" &
                            "                FROM (" &
                               "                   SELECT Empresa_proc AS EmpTabela, Obra_proc AS ObraTabela, Num_proc AS ProcTabela, Data_proc AS DataProcTabela, TipoDoc_proc AS TipoProcTabela" &
                                 "                      FROM Dados_Proc" &
                                 "                      GROUP BY Empresa_proc, Obra_proc, Num_proc, Data_proc, TipoDoc_proc" &
                               "                   UNION" &
                               "                   SELECT Empresa_pag AS EmpTabela, ObraProc_pag AS ObraTabela, NumProc_pag AS ProcTabela, DataProc_pag AS DataProcTabela, TipoProc_pag AS TipoProcTabela" &
                                 "                      FROM ContasPagas" &
                                 "                      GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, DataProc_pag, TipoProc_pag" &
                            "                ) Tabela" &
                  "    ) TabelaJoin" &
                  "       ON Empresa = EmpTabela" &
                  "       AND Obra = ObraTabela" &
                  "       AND Processo = ProcTabela "

        Return strComando

    End Function

    ''' <summary>
    ''' For each company and work in FluxoEntradaGe, finds groups of rows equal on the listed
    ''' columns. In each group it keeps the row with the lowest Num_feg and deletes the rest. DELETE
    ''' statements are collected in a StringBuilderVB6 and sent in batches rather than one per
    ''' group.
    ''' </summary>
    Public Sub ExcluirRegistrosDuplicadosFluxoEntradaGe()

        Dim strSelect As String
        Dim rst As Recordset
        Dim rstAux As Recordset
        Dim objStringBuilderVB6 As New StringBuilderVB6
        Dim objBusinessEntity As BusinessEntity = New SqlClientEntity

        ' Only the distinct company/work pairs, used to split the duplicate search into one query
        ' per pair.
        strSelect = " SELECT feg.Empresa_feg, feg.Obra_feg " & vbNewLine &
                    " FROM FluxoEntradaGe AS feg " & vbNewLine &
                    " GROUP BY feg.Empresa_feg, feg.Obra_feg"


        rst = objBusinessEntity.LoadSqlRecordset(strSelect, Nothing, CommandTypeEnum.adCmdStoredProc)

        Do While Not rst.EOF

            ' Empresa_feg is concatenated unquoted and Obra_feg goes through ASPAS. MIN(Num_feg)
            ' picks the survivor of each group, and HAVING COUNT(*) > 1 drops groups with nothing
            ' to delete.
            strSelect = "SELECT feg.Empresa_feg, feg.Obra_feg, feg.Prod_feg, feg.Contrato_feg, feg.Item_feg, " & vbNewLine &
                        "       feg.PlMes_feg, feg.NumVenda_feg, feg.DataPgto_feg, feg.Valor_feg, " & vbNewLine &
                        "       feg.Cliente_feg, feg.NumParc_feg, feg.Tipo_feg, feg.NumGestao_feg, COUNT(*) qtde, MIN(feg.Num_feg) primeiro_num  " & vbNewLine &
                        " FROM FluxoEntradaGe AS feg " & vbNewLine &
                        " WHERE feg.Empresa_feg = " & rst.Fields("Empresa_feg").Value & vbNewLine &
                        " AND feg.Obra_feg = " & ASPAS(rst.Fields("Obra_feg").Value) & vbNewLine &
                        " GROUP BY feg.Empresa_feg, feg.Obra_feg, feg.Prod_feg, feg.Contrato_feg, feg.Item_feg, " & vbNewLine &
                        "       feg.PlMes_feg, feg.NumVenda_feg, feg.DataPgto_feg, feg.Valor_feg, " & vbNewLine &
                        "       feg.Cliente_feg, feg.NumParc_feg, feg.Tipo_feg, feg.NumGestao_feg  " & vbNewLine &
                        "HAVING COUNT(*) > 1"


            rstAux = objBusinessEntity.LoadSqlRecordset(strSelect, Nothing, CommandTypeEnum.adCmdStoredProc)

            If Not rstAux.EOF Then

                Do While Not rstAux.EOF

                    ' The self-join on feg2.Num_feg = primeiro_num matches every row equal to the
                    ' kept row. ISNULL lets NULL match NULL in the nullable columns, as GROUP BY
                    ' does. The WHERE clause spares the kept row itself. Example: identical rows
                    ' numbered 5, 9 and 12 give COUNT 3 and primeiro_num 5, so rows 9 and 12 are
                    ' deleted. The trailing ";" lets many statements run as one script.
                    strSelect = " DELETE feg   FROM FluxoEntradaGe AS feg  INNER JOIN FluxoEntradaGe AS feg2  ON feg2.Empresa_feg = feg.Empresa_feg  AND feg2.Obra_feg = feg.Obra_feg  AND feg2.Prod_feg = feg.Prod_feg  AND feg2.Contrato_feg = feg.Contrato_feg  AND ISNULL(feg2.Item_feg, '') = ISNULL(feg.Item_feg, '')  AND ISNULL(feg2.PlMes_feg, '') = ISNULL(feg.PlMes_feg, '')  AND feg2.NumVenda_feg = feg.NumVenda_feg  AND feg2.DataPgto_feg = feg.DataPgto_feg  AND feg2.Valor_feg = feg.Valor_feg  AND ISNULL(feg2.Cliente_feg, '') = ISNULL(feg.Cliente_feg, '')  AND ISNULL(feg2.NumParc_feg, 0) = ISNULL(feg.NumParc_feg, 0)    AND feg2.Tipo_feg = feg.Tipo_feg  AND feg2.NumGestao_feg = feg.NumGestao_feg  AND feg2.Num_feg = " & rstAux.Fields("primeiro_num").Value &
                             " WHERE feg.Num_feg <> " & rstAux.Fields("primeiro_num").Value & ";"


                    objStringBuilderVB6.Append(strSelect)

                    ' Once the buffer passes 100000 characters it is executed and cleared, so a
                    ' batch never grows much past that size. Clearing afterwards stops the same
                    ' DELETEs from being sent again.
                    If objStringBuilderVB6.Tamanho > 100000 Then

                        objBusinessEntity.ExecuteSql(objStringBuilderVB6.RetornaString, Nothing, CommandTypeEnum.adCmdText, 0)
                        objStringBuilderVB6.Clear()

                    End If

                    rstAux.MoveNext()

                Loop

            End If

            ' Deletes may already have run for earlier pairs. Each group keeps one row, so no
            ' company/work pair listed in rst disappears from the table.
            rst.MoveNext()

        Loop

        ' Sends the remaining statements. When no duplicates were found the buffer is empty and
        ' nothing is executed.
        If objStringBuilderVB6.Tamanho > 0 Then

            objBusinessEntity.ExecuteSql(objStringBuilderVB6.RetornaString, Nothing, CommandTypeEnum.adCmdText, 0)
            objStringBuilderVB6.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Returns ItemProcSI rows whose price differs from the price of the matching CompIns
    ''' component. Only inputs with Tipo_ins = 1 and Encargo_ins = 0 are included, and only for
    ''' months without a Volta row. ValorDiferenca is preco_cins minus Preco_itsi; for example,
    ''' 12.50 against 10.00 gives 2.50.
    ''' </summary>
    Public Function ConsultarValorCompInsMaoObraDiferentePorEmpresaObra(ByVal strObrasSel As String) As Recordset

        Dim strSelect As String
        Dim objBusinessEntity As BusinessEntity = New SqlClientEntity

        strSelect = "SELECT ips.* " & vbNewLine &
              "      ,ci.preco_cins " & vbNewLine &
              "      ,ci.preco_cins - ips.Preco_itsi AS ValorDiferenca " & vbNewLine &
            "FROM   Insumos i " & vbNewLine &
            "       INNER JOIN CompIns ci " & vbNewLine &
            "            ON  ci.Ins_cins = i.Cod_ins " & vbNewLine &
            "            AND ci.Empresa_cins = i.Empresa_ins " & vbNewLine &
            "            AND ci.Obra_cins = i.Obra_ins " & vbNewLine &
            "       LEFT JOIN Volta v " & vbNewLine &
            "            ON  v.Empresa_vo = ci.Empresa_cins " & vbNewLine &
            "            AND v.Obra_vo = ci.Obra_cins " & vbNewLine &
            "            AND v.Mes_vo = ci.Mes_cins " & vbNewLine &
            "       INNER JOIN ItemProcSI ips " & vbNewLine &
            "            ON  ips.PLMes_itsi = ci.Mes_cins " & vbNewLine &
            "            AND ips.Comp_itsi = ci.Comp_cins " & vbNewLine &
            "            AND ips.Prod_itsi = ci.Prod_cins " & vbNewLine &
            "            AND ips.Item_itsi = ci.Item_cins " & vbNewLine &
            "            AND ips.Empresa_itsi = ci.Empresa_cins " & vbNewLine &
            "            AND ips.Obra_itsi = ci.Obra_cins " & vbNewLine &
            "            AND ips.InsumoPL_itsi = ci.Ins_cins " & vbNewLine &
            "            AND ips.Contrato_itsi = ci.Contrato_cins " & vbNewLine

        ' A blank selection means no company/work filter, so every work is searched.
        If Trim(strObrasSel) <> "" Then

            ' Single quotes are doubled so the list stays inside the string literal passed to
            ' Fn_ListEmpObr with "," as separator. The join is added before WHERE, right after the
            ' last ON condition.
            strSelect = strSelect + " INNER JOIN (SELECT * FROM Fn_ListEmpObr ('" & Replace(strObrasSel, "'", "''") & "', ',' )) AS EmpObr " & vbNewLine &
                        "    ON Empresa_ItSi = EmpObr.Empresa " & vbNewLine &
                        "   AND Obra_ItSi    = EmpObr.Obra " & vbNewLine

        End If

        ' The LEFT JOIN to Volta plus "Empresa_vo IS NULL" keeps only component rows with no Volta
        ' row for the same company, work and month.
        strSelect = strSelect + "     WHERE i.Tipo_ins = 1 " & vbNewLine &
        "       AND i.Encargo_ins = 0 " & vbNewLine &
        "       AND ips.Preco_itsi <> ci.preco_cins " & vbNewLine &
        "       AND Empresa_vo IS NULL " & vbNewLine &
        "ORDER BY ci.Mes_cins "

        ConsultarValorCompInsMaoObraDiferentePorEmpresaObra = objBusinessEntity.LoadSqlRecordset(strSelect, Nothing, CommandTypeEnum.adCmdStoredProc)


    End Function

    ''' <summary>
    ''' Sums AdContSi prices for each company, work, contract, advance process and advance number,
    ''' reached through ContratoPl and AdiantamentoContrato. strCondicao is inserted verbatim after
    ''' the joins and before GROUP BY, so it must supply its own WHERE or AND.
    ''' </summary>
    Public Function ConsultarAdiantamentoDeContratosVinculadoAoPlanejamento(strCondicao As String, blnApenasProcessoPai As Boolean) As Recordset

        Dim strSelect As String
        Dim objBusinessEntity As BusinessEntity = New SqlClientEntity

        strSelect = " SELECT Empresa_ContPL, Obra_ContPL, CodCont_ContPL, NumProc_AdCont, Num_AdCont, SUM(Preco_AdSi) AS Preco_AdSi " &
                        " FROM   ContratoPl" &
                        "       INNER JOIN AdiantamentoContrato" &
                        "            ON  AdiantamentoContrato.Empresa_AdCont = contratopl.Empresa_ContPl" &
                        "            AND AdiantamentoContrato.Obra_AdCont = contratopl.Obra_ContPl" &
                        "            AND AdiantamentoContrato.Contrato_AdCont = contratopl.CodCont_ContPl" &
                        "       INNER JOIN AdContSi" &
                        "            ON  AdContSi.Empresa_AdSi = AdiantamentoContrato.Empresa_AdCont" &
                        "            AND AdContSi.NumContrato_AdSi = AdiantamentoContrato.Contrato_AdCont" &
                        "            AND AdContSi.NumAd_AdSi = AdiantamentoContrato.Num_AdCont" &
                        "            AND adcontsi.NumProc_AdSi = adiantamentocontrato.NumProc_AdCont" &
                        "            AND adcontsi.InsumoPL_AdSi = contratopl.Ins_ContPl" &
                        "            AND adcontsi.Item_AdSi = contratopl.Item_ContPl" &
                        "            AND adcontsi.Prod_AdSi = contratopl.Produto_ContPl" &
                        "            AND adcontsi.Contrato_AdSi = contratopl.Contrato_ContPl" &
                        "            AND adcontsi.Comp_AdSi = contratopl.Serv_ContPl"

        ' Limits the result to advances whose process has a ProcVinc row for the same company and
        ' work.
        If blnApenasProcessoPai Then
            strSelect = strSelect & " INNER JOIN ProcVinc pv ON pv.Empresa_PrVinc = adiantamentoContrato.Empresa_AdCont"
            strSelect = strSelect & " AND pv.Obra_PrVinc = adiantamentocontrato.Obra_AdCont "
            strSelect = strSelect & " AND pv.NumProc_PrVinc = adiantamentocontrato.NumProc_AdCont "
        End If

        If strCondicao <> "" Then

            strSelect = strSelect & strCondicao

        End If

        strSelect = strSelect & " GROUP BY Empresa_ContPL, Obra_ContPL, CodCont_ContPL, NumProc_AdCont, Num_AdCont "
        ' Num_AdCont is grouped but not ordered, so advances within one process have no fixed
        ' order.
        strSelect = strSelect & " ORDER BY Empresa_ContPL, Obra_ContPL, CodCont_ContPL, NumProc_AdCont "

        ConsultarAdiantamentoDeContratosVinculadoAoPlanejamento = objBusinessEntity.LoadSqlRecordset(strSelect, Nothing, CommandTypeEnum.adCmdStoredProc)


    End Function

    ''' <summary>
    ''' For each advance of the contract, takes the advance's process total (open installments plus
    ''' paid amounts) and multiplies it by Porc. Rounds that share, subtracts what is already linked
    ''' to measurements, and adds the result to the total. Example: Porc 0.1, process total 5000 and
    ''' 200 linked gives 500.00 - 200 = 300. A result can be negative when more is linked than the
    ''' share.
    ''' </summary>
    Public Function RetornarSaldoAVincularAdiantamento(intEmpresa As Integer, strObra As String, lngContrato As Integer) As Double

        Dim rst As Recordset
        Dim rst2 As Recordset
        Dim strSelect As String
        Dim objBusinessEntity As BusinessEntity = New SqlClientEntity
        Dim objFormatarUtil As New FormatarUtil
        Dim dblValorTotal As Double

        dblValorTotal = 0

        ' Selects advances by company and contract only. strObra is used only in the per-process
        ' query below. TotalVincMed is 0 when no VincAdiantMedicao row matches.
        strSelect = "SELECT NumProc_adcont, Valor_AdCont / 100 AS Porc, ( SELECT COALESCE(SUM(Valor_admed),0) FROM VincAdiantMedicao " &
                                                                           "WHERE Empresa_admed = Empresa_adcont " &
                                                                           "AND Contrato_admed = Contrato_adcont " &
                                                                           "AND NumAdiant_admed = Num_adcont) AS TotalVincMed FROM AdiantamentoContrato WHERE Empresa_AdCont = " & intEmpresa & " AND Contrato_AdCont = " & lngContrato

        rst = objBusinessEntity.LoadSqlRecordset(strSelect, Nothing, CommandTypeEnum.adCmdStoredProc)


        Do While rst.EOF = False

            ' Adds net open installments (value plus additions minus discounts) to payments with
            ' Status_pag = 1. Each inner SUM is NULL when no rows match, and the outer COALESCE
            ' turns a total NULL into 0. The different Onde literals keep the two rows distinct,
            ' so UNION does not merge them when their values are equal.
            strSelect = "SELECT COALESCE(SUM(Valor),0) as Total" & _
                        " FROM ( " & _
                                "SELECT SUM(((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc)) AS Valor, 'APG' AS Onde" & _
                                " FROM Parc_Proc" & _
                                " WHERE Empresa_Proc = " & intEmpresa & _
                                " AND Obra_Proc = '" & Replace(strObra, "'", "''") & "'" & _
                                " AND Num_proc = " & rst.Fields("NumProc_adcont").Value & _
                                " UNION" & _
                                " SELECT SUM(ValorProc_Pag) AS Valor, 'PGO' AS Onde" & _
                                " FROM ContasPagas" & _
                                " WHERE Empresa_pag = " & intEmpresa & _
                                " AND ObraProc_pag = '" & Replace(strObra, "'", "''") & "'" & _
                                " AND NumProc_pag = " & rst.Fields("NumProc_adcont").Value & _
                                " AND Status_pag = 1" & _
                                ") as Tab"

            rst2 = objBusinessEntity.LoadSqlRecordset(strSelect, Nothing, CommandTypeEnum.adCmdStoredProc)

            ' Format with the pattern from FormatarCasasDecPreco(2), followed by Dbl, rounds the
            ' share before the linked measurement amount is subtracted.
            dblValorTotal = dblValorTotal + (Dbl(Format(rst2.Fields("Total").Value * rst.Fields("Porc").Value, objFormatarUtil.FormatarCasasDecPreco(2))) - Dbl(rst.Fields("TotalVincMed").Value))


            rst.MoveNext()

        Loop

        RetornarSaldoAVincularAdiantamento = dblValorTotal


    End Function

    ''' <summary>
    ''' Returns, without running it, a query comparing each process item's total in Itens_proc with
    ''' the sum of quantity times price over its ItemProcSI links. Works with status 4, the listed
    ''' document types and processes with a measurement code are excluded. A row is reported when
    ''' the linked total is positive and the absolute difference exceeds a threshold chosen per row.
    ''' </summary>
    Public Function RetornarConsultaDiferencaItensProcessoXVinculos(strObrasSel As String, dblValMargem As Double, blnErroCaixaObra As Boolean, lngEmpresa As Integer, strObra As String, lngNumProcesso As Integer) As String

        Dim strSelect As String
        Dim strWhere As String = ""
        Dim objGerObras As New GerObras

        If Trim(strObrasSel) <> "" Then
            ' The WHERE text comes from GerObras and follows the TAB1 join.
            strWhere = " WHERE " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_item", "ObraProc_item") & " "
        End If


        strSelect = " SELECT *, TotalItem - TotalItemProcSI AS DiffVinc"
        strSelect = strSelect & " FROM ("
        strSelect = strSelect & " SELECT 'ItemProcSi <> de Itens_proc' AS Origem, Empresa_item, NumProc_item, ObraProc_item, CodInsProc_item, CAST(COALESCE(SUM(total_item),0) AS NUMERIC(18,2)) AS TotalItem, Data, TipoProc, "
        ' For inputs with G1G2 = 2, the price is rounded to 2 decimals before multiplying, so the
        ' linked total matches a per-unit rounded amount.
        strSelect = strSelect & " CAST(COALESCE((SELECT SUM((Qtde_itsi * CASE G1G2_INS WHEN 2 THEN ROUND(Preco_itsi, 2) ELSE Preco_itsi END)) "
        strSelect = strSelect & " FROM ItemProcSI "
        strSelect = strSelect & " INNER JOIN Obras on Obras.cod_obr = ItemProcSI.Obra_itsi"
        strSelect = strSelect & "     AND obras.Empresa_obr = ItemProcSI.Empresa_itsi"
        strSelect = strSelect & "     AND obras.status_obr <> 4"
        strSelect = strSelect & " INNER JOIN INSUMOS ON INSUMOS.Empresa_ins = ItemProcSI.Empresa_itsi AND INSUMOS.Obra_ins = ItemProcSi.Obra_itsi AND INSUMOS.Cod_ins = ItemProcSi.InsumoPL_itsi "
        strSelect = strSelect & "     WHERE Itens_proc.Empresa_item = ItemProcSI.Empresa_itsi "
        strSelect = strSelect & "     AND Itens_proc.ObraProc_item = ItemProcSi.Obra_itsi "
        strSelect = strSelect & "     AND Itens_proc.NumProc_item = ItemProcSi.NumProc_itsi "
        strSelect = strSelect & "     AND Itens_proc.CodInsProc_item = ItemProcSi.InsumoProc_itsi),0) AS NUMERIC(18,2)) AS TotalItemProcSi,"
        ' First matching central warehouse transfer company, or 0 when the item has no transfer.
        ' TOP 1 has no ORDER BY, so among several matches the row returned is not fixed.
        strSelect = strSelect & " COALESCE((SELECT TOP 1 Empresa_ItemAlmC"
        strSelect = strSelect & "             FROM TransfAlmoxCentral"
        strSelect = strSelect & "            WHERE Empresa_ItemAlmC    = Itens_Proc.Empresa_item"
        strSelect = strSelect & "              AND ObraProc_ItemAlmC   = Itens_Proc.ObraProc_item"
        strSelect = strSelect & "              AND NumProc_ItemAlmC    = Itens_Proc.NumProc_item"
        strSelect = strSelect & "              AND CodInsProc_ItemAlmC = Itens_Proc.CodInsProc_item),0) AS AlmoxCentral,"
        ' Yields 1 when any linked ItemProcSI row uses an input with G1G2_ins = 1. GROUP BY
        ' collapses those rows into one. Otherwise COALESCE gives 2, so the column is always 1 or
        ' 2.
        strSelect = strSelect & " COALESCE((SELECT G1G2_ins"
        strSelect = strSelect & "            FROM ItemProcSI"
        strSelect = strSelect & "               INNER JOIN Insumos"
        strSelect = strSelect & "                  ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi"
        strSelect = strSelect & "                  AND Insumos.Obra_ins = ItemProcSI.Obra_itsi"
        strSelect = strSelect & "                  AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi"
        strSelect = strSelect & "            WHERE Empresa_itsi = Itens_Proc.Empresa_item"
        strSelect = strSelect & "               AND Obra_itsi = Itens_Proc.ObraProc_item"
        strSelect = strSelect & "               AND NumProc_itsi =  Itens_Proc.NumProc_item"
        strSelect = strSelect & "               AND InsumoProc_itsi = Itens_Proc.CodInsProc_Item"
        strSelect = strSelect & "               AND G1G2_ins = 1"
        strSelect = strSelect & "            GROUP BY G1G2_ins),2) AS G1G2_Ins"
        strSelect = strSelect & " FROM Itens_proc "
        strSelect = strSelect & " INNER JOIN ( "
        strSelect = strSelect & "     SELECT Empresa_proc AS Empresa, Obra_proc AS Obra, Num_proc AS Processo, Data_proc AS Data, TipoDoc_proc AS TipoProc "
        strSelect = strSelect & "     FROM Dados_proc "
        strSelect = strSelect & "     INNER JOIN Obras on Obras.cod_obr = Dados_proc.Obra_Proc"
        strSelect = strSelect & "         AND obras.Empresa_obr = Dados_proc.Empresa_proc"
        strSelect = strSelect & "         AND obras.status_obr <> 4"
        ' The GROUP BY lists more columns than are selected, so a process can appear several times
        ' in one branch. The UNION below removes those repeated five-column rows.
        strSelect = strSelect & "     WHERE TipoDoc_Proc NOT IN (3, 4, 16, 6, 7, 18, 29) AND COALESCE(CodMed_Proc, 0) = 0 "
        strSelect = strSelect & "     GROUP BY Empresa_proc, Obra_proc, Num_proc, OrdemCompra_proc, CodMed_proc, Contrato_proc, NumCot_proc, Data_proc,TipoDoc_proc  "
        strSelect = strSelect & "     UNION "
        strSelect = strSelect & "     SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, TipoProc_pag AS TipoProc "
        strSelect = strSelect & "     FROM ContasPagas "
        strSelect = strSelect & "     INNER JOIN Obras on Obras.cod_obr = ContasPagas.ObraProc_Pag"
        strSelect = strSelect & "         AND obras.Empresa_obr = ContasPagas.Empresa_pag"
        strSelect = strSelect & "         AND obras.status_obr <> 4"
        strSelect = strSelect & "     WHERE TipoProc_pag NOT IN (3, 4, 16, 6, 7, 18, 29) AND COALESCE(CodMed_pag, 0) = 0 "
        strSelect = strSelect & "     GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, OrdemCompra_pag, CodMed_pag, Contrato_pag, NumCot_pag, DataProc_pag,TipoProc_pag "
        strSelect = strSelect & " ) AS TAB1 ON Empresa_item = Empresa AND ObraProc_item = Obra "
        ' When strWhere is empty, the optional "AND EXISTS" below extends the join's ON condition
        ' instead of a WHERE. It filters the same rows either way.
        strSelect = strSelect & " AND NumProc_item = Processo " & strWhere

        If blnErroCaixaObra Then
            ' Restricts the result to processes registered in a work's cash box through CaixaProc
            ' with no advance box number.
            strSelect = strSelect & " AND EXISTS (SELECT * FROM CaixaObra INNER JOIN CaixaProc ON CaixaObra.Num_Cx = NumCx_cxProc WHERE CaixaProc.NumCxAdiant_CxProc IS NULL AND CaixaObra.Empresa_Cx = Empresa_item AND CaixaObra.CodObr_Cx = ObraProc_item AND CaixaProc.NumProc_CxProc = NumProc_item)"
        End If

        strSelect = strSelect & "  GROUP BY Empresa_item, NumProc_item, ObraProc_item, CodInsProc_item, Data, TipoProc "
        strSelect = strSelect & " )"
        strSelect = strSelect & " Tabela"
        ' The threshold is 0 when the item went through the central warehouse, and dblValMargem
        ' when G1G2_Ins is 1. When G1G2_Ins is 2, the threshold is dblValMargem only for TipoProc
        ' 10 or 13 and 0 otherwise. Example with margin 0.05, G1G2 2 and totals 100.00 against
        ' 99.97: TipoProc 10 hides the 0.03 gap, while TipoProc 5 reports it.
        strSelect = strSelect & " WHERE CAST(TotalItemProcSI AS NUMERIC(18, 2)) > 0 AND CAST(ABS(CAST(TotalItem AS NUMERIC(18,2)) - CAST(TotalItemProcSI AS NUMERIC(18,2))) AS NUMERIC(18,2))"
        strSelect = strSelect & "    > CASE AlmoxCentral"
        strSelect = strSelect & "       WHEN 0"
        strSelect = strSelect & "          THEN CASE G1G2_INS"
        strSelect = strSelect & "                WHEN 2"
        strSelect = strSelect & "                   THEN CASE TipoProc"
        ' Str always writes a period as the decimal separator, whatever the culture, so the number
        ' stays valid SQL.
        strSelect = strSelect & "                         WHEN 10 THEN " & Str(dblValMargem)
        strSelect = strSelect & "                         WHEN 13 THEN " & Str(dblValMargem)
        strSelect = strSelect & "                         ELSE 0"
        strSelect = strSelect & "                      END"
        strSelect = strSelect & "                ELSE " & Str(dblValMargem)
        strSelect = strSelect & "             END"
        strSelect = strSelect & "       ELSE 0"
        strSelect = strSelect & "    END"

        ' A company of 0 means no single-process filter. Otherwise company, work and process are
        ' all required together.
        If lngEmpresa <> 0 Then
            strSelect = strSelect & " AND Tabela.Empresa_item = " & lngEmpresa
            strSelect = strSelect & " AND Tabela.ObraProc_item = " & ASPAS(strObra)
            strSelect = strSelect & " AND Tabela.NumProc_item = " & lngNumProcesso
        End If

        ' Newest processes come first, then rows are ordered by their keys.
        strSelect = strSelect & " ORDER BY Data DESC, Empresa_item, ObraProc_item, NumProc_item, CodInsProc_Item"

        RetornarConsultaDiferencaItensProcessoXVinculos = strSelect

    End Function

End Class
