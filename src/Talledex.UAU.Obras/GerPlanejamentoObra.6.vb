' Finds, for the selected company/works pairs, processes and planning months, where the planned
' value of process items (ItemProcSI) differs from what was applied through stock-controlled
' requisitions plus what is in stock. It then either lists those differences or rounds item prices
' where the gap is under one cent. RetornaDiferencaVinculoPlAplicacaoEstoque drives the flow: it
' drops the session temp tables, has RetornaItemProcSiComAplicacao fill #tabaplicacao, calls
' RetornaEstoquePorMes with the same filters, and then joins #tabaplicacao with #tabestoque.
' MontaListaProcessos checks the comma-separated process list that every IN filter uses.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Generic
Imports System.Globalization

Partial Public Class GerPlanejamentoObra

   ''' <summary>
   ''' Names of the local temp tables shared between the methods. The SELECT INTO in
   ''' RetornaItemProcSiComAplicacao writes the #tabaplicacao name literally, so renaming it here
   ''' alone would break the join.
   ''' </summary>
   Private Const tmpTabEstoque As String = "#tabestoque"
   Private Const tmpTabAplicacao As String = "#tabaplicacao"

   ''' <summary>
   ''' Returns the SQL text it built. When blnExecutar is True it runs the rounding UPDATE and
   ''' returns that text; otherwise it returns the SELECT without running it, for the caller to
   ''' execute. That SELECT reads #tabaplicacao and #tabestoque, so it only works where those temp
   ''' tables are still visible.
   ''' </summary>
   Public Function RetornaDiferencaVinculoPlAplicacaoEstoque(blnExecutar As Boolean, _
                                          strEmpObraSel As String,
                                          Optional strProcessoSel As String = "", _
                                          Optional strDtIni As String = "", Optional strDtFim As String = "") As String

      Dim strSQL As String
      Dim strCalculoDiff As String
      Dim intRowsAffected As Integer
      Dim objSQL As New DAL.SqlClientEntity()

      ' Dropped first because SELECT INTO #tabaplicacao fails if the table already exists in the
      ' session; OBJECT_ID has to look in tempdb, where local temp tables live.
      objSQL.ExecuteSql(String.Format(" IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}", tmpTabAplicacao, tmpTabAplicacao), Nothing, CommandTypeEnum.adCmdText, 0)
      objSQL.ExecuteSql(String.Format(" IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}", tmpTabEstoque, tmpTabEstoque), Nothing, CommandTypeEnum.adCmdText, 0)

      ' Normalizing here makes a malformed entry throw ArgumentException before any table is
      ' built. Passing the normalized list on is harmless because MontaListaProcessos accepts its
      ' own output: " 12, 007" becomes "12,7" and stays "12,7".
      If strProcessoSel <> "" Then
         strProcessoSel = MontaListaProcessos(strProcessoSel)
      End If

      ' Order matters, since both temp tables must exist before the final query below joins them.
      RetornaItemProcSiComAplicacao(strEmpObraSel, strProcessoSel, strDtIni, strDtFim)
      RetornaEstoquePorMes(strEmpObraSel, strProcessoSel, strDtIni, strDtFim)

      ' DIFF is the applied total plus stock minus the planned total. The exception is when the
      ' VOLTA row for that month has Status_vo 1 and the planned total equals the applied total
      ' rounded to 2 places; then stock is left out. Example: planned 100.00, applied 100.00,
      ' stock 5.00 and Status_vo 1 gives 0; any other status, or no VOLTA row (NULL from the LEFT
      ' JOIN), gives 5.00. A NULL applied total never matches the first WHEN, so it falls to the
      ' stock-inclusive branch. NUMERIC(30,23) keeps fractional cents of quantity times price.
      strCalculoDiff = " CASE Status_vo WHEN 1 " & _
         " THEN " & _
         "    CASE TA.TotalPl_ItemProcSi WHEN ROUND(TA.TotalPl_ItensReq, 2) " & _
         "       THEN (CAST(COALESCE(TA.TotalPl_ItensReq, 0) AS NUMERIC(30,23)) " & _
         " - CAST(TA.TotalPl_ItemProcSi AS NUMERIC(30,23))) " & _
         "       ELSE ((CAST(COALESCE(TA.TotalPl_ItensReq, 0) AS NUMERIC(30,23)) + CAST(COALESCE(TE.Total, 0) AS NUMERIC(30,23))) " & _
         " - CAST(TA.TotalPl_ItemProcSi AS NUMERIC(30,23))) " & _
         "    End " & _
         " ELSE " & _
         "    ((CAST(COALESCE(TA.TotalPl_ItensReq, 0) AS NUMERIC(30,23)) + CAST(COALESCE(TE.Total, 0) AS NUMERIC(30,23))) " & _
         " - CAST(TA.TotalPl_ItemProcSi AS NUMERIC(30,23))) " & _
         " END As DIFF "

      If (blnExecutar) Then

         ' Rounds Preco_itsi to 2 places only where DIFF lies strictly between -0.01 and 0.01. For
         ' example, planned 2.5 x 10.01 = 25.025 against applied 25.03 gives 0.005 and qualifies,
         ' while exactly -0.01 does not. Matching on Chave means only ItemProcSI rows whose
         ' concatenated key equals the group's MAX are updated, not the whole group; a row with a
         ' NULL key part yields a NULL key and never matches.
         strSQL = " UPDATE ITEMPROCSI SET Preco_itsi = ROUND(Preco_itsi, 2) " & _
            " FROM ITEMPROCSI IPS " & _
            " INNER JOIN (SELECT TA.Empresa_itsi, TA.Obra_itsi, TA.NumProc_itsi, TA.InsumoProc_itsi, TA.PlMes_itsi, TA.Chave, " & _
            "                TA.TotalPl_ItemProcSi, TA.TotalPl_ItensReq TotalAplicado, " & _
            "                TA.ValDiff, COALESCE(TE.Total, 0) EmEstoque, " & _
            "                (COALESCE(TA.TotalPl_ItensReq, 0) + COALESCE(TE.Total, 0)) Total, " & _
            "                " & strCalculoDiff & _
            "             FROM " & tmpTabAplicacao & " TA " & _
            "             LEFT JOIN " & tmpTabEstoque & " TE ON TE.empresa_est = TA.empresa_itsi AND TE.obra_est = TA.obra_itsi " & _
            "             AND TE.ins_est = TA.insumoproc_itsi AND TE.numproc_est = TA.numproc_itsi AND TE.plmes_itsi = TA.plmes_itsi " & _
            "             LEFT JOIN VOLTA ON TA.empresa_itsi = Empresa_vo AND TA.obra_itsi = Obra_vo AND TA.plmes_itsi = Mes_vo " & _
            "             WHERE ((COALESCE(TA.totalpl_itensReq, 0) + COALESCE(TE.total, 0)) - TA.totalpl_itemprocsi) <> 0 " & _
            "            ) AS TABDiff " & _
            " ON IPS.Empresa_itsi = TABDiff.Empresa_itsi " & _
            " AND IPS.Obra_itsi = TABDiff.Obra_itsi " & _
            " AND IPS.NumProc_itsi = TABDiff.NumProc_itsi " & _
            " AND IPS.InsumoProc_itsi = TABDiff.InsumoProc_itsi " & _
            " AND IPS.PlMes_itsi = TABDiff.PlMes_itsi " & _
            " AND (IPS.Item_itsi + '|' + CAST(IPS.Prod_itsi AS VARCHAR) + '|' + CAST(IPS.Contrato_itsi AS VARCHAR) + '|' + IPS.Comp_itsi + '|' + IPS.InsumoPL_itsi) = TABDiff.Chave " & _
            " AND (TABDiff.Diff > -0.01 AND TABDiff.Diff < 0.01)"
         objSQL.ExecuteSql(strSQL, Nothing, CommandTypeEnum.adCmdText, intRowsAffected)

      Else
         ' Same columns as the UPDATE's derived table. Rows are filtered on the stock-inclusive
         ' gap, so a group can show DIFF 0 from the Status_vo 1 branch and still be listed because
         ' its stock makes that gap nonzero.
         strSQL = " SELECT TA.empresa_itsi, TA.obra_itsi, TA.numproc_itsi, TA.insumoproc_itsi, TA.plmes_itsi, TA.chave, " & _
            "      TA.totalpl_itemprocsi, TA.totalpl_itensreq TotalAplicado, " & _
            "      TA.valdiff, COALESCE(TE.total, 0) EmEstoque, " & _
            "      (COALESCE(TA.totalpl_itensreq, 0) + COALESCE(TE.total, 0)) Total, " & _
            "      " & strCalculoDiff & _
            " FROM " & tmpTabAplicacao & " TA " & _
            " LEFT JOIN " & tmpTabEstoque & " TE ON TE.empresa_est = TA.empresa_itsi AND TE.obra_est = TA.obra_itsi " & _
            " AND TE.ins_est = TA.insumoproc_itsi AND TE.numproc_est = TA.numproc_itsi AND TE.plmes_itsi = TA.plmes_itsi " & _
            " LEFT JOIN VOLTA ON TA.empresa_itsi = Empresa_vo AND TA.obra_itsi = Obra_vo AND TA.plmes_itsi = Mes_vo " & _
            " WHERE ((COALESCE(TA.totalpl_itensreq, 0) + COALESCE(TE.total, 0)) - TA.totalpl_itemprocsi) <> 0 "

      End If

      Return strSQL

   End Function

   ''' <summary>
   ''' Builds #tabaplicacao with one row per company, works, process, input and planning month. Each
   ''' row carries the group's MAX composite key, the planned total, the applied total from
   ''' requisitions and ValDiff. Every filter uses an _xxx placeholder that is renamed per table,
   ''' because each source table uses its own column suffix.
   ''' </summary>
   Public Sub RetornaItemProcSiComAplicacao(strEmpObraSel As String, _
                                            Optional strProcessoSel As String = "", _
                                            Optional strDtIni As String = "", Optional strDtFim As String = "")

      Dim strSQL As String
      Dim strSQLReplace As String = ""
      Dim strDtIniFim As String = ""
      Dim objSQL As New DAL.SqlClientEntity()
      Dim objObras As New GerObras

      'Montar o filtro de Empresa e Obra
      If (Trim(strEmpObraSel) <> "") Then
         ' The filter comes back with Empresa_xxx/Obra_xxx placeholders, so one string can serve
         ' ItemProcSI, DADOS_PROC, ContasPagas and Requisicoes.
         strSQLReplace = objObras.MontaWhereMultEmpresa(strEmpObraSel, "Empresa_xxx", "Obra_xxx")
      End If
      ' The neutral 1 = 1 keeps every "WHERE ..." and "AND ..." below valid SQL when no
      ' company/works is selected.
      If Trim(strSQLReplace) = "" Then strSQLReplace = " 1 = 1 "

      'Montar o filtro de Data Inicio e Fim
      If strDtIni <> "" AndAlso IsDate(strDtIni) AndAlso strDtFim <> "" AndAlso IsDate(strDtFim) Then
         ' The date range is added only when both dates are valid; one missing or invalid date
         ' drops the range entirely rather than leaving it open-ended.
         strDtIni = MetodosGerais.FormatarDataBD(CDate(strDtIni), False)
         strDtFim = MetodosGerais.FormatarDataBD(CDate(strDtFim), False)
         strDtIniFim = " AND PlMes_xxx BETWEEN " & strDtIni & " AND " & strDtFim
      End If

      'Montar o filtro de Processo (String de processo informado de acordo com o filtro Programação por processo de Insumos
      If strProcessoSel <> "" Then
         ' The list is parsed again, so this method also rejects bad input when called directly;
         ' the leading AND assumes another condition comes before it.
         strProcessoSel = " AND NumProc_xxx IN (" & MontaListaProcessos(strProcessoSel) & ") "
      End If

      'Montar o SQL
      strSQL = LCase(" SELECT TABItemProcSI.*, TotalPl_ItemProcSi, CAST( TotalPL_itensReq AS NUMERIC (18,2)) AS TotalPL_itensReq, ValDiff " & vbCrLf & _
               " INTO #tabaplicacao")
      ' TABItemProcSI gives one row per group, with the MAX of Item|Prod|Contrato|Comp|InsumoPL as
      ' Chave, which the UPDATE later uses to pick the row to round.
      strSQL = strSQL & _
         "  FROM ( " & vbCrLf & _
         "      SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi,  PLMes_itsi, " & vbCrLf & _
         "         MAX(Item_itsi + '|' + CAST(Prod_itsi AS VARCHAR) + '|' + CAST(Contrato_itsi AS VARCHAR) " & vbCrLf & _
         "         + '|' + Comp_itsi + '|' + InsumoPL_itsi) Chave " & vbCrLf & _
         "      FROM ItemProcSI " & vbCrLf & _
         "      WHERE " & Replace(strSQLReplace, "_xxx", "_itsi") & vbCrLf & _
                       Replace(strProcessoSel, "_xxx", "_itsi") & vbCrLf & _
                       Replace(strDtIniFim, "_xxx", "_itsi") & vbCrLf & _
         "      GROUP BY  Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi,  PLMes_itsi " & vbCrLf & _
         "   ) AS TABItemProcSI " & vbCrLf

      ' TAB2 totals planned value as quantity times price cast to 2 decimals. ValDiff is applied
      ' minus planned, and it is NULL when no requisition matched the LEFT JOIN.
      strSQL = strSQL & _
         "   INNER JOIN  ( " & vbCrLf & _
         "      SELECT Empresa_itsi Empresa, Obra_itsi Obra, NumProc_itsi Processo, InsumoProc_itsi Insumo, Plmes_itsi MesPl, " & vbCrLf & _
         "         SUM((Qtde_itsi * CAST(Preco_itsi AS NUMERIC(18,2))) ) AS TotalPl_ItemProcSi, " & vbCrLf & _
         "         MesPL_ItemRequisicao, TotalPL_itensReq, " & vbCrLf & _
         "         CAST((TotalPL_itensReq - (SUM((Qtde_itsi * CAST(Preco_itsi AS NUMERIC(18,2))) ))) AS NUMERIC(30,23)) ValDiff " & vbCrLf & _
         "      FROM ItemProcSI " & vbCrLf

      ' Keeps only processes found in DADOS_PROC or ContasPagas with document types 0, 2 or 9 and
      ' no CodMed. UNION removes duplicates, so a process present in both tables does not double
      ' the item rows and their sums. The extra Replace calls are there because those tables name
      ' their columns Num_Proc and ObraProc_Pag.
      strSQL = strSQL & _
         " INNER JOIN ( /*Processos a pagar e pago*/ " & vbCrLf & _
         "         SELECT Empresa_proc AS EmpresaProc, Obra_Proc as ObraProc, Num_Proc As ProcessoProc " & vbCrLf & _
         "         FROM DADOS_PROC " & vbCrLf & _
         "         WHERE TipoDoc_Proc IN (0,2,9) AND COALESCE(CodMed_Proc, 0) = 0 " & vbCrLf & _
         "           AND " & Replace(strSQLReplace, "_xxx", "_proc") & vbCrLf & _
                             Replace(strProcessoSel, "NumProc_xxx", "Num_Proc") & vbCrLf & _
         "         GROUP BY Empresa_proc, Obra_Proc, Num_Proc " & vbCrLf & _
         "         UNION " & vbCrLf & _
         "         SELECT Empresa_pag AS EmpresaProc, ObraProc_Pag as ObraProc, NumProc_pag As ProcessoProc " & vbCrLf & _
         "         FROM ContasPagas " & vbCrLf & _
         "         WHERE TipoProc_pag IN (0,2,9) AND COALESCE(CodMed_pag, 0) = 0 " & vbCrLf & _
         "           AND " & Replace(Replace(strSQLReplace, "_xxx", "_pag"), "Obra_pag", "ObraProc_Pag") & vbCrLf & _
                             Replace(strProcessoSel, "_xxx", "_pag") & vbCrLf & _
         "         GROUP BY Empresa_pag, ObraProc_Pag, NumProc_pag " & vbCrLf & _
         "      ) TabProcPgto ON Empresa_itsi = TabProcPgto.EmpresaProc AND Obra_itsi = TabProcPgto.ObraProc AND NumProc_itsi = TabProcPgto.ProcessoProc " & vbCrLf

      ' Only inputs with G1G2_ins = 2 enter the planned total.
      strSQL = strSQL & "      INNER JOIN Insumos ON Empresa_itsi = Empresa_ins AND Obra_itsi = Obra_ins AND InsumoPL_itsi = Cod_ins AND G1G2_ins = 2 " & vbCrLf

      ' TabSaida sums quantity times process unit value for requisition items whose stock output
      ' (Saida) has ControlaEst_sai = 1, grouped by company, works, process, input and planning
      ' month. That gives at most one row per TAB2 group, so grouping TAB2 by its columns does not
      ' split groups.
      strSQL = strSQL & _
         "LEFT JOIN ( " & vbCrLf & _
         "            SELECT Empresa_req Empresa, Obra_req Obra, NumProc_ireq AS Processo, Ins_ireq AS Insumo, MesPL_ireq AS MesPL_ItemRequisicao, " & vbCrLf & _
         "               SUM(Qtde_ireq * ValUnitProc_Item) AS TotalPL_itensReq " & vbCrLf & _
         "            FROM Requisicoes " & vbCrLf & _
         "            INNER JOIN ItensRequisicoes ON Requisicoes.Empresa_req = ItensRequisicoes.Empresa_ireq AND Requisicoes.NumRequisicao_req = ItensRequisicoes.NumRequisicao_ireq " & vbCrLf & _
         "            INNER JOIN Saida ON Empresa_sai = Empresa_ireq AND NumRequisicao_sai = NumRequisicao_ireq AND NumSai_sai = NumEst_ireq AND NumProc_sai = NumProc_ireq " & vbCrLf & _
         "               AND Obra_sai = Obra_req AND Ins_sai = Ins_ireq AND NumSai_sai = Numest_ireq AND ControlaEst_sai = 1 " & vbCrLf & _
         "            INNER JOIN Itens_Proc ON Empresa_item = Empresa_sai AND ObraProc_item = Obra_sai AND NumProc_item = NumProc_sai AND CodInsProc_item = Ins_sai " & vbCrLf & _
         "            WHERE " & Replace(strSQLReplace, "_xxx", "_req") & vbCrLf & _
                          Replace(strDtIniFim, "PlMes_xxx", "MesPl_ireq") & vbCrLf & _
                          Replace(strProcessoSel, "_xxx", "_ireq") & vbCrLf & _
         "            GROUP BY Empresa_req, Obra_req, NumProc_ireq, Ins_ireq, MesPL_ireq, ItensRequisicoes.Empresa_ireq " & vbCrLf & _
         "      ) AS TabSaida ON Empresa_itsi = Empresa AND Obra_itsi = Obra AND NumProc_itsi = Processo " & vbCrLf & _
         "         AND InsumoProc_itsi = Insumo AND Plmes_itsi = MesPL_ItemRequisicao " & vbCrLf

      ' Excludes any group whose ItemProcSI rows point to inputs of two different G1G2 values: the
      ' inner query counts distinct G1G2 per group, and HAVING picks those with exactly 2.
      strSQL = strSQL & _
         "      WHERE NOT EXISTS ( " & vbCrLf & _
         "            SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, COUNT(G1G2_INS) QTDE_G1G2 " & vbCrLf & _
         "            FROM ( " & vbCrLf & _
         "               SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, G1G2_INS " & vbCrLf & _
         "               FROM ItemProcSI AS IPS " & vbCrLf & _
         "               INNER JOIN Insumos ON Empresa_itsi = Empresa_ins AND Obra_itsi = Obra_ins AND InsumoPL_itsi = Cod_ins " & vbCrLf & _
         "               WHERE IPS.Empresa_itsi = ItemProcSI.Empresa_itsi And IPS.Obra_itsi = ItemProcSI.Obra_itsi " & vbCrLf & _
         "                  AND IPS.NumProc_itsi = ItemProcSI.NumProc_itsi AND IPS.InsumoProc_itsi = ItemProcSI.InsumoProc_itsi " & vbCrLf & _
         "               GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, G1G2_INS " & vbCrLf & _
         "            ) AS G1G2 " & vbCrLf & _
         "            GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi " & vbCrLf & _
         "            Having Count(G1G2_ins) = 2 " & vbCrLf & _
         "         ) " & vbCrLf
      ' Leaves out processes listed in FESTOQUE with Status_est 1 and ControlaEst_Est 1 for the
      ' same company and works.
      strSQL = strSQL & _
         "      AND " & Replace(strSQLReplace, "_xxx", "_itsi") & vbCrLf & _
                    Replace(strDtIniFim, "_xxx", "_itsi") & vbCrLf & _
                    Replace(strProcessoSel, "_xxx", "_itsi") & vbCrLf & _
         "      AND NumProc_itsi NOT IN ( " & vbCrLf & _
         "                      SELECT NumProc_est FROM FESTOQUE " & vbCrLf & _
         "                      WHERE Status_est = 1 AND ControlaEst_Est = 1 " & vbCrLf & _
         "                      AND EMPRESA_EST = Empresa_itsi AND OBRA_EST = Obra_itsi " & vbCrLf & _
         "                      AND NUMPROC_EST = NumProc_est ) " & vbCrLf & _
         "      GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Plmes_itsi, MesPL_ItemRequisicao, TotalPL_itensReq " & vbCrLf & _
         "   ) AS TAB2 " & vbCrLf & _
         "    ON Empresa = Empresa_itsi AND  Obra_itsi = obra AND NumProc_itsi = Processo AND  InsumoProc_itsi = Insumo AND MesPl = PlMes_itsi " & vbCrLf

      ' Groups with no requisition (NULL ValDiff) are kept alongside real differences, and the
      ' later COALESCE treats their applied total as 0.
      strSQL = strSQL & _
         "    WHERE ValDiff <> 0 Or ValDiff Is Null " & vbCrLf & _
         "   ORDER BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi,  PLMes_itsi "

      ' Runs the SELECT INTO, which fails if #tabaplicacao still exists in this session; that is
      ' why the caller drops it first.
      objSQL.ExecuteSql(strSQL, Nothing, CommandTypeEnum.adCmdText, 0)

   End Sub

   ''' <summary>
   ''' Parses each comma-separated entry as a Long with the invariant culture and rebuilds the list
   ''' from the parsed numbers, so only digits, an optional minus sign and commas reach the SQL
   ''' text. Spaces and leading zeros go away (" 007, 12 " becomes "7,12"). An empty entry, as in
   ''' "12,", or any non-number throws ArgumentException naming strProcessoSel.
   ''' </summary>
   Private Function MontaListaProcessos(strProcessos As String) As String
      Dim lstProcessos As New List(Of String)
      For Each strItem As String In strProcessos.Split(","c)
         Dim lngProcesso As Long
         If Not Long.TryParse(strItem.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, lngProcesso) Then
            Throw New ArgumentException("Lista de processos inválida.", "strProcessoSel")
         End If
         lstProcessos.Add(lngProcesso.ToString(CultureInfo.InvariantCulture))
      Next
      Return String.Join(",", lstProcessos)
   End Function

End Class
