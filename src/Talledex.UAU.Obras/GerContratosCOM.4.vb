' Spreads the gap between a contract's total from RetornaTotalContrato and the value currently
' linked to its SIs across the linked rows, in proportion to each row's share. It works either on
' the session temp tables #itensvinculo and #itenscontsi (maintenance screen mode) or on the
' ContratoPl and ItensContSi tables. A first pass over the SI query sums the linked values and a
' second pass computes each row's share, checks it against the approved or available amount, and
' issues UPDATEs. Those UPDATEs run one by one through the same Repositorio.Contratos object.
' Failures are reported through the returned ResultadoExecucao, and unexpected exceptions are
' rethrown.
Imports Talledex.UAU.Comp


Partial Public Class GerContratosCOM


    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is False only when a validation stops the
    ''' adjustment. blnTelaManutencao chooses between the temp tables and the stored tables.
    ''' lngItemContrato filters the SI query and the ItensContSi rows, and blnReajuste is passed on
    ''' to RetornaTotalContrato. blnMostrarMsg only controls whether the detailed message for the
    ''' approved-value check is filled in.
    ''' </summary>
    Public Function AjustarAutVincContrato(ByVal lngEmpresa As Short, ByVal strObra As String, ByVal lngContrato As Integer, ByVal blnTelaManutencao As Boolean, Optional ByVal lngItemContrato As Integer = 0, Optional ByVal blnMostrarMsg As Boolean = True, Optional ByVal blnReajuste As Boolean = True) As Comp.ResultadoExecucao
        Dim dblValDisponivel, dblValVincSi, dblValVinc, dblValVincPL, dblvalorvinculado As Double
        Dim strSql, strSqlatu As String
        ' Quotes are doubled because the work name is embedded inside single-quoted SQL literals
        ' in every UPDATE below; a Nothing work name stays Nothing through the ?. operator.
        Dim strObraSql As String = strObra?.Replace("'", "''")
        Dim intMetodo As Integer
        Dim rst As UAUADODB.Recordset
        Dim clsFormatar As Comp.FormatarUtil = New Comp.FormatarUtil
        Dim dblValorRestante As Double
        Dim objContratos As New Repositorio.Contratos
        ' The result starts as successful, so every early Return before the loops reports success
        ' with no changes made.
        AjustarAutVincContrato = New Comp.ResultadoExecucao
        AjustarAutVincContrato.Sucesso = True
        Try
            Dim dblSomaContratoPlAntReajuste As Double
            dblSomaContratoPlAntReajuste = RetornaTotalContrato(lngContrato, lngEmpresa, blnTelaManutencao, lngItemContrato, blnReajuste)

            If blnTelaManutencao Then
                ' In maintenance mode the link rows come from the session temp table, so it must
                ' already exist on the connection objContratos uses.
                rst = objContratos.LoadSqlRecordset("SELECT * FROM #itensvinculo")
            Else
                rst = objContratos.LoadSqlRecordset("SELECT * FROM ContratoPl WHERE Empresa_ContPl = " & lngEmpresa & " AND CodCont_ContPl = " & lngContrato)
            End If

            ' With no link rows nothing is adjusted, and control falls through to the final
            ' success check.
            If rst.RecordCount > 0 Then
                ' COUNT(column) skips the NULLs produced by the LEFT JOINs, so each count is zero
                ' exactly when the contract has no rows in that table; the join can inflate the
                ' counts, but only "greater than zero" is tested.
                strSql = _
                 " SELECT Empresa_cont, Cod_cont, " & _
                 "    COUNT(ItensContSi.Total_ItSi) AS TotalRegItSi, " & _
                 "    COUNT(ContratoPL.ValorVinc_ContPl) AS TotalRegContPL" & _
                 " FROM Contratos " & _
                 "    LEFT JOIN ItensContSi ON Empresa_itsi = Empresa_cont AND Contrato_itsi = Cod_cont " & _
                 "    LEFT JOIN ContratoPL ON Empresa_contpl = Empresa_cont AND CodCont_contpl = Cod_cont" & _
                 " WHERE Empresa_cont = " & lngEmpresa & " AND Cod_cont = " & lngContrato & _
                 " GROUP BY Empresa_Cont, Cod_Cont"
                rst = objContratos.LoadSqlRecordset(strSql)
                If Not rst.EOF Then
                    ' SI item rows take precedence. Method 1 updates both the SI items and the
                    ' links, while method 2, used when only link rows exist, updates the links
                    ' alone.
                    If rst.Fields("TotalRegItSi").Value > 0 Then
                        'Obtem as sis do contrato
                        strSql = RetornaConsultaSisContrato(blnTelaManutencao, lngEmpresa, lngContrato, lngItemContrato)
                        intMetodo = 1
                    ElseIf rst.Fields("TotalRegContPL").Value > 0 Then
                        'Obtém as sis
                        If blnTelaManutencao Then
                            ' In maintenance mode the SI query for method 2 is built with zero
                            ' company, contract and item arguments, unlike the stored-table path,
                            ' which passes the company and contract.
                            strSql = RetornaConsultaSisContrato(blnTelaManutencao, 0, 0, 0)
                        Else
                            strSql = RetornaConsultaSisContrato(blnTelaManutencao, lngEmpresa, lngContrato, 0)
                        End If
                        intMetodo = 2
                    Else
                        ' With neither stored SI items nor stored links, maintenance mode decides
                        ' by whether the temp SI item table has rows; outside maintenance mode the
                        ' method returns successfully without changes.
                        If blnTelaManutencao Then
                            rst = objContratos.LoadSqlRecordset("SELECT * FROM #itenscontsi ")
                            If Not rst.EOF Then
                                strSql = RetornaConsultaSisContrato(blnTelaManutencao, lngEmpresa, lngContrato, lngItemContrato)
                                intMetodo = 1
                            Else
                                strSql = RetornaConsultaSisContrato(blnTelaManutencao, 0, 0, 0)
                                intMetodo = 2
                            End If
                        Else
                            Return AjustarAutVincContrato
                        End If
                    End If
                    ' The rows returned here must carry ValorVinc_ContPl, TotalVinculado,
                    ' ValorAprov_ContPl and the key columns used in the UPDATE filters, because
                    ' both passes read them by name.
                    rst = objContratos.LoadSqlRecordset(strSql)
                    If Not rst.EOF Then
                        dblValVincSi = 0
                        ' In the first pass dblValVincSi is the sum of all linked values; the
                        ' variable is reused as the per-row share in the second pass.
                        While Not rst.EOF
                            dblValVincSi = dblValVincSi + rst.Fields("ValorVinc_ContPl").Value
                            rst.MoveNext()
                        End While
                        ' For example, a total of 1100 with 1000 already linked gives 100 to
                        ' distribute; a total of 950 gives -50, which lowers the links.
                        dblValVinc = dblSomaContratoPlAntReajuste - dblValVincSi
                        ' Rewinding requires a recordset that can scroll back, because the same
                        ' rows are walked a second time.
                        rst.MoveFirst()
                        ' A zero linked sum leaves no proportions to distribute by, so the method
                        ' fails with a message instead of updating anything.
                        If dblValVincSi = 0 Then
                            AjustarAutVincContrato.Mensagem = "Não será possível reajustar automaticamente as Sis do contrato, pois todas as Sis estão zeradas." & " "
                            AjustarAutVincContrato.Sucesso = False
                            Exit Function
                        End If
                        dblValorRestante = 0
                        While Not rst.EOF
                            dblvalorvinculado = 0
                            ' Rows with a zero or negative linked value are skipped entirely: they
                            ' receive no share, add nothing to the rounding residue and run no
                            ' UPDATE.
                            If rst.Fields("ValorVinc_ContPl").Value > 0 Then
                                Dim strItemPlSql As String = Convert.ToString(rst.Fields("item_ContPl").Value).Replace("'", "''")
                                Dim strServSql As String = Convert.ToString(rst.Fields("Serv_ContPl").Value).Replace("'", "''")
                                Dim strInsSql As String = Convert.ToString(rst.Fields("Ins_ContPl").Value).Replace("'", "''")
                                ' This is the row's fraction of the linked total; for example, 600
                                ' linked out of a TotalVinculado of 1000 gives 0.6, and then a
                                ' share of 60 from a gap of 100.
                                dblValVincPL = CDbl(Dec(rst.Fields("ValorVinc_ContPl").Value / rst.Fields("TotalVinculado").Value))
                                ' The share is reduced to two decimals, and what that drops is
                                ' kept in dblValorRestante. For example, with three equal rows and
                                ' a gap of 100, each exact share is 33.3333. If 33.33 is returned,
                                ' about 0.0033 per row accumulates.
                                dblValVincSi = clsFormatar.FormatarValorCasasDec(dblValVincPL * dblValVinc, 2)
                                dblValorRestante = dblValorRestante + ((dblValVincPL * dblValVinc) - dblValVincSi)
                                ' AbsolutePosition is 1-based, so this is true only on the last
                                ' record. That record absorbs the accumulated residue, so in the
                                ' example the last share becomes 33.34 and the shares add back to
                                ' 100. The residue is applied only if that last row itself passed
                                ' the positive-value test.
                                If rst.AbsolutePosition = rst.RecordCount Then
                                    dblValVincSi = MetodosGerais.Round(dblValVincSi + dblValorRestante, 2, MidpointRounding.AwayFromZero)
                                End If
                                ' A negative share lowers the link, and it is refused when the new
                                ' linked value would fall below the approved value. For example,
                                ' 1000 linked, a share of -50 and 980 approved give 950, which is
                                ' less than 980, so the method fails.
                                If dblValVincSi < 0 Then
                                    If MetodosGerais.Round(CDbl(Dec(rst.Fields("ValorVinc_ContPl").Value)) + dblValVincSi, 2, MidpointRounding.AwayFromZero) < MetodosGerais.Round(CDbl(Dec(rst.Fields("ValorAprov_ContPl").Value)), 2, MidpointRounding.AwayFromZero) Then
                                        If blnMostrarMsg Then
                                            AjustarAutVincContrato.Mensagem =
                                                    "Não será possível reajustar automaticamente as SIs do contrato. " &
                                                    "Devido às proporcionalidades das SIs sobre os itens, o valor vinculado poderá ficar menor do que o valor aprovado." &
                                                    Environment.NewLine & "Detalhes da validação:" &
                                                    Environment.NewLine & " - Contrato PL.: " & rst.Fields("contrato_contpl").Value &
                                                    Environment.NewLine & " - Produto PL.: " & rst.Fields("Produto_ContPl").Value &
                                                    Environment.NewLine & " - Item PL.: " & rst.Fields("item_ContPl").Value &
                                                    Environment.NewLine & " - Serviço PL.: " & rst.Fields("Serv_ContPl").Value &
                                                    Environment.NewLine & " - Insumo PL.: " & rst.Fields("Ins_ContPl").Value &
                                                    Environment.NewLine & " - Valor Aprovado: " & Dec(rst.Fields("ValorAprov_ContPl").Value).ToString("N2") &
                                                    Environment.NewLine & " - Valor Vinculado + Ajuste: " & Dec(rst.Fields("ValorVinc_ContPl").Value + dblValVincSi).ToString("N2") &
                                                    Environment.NewLine & " - Valor Ajuste: " & Dec(dblValVincSi).ToString("N2") &
                                                    Environment.NewLine & " - Diferença (Vinc+Aj - Aprov): " & Dec(rst.Fields("ValorVinc_ContPl").Value + dblValVincSi - rst.Fields("ValorAprov_ContPl").Value).ToString("N2") &
                                                    Environment.NewLine & " - Percentual do vínculo em relação ao total vinculado: " & Dec(dblValVincPL * 100)
                                        End If
                                        ' Sucesso is cleared even when blnMostrarMsg suppressed
                                        ' the detailed text, and no further rows are processed.
                                        ' Rows already updated earlier in the loop keep their
                                        ' changes.
                                        AjustarAutVincContrato.Sucesso = False
                                        Exit Function
                                    End If
                                    'Alterado esse trecho pra resolver um problema de validação que ocorria com alguns contratos
                                    'apresentando por exemplo, Vinculado 21412.84 - Aprovado 21412.85 e repetindo o problema
                                    'toda vez que fosse calculado a vinculação com o reajuste do contrato
                                    dblvalorvinculado = dblValVincSi
                                Else
                                    ' A positive share is limited by the available amount returned
                                    ' for this row's keys, rounded to two decimals. When nothing
                                    ' is available, dblvalorvinculado stays 0 and the UPDATEs
                                    ' below add zero.
                                    dblValDisponivel = CDbl(Dec(MetodosGerais.Round(BuscarValDisponivelSIPend(lngEmpresa, strObra, rst.Fields("contrato_contpl").Value, rst.Fields("Produto_ContPl").Value, rst.Fields("Serv_ContPl").Value, rst.Fields("Ins_ContPl").Value, rst.Fields("item_ContPl").Value, lngContrato, blnTelaManutencao), 2, MidpointRounding.AwayFromZero)))
                                    If dblValDisponivel > 0 Then
                                        ' For example, 30 available against a share of 45 links
                                        ' only 30. The 15 that is cut is not passed on to the
                                        ' other rows.
                                        If dblValDisponivel <= dblValVincSi Then
                                            dblvalorvinculado = dblValDisponivel
                                        Else
                                            dblvalorvinculado = dblValVincSi
                                        End If
                                    End If
                                End If
                                If intMetodo = 1 Then
                                    ' The same filter is shared by both UPDATEs of the SI item
                                    ' total. It includes item_itsi = lngItemContrato, so with the
                                    ' default of 0 only SI item rows with item 0 match.
                                    strSqlatu = " WHERE empresa_itsi = " & lngEmpresa & " AND contrato_itsi = " & lngContrato & " AND obra_itsi = '" & strObraSql & "' AND itempl_itsi = '" & strItemPlSql & "'" & " AND produto_itsi = " & rst.Fields("Produto_ContPl").Value & " AND contratopl_itsi = " & rst.Fields("contrato_contpl").Value & " AND serv_itsi = '" & strServSql & "'" & " AND ins_itsi = '" & strInsSql & "'" & " AND item_itsi = " & lngItemContrato

                                    If blnTelaManutencao Then
                                        ' Str always writes a period as the decimal separator,
                                        ' whatever the culture, so the amount parses as a SQL
                                        ' number.
                                        strSql = " UPDATE #itenscontsi  SET total_itsi = total_itsi + " & Str(dblvalorvinculado) & strSqlatu
                                        objContratos.ExecuteSql(strSql)

                                        'Alteracao para suportar UAUM
                                        'Nos UAUM quando é saldo de contrato menor que de SIs, nao se troca o contrato, só a SIs (Caso a Si permita alterar o contrato)
                                        'Agora apenas soma-se o valor para reajuste das SIs
                                        strSql = " UPDATE #itensvinculo SET valorvinc_tmp = valorvinc_tmp + (" & Str(dblvalorvinculado) & ") , saldo_tmp = (valorvinc_tmp + (" & Str(dblvalorvinculado) & ")) - valoraprov_tmp" & _
                                        " WHERE ins_tmp = '" & strInsSql & "'" & _
                                        " AND serv_tmp = '" & strServSql & "'" & _
                                        " AND itempl_tmp = '" & strItemPlSql & "'" & _
                                        " AND contrato_tmp = " & rst.Fields("contrato_contpl").Value & _
                                        " AND produto_tmp = " & rst.Fields("Produto_ContPl").Value
                                        ' In a SQL Server UPDATE the right-hand expressions read
                                        ' pre-update values. Saldo is therefore recomputed as old
                                        ' linked value plus the added amount minus approved, which
                                        ' is the new linked value minus approved. For example,
                                        ' 1000 plus 60 minus 980 gives 80.
                                        objContratos.ExecuteSql(strSql)

                                        ' This runs after the two UPDATEs above so that it sees
                                        ' their new values. It sets each SI item's percentage to
                                        ' its total divided by the sum of temp linked values for
                                        ' the same item, product, contract, service and input,
                                        ' kept to 17 decimals. It is 0 when that sum is not
                                        ' positive.
                                        strSql = " UPDATE #itenscontsi " & _
                                       " SET porc_itsi = (CASE WHEN tabela.TotalVincCont > 0 " & _
                                       " THEN CAST((CAST(#itenscontsi.total_itsi AS NUMERIC(18,2)) / " & _
                                       " CAST(tabela.totalvinccont AS NUMERIC(18,2))) AS NUMERIC(18,17)) " & _
                                       " ELSE 0 END) " & _
                                       " FROM #itenscontsi " & _
                                       " INNER JOIN (" & _
                                       "SELECT itempl_tmp, produto_tmp, contrato_tmp, serv_tmp, ins_tmp, " & _
                                       " CAST(COALESCE(SUM(#itensvinculo.valorvinc_tmp), 0) AS NUMERIC(18,2)) AS TotalVincCont " & _
                                       " FROM #itensvinculo " & _
                                       " GROUP BY itempl_tmp, produto_tmp, contrato_tmp, serv_tmp, ins_tmp) tabela" & _
                                       " on itempl_itsi = tabela.itempl_tmp " & _
                                       " AND produto_itsi = tabela.produto_tmp AND contratopl_itsi = tabela.contrato_tmp" & _
                                       " AND serv_itsi = tabela.serv_tmp    " & _
                                       " AND ins_itsi = tabela.ins_tmp " & _
                                       " WHERE empresa_itsi = " & lngEmpresa & " AND contrato_itsi = " & lngContrato & " AND obra_itsi = '" & strObraSql & "' AND itempl_itsi = '" & strItemPlSql & "'" & _
                                       " AND produto_itsi = " & rst.Fields("Produto_ContPl").Value & _
                                       " AND contratopl_itsi = " & rst.Fields("contrato_contpl").Value & _
                                       " AND serv_itsi = '" & strServSql & "'" & _
                                       " AND ins_itsi = '" & strInsSql & "'"

                                        objContratos.ExecuteSql(strSql)

                                    Else
                                        ' This is the stored-table counterpart of the three
                                        ' temp-table statements: the SI item total, then the link
                                        ' value, then the percentage. It uses the same filters, in
                                        ' the same order.
                                        strSql = " UPDATE itenscontsi SET Total_ItSi = Total_ItSi + " & Str(dblvalorvinculado) & strSqlatu
                                        objContratos.ExecuteSql(strSql)

                                        strSql = " UPDATE ContratoPl SET ValorVinc_ContPl = ValorVinc_ContPl + (" & Str(dblvalorvinculado) & ")" & _
                                            " WHERE Empresa_ContPl = " & lngEmpresa & " AND Obra_ContPl = '" & strObraSql & "' AND CodCont_ContPl = " & lngContrato & _
                                            " AND Ins_ContPl = '" & strInsSql & "'" & _
                                            " AND Serv_ContPl = '" & strServSql & "'" & _
                                            " AND Item_ContPl = '" & strItemPlSql & "'" & _
                                            " AND Contrato_ContPl = " & rst.Fields("contrato_contpl").Value & _
                                            " AND Produto_ContPl = " & rst.Fields("Produto_ContPl").Value
                                        objContratos.ExecuteSql(strSql)

                                        ' The percentage divisor sums ContratoPl links for this
                                        ' company and contract only, grouped by the SI keys. It is
                                        ' read after the ContratoPl UPDATE above, so it already
                                        ' includes this row's change.
                                        strSql = "UPDATE ItensContSi SET Porc_ItSi = ( " & _
                                        " CASE WHEN tabela.TotalVincCont > 0" & _
                                        " THEN  CAST( ( CAST(ItensContSi.Total_ItSi AS NUMERIC(18, 2)) / " & _
                                        " CAST(tabela.TotalVincCont AS NUMERIC(18, 2)))" & _
                                        " AS NUMERIC(18, 17)) " & _
                                        " ELSE 0 END" & _
                                        " ) FROM ItensContSi" & _
                                        " INNER JOIN ( " & _
                                        " SELECT Item_ContPl, Produto_ContPl, Contrato_ContPl, Serv_ContPl, Ins_ContPl, " & _
                                        " CAST( COALESCE(SUM(ContratoPl.ValorVinc_ContPl), 0) AS NUMERIC(18, 2) )" & _
                                        " AS TotalVincCont " & _
                                        " FROM " & _
                                        " ContratoPl WHERE Empresa_ContPl = " & lngEmpresa & _
                                        " AND CodCont_ContPl = " & lngContrato & _
                                        " GROUP BY Item_ContPl, Produto_ContPl, Contrato_ContPl, Serv_ContPl, Ins_ContPl" & _
                                        " ) tabela " & _
                                        " ON ItemPL_ItSi = tabela.Item_ContPl" & _
                                        " AND Produto_ItSi = tabela.Produto_ContPl " & _
                                        " AND ContratoPl_ItSi = tabela.Contrato_ContPl" & _
                                        " AND Serv_ItSi = tabela.Serv_ContPl" & _
                                        " AND Ins_ItSi = tabela.Ins_ContPl " & _
                                        " WHERE " & _
                                        " Empresa_ItSi = " & lngEmpresa & _
                                        " AND Contrato_ItSi = " & lngContrato & _
                                        " AND Obra_ItSi = '" & strObraSql & "'" & _
                                        " AND ItemPL_ItSi = '" & strItemPlSql & "'" & _
                                        " AND Produto_ItSi = " & rst.Fields("Produto_ContPl").Value & _
                                        " AND ContratoPl_ItSi = " & rst.Fields("contrato_contpl").Value & _
                                        " AND Serv_ItSi = '" & strServSql & "'" & _
                                        " AND Ins_ItSi = '" & strInsSql & "'"
                                        objContratos.ExecuteSql(strSql)

                                    End If
                                ElseIf intMetodo = 2 Then
                                    ' Method 2 changes only the linked value. SI item totals and
                                    ' percentages are left untouched because no SI item rows were
                                    ' found to adjust.
                                    If blnTelaManutencao Then
                                        'Alteracao para suportar UAUM
                                        'Nos UAUM quando é saldo de contrato menor que de SIs, nao se troca o contrato, só a SI (Caso a Si permita alterar o contrato)
                                        'Agora apenas soma-se o valor para reajuste das SIs
                                        strSql = " UPDATE #itensvinculo SET valorvinc_tmp = valorvinc_tmp + (" & Str(dblvalorvinculado) & ") , saldo_tmp = (valorvinc_tmp + (" & Str(dblvalorvinculado) & ")) - valoraprov_tmp" & _
                                       " WHERE ins_tmp = '" & strInsSql & "'" & _
                                       " AND serv_tmp = '" & strServSql & "'" & _
                                       " AND itempl_tmp = '" & strItemPlSql & "'" & _
                                       " AND contrato_tmp = " & rst.Fields("contrato_contpl").Value & _
                                       " AND produto_tmp = " & rst.Fields("Produto_ContPl").Value
                                        objContratos.ExecuteSql(strSql)

                                    Else
                                        strSql = " UPDATE ContratoPl SET ValorVinc_ContPl = ValorVinc_ContPl + (" & Str(dblvalorvinculado) & ")" & _
                                            " WHERE Empresa_ContPl = " & lngEmpresa & " AND Obra_ContPl = '" & strObraSql & "' AND CodCont_ContPl = " & lngContrato & _
                                            " AND Ins_ContPl = '" & strInsSql & "'" & _
                                            " AND Serv_ContPl = '" & strServSql & "'" & _
                                            " AND Item_ContPl = '" & strItemPlSql & "'" & _
                                            " AND Contrato_ContPl = " & rst.Fields("contrato_contpl").Value & _
                                            " AND Produto_ContPl = " & rst.Fields("Produto_ContPl").Value
                                        objContratos.ExecuteSql(strSql)
                                    End If
                                Else
                                    Return AjustarAutVincContrato
                                End If
                            End If

                            ' The cursor advances for every row, including skipped rows, so the
                            ' last-record test at the residue step lines up with the true end of
                            ' the recordset.
                            rst.MoveNext()
                        End While
                    End If
                End If
            End If

            ' Success is recomputed from the message text, so any non-blank Mensagem turns the
            ' result into a failure.
            AjustarAutVincContrato.Sucesso = AjustarAutVincContrato.Mensagem.Trim() = ""
            Return AjustarAutVincContrato

        Catch ex As Exception
            ' The exception is rethrown unchanged. Nothing in this method undoes UPDATEs that were
            ' already executed before the failure.
            Throw
        End Try
    End Function

End Class
