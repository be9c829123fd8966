' Checks that the totals of payment-process items match the totals of the ItemProcSI rows linked
' to them, and builds SQL that finds contract advances whose amounts differ from their AdContSI
' distribution. ValidarSIsAplicacaoMaterial checks one item at a time in code and returns the
' first failure as a message text. ExisteTotalVinculoDiferenteTotalItem runs a similar check as a
' single query and returns every failing item as a recordset. QueryADContSiDIFFAdiantamentos
' returns a query that ends open inside its innermost WHERE with two derived tables unclosed. That
' query is only usable after RetSQLAdContSiDIFFAdiantamentos appends its filters and closes it.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class GerValidacoesProcessoPagamento

    ''' <summary>
    ''' Walks the items of one process, all of them or only strItemProcesso, and returns a message
    ''' for the first item that fails, or String.Empty when every item passes. An item fails when
    ''' its own total is not positive, when the sum of its linked rows is not positive, or when that
    ''' sum differs from the item by more than 0.01. When the input's G1G2_ins is 1, quantities are
    ''' compared; otherwise values are compared. strDadosProc is placed in every message just before
    ''' the closing advice line.
    ''' </summary>
    Private Function ValidarSIsAplicacaoMaterial(ByVal lngEmpresa As Long, ByVal strObra As String, ByVal lngNumeroProc As Long, ByVal strItemProcesso As String, ByVal strDadosProc As String, ByVal intQtdeCasaDec As Integer, ByVal intPrecoCasaDec As Integer) As String
        Dim strSQL As String
        Dim rsItens As UAUADODB.Recordset
        Dim rsItensSI As UAUADODB.Recordset
        Dim dblSubtotalSI As Decimal
        ' One instance does every query in the loop. GetColumn reads from the view last loaded by
        ' LoadDefaultView, so the description lookup has to be loaded before each message is
        ' built.
        Dim fesSI As New FEstoque
        Try
            strSQL = "SELECT * FROM Itens_Proc " & _
                     "WHERE Empresa_Item = " & lngEmpresa & " AND ObraProc_Item = '" & Replace(strObra, "'", "''") & "' AND NumProc_Item = " & lngNumeroProc

            ' A blank or whitespace-only item code adds no filter, so every item of the process is
            ' validated.
            If Not Trim(strItemProcesso) = "" Then
                strSQL &= " AND CodInsProc_item = '" & Replace(strItemProcesso, "'", "''") & "'"
            End If

            rsItens = fesSI.LoadSqlRecordset(strSQL, , 4)
            While Not rsItens.EOF
                ' Loads the input description so that failure messages can show "code -
                ' description".
                Call fesSI.LoadDefaultView(String.Format("SELECT Descr_ins FROM InsumosGeral WHERE cod_ins = '{0}'", rsItens.Fields("CodInsProc_item").Value))

                ' A total that is zero or negative ends the whole validation at once. Later items
                ' are never checked.
                If Dec(rsItens.Fields("Total_Item").Value) <= 0 Then
                    Return "O total do item (" & rsItens.Fields("CodInsProc_item").Value & " - " & fesSI.GetColumn("Descr_ins") & ") está zerado." & vbNewLine & strDadosProc & "Tente novamente, e caso persista entre em contato com o suporte!"
                End If

                ' Loads the linked rows of the current item. COALESCE gives factor 1 when no
                ' ConversaoUnid row converts the linked input's unit into the item's unit, so
                ' links in the same unit count unchanged. The inner join to DadosProcParam
                ' supplies CasaDecQtde_ProcPar. Without a DadosProcParam row no linked rows come
                ' back, and the item is reported as zeroed.
                strSQL = "SELECT *, COALESCE(ConvSIProc.Fator_cu,1) AS FatorSIItem " & vbNewLine & _
                         "FROM ItemProcSI " & vbNewLine & _
                         "INNER JOIN Insumos ON Empresa_itsi = Empresa_ins AND Obra_itsi = Obra_ins AND InsumoPl_itsi = Cod_ins " & vbNewLine & _
                         "INNER JOIN Itens_Proc ON Empresa_itsi = Empresa_item AND Obra_itsi = ObraProc_item AND NumProc_itsi = NumProc_item AND CodInsProc_Item = InsumoProc_itsi " & vbNewLine & _
                         "LEFT JOIN ConversaoUnid ConvProcSI ON ConvProcSI.UnidPL_cu = UnidProc_item AND ConvProcSI.UnidConvertida_cu = Unid_ins " & vbNewLine & _
                         "LEFT JOIN ConversaoUnid ConvSIProc ON ConvSIProc.UnidPL_cu = Unid_ins AND ConvSIProc.UnidConvertida_cu = UnidProc_item " & vbNewLine & _
                         "INNER JOIN DadosProcParam ON Empresa_ProcPar = Empresa_itsi AND Obra_ProcPar = Obra_itsi AND NumProc_ProcPar = NumProc_itsi " & vbNewLine & _
                         "WHERE Empresa_itsi = " & lngEmpresa & " AND Obra_itsi = '" & Replace(strObra, "'", "''") & "' AND NumProc_itsi = " & lngNumeroProc & " AND InsumoProc_itsi = '" & rsItens.Fields("CodInsProc_Item").Value & "'"

                rsItensSI = fesSI.LoadSqlRecordset(strSQL, , 4)

                ' Reset for each item so one item's links never carry into the next item's sum.
                dblSubtotalSI = 0

                While Not rsItensSI.EOF
                    ' The type is read from each linked row. Quantity-type rows add their quantity
                    ' converted by the factor; for example, Qtde 10 with factor 0.5 adds 5.
                    If rsItensSI.Fields("G1G2_ins").Value = 1 Then
                        dblSubtotalSI += Dec(rsItensSI.Fields("Qtde_itsi").Value * rsItensSI.Fields("FatorSIItem").Value)
                    Else
                        ' Value-type rows round the price first, away from zero, and then
                        ' multiply. For example, with intPrecoCasaDec 2, a quantity of 3 at price
                        ' 1.235 adds 3 × 1.24 = 3.72, not 3.705.
                        dblSubtotalSI += Dec(rsItensSI.Fields("Qtde_itsi").Value * Round(rsItensSI.Fields("Preco_itsi").Value, intPrecoCasaDec, MidpointRounding.AwayFromZero))
                    End If

                    rsItensSI.MoveNext()
                End While

                ' Repeats the description lookup so that GetColumn in the messages below reads
                ' this item's description.
                Call fesSI.LoadDefaultView(String.Format("SELECT Descr_ins FROM InsumosGeral WHERE cod_ins = '{0}'", rsItens.Fields("CodInsProc_item").Value))
                ' A sum that stays 0 because no linked rows were found also goes to the Else
                ' branch. MoveFirst is therefore reached only after at least one row was read.
                If dblSubtotalSI > 0 Then
                    ' Returns to the first linked row. From that row come the G1G2_ins type and
                    ' CasaDecQtde_ProcPar that decide how the whole item is compared.
                    rsItensSI.MoveFirst()

                    ' Brings the sum to the precision of the comparison. For quantity type it is
                    ' formatted to CasaDecQtde_ProcPar places through FormatarQtdeValor and
                    ' converted back, so 12.3456 at two places becomes 12.35. For value type it is
                    ' rounded to intPrecoCasaDec.
                    dblSubtotalSI = If((rsItensSI.Fields("G1G2_ins").Value = 1), Dec(FormatarQtdeValor(CDbl(dblSubtotalSI), rsItensSI.Fields("CasaDecQtde_ProcPar").Value)), Dec(Round(CDbl(dblSubtotalSI), intPrecoCasaDec, MidpointRounding.AwayFromZero)))
                    ' The item side is QtdeProc_item at the same quantity precision for quantity
                    ' type, or Total_Item as stored for value type. It is declared As Object, so
                    ' the subtraction below is resolved at run time.
                    Dim dblTotalItem As Object = If((rsItensSI.Fields("G1G2_ins").Value = 1), Dec(FormatarQtdeValor(CDbl(rsItens.Fields("QtdeProc_item").Value), rsItensSI.Fields("CasaDecQtde_ProcPar").Value)), Dec(rsItens.Fields("Total_item").Value))

                    ' The tolerance is an absolute 0.01 in whichever unit is being compared. With
                    ' 100.00 against 100.01 the item passes, because 0.01 is not greater than
                    ' 0.01; with 100.00 against 100.02 it fails.
                    If CDbl(Dec(Math.Abs(dblSubtotalSI - dblTotalItem))) > 0.01 Then
                        ' The message shows both totals and prefixes them with "Quantidade" for
                        ' quantity type. In that case the item total is shown with intQtdeCasaDec
                        ' places and the linked total with CasaDecQtde_ProcPar places. For value
                        ' type both are shown with intPrecoCasaDec places.
                        Return "O total do(s) vínculo(s) está diferente do total do item (" & rsItens.Fields("CodInsProc_item").Value & " - " & fesSI.GetColumn("Descr_ins") & ")" & vbNewLine &
                            If((rsItensSI.Fields("G1G2_ins").Value = 1), "Quantidade ", "") & "Total do Item do Processo : " & FormatarQtdeValor(CDbl(dblTotalItem), If((rsItensSI.Fields("G1G2_ins").Value = 1), intQtdeCasaDec, intPrecoCasaDec)) & vbNewLine &
                            If((rsItensSI.Fields("G1G2_ins").Value = 1), "Quantidade ", "") & "Total de SI's do Item : " & FormatarQtdeValor(CDbl(dblSubtotalSI), If((rsItensSI.Fields("G1G2_ins").Value = 1), rsItensSI.Fields("CasaDecQtde_ProcPar").Value, intPrecoCasaDec)) & vbNewLine &
                            strDadosProc & "Tente novamente, e caso persista entre em contato com o Suporte!"
                    End If
                Else
                    ' Reached when the linked sum is zero or negative, including the case where
                    ' the item has no linked rows.
                    Return "O total do(s) vínculo(s) do item (" & rsItens.Fields("CodInsProc_item").Value & " - " & fesSI.GetColumn("Descr_ins") & ") está zerado." & vbNewLine & strDadosProc & "Tente novamente, e caso persista entre em contato com o Suporte!"
                End If
                ' The next item is reached only after the current one has passed every check.
                rsItens.MoveNext()
            End While
            ' An empty string means that every selected item passed, or that no item matched the
            ' filters.
            Return String.Empty
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a mask with digit grouping and exactly intCasasDec decimal places; for example, 2
    ''' gives "###,###,###,###,##0.00", so 1234.5 prints with grouping and ".50". Format takes the
    ''' separators from the current culture, so callers that convert the text back depend on that
    ''' culture too.
    ''' </summary>
    Private Function FormatarQtdeValor(ByVal valor As Double, ByVal intCasasDec As Integer) As String
        Return Format(valor, "###,###,###,###,##0." & "".PadRight(intCasasDec, "0"c))
    End Function

    ''' <summary>
    ''' Returns NumProc_item, CodInsProc_item, TotalItem and TotalSI for each item whose own total
    ''' is zero or null, whose linked total is zero or null, or whose two totals differ by more than
    ''' dblMargemValidacao. No rows means no discrepancy. Unlike ValidarSIsAplicacaoMaterial, linked
    ''' totals here are Qtde_itsi × Preco_itsi for every input type, with no unit conversion and no
    ''' quantity comparison.
    ''' </summary>
    Public Function ExisteTotalVinculoDiferenteTotalItem(ByVal bytOpcao As Byte, ByVal lngEmpresa As Long, ByVal strObra As String, ByVal lngNumeroProc As Long, Optional ByVal strItemProcesso As String = "", Optional ByVal strMesFechamento As String = "", Optional ByVal dblMargemValidacao As Double = 0) As UAUADODB.Recordset
        Try
            Dim fesItensSIs As New FEstoque
            Dim rsRetorno As New UAUADODB.RecordsetClass
            Dim strSQL As String

            ' A correlated subquery computes TotalSI for each item. For value-type inputs
            ' (G1G2_Ins not 1), each linked row is cast to two decimals before summing.
            ' Quantity-type rows keep full precision. The final sum is cast to NUMERIC(18,2).
            strSQL = " SELECT *   " & _
                     " FROM ( " & _
                     "     SELECT NumProc_item,CodInsProc_item, TotalItem , TotalSI " & _
                     "        FROM ( " & _
                     "            SELECT Empresa_item, ObraProc_item, NumProc_item, CodInsProc_item, " & _
                     "                 Total_Item AS TotalItem , " & _
                     "                 (SELECT CAST(SUM(COALESCE(Total,0)) AS NUMERIC(18,2)) AS Total " & _
                     "                     FROM ( " & _
                     "                         SELECT InsumoProc_itsi, Empresa_itsi, Obra_itsi, NumProc_itsi, " & _
                     "                              CASE G1G2_Ins " & _
                     "                                 WHEN 1 " & _
                     "                                   THEN (Qtde_itsi * Preco_itsi) " & _
                     "                                   ELSE CAST((Qtde_itsi * Preco_itsi) AS NUMERIC(18,2)) " & _
                     "                              END AS Total " & _
                     "                           FROM ItemProcSI  " & _
                     "                             INNER JOIN Itens_Proc AS Item " & _
                     "                                ON Item.Empresa_item = ItemProcSI.Empresa_itsi " & _
                     "                                AND Item.ObraProc_item = ItemProcSI.Obra_itsi " & _
                     "                                AND Item.NumProc_item = ItemProcSI.NumProc_itsi " & _
                     "                                AND Item.CodInsProc_Item = ItemProcSI.InsumoProc_itsi " & _
                     "                             INNER JOIN Insumos " & _
                     "                                ON Empresa_ins = ItemProcSI.Empresa_itsi " & _
                     "                                AND Obra_ins = ItemProcSI.Obra_itsi " & _
                     "                                AND Cod_ins = ItemProcSI.InsumoPL_itsi "
            ' Correlates the linked rows with the outer Itens_Proc row. An item with no linked
            ' rows gets a NULL TotalSI, which the final filter turns into 0 so that the item is
            ' reported.
            strSQL &= "              ) AS DET " & _
                      "                     WHERE DET.InsumoProc_itsi = Itens_Proc.CodInsProc_Item " & _
                      "                        AND DET.Empresa_itsi = Itens_Proc.Empresa_item " & _
                      "                        AND DET.Obra_itsi = Itens_Proc.ObraProc_item " & _
                      "                        AND DET.NumProc_itsi = Itens_Proc.NumProc_item " & _
                      "                     GROUP BY DET.Empresa_itsi , DET.Obra_itsi, DET.NumProc_itsi, DET.InsumoProc_itsi " & _
                      "                 ) AS TotalSI " & _
                      "               FROM Itens_Proc "

            ' Option 11 keeps only items that have EstoqueTemp rows for the company, obra and
            ' month given in strMesFechamento, and it replaces any margin passed in with 1.
            ' strMesFechamento must be convertible by CDate, otherwise an exception is thrown.
            ' Grouping EstoqueTemp gives one row per item, so the join cannot duplicate items.
            If bytOpcao = 11 Then
                dblMargemValidacao = 1
                strSQL &= "INNER JOIN ( " & _
                          "          SELECT Empresa_tmp, Obra_tmp, NumProc_tmp, InsumoProc_tmp " & _
                          "             FROM EstoqueTemp " & _
                          "             WHERE Empresa_tmp = " & lngEmpresa & _
                          "               AND Obra_tmp = '" & Replace(strObra, "'", "''") & "'" & _
                          "               AND Mes_tmp = " & FormatarDataBD(CDate(strMesFechamento), False) & _
                          "             GROUP BY Empresa_tmp, Obra_tmp, NumProc_tmp, InsumoProc_tmp " & _
                          "          ) TabEstoqueTemp " & _
                          "    ON TabEstoqueTemp.Empresa_tmp = Itens_Proc.Empresa_item " & _
                          "    AND TabEstoqueTemp.InsumoProc_tmp = Itens_Proc.CodInsProc_Item " & _
                          "    AND TabEstoqueTemp.NumProc_tmp = Itens_Proc.NumProc_Item " & _
                          "    AND TabEstoqueTemp.Obra_tmp = Itens_Proc.ObraProc_Item"
            End If

            strSQL &= "        WHERE Empresa_item = " & lngEmpresa & _
                        "                  AND ObraProc_Item = '" & Replace(strObra, "'", "''") & "'"

            ' Every option except 11 filters by process number, so a process number of 0 looks for
            ' process 0. Under option 11 the filter is added only for a positive number, and 0
            ' covers every process of the obra in that month.
            If bytOpcao <> 11 Or (lngNumeroProc > 0 And bytOpcao = 11) Then
                strSQL &= "        AND NumProc_Item = " & lngNumeroProc
            End If

            ' A blank item code means all items of the selected processes.
            If Not Trim(strItemProcesso) = "" Then
                strSQL &= "   AND CodInsProc_item = '" & Replace(strItemProcesso, "'", "''") & "'"
            End If

            ' For the options listed, an item is checked only if at least one of its linked inputs
            ' has G1G2_ins = 2. Items linked only to inputs of other types are left out.
            If bytOpcao = 1 Or
                bytOpcao = 2 Or
                bytOpcao = 6 Or
                bytOpcao = 11 Or
                bytOpcao = 14 Or
                bytOpcao = 7 Then
                strSQL &= vbNewLine &
                    " AND  EXISTS(SELECT NULL " &
                    "               FROM ItemProcSI " &
                    "             INNER JOIN Insumos " &
                    "                 ON  Empresa_ins = ItemProcSI.Empresa_itsi " &
                    "                AND Obra_ins = ItemProcSI.Obra_itsi " &
                    "                AND Cod_ins = ItemProcSI.InsumoPL_itsi " &
                    "              WHERE NumProc_itsi = NumProc_Item " &
                    "                AND InsumoProc_itsi = CodInsProc_Item " &
                    "                AND Empresa_itsi = Empresa_item " &
                    "                AND Obra_itsi = ObraProc_Item " &
                    "                AND G1G2_ins = 2) "
            End If

            ' Closes the two derived tables and applies the final filter. Str formats the margin
            ' with a dot as the decimal sign whatever the culture, so the SQL stays valid. With
            ' the default margin of 0, any difference is reported. With option 11's margin of 1, a
            ' TotalItem of 500.00 against a TotalSI of 500.90 is not reported, but against 501.50
            ' it is.
            strSQL &= "        GROUP BY  CodInsProc_item, QtdeProc_item, ValUnitProc_item, empresa_item, obraproc_item, numproc_item, Total_Item " & _
                      "           ) AS Tab2 " & _
                      " ) AS TAB3 " & _
                      " WHERE COALESCE(TotalItem, 0) = 0 or COALESCE(TotalSI, 0) = 0 or ABS(COALESCE(TotalItem, 0) - (COALESCE(TotalSI, 0))) > " & Str(dblMargemValidacao)

            Return fesItensSIs.LoadSqlRecordset(strSQL, , 4)
        Catch ex As Exception
            ' Sends the exception back to the caller unchanged, so no partial recordset is
            ' returned.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the query for contract advances. Process value is the sum of parcel value plus
    ''' addition minus discount for parcels with status 0, 1 or 3, added to the paid amounts from
    ''' ContasPagas. TotalAdiant is Valor_adcont/100 × process value, rounded to two decimals, so 10
    ''' on 5,000 gives 500.00. To that are added the same amounts from processes linked to this one
    ''' in ProcVinc. Processes that appear as the linked side in ProcVinc are excluded. TotalAdSis
    ''' is the sum of matching AdContSI prices, or 0 when none exist.
    ''' </summary>
    Private Function QueryADContSiDIFFAdiantamentos() As String
        Dim strSQL As String = " SELECT *  " & vbNewLine & _
        "               FROM (  " & vbNewLine & _
        "                SELECT *, TotalAdiant - (TotalAdSis) AS DiffTotal  " & vbNewLine & _
        "                  FROM (  " & vbNewLine & _
        "                     SELECT AdiantamentoContrato.*, CAST((COALESCE(Valor_adcont,0) / 100) * COALESCE(ValorProc,0) AS NUMERIC(18,2)) +  " & vbNewLine & _
        "                           CAST(COALESCE((SELECT SUM((COALESCE(Valor_adcont,0) / 100) * COALESCE(ValorProc,0)) AS TotalAdiant  " & vbNewLine & _
        "                                FROM AdiantamentoContrato AdInt  " & vbNewLine & _
        "                                  INNER JOIN (  " & vbNewLine & _
        "                                    SELECT Empresa, Obra, Processo, Data, Contrato, SUM(COALESCE(ValorProc,0)) AS ValorProc   " & vbNewLine & _
        "                                      FROM (  " & vbNewLine & _
        "                                       SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, COALESCE(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(COALESCE(Parc_proc.ValorParc_Proc,0) + COALESCE(Parc_proc.AcrescParc_Proc,0) - COALESCE((Parc_proc.descParc_Proc),0)) AS ValorProc  " & vbNewLine & _
        "                                         FROM Dados_proc  " & vbNewLine & _
        "                                           INNER JOIN Parc_proc  " & vbNewLine & _
        "                                             ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc  " & vbNewLine & _
        "                                             AND Dados_proc.Obra_proc = Parc_proc.Obra_proc  " & vbNewLine & _
        "                                             AND Dados_proc.Num_proc = Parc_proc.Num_proc  " & vbNewLine & _
        "                                         WHERE parc_proc.Statusparc_proc IN (0,1,3)  " & vbNewLine & _
        "                                         GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc  " & vbNewLine & _
        "                                       UNION ALL  " & vbNewLine & _
        "                                       SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, COALESCE(Contrato_Pag,0) AS Contrato, SUM(COALESCE(ValorProc_Pag,0)) AS ValorProc  " & vbNewLine & _
        "                                         FROM ContasPagas  " & vbNewLine & _
        "                                         GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag  " & vbNewLine & _
        "                                       )TabIntProc  " & vbNewLine & _
        "                                       GROUP BY Empresa, Obra, Processo, Data, Contrato  " & vbNewLine & _
        "                                    ) TabProcs  " & vbNewLine & _
        "                                  ON TabProcs.Empresa = AdInt.Empresa_adcont  " & vbNewLine & _
        "                                  AND TabProcs.Obra = AdInt.Obra_adcont  " & vbNewLine & _
        "                                  AND TabProcs.Processo = AdInt.NumProc_adcont  " & vbNewLine & _
        "                                 INNER JOIN (SELECT Empresa_PrVinc, Obra_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc   " & vbNewLine & _
        "                                                FROM ProcVinc   " & vbNewLine & _
        "                                                GROUP BY Empresa_PrVinc, Obra_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc) TabProcVinc  " & vbNewLine & _
        "                                    ON TabProcVinc.Empresa_PrVinc = TabProcs.Empresa  " & vbNewLine & _
        "                                    AND TabProcVinc.Obra_PrVinc = TabProcs.Obra  " & vbNewLine & _
        "                                    AND TabProcVinc.NumProcVinc_PrVinc = TabProcs.Processo  " & vbNewLine & _
        "                              WHERE AdInt.Empresa_Adcont = AdiantamentoContrato.Empresa_Adcont  " & vbNewLine & _
        "                                 AND AdInt.Obra_Adcont = AdiantamentoContrato.Obra_AdCont  " & vbNewLine & _
        "                                 AND TabProcVinc.NumProc_PrVinc = AdiantamentoContrato.NumProc_AdCont  " & vbNewLine & _
        "                                 AND AdInt.Contrato_AdCont = AdiantamentoContrato.Contrato_AdCont  " & vbNewLine & _
        "                              GROUP BY Empresa_AdCont, Obra_AdCont, Contrato_AdCont, TabProcVinc.NumProc_PrVinc),0) AS NUMERIC(18,2)) AS TotalAdiant,  " & vbNewLine & _
        "                           COALESCE(Preco_AdSI,0) As TotalAdSis, COALESCE(ValorProc, 0) ValorProc " & vbNewLine & _
        "                          FROM AdiantamentoContrato  " & vbNewLine & _
        "                            INNER JOIN (  " & vbNewLine & _
        "                              SELECT Empresa, Obra, Processo, Data, Contrato, SUM(COALESCE(ValorProc,0)) AS ValorProc   " & vbNewLine & _
        "                                FROM (  " & vbNewLine & _
        "                                 SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, COALESCE(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(COALESCE(Parc_proc.ValorParc_Proc,0) + COALESCE(Parc_proc.AcrescParc_Proc,0) - COALESCE((Parc_proc.descParc_Proc),0)) AS ValorProc  " & vbNewLine & _
        "                                   FROM Dados_proc  " & vbNewLine & _
        "                                     INNER JOIN Parc_proc  " & vbNewLine & _
        "                                       ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc  " & vbNewLine & _
        "                                       AND Dados_proc.Obra_proc = Parc_proc.Obra_proc  " & vbNewLine & _
        "                                       AND Dados_proc.Num_proc = Parc_proc.Num_proc  " & vbNewLine & _
        "                                   WHERE parc_proc.Statusparc_proc IN (0,1,3)  " & vbNewLine & _
        "                                   GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc  " & vbNewLine & _
        "                                 UNION ALL  " & vbNewLine & _
        "                                 SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, COALESCE(Contrato_Pag,0) AS Contrato, SUM(COALESCE(ValorProc_Pag,0)) AS ValorProc  " & vbNewLine & _
        "                                   FROM ContasPagas  " & vbNewLine & _
        "                                   GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag  " & vbNewLine & _
        "                                 )TabIntProc  " & vbNewLine & _
        "                                 GROUP BY Empresa, Obra, Processo, Data, Contrato  " & vbNewLine & _
        "                                ) TabProcs  " & vbNewLine & _
        "                            ON TabProcs.Empresa = Empresa_adcont  " & vbNewLine & _
        "                            AND TabProcs.Obra = Obra_adcont  " & vbNewLine & _
        "                            AND TabProcs.Processo = NumProc_adcont  " & vbNewLine & _
        "                            AND NOT EXISTS (SELECT *  " & vbNewLine & _
        "                                          FROM ProcVinc  " & vbNewLine & _
        "                                          WHERE Empresa_PrVinc = TabProcs.Empresa  " & vbNewLine & _
        "                                             AND Obra_PrVinc = TabProcs.Obra  " & vbNewLine & _
        "                                             AND NumProcVinc_PrVinc = TabProcs.Processo)  " & vbNewLine & _
        "                          LEFT JOIN (  " & vbNewLine & _
        "                                 SELECT Empresa_adsi, Obra_adsi, NumProc_adsi, NumContrato_adsi, CAST(SUM(COALESCE(Preco_AdSi,0))  AS NUMERIC(18,2)) AS Preco_AdSI  " & vbNewLine & _
        "                                     FROM AdContSI  " & vbNewLine & _
        "                                       INNER JOIN ContratoPL  " & vbNewLine & _
        "                                          ON Empresa_AdSi = Empresa_ContPl  " & vbNewLine & _
        "                                          AND Obra_AdSi = Obra_ContPl  " & vbNewLine & _
        "                                          AND Item_AdSi = Item_ContPl  " & vbNewLine & _
        "                                          AND Prod_AdSi = Produto_ContPl  " & vbNewLine & _
        "                                          AND Contrato_AdSi = Contrato_ContPl  " & vbNewLine & _
        "                                          AND Comp_AdSi = Serv_ContPl  " & vbNewLine & _
        "                                          AND InsumoPL_AdSi = Ins_ContPl  " & vbNewLine & _
        "                                          AND NumContrato_AdSi = CodCont_ContPl  " & vbNewLine & _
        "                                 GROUP BY Empresa_adsi, Obra_adsi, NumProc_adsi, NumContrato_adsi  " & vbNewLine & _
        "                                 ) TabAdSis  " & vbNewLine & _
        "                            ON TabAdSis.Empresa_adsi = Empresa_adcont  " & vbNewLine & _
        "                            AND TabAdSis.NumContrato_adsi = Contrato_adcont  " & vbNewLine & _
        "                            AND TabAdSis.Obra_adsi = Obra_adcont  " & vbNewLine & _
        "                            AND TabAdSis.NumProc_adsi = NumProc_adcont  " & vbNewLine & _
        "                          INNER JOIN Contratos           " & vbNewLine & _
        "                             ON AdiantamentoContrato.Empresa_AdCont = Contratos.Empresa_cont " & vbNewLine & _
        "                             AND AdiantamentoContrato.Contrato_AdCont = Contratos.Cod_cont " & vbNewLine & _
        "                     WHERE Contratos.DtInicio_cont >= '08/28/2006' AND (NOT (Contratos.DtFim_cont < '01/01/2008' AND Contratos.Situacao_cont <> 0))"
        ' The text ends inside the WHERE of the innermost derived table, with Tabela and
        ' TabelaGeral still open, so it must not be run without the closing text from
        ' RetSQLAdContSiDIFFAdiantamentos.
        Return strSQL
    End Function

    ''' <summary>
    ''' Completes the advances query. It adds optional filters, where 0 or a blank skips each one,
    ''' then closes Tabela, adds the tolerance unless seBuscarTodos is set, closes TabelaGeral and
    ''' orders the rows. The filters must come before ") Tabela" because they extend the innermost
    ''' WHERE, which ends with the contract date condition.
    ''' </summary>
    Public Function RetSQLAdContSiDIFFAdiantamentos(Optional ByVal empresa As Long = 0, Optional ByVal obra As String = "", Optional ByVal contrato As Long = 0, Optional ByVal processo As Long = 0, Optional ByVal seBuscarTodos As Boolean = False) As String
        Dim strSQL As String = QueryADContSiDIFFAdiantamentos()
        If empresa > 0 Then
            strSQL &= "            AND Empresa_Adcont = " & empresa & vbNewLine
        End If
        If Not Trim(obra) = "" Then
            strSQL &= "            AND Obra_Adcont = '" & Replace(obra, "'", "''") & "'" & vbNewLine
        End If
        If contrato > 0 Then
            strSQL &= "            AND Contrato_Adcont = " & contrato & vbNewLine
        End If
        If processo > 0 Then
            strSQL &= "            AND NumProc_Adcont = " & processo & vbNewLine
        End If
        strSQL = strSQL & "    ) Tabela " & vbNewLine
        If Not seBuscarTodos Then
            ' Keeps only advances that differ from their distribution by more than 0.01. For
            ' example, a TotalAdiant of 500.00 against 499.99 is left out, while against 499.98 it
            ' is returned.
            strSQL = strSQL & "    WHERE ABS(CAST(COALESCE(TotalAdiant, 0) AS NUMERIC(18, 2)) - CAST(COALESCE(TotalAdSIs, 0) AS NUMERIC(18, 2))) > 0.01 " & vbNewLine
        End If
        strSQL = strSQL & "   ) TabelaGeral" & vbNewLine
        ' The ordering groups rows by company, then contract, obra and advance number, so each
        ' contract's advances come out together.
        strSQL = strSQL & "   ORDER BY Empresa_Adcont, Contrato_Adcont, Obra_Adcont,Num_AdCont"
        Return strSQL
    End Function
End Class
