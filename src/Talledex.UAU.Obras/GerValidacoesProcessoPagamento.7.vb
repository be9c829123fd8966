' Checks that a payment process, identified by company, work and process number, is consistent in
' the database before one of several confirmation flows goes ahead; bytOpcao picks the flow. Early
' steps compute state that the later checks share: the message label strTipoProc, the advance
' flag, the tolerance in dblMargemValidacao, the decimal counts and the process data block
' strMsgDadosComp. Each later check builds a SQL string and loads it through the one FEstoque
' object oFiltro. On a failure it writes strMensagem and exits with False. Two checks call
' CorrigeDiferencaDecimalVinculoItemProc and then run again, so the function can change data as
' well as read it.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerValidacoesProcessoPagamento

    ''' <summary>
    ''' Validates a payment process before confirmation. bytOpcao selects which checks run (the
    ''' labels below name each option). On the first failing check, strMensagem gets a user message
    ''' and the result is False. When all checks pass, the result is True.
    ''' </summary>
    Public Function ValidarProcPagamento(bytOpcao As Byte, lngEmpresa As Integer, lngNumeroProc As Integer, strObra As String, ByRef strMensagem As String, Optional intTipoDocProc As Integer = 0, Optional blnProcNovoAcompEnt As Boolean = False, Optional blnMedicao As Boolean = False, Optional strMesFechamento As String = "", Optional dblMargemValidacao As Double = 0, Optional strItemProcesso As String = "", Optional blnValidarItemParcela As Boolean = True, Optional blnAlterouTotalItem As Boolean = False) As Boolean
        ' Stays empty for a bytOpcao outside 1 to 14, so failure messages for such values start
        ' directly with the Portuguese verb phrase. Every label in the Select below ends in a
        ' space because the messages append their text to it with no separator.
        Dim strTipoProc As String = ""
        ' Every query in the function goes through this one object. LoadSqlRecordset hands back a
        ' recordset, while LoadDefaultView sets the view that GetColumn reads. The two kinds of
        ' call therefore do not disturb each other's results.
        Dim oFiltro As New FEstoque
        ' Reused for the advance lookup, the contract lookups, the sale checks and the
        ' repeat-entry checks. Each use assigns it again before reading, so nothing read from it
        ' comes from an earlier check.
        Dim adoDadosProc As Recordset
        ' Holds the result of the current check and is reassigned before each one. The contract
        ' loop and the sale checks keep reading its current row while their inner queries go into
        ' adoDadosProc.
        Dim adFile As Recordset
        Dim strSql As String
        Dim strMsgDadosComp As String
        Dim strItens As String
        Dim intQtdeCasasDecItemProc As Integer
        Dim intQtdeCasasDecValor As Integer
        Dim strFilter As String
        ' Set only for options 1, 4, 5 and 6. For every other option it stays False, so the
        ' StatusParc_Proc exclusions for advances apply only to those four options. Advances also
        ' skip the stock comparison and the repeat-delivery check.
        Dim blnIsAdiantamentoProcesso As Boolean
        ' Quotes are doubled only for the SQL literals. strObra itself is still used in messages
        ' and passed to the helper methods.
        Dim strObraSql As String = Replace(strObra, "'", "''")
        ' Used only by the option 7 filters on Ins_ent, Ins_sai and Ins_est. For the other uses,
        ' strItemProcesso is passed unchanged to ExisteTotalVinculoDiferenteTotalItem and
        ' ValidarSIsAplicacaoMaterial.
        Dim strItemSql As String = Replace(strItemProcesso, "'", "''")

        ' Any exception from a query, a field read or a conversion reaches the Catch below and is
        ' thrown again. The caller then gets the exception instead of False, and strMensagem keeps
        ' whatever text it held at that moment.
        Try
            ' Options 4 and 5 share the cost transfer label, and options 11 and 12 share the month
            ' closing label. Their checks still differ, because the later conditions test the
            ' exact option number.
            Select Case bytOpcao
                Case 1
                    strTipoProc = "Entrega "
                Case 2
                    strTipoProc = "Fechamento de Compra "
                Case 3
                    strTipoProc = "Assistente de Pagamento "
                Case 4, 5
                    strTipoProc = "Transferência de Custo "
                Case 6
                    strTipoProc = "Almoxarifado Central "
                Case 7
                    strTipoProc = "Assistente de Requisição "
                Case 8
                    strTipoProc = "Comprovação de despesa "
                Case 9
                    strTipoProc = "Vínculo com Planejamento "
                Case 10
                    strTipoProc = "Vendas Recebidas "
                Case 11, 12
                    strTipoProc = "Fechamento de Mês "
                Case 13
                    strTipoProc = "Transação Financeira "
                Case 14
                    strTipoProc = "Transação Financeira - Gerando venda "
            End Select

            ''Pode fazer validação?
            ValidarProcPagamento = True

            ' The 5% default for document types 10 and 13 is not applied to options 4, 5 and 9, so
            ' those keep the caller's margin, normally 0.
            If bytOpcao <> 4 And bytOpcao <> 5 And bytOpcao <> 9 Then
                ' Example: option 1 with intTipoDocProc 10 gets a 0.05 margin here, so the
                ' G1G2_ins query below is skipped because the margin is no longer 0. Option 4 with
                ' the same document type keeps 0 and does run it. The margin is read only by that
                ' query and by the link check, which receives it as an argument.
                Select Case intTipoDocProc
                    Case 10, 13 'Margem de erro de preço de 5%
                        dblMargemValidacao = 0.05
                End Select
            End If

            ''Verifica se o processo é um Adiantamento
            If bytOpcao = 5 Or bytOpcao = 4 Or bytOpcao = 1 Or bytOpcao = 6 Then 'Serve para avisar que o adiantamento é sempre como Entrega no momento do acompanhamento ou como Transferências de Custo (Com Debito em Conta)
                ' Any row for this process with Adiantamento_ProcPar = 1 marks it as an advance.
                ' Only EOF is tested, so the selected columns are never read.
                strSql = "SELECT * " &
                         "FROM DadosProcParam " &
                         "WHERE Empresa_procpar = " & lngEmpresa & " AND Obra_ProcPar = '" & strObraSql & "' AND NumProc_ProcPar = " & lngNumeroProc & " AND Adiantamento_ProcPar = 1 "
                adoDadosProc = oFiltro.LoadSqlRecordset(strSql)
                If Not adoDadosProc.EOF Then blnIsAdiantamentoProcesso = True Else blnIsAdiantamentoProcesso = False
            End If

            'Verifica se existe algum item digitado que não tem s.i. estes registros não reconsideram a quantidade
            If dblMargemValidacao = 0 Then
                strSql = " SELECT G1G2_ins " &
                    "    FROM ItemProcSI       " &
                    "   INNER JOIN Insumos          " &
                    "      ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi          " &
                    "     AND Insumos.Obra_ins = ItemProcSI.Obra_itsi          " &
                    "     AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi    " &
                    "    WHERE Empresa_itsi = " & lngEmpresa &
                    " AND Obra_itsi = '" & strObraSql & "'  " &
                    "     AND NumProc_itsi = " & lngNumeroProc & "  " &
                    "      AND G1G2_ins = 1    " &
                    "   GROUP BY G1G2_ins "
                adFile = oFiltro.LoadSqlRecordset(strSql)
                If Not adFile.EOF Then
                    If bytOpcao = 9 Or bytOpcao = 4 Or bytOpcao = 5 Then
                        Return True
                    Else
                        dblMargemValidacao = 0.05
                    End If
                End If
            End If
            'Ao validar a entrega verifica se os itens foram distribuidos automaticamente nas sis, se sim não valida margem de 5% para permitir transferencia de custo
            strSql = " SELECT FEstoque.* " &
                         " FROM FEstoque " &
                         " INNER JOIN Itens_Proc " &
                         "    ON Empresa_est = Empresa_item " &
                         "    AND NumProc_est = NumProc_item " &
                         "    AND Ins_est = CodInsProc_item " &
                         "    AND Obra_est = ObraProc_item " &
                         " WHERE Empresa_est = " & lngEmpresa & "   " &
                         "   AND Obra_est = '" & strObraSql & "'   " &
                         "   AND NumProc_est = " & lngNumeroProc & "   " &
                         "   AND EXISTS(SELECT NULL " &
                         "                 FROM TransfAlmoxCentral AS tac " &
                         "               WHERE tac.Empresa_ItemAlmC = Empresa_est " &
                         "                  AND tac.ObraProc_ItemAlmC = Obra_Est " &
                         "                  AND tac.NumProc_ItemAlmC = NumProc_Est " &
                         "                  AND tac.CodInsProc_ItemAlmC = Ins_Est)"

            ' This runs after the margin has been chosen and overrides it. If any stock row of the
            ' process has an input that also appears in TransfAlmoxCentral, the margin goes back
            ' to 0, whatever the caller passed or the 5% rule set.
            adFile = oFiltro.LoadSqlRecordset(strSql)
            ' The inner join to Itens_Proc by input means only stock rows of inputs that are items
            ' of this process count here. Only EOF is tested, so one matching row is enough to
            ' clear the margin.
            If Not adFile.EOF Then
                dblMargemValidacao = 0
            End If

            ' lngEmpresa must fit in a Short, or CShort throws OverflowException. Item1 gives the
            ' decimals for item quantities and Item2 the decimals for values.
            Dim objRegras As New GerProcessoPagamento
            Dim QtdCasasDecimais As Tuple(Of Integer, Integer) = objRegras.RetornaQtdeCasasDecProcesso(CShort(lngEmpresa), strObra, lngNumeroProc)

            ' Item1 sets the NUMERIC scale of the item quantity cast in the stock comparison and
            ' the formatting of the entry, exit and stock quantities. Item2 is used for the money
            ' values shown in the messages. Both are also passed to ValidarSIsAplicacaoMaterial.
            intQtdeCasasDecItemProc = QtdCasasDecimais.Item1
            intQtdeCasasDecValor = QtdCasasDecimais.Item2

            'Objetos para montar mensagem
            oFiltro.LoadDefaultView($"SELECT Empresas.Desc_emp, Obras.descr_obr FROM Empresas
                                                INNER JOIN Obras ON Obras.Empresa_obr = Empresas.Codigo_emp
                                         WHERE  Codigo_emp = {lngEmpresa} AND cod_obr = '{strObraSql}'")

            ' Built once and appended to most failure messages. Option 10 rewrites its wording and
            ' option 11 replaces it with a list of process numbers before use, so each later
            ' message uses whatever form the block has when that message is built.
            strMsgDadosComp = "Dados do Processo: " & vbNewLine & "Empresa : " & CStr(lngEmpresa) & " - " & oFiltro.GetColumn("Desc_emp") & vbNewLine &
                              "Obra : " & strObra & " - " & oFiltro.GetColumn("descr_obr") & vbNewLine &
                              "Processo : " & lngNumeroProc & vbNewLine

            ' For option 10, lngNumeroProc is a sale number (Venda_Vpv), and after this check the
            ' function exits without any other validation. The two Replace calls turn "Dados do
            ' Processo" into "Dados da Venda" and "Processo : " into "Venda : ".
            If bytOpcao = 10 Then
                strMsgDadosComp = Replace(strMsgDadosComp, "Processo", "Venda")
                strMsgDadosComp = Replace(strMsgDadosComp, "do Venda", "da Venda")

                ''verifica se existe diferenças entre processos e vendas
                strSql = " SELECT Empresa_Vpv, ObraVen_Vpv, Venda_Vpv, EmpresaProc_Vpv, ObraProc_Vpv, Proc_Vpv, ValorParc_Proc, ValorTot_vrec " &
                         " FROM VincProcVend " &
                         " INNER JOIN Parc_Proc" &
                         "  ON EmpresaProc_Vpv = Empresa_Proc" &
                         " AND Proc_Vpv = Num_Proc" &
                         " AND ObraProc_Vpv = Obra_proc" &
                         " INNER JOIN VendasRecebidas" &
                         "  ON Empresa_Vpv = Empresa_vrec" &
                         " AND Venda_Vpv = Num_Vrec" &
                         " AND ObraVen_Vpv = Obra_Vrec" &
                         " WHERE CAST(COALESCE(ValorParc_Proc,0) AS NUMERIC(18,2)) <> CAST(COALESCE(ValorTot_VRec,0) AS NUMERIC(18,2)) " &
                         " AND Empresa_Vpv = " & lngEmpresa & " AND ObraVen_Vpv = '" & strObraSql & "' AND Venda_Vpv = " & lngNumeroProc
                adFile = oFiltro.LoadSqlRecordset(strSql)
                ' Cleared before the count test, so a passing option 10 returns with an empty
                ' message. The same clear-then-test order repeats before most later checks, so a
                ' passing check never leaves old text behind.
                strMensagem = ""
                If adFile.RecordCount > 0 Then
                    ' The destination process data comes from the first returned row only, even
                    ' when several installments differ from the sale.
                    strMensagem = strTipoProc & "não pode ser confirmada corretamente. O valor da venda está diferente do total do processo. " & vbNewLine & vbNewLine &
                                  "Dados do Processo de Destino: " & vbNewLine & "Empresa : " & CStr(Dec(adFile.Fields("EmpresaProc_Vpv").Value)) & vbNewLine &
                                  "Obra : " & adFile.Fields("ObraProc_Vpv").Value & vbNewLine &
                                  "Processo : " & Dec(adFile.Fields("Proc_Vpv").Value) & vbNewLine &
                                  "Valor do Processo : " & TruncaN(CDbl(Dec(adFile.Fields("ValorParc_Proc").Value)), intQtdeCasasDecValor) & vbNewLine & vbNewLine & strMsgDadosComp &
                                  "Valor da Venda : " & TruncaN(CDbl(Dec(adFile.Fields("ValorTot_vrec").Value)), intQtdeCasasDecValor) & vbNewLine & vbNewLine &
                                  "Tente novamente, e caso persista entre em contato com o suporte!"
                    ValidarProcPagamento = False
                Else
                    ValidarProcPagamento = True
                End If
                ' No further validation runs for sales (option 10).
                Exit Function
            Else
                ''Não valida o valor bruto das parcelas quando é Fec. Mês total, Transf. Aut de Est. c/ Deb. em conta, Apontamento de Produção, T.C. e Emp. Fin.
                If Not bytOpcao = 11 And Not (bytOpcao = 12) And Not (bytOpcao = 7) And Not (bytOpcao = 6 And blnProcNovoAcompEnt = False) And Not bytOpcao = 9 And Not bytOpcao = 4 And blnValidarItemParcela Then
                    ' Open installments (Parc_Proc) and paid ones (ContasPagas) are summed per
                    ' installment and then totalled. The result must be within 0.50 of the sum of
                    ' the item totals. The paid value is turned back into a gross value: 1000 paid
                    ' with a 20 surcharge and a 5 discount counts as (1000 - 20) + 5 = 985.
                    strSql = " SELECT * " &
                             " FROM (SELECT Empresa, Obra, Processo, SUM(TotalParcela ) AS TotalParcela, " &
                             "            (SELECT SUM(tab.TotalItem)                                                " &
                             "            As TotalItem FROM (SELECT Empresa_Item, ObraProc_Item, NumProc_Item, Total_item AS TotalItem                " &
                             "                  FROM Itens_Proc                  WHERE Itens_Proc.Empresa_item = " & lngEmpresa & "                  AND Itens_Proc.ObraProc_Item = '" & strObraSql & "'" &
                             "                  AND Itens_Proc.NumProc_Item = " & lngNumeroProc & "   ) as tab            WHERE tab.Empresa_Item = Empresa " &
                             "                AND tab.ObraProc_Item = Obra                AND tab.NumProc_Item = Processo" &
                             "            GROUP BY tab.Empresa_Item, tab.ObraProc_Item, tab.NumProc_Item            ) as TotalItens" &
                             " FROM " &
                             " (" &
                             "    SELECT Empresa_Proc AS Empresa, Obra_Proc AS Obra, Num_Proc AS Processo " &
                             ", NumParc_proc AS Parcela, SUM(CAST(ValorParc_Proc AS NUMERIC(18,2))) AS TotalParcela" &
                             "     FROM Parc_Proc    WHERE Empresa_Proc = " & lngEmpresa & "       AND Obra_Proc =  '" & strObraSql & "'       AND Num_Proc = " & lngNumeroProc
                    ' For advances, installments with StatusParc_Proc 2 are left out of the
                    ' installment total.
                    If blnIsAdiantamentoProcesso Then
                        strSql = strSql & " AND StatusParc_Proc <> 2 "
                    End If
                    ' The GROUP BY is appended after the optional status filter because that
                    ' filter has to land inside the WHERE clause of the Parc_Proc branch.
                    strSql = strSql & "   GROUP BY Num_Proc, Empresa_Proc, Obra_Proc, NumParc_proc "
                    ' UNION drops identical rows, so a paid installment that stays in Parc_Proc
                    ' with status 2 and its ContasPagas rows are counted once.
                    strSql = strSql & " UNION "
                    ' For example, items totalling 1000.00 pass against installments of 1000.40
                    ' and fail against 1000.60, because the outer WHERE returns a row only when
                    ' the difference is above 0.5.
                    strSql = strSql & "   SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo " &
                         ", NumParc_pag AS Parcela, SUM(CAST(COALESCE(((ValorProc_pag - AcrescParc_pag) + DescParc_pag), 0) AS NUMERIC(18,2))) AS TotalParcela" &
                         "    FROM ContasPagas     WHERE Empresa_pag = " & lngEmpresa & "       AND ObraProc_pag = '" & strObraSql & "'       AND NumProc_pag = " & lngNumeroProc &
                         "   GROUP BY NumProc_pag, Empresa_pag, ObraProc_pag, NumParc_pag " &
                         "   ) AS TABELA " &
                         " GROUP BY Empresa, Obra, Processo      " &
                         " ) AS Tab1 " &
                         " WHERE ABS(TotalParcela - (TotalItens)) > .5 "
                    ' Only EOF decides whether the fallback query runs. A difference found by this
                    ' first query goes straight to the message.
                    adFile = oFiltro.LoadSqlRecordset(strSql)
                    ' If the process has no installment at all, the first query returns no group
                    ' and so no row. This second query starts from the items instead and turns
                    ' missing installments into 0, so items without installments still fail. A
                    ' process with installments but no items gives NULL item totals, and no row in
                    ' either query.
                    If adFile.EOF Then
                        strSql = " SELECT * " &
                         " FROM (SELECT Empresa_item AS Empresa, ObraProc_Item AS Obra, NumProc_Item AS Processo, SUM(Total_item ) AS TotalItens, " &
                         "            COALESCE((SELECT SUM(TotalParcela) AS TotalParcela " &
                         "             FROM (SELECT Empresa_Proc AS Empresa, Obra_Proc AS Obra, Num_Proc AS Processo, NumParc_proc AS Parcela " &
                         ", SUM(CAST(ValorParc_Proc AS NUMERIC(18, 2))) AS TotalParcela " &
                         "                 FROM Parc_Proc  " &
                         "                 WHERE Empresa_Proc = " & lngEmpresa & "                  " &
                         "  AND Obra_Proc = '" & strObraSql & "'  " &
                         "                 AND Num_Proc = " & lngNumeroProc
                        ' Mirrors the filter of the first query, so status 2 installments of an
                        ' advance are left out of the fallback total too.
                        If blnIsAdiantamentoProcesso Then
                            strSql = strSql & " AND StatusParc_Proc <> 2 "
                        End If
                        strSql = strSql & "   GROUP BY Num_Proc, Empresa_Proc, Obra_Proc, NumParc_proc "
                        strSql = strSql & " UNION "
                        strSql = strSql & "   SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo " &
                         ", NumParc_pag AS Parcela, SUM(CAST(COALESCE(((ValorProc_pag - AcrescParc_pag) + DescParc_pag), 0) AS NUMERIC(18,2))) AS TotalParcela" &
                         "    FROM ContasPagas     WHERE Empresa_pag = " & lngEmpresa & "       AND ObraProc_pag = '" & strObraSql & "'       AND NumProc_pag = " & lngNumeroProc &
                         "   GROUP BY NumProc_pag, Empresa_pag, ObraProc_pag, NumParc_pag " &
                         "   ) AS tab " &
                         "           WHERE tab.Empresa = Itens_Proc.Empresa_item " &
                         "               AND tab.Obra = Itens_Proc.ObraProc_Item " &
                         "               AND tab.Processo = Itens_Proc.NumProc_Item" &
                         "    ),0) AS TotalParcela" &
                         "    FROM Itens_Proc" &
                         "    WHERE Itens_Proc.Empresa_item = " & lngEmpresa &
                         "                  AND Itens_Proc.ObraProc_Item = '" & strObraSql & "' " &
                         "                 AND Itens_Proc.NumProc_Item = " & lngNumeroProc &
                         " GROUP BY Empresa_item, ObraProc_Item, NumProc_Item" &
                         "       ) AS TABELA " &
                         " WHERE ABS(TotalParcela - TotalItens) > .5 "
                        ' Whichever query ran last stays in adFile. Both queries name their
                        ' columns TotalItens and TotalParcela, so the message below reads the same
                        ' fields in either case.
                        adFile = oFiltro.LoadSqlRecordset(strSql)
                    End If
                    strMensagem = ""
                    If adFile.RecordCount > 0 Then
                        strMensagem = strTipoProc & "não pode ser confirmada corretamente. O valor bruto das parcelas está diferente do total bruto do processo. " & vbNewLine &
                                      "Total do Processo : " & CStr(TruncaN(CDbl(Dec(adFile.Fields("TotalItens").Value)), intQtdeCasasDecValor)) & vbNewLine &
                                      "Total de Parcela(s) : " & CStr(TruncaN(CDbl(Dec(adFile.Fields("TotalParcela").Value)), intQtdeCasasDecValor)) & vbNewLine &
                                      strMsgDadosComp &
                                      "Tente novamente, e caso persista entre em contato com o suporte!"
                        ValidarProcPagamento = False
                        Exit Function
                    End If
                End If

            End If
            ''Valida vinculo_PL e vinculo_NF
            If Not blnMedicao And Not bytOpcao = 12 And Not intTipoDocProc = 3 And Not intTipoDocProc = 4 And Not bytOpcao = 7 And Not intTipoDocProc = 6 And Not intTipoDocProc = 18 Then
                ' A difference found here is not final. CorrigeDiferencaDecimalVinculoItemProc is
                ' called and the query runs again, and only differences that remain after that
                ' call fail the check. This step therefore runs a correction routine, not only a
                ' read.
                adFile = ExisteTotalVinculoDiferenteTotalItem(bytOpcao, lngEmpresa, strObra, lngNumeroProc, strItemProcesso, strMesFechamento, dblMargemValidacao)
                If adFile.RecordCount > 0 Then
                    ' The correction routine receives only company, work and process, not the
                    ' option, item or month. The second query then runs with exactly the same
                    ' arguments as the first, so it sees the data as left by the correction.
                    CorrigeDiferencaDecimalVinculoItemProc(CShort(lngEmpresa), strObra, lngNumeroProc)
                    adFile = ExisteTotalVinculoDiferenteTotalItem(bytOpcao, lngEmpresa, strObra, lngNumeroProc, strItemProcesso, strMesFechamento, dblMargemValidacao)
                End If
                ' Cleared even when the second query finds nothing, so a passing link check leaves
                ' an empty message.
                strMensagem = ""
                If adFile.RecordCount > 0 Then
                    ' This replaces oFiltro's default view. That is why strMsgDadosComp has to be
                    ' built right after the company and work lookup. The description comes from
                    ' InsumosGeral or Composicoes, and in both cases it is read as Descr_ins
                    ' because a UNION takes its column names from the first SELECT.
                    oFiltro.LoadDefaultView($"SELECT Descr_ins FROM InsumosGeral WHERE cod_ins = '{adFile.Fields("CodInsProc_item").Value}'
                                             UNION
                                             SELECT Descr_comp FROM Composicoes WHERE Cod_comp = '{adFile.Fields("CodInsProc_item").Value}'")

                    ' Only the first returned item is described. A zero item total takes priority
                    ' over a zero link total, which takes priority over a plain difference.
                    If Dec(adFile.Fields("TotalItem").Value) = 0 Then
                        strMensagem = "O total do item (" & adFile.Fields("CodInsProc_item").Value & " - " & oFiltro.GetColumn("Descr_ins") & ") está zerado." & vbNewLine
                    ElseIf Dec(adFile.Fields("TotalSI").Value) = 0 Then
                        strMensagem = "O total do(s) vínculo(s) do item (" & adFile.Fields("CodInsProc_item").Value & " - " & oFiltro.GetColumn("Descr_ins") & "). está zerado." & vbNewLine
                    Else
                        ' Option 4 reports both totals and adds a hint that quantity-type SIs with
                        ' different prices moved into one SI would make the transfer impossible.
                        If bytOpcao = 4 Then
                            strMensagem = "O total do(s) vínculo(s) está diferente do total do item (" & adFile.Fields("CodInsProc_item").Value & " - " & oFiltro.GetColumn("Descr_ins") & "). " & vbNewLine &
                                          "Total do Item do Processo : " & TruncaN(CDbl(Dec(adFile.Fields("TotalItem").Value)), intQtdeCasasDecValor) & vbNewLine &
                                          "Total de SI's do Item : " & TruncaN(CDbl(Dec(adFile.Fields("TotalSI").Value)), intQtdeCasasDecValor) & vbNewLine
                            strMensagem = strMensagem & "Por Favor, verifique se existem SI's do tipo quantidade com preços diferentes sendo transferidas para uma mesma SI, " & vbNewLine &
                                          "caso exista não será possível realizar esta transferência, porque o sistema irá tentar gerar itens com preços diferentes para mesma SI!" & vbNewLine

                        ElseIf bytOpcao = 1 And blnAlterouTotalItem = True Then
                            ' Option 1, after the caller changed an item's total, gets a message
                            ' about insufficient planning that shows no totals.
                            strMensagem = "Não é possível receber qtde/preço a mais, pois não existe planejamento suficiente. " & vbNewLine &
                                          "Item do processo: " & adFile.Fields("CodInsProc_item").Value & " - " & oFiltro.GetColumn("Descr_ins") & ". " & vbNewLine
                        Else
                            strMensagem = "O total do(s) vínculo(s) está diferente do total do item (" & adFile.Fields("CodInsProc_item").Value & " - " & oFiltro.GetColumn("Descr_ins") & "). " & vbNewLine &
                                          "Total do Item do Processo : " & TruncaN(CDbl(Dec(adFile.Fields("TotalItem").Value)), intQtdeCasasDecValor) & vbNewLine &
                                           "Total de SI's do Item : " & TruncaN(CDbl(Dec(adFile.Fields("TotalSI").Value)), intQtdeCasasDecValor) & vbNewLine
                        End If
                    End If
                    ' For option 11 every returned row is listed, and the loop leaves adFile at
                    ' EOF. Fields are read again afterwards only in the option 1 branch, so this
                    ' order must be kept.
                    If bytOpcao = 11 Then
                        strItens = ""
                        Do While Not adFile.EOF
                            strItens = strItens & adFile.Fields("NumProc_item").Value & ", "
                            adFile.MoveNext()
                        Loop
                        ' RecordCount > 0 guarantees at least one ", " to strip. For example "15,
                        ' 16, " becomes "15, 16".
                        strItens = Left(strItens, Len(strItens) - 2)
                        ' The new block has no company or work description, only the codes and the
                        ' comma-separated NumProc_item values read from every returned row.
                        strMsgDadosComp = "Dados do(s) processo(s) que possue(m) transferência automática de estoque: " & vbNewLine &
                        "Empresa : " & CStr(lngEmpresa) & vbNewLine &
                                  "Obra : " & CStr(strObra) & vbNewLine &
                                  "Processo(s) : " & CStr(strItens) & vbNewLine
                    End If
                    ' For option 1 the process data is appended only with the "insufficient
                    ' planning" message. The zero-total and plain-mismatch messages for option 1
                    ' end without it.
                    If bytOpcao = 1 Then
                        If Dec(adFile.Fields("TotalItem").Value) <> 0 And Dec(adFile.Fields("TotalSI").Value) <> 0 And blnAlterouTotalItem = True Then
                            strMensagem = strMensagem & strMsgDadosComp
                        End If
                    ElseIf bytOpcao = 9 Then
                        ' Option 9 ends with a request to adjust the SI distribution instead of
                        ' the usual retry text.
                        strMensagem = strMensagem & strMsgDadosComp & "Favor ajustar a distribuição dos valores das Sis."
                    Else
                        strMensagem = strMensagem & strMsgDadosComp & "Tente novamente, e caso persista entre em contato com o suporte!"
                    End If
                    ValidarProcPagamento = False
                    Exit Function
                End If
            End If
            ' Realizar a Validação apenas nas SIs do Processo de Aplicação de Materiais
            If bytOpcao = 7 Then
                ' Same correct-and-retry pattern as the link check. An empty or Nothing message
                ' means the SIs passed, and only a message returned by the second call fails the
                ' process.
                strMensagem = ValidarSIsAplicacaoMaterial(lngEmpresa, strObra, lngNumeroProc, strItemProcesso, strMsgDadosComp, intQtdeCasasDecItemProc, intQtdeCasasDecValor)

                ' ValidarSIsAplicacaoMaterial receives strMsgDadosComp and both decimal counts,
                ' and its return value becomes strMensagem as it is. The caller therefore sees
                ' that method's text unchanged when this check fails.
                If Not String.IsNullOrEmpty(strMensagem) Then
                    CorrigeDiferencaDecimalVinculoItemProc(CShort(lngEmpresa), strObra, lngNumeroProc)

                    strMensagem = ValidarSIsAplicacaoMaterial(lngEmpresa, strObra, lngNumeroProc, strItemProcesso, strMsgDadosComp, intQtdeCasasDecItemProc, intQtdeCasasDecValor)

                    If Not String.IsNullOrEmpty(strMensagem) Then
                        ValidarProcPagamento = False
                        Exit Function
                    End If
                End If
            End If
            ''Quantidades do item não pode ser menor ou igual a zero
            If Not bytOpcao = 11 And Not (bytOpcao = 12) Then
                ' Options 11 and 12 skip this check. Any item of the process with a quantity of 0
                ' or less, for example -1, fails, and the message does not name which item it is.
                strSql = " SELECT QtdeProc_Item " &
                    " FROM Itens_Proc" &
                    " WHERE QtdeProc_Item <= 0 AND Empresa_Item = " & lngEmpresa & " AND ObraProc_Item = '" & strObraSql & "' AND NumProc_Item = " & lngNumeroProc & ""
                adFile = oFiltro.LoadSqlRecordset(strSql)
                strMensagem = ""
                If adFile.RecordCount > 0 Then
                    strMensagem = strTipoProc & "não pode ser confirmada corretamente. O item do processo está com a quantidade zerada. Se o processo realizado no momento for transferência de custo, verifique os valores informados para a transferência, pois o valor de saldo do processo pôde ter sido insuficiente para o cálculo das quantidades. " & vbNewLine &
                                  strMsgDadosComp &
                                  "Tente novamente, e caso persista entre em contato com o suporte!"
                    ValidarProcPagamento = False
                    Exit Function
                End If
            End If

            ''Verifica diferença entre o total do item com o total do estoque relacionado no item do processo
            strMensagem = ""
            ' VB's And binds tighter than Or, so this reads as "none of the listed options" Or
            ' "new delivery tracking with option 4, 5 or 6". Option 10 has already exited, so in
            ' practice this covers options 1, 2 and 3 always, and 4, 5 and 6 only when
            ' blnProcNovoAcompEnt is True.
            If Not bytOpcao = 11 And Not (bytOpcao = 12) And Not (bytOpcao = 13) And Not (bytOpcao = 14) And Not bytOpcao = 4 And Not bytOpcao = 5 And Not bytOpcao = 7 And Not bytOpcao = 8 And Not bytOpcao = 6 And Not bytOpcao = 9 Or (blnProcNovoAcompEnt = True And (bytOpcao = 4 Or bytOpcao = 5 Or bytOpcao = 6)) Then
                ' And binds tighter than Or here too. Sale document types 10 and 11 skip the stock
                ' comparison unless blnProcNovoAcompEnt is True, and with the flag set they run
                ' it.
                If intTipoDocProc <> 10 And intTipoDocProc <> 11 Or blnProcNovoAcompEnt = True Then   'Processo de Venda
                    ' Document types 1, 3, 4 and 12 never reach the comparison, whatever the
                    ' tracking flag.
                    If intTipoDocProc <> 1 And intTipoDocProc <> 3 And intTipoDocProc <> 4 And intTipoDocProc <> 12 Then
                        ' Advance processes skip the quantity comparison as well.
                        If Not blnIsAdiantamentoProcesso Then
                            ' If any open installment has a Q in Conf_Proc, or any installment is
                            ' already paid, the stock quantity comparison below is skipped.
                            strSql = "SELECT DISTINCT Num_proc" &
                                 " FROM Parc_Proc WHERE Empresa_Proc = " & lngEmpresa & " AND Obra_Proc = '" & strObraSql & "' AND Num_proc= " & lngNumeroProc & " AND Conf_Proc LIKE '%Q%' "
                            strSql = strSql & " UNION "
                            strSql = strSql & " SELECT DISTINCT NumProc_Pag" &
                                         " FROM Contaspagas WHERE Empresa_Pag = " & lngEmpresa & " AND ObraProc_Pag = '" & strObraSql & "' AND NumProc_Pag = " & lngNumeroProc
                            adFile = oFiltro.LoadSqlRecordset(strSql)
                            ' EOF means that no open installment carries a Q in Conf_Proc and
                            ' nothing has been paid. That is the only case in which quantities are
                            ' compared.
                            If adFile.EOF Then
                                ' Per input, the item quantity (cast to the process's item
                                ' decimals) is compared with the sum of its stock quantities, both
                                ' rounded to 2 decimals, with a 0.5 tolerance. ISNULL turns a
                                ' missing stock entry into 0. For example, item 10.00 against
                                ' stock 9.40 fails, while 9.60 passes.
                                strSql = " SELECT * FROM " &
                         "(" &
                         " SELECT CodInsProc_Item, " &
                         "     CAST(TotalQtdeItem AS NUMERIC(18,2)) AS TotalQtdeItem, " &
                         "     CAST(TotalQtdeEstoque AS NUMERIC(18,2)) AS TotalQtdeEstoque " &
                         "  FROM (" &
                         "      SELECT CodInsProc_Item, SUM(CAST(QtdeProc_Item AS NUMERIC(18, " & intQtdeCasasDecItemProc & "))) AS TotalQtdeItem, " &
                         "        ISNULL((SELECT SUM(Qtde_Est) AS TotalQtdeEst" &
                         "              FROM FEstoque" &
                         "              WHERE CodInsProc_Item = Ins_Est" &
                         "              AND Empresa_Item = Empresa_est" &
                         "              AND ObraProc_Item = Obra_Est" &
                         "              AND NumProc_Item = NumProc_Est), 0) AS TotalQtdeEstoque" &
                         "      FROM Itens_Proc" &
                         "      WHERE Empresa_item = " & lngEmpresa & "    " &
                         "  AND ObraProc_Item = '" & strObraSql & "'    " &
                         "  AND NumProc_Item = " & lngNumeroProc & "    " &
                         "      GROUP BY CodInsProc_Item, empresa_item, ObraProc_item, NumProc_item " &
                         " ) AS Tab3" &
                         ") AS TAB4 " &
                         "WHERE ABS(TotalQtdeItem - (TotalQtdeEstoque)) > 0.5"

                                ' Each returned row is an input whose item and stock quantities
                                ' differ by more than the tolerance. The message shows only the
                                ' first such input.
                                adFile = oFiltro.LoadSqlRecordset(strSql)
                                strMensagem = ""
                                If adFile.RecordCount > 0 Then
                                    strMensagem = strTipoProc & "não pode ser confirmada corretamente. O valor do item do processo está diferente com sua entrada no estoque. " & vbNewLine &
                                              "Qtde. Item do Processo : " & FormatarQtdeValor(Dec(adFile.Fields("TotalQtdeItem").Value), intQtdeCasasDecValor) & vbNewLine &
                                              "Qtde. Item do Estoque : " & FormatarQtdeValor(Dec(adFile.Fields("TotalQtdeEstoque").Value), intQtdeCasasDecValor) & vbNewLine &
                                              "Qtde " & vbNewLine &
                                              strMsgDadosComp &
                                              "Tente novamente, e caso persista entre em contato com o suporte!"
                                    ValidarProcPagamento = False
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Only options 1, 4 and 7 get past the parenthesised test. The Not terms after it can
            ' never be False for those values, so they change nothing.
            If (bytOpcao = 4 Or bytOpcao = 1 Or bytOpcao = 7) And Not bytOpcao = 5 And Not bytOpcao = 11 And Not (bytOpcao = 12) And Not (bytOpcao = 13) And Not (bytOpcao = 14) And Not bytOpcao = 8 Then
                ' No Or follows here, so sale document types 10 and 11 skip the balance check even
                ' with new delivery tracking.
                If intTipoDocProc <> 10 And intTipoDocProc <> 11 Then   'Processo de Venda

                    ' Only the old tracking flow runs the entry, exit and stock balance. With
                    ' blnProcNovoAcompEnt True, options 1, 4 and 7 skip it.
                    If blnProcNovoAcompEnt = False Then
                        strSql = ""
                        strSql = " SELECT * " &
                         " FROM ("
                        ' Entry must equal exit plus open stock (Status_est = 0) within 0.0001.
                        ' For example, entry 100 with exit 60 and stock 40 passes, while stock
                        ' 39.9 fails. Each branch sums with COALESCE and returns exactly one row.
                        ' UNION can only merge rows that are all zero, so the totals are not
                        ' affected.
                        strSql = strSql & " SELECT SUM(QtdeEntrada) AS QtdeEntrada, SUM(QtdeSaida) As QtdeSaida, SUM(QtdeEstoque) As QtdeEstoque " &
                         " FROM " &
                         "(SELECT COALESCE(SUM(Qtde_Ent), 0) As QtdeEntrada, 0 AS QtdeSaida, 0 AS QtdeEstoque " &
                         " FROM Entrada " &
                         " WHERE Empresa_Ent = " & lngEmpresa & "   " &
                         " AND Obra_Ent = '" & strObraSql & "'   " &
                         " AND NumProc_ent = " & lngNumeroProc
                        ' Only option 7 narrows entry, exit and stock to the single input in
                        ' strItemProcesso. The other options balance the whole process.
                        If bytOpcao = 7 Then
                            strSql = strSql & " AND Ins_ent = '" & strItemSql & "'"
                        End If
                        strSql = strSql & " UNION " &
                         "SELECT 0 As QtdeEntrada, COALESCE(SUM(Qtde_Sai), 0) As QtdeSaida, 0 AS QtdeEstoque " &
                         " FROM Saida " &
                         " WHERE Empresa_Sai = " & lngEmpresa & "   " &
                         " AND Obra_Sai = '" & strObraSql & "'   " &
                         " AND NumProc_Sai = " & lngNumeroProc
                        If bytOpcao = 7 Then
                            strSql = strSql & " AND Ins_sai = '" & strItemSql & "'"
                        End If
                        strSql = strSql & " UNION " &
                         "SELECT 0 As QtdeEntrada, 0 As QtdeSaida, COALESCE(SUM(Qtde_Est), 0) As QtdeEstoque " &
                         " FROM FEstoque" &
                         " WHERE Empresa_Est = " & lngEmpresa & "   " &
                         " AND Obra_Est = '" & strObraSql & "'   " &
                         " AND NumProc_est = " & lngNumeroProc & " AND Status_est = 0 "
                        If bytOpcao = 7 Then
                            strSql = strSql & " AND Ins_est = '" & strItemSql & "'"
                        End If
                        strSql = strSql & " ) AS TABELA"
                        ' The outer query returns the single summed row only when exit plus stock
                        ' differs from entry by more than 0.0001. When all three sums are zero,
                        ' the row exists but is filtered out.
                        strSql = strSql & " ) AS DET WHERE ABS((DET.QtdeSaida + DET.QtdeEstoque) - DET.QtdeEntrada) > 0.0001"
                        adFile = oFiltro.LoadSqlRecordset(strSql)
                        strMensagem = ""
                        If Not adFile.EOF Then
                            ' The VB test repeats the comparison on the Dec values read from the
                            ' row. The message is built only when this test also finds them
                            ' unequal.
                            If (Dec(adFile.Fields("QtdeSaida").Value) + Dec(adFile.Fields("QtdeEstoque").Value)) <> Dec(adFile.Fields("QtdeEntrada").Value) Then
                                strMensagem = strTipoProc & "não pode ser confirmada corretamente. "
                                If bytOpcao = 7 Then
                                    ' Option 7 names the single input being balanced. The other
                                    ' options describe the whole process.
                                    strMensagem = strMensagem & "O item do processo no estoque com sua saída está diferente de seu registro de entrada." & vbNewLine & "Insumo Proc : " & strItemProcesso & vbNewLine
                                Else
                                    strMensagem = strMensagem & "A soma do processo no estoque com sua saída está diferente de seu registro de entrada. " & vbNewLine
                                End If
                                ' These three quantities are formatted with the item quantity
                                ' decimals from Item1.
                                strMensagem = strMensagem & "Qtde. Entrada : " & FormatarQtdeValor(Dec(adFile.Fields("QtdeEntrada").Value), intQtdeCasasDecItemProc) & vbNewLine &
                                          "Qtde. Saída : " & FormatarQtdeValor(Dec(adFile.Fields("QtdeSaida").Value), intQtdeCasasDecItemProc) & vbNewLine &
                                          "Qtde. Estoque : " & FormatarQtdeValor(Dec(adFile.Fields("QtdeEstoque").Value), intQtdeCasasDecItemProc) & vbNewLine &
                                          strMsgDadosComp &
                                          "Tente novamente, e caso persista entre em contato com o suporte!"
                                ValidarProcPagamento = False
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If

            ' Options 1, 2 and 3 check contract advances and option 12 checks the month's
            ' approvals against cost. Every other option goes on to the next check.
            Select Case bytOpcao
                Case 1, 2, 3
                    ' The GROUP BY returns each distinct pair of contract and percentage once. A
                    ' contract stored with two different percentages is therefore checked twice.
                    strSql = " SELECT Contrato_AdCont, Valor_AdCont " &
                        "    FROM AdiantamentoContrato   " &
                        " WHERE Empresa_AdCont = " & lngEmpresa & "   " &
                        "    AND Obra_AdCont = '" & strObraSql & "'   " &
                        "    AND NumProc_AdCont = " & lngNumeroProc & "  " &
                        " GROUP BY Contrato_AdCont, Valor_AdCont "
                    ' With no advance contract rows there is nothing to check, and options 1, 2
                    ' and 3 go on to the next check.
                    adFile = oFiltro.LoadSqlRecordset(strSql)
                    ' Each distinct contract and percentage pair is checked. The percentage must
                    ' be above 0 and at most 100: 0 or 120 fails, 100 passes.
                    If Not adFile.EOF Then
                        strSql = "  SELECT Empresa, Obra, Processo, SUM(COALESCE(ValorProc,0)) AS ValorProc" &
                            "         ,SUM(COALESCE(ValorProc ,0)) " &
                            " AS ValorProc" &
                            "         ,COALESCE((SELECT SUM(AcrescDesc_Proc.Valor_acd) " &
                            "                     FROM AcrescDesc_Proc" &
                            "                     WHERE Empresa_acd = Empresa " &
                            "                       AND Obra_acd = Obra" &
                            "                       AND NumProc_acd =  Processo" &
                            "                       AND Tipo_acd = 1" &
                            "                       AND Modo_acd = 0),0) AS ValorDesconto"

                        strSql = strSql & "     FROM (" &
                       "       SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, COALESCE(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(COALESCE(Parc_proc.ValorParc_Proc,0)) AS ValorProc" &
                       "         From Dados_proc  " &
                       "         INNER JOIN Parc_proc " &
                       "           ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc" &
                       "           AND Dados_proc.Obra_proc = Parc_proc.Obra_proc " &
                       "           AND Dados_proc.Num_proc = Parc_proc.Num_proc " &
                       "         WHERE parc_proc.Statusparc_proc IN (0,1,3) " &
                       "         GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc " &
                       "       Union All" &
                       "       SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, COALESCE(Contrato_Pag,0) AS Contrato, SUM(COALESCE(ValorProc_Pag,0)) AS ValorProc" &
                       "         From ContasPagas" &
                       "         GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag" &
                       "       )TabIntProc " &
                       "     WHERE Empresa = " & lngEmpresa &
                       "      AND Obra = '" & strObraSql & "'" &
                       "      AND Processo = " & lngNumeroProc &
                       "      GROUP BY Empresa, Obra, Processo"
                        oFiltro.LoadSqlRecordset(strSql)
                        strSql = " SELECT SUM(ACS.Preco_AdSi) Preco_AdSi" &
                                 " FROM AdContSi acs " &
                                 " Where acs.Empresa_AdSi = " & lngEmpresa & " AND acs.Obra_AdSi = '" & strObraSql & "' AND acs.NumProc_AdSi = " & lngNumeroProc

                        oFiltro.LoadSqlRecordset(strSql)

                        ' The loop walks adFile while its inner lookups go into adoDadosProc. The
                        ' contract code in adFile's current row therefore stays available for the
                        ' messages.
                        Do While Not adFile.EOF
                            If adFile.Fields("Valor_AdCont").Value > 100 Or adFile.Fields("Valor_AdCont").Value <= 0 Then
                                strMensagem = strTipoProc & "não pode ser confirmada corretamente. O valor percentual do Adiantamento de Contrato para o processo está incorreto. " & vbNewLine &
                                      "Valor Percentual de Adiantamento : " & CStr(Dec(adFile.Fields("Valor_AdCont").Value)) & "%" & vbNewLine & strMsgDadosComp &
                                      "Código do Contrato: " & adFile.Fields("Contrato_AdCont").Value & vbNewLine &
                                      "Tente novamente, e caso persista entre em contato com o suporte!"
                                ValidarProcPagamento = False
                                Exit Function
                            Else
                                ' For each contract, looks it up in ContratoPL for the same
                                ' company and work. The contract code is joined in as a number,
                                ' without quotes.
                                strSql = "" &
                                    " SELECT NULL " &
                                    "    FROM ContratoPL " &
                                    "    WHERE Empresa_ContPl = " & lngEmpresa & " " &
                                    "      AND Obra_ContPl = '" & strObraSql & "' " &
                                    "      AND CodCont_ContPl = " & adFile.Fields("Contrato_AdCont").Value

                                adoDadosProc = oFiltro.LoadSqlRecordset(strSql)
                                ' The SI-level advance check only runs for contracts present in
                                ' ContratoPL. Any row returned by the
                                ' RetSQLAdContSiDIFFAdiantamentos query fails the process.
                                If Not adoDadosProc.EOF Then
                                    ' The helper builds the SQL for this contract and process.
                                    ' When it returns rows, the message reads TotalAdiant and
                                    ' TotalAdSis from the first one.
                                    strSql = RetSQLAdContSiDIFFAdiantamentos(lngEmpresa, strObra, CLng(adFile.Fields("Contrato_AdCont").Value), lngNumeroProc, False)

                                    adoDadosProc = oFiltro.LoadSqlRecordset(strSql)
                                    strMensagem = ""
                                    If adoDadosProc.RecordCount > 0 Then
                                        strMensagem = strTipoProc & "não pode ser confirmada corretamente. O processo é um Adiantamento de Contrato e produziu valores incorretos para suas SIs do Contrato. " & vbNewLine &
                                            "Total de Adiantamento : " & FormatarQtdeValor(Dec(adoDadosProc.Fields("TotalAdiant").Value), intQtdeCasasDecValor) & vbNewLine &
                                            "Total de SIs de Adiantamento : " & FormatarQtdeValor(Dec(adoDadosProc.Fields("TotalAdSis").Value), intQtdeCasasDecValor) & vbNewLine &
                                            strMsgDadosComp &
                                            "Código do Contrato: " & adFile.Fields("Contrato_AdCont").Value & vbNewLine &
                                            "Tente novamente, e caso persista entre em contato com o suporte!"
                                        ValidarProcPagamento = False
                                        Exit Function
                                    End If
                                End If
                            End If
                            ' Reached only after the current contract passed, and moves to the
                            ' next pair.
                            adFile.MoveNext()
                        Loop
                    End If
                Case 12
                    ' The same filter is applied to both the payable and the paid disbursement
                    ' views.
                    strFilter = " WHERE Empresa_des = " & lngEmpresa & " AND Obra_des = '" & strObraSql & "' "

                    ' The cost of each planning input is coefficient times price times the planned
                    ' service quantity, plus the surcharge and discount sum that comes from the
                    ' approved totals joined below.
                    strSql = " SELECT CompIns.Empresa_cins, CompIns.Obra_cins, CompIns.Item_cins, CompIns.Mes_cins, " &
                    "CompIns.Comp_cins, CompIns.Prod_cins, CompIns.Contrato_cins, CompIns.Ins_cins, " &
                    "(CompIns.coef_cins * CompIns.Preco_cins * PlanServ.Qdade_pls) + AcrescDesc AS Custo, Total as TotalAprovado " &
                    "FROM CompIns " &
                    "INNER JOIN PlanServ " &
                    "ON CompIns.Empresa_cins = PlanServ.Empresa_pls " &
                    "AND CompIns.Obra_cins = PlanServ.Obra_pls " &
                    "AND CompIns.Item_cins = PlanServ.Item_pls " &
                    "AND CompIns.Mes_cins = PlanServ.Mes_pls " &
                    "AND CompIns.Comp_cins = PlanServ.Serv_pls " &
                    "AND CompIns.Prod_cins = PlanServ.Prod_pls " &
                    "AND CompIns.Contrato_cins = PlanServ.Contrato_pls"

                    ' Approved totals come from the payable and the paid disbursement views, each
                    ' grouped by the planning keys. UNION drops only identical rows, so a key
                    ' present in both views with different sums gives two rows, and each one joins
                    ' to CompIns on its own.
                    strSql = strSql & " INNER JOIN ( " &
                    "SELECT Empresa_des, Obra_des, ItemPL_des, PLMes_des, " &
                    "CompPl_des, ProdutoPL_des, ContratoPL_des, InsumoPL_des, " &
                    "SUM(TotalLiq_des) AS Total, SUM(Acrescimo_des + Desconto_des) AS AcrescDesc " &
                    "FROM VwDesembolsoAPagar" & strFilter & " " &
                    "GROUP BY Empresa_des, Obra_des, ItemPL_des, PLMes_des, CompPl_des, ProdutoPL_des, " &
                    "ContratoPL_des, InsumoPL_des " &
                    "UNION " &
                    "SELECT Empresa_des, Obra_des, ItemPL_des, PLMes_des, " &
                    "CompPl_des, ProdutoPL_des, ContratoPL_des, " &
                    "InsumoPL_des, SUM(TotalLiq_des) AS Total, SUM(Acrescimo_des + Desconto_des) AS AcrescDesc " &
                    "FROM VwDesembolsoPago" & strFilter & " " &
                    "GROUP BY Empresa_des, Obra_des, ItemPL_des, PLMes_des, CompPl_des, ProdutoPL_des, " &
                    "ContratoPL_des, InsumoPL_des" &
                    ") as Tab"
                    ' Both sides are cast to whole numbers before the subtraction, and only
                    ' approvals above cost by more than 1 fail. For example, a total of 105.4
                    ' against a cost of 103.2 gives 105 - 103 = 2 and fails, while a cost above
                    ' the total never fails. strMesFechamento must be a date that CDate accepts,
                    ' or the conversion throws.
                    strSql = strSql & " ON CompIns.Empresa_cins = Tab.Empresa_des " &
                    "AND CompIns.Obra_cins = Tab.Obra_des " &
                    "AND CompIns.Item_cins = Tab.ItemPL_des " &
                    "AND CompIns.Mes_cins = Tab.PlMes_des " &
                    "AND CompIns.Comp_cins = Tab.CompPL_des " &
                    "AND CompIns.Prod_cins = Tab.ProdutoPL_des " &
                    "AND CompIns.Contrato_cins = Tab.ContratoPL_des " &
                    "AND CompIns.Ins_cins = Tab.InsumoPL_des " &
                    "LEFT JOIN VOLTA " &
                    "ON Empresa_vo = Empresa_Cins " &
                    "AND Obra_vo = Obra_Cins " &
                    "AND Mes_vo = Mes_Cins " &
                    "WHERE CAST(Total AS NUMERIC(18,0)) - CAST((CompIns.Coef_cins * CompIns.Preco_cins * PlanServ.Qdade_pls) + AcrescDesc AS NUMERIC(18,0)) > 1 " &
                    "AND Mes_cins = " & FormatarDataBD(CDate(strMesFechamento))
                    ' Sorted by item, service and input, so the listing below follows that order.
                    strSql = strSql & " ORDER BY Item_cins, Comp_cins, Ins_cins"
                    adFile = oFiltro.LoadSqlRecordset(strSql)
                    strMensagem = ""
                    If adFile.RecordCount > 0 Then
                        strMensagem = "" &
                              strTipoProc & "não pode ser confirmado corretamente. Existem aprovações sem custo no mês. " & vbNewLine & vbNewLine &
                              "Empresa: " & lngEmpresa & vbNewLine &
                              "Obra: " & strObra & vbNewLine &
                              "Mes: " & strMesFechamento & vbNewLine & vbNewLine
                        ' Unlike most checks, every returned row is listed, each with its product,
                        ' contract, item, service, input, cost and approved total.
                        While Not adFile.EOF
                            strMensagem = strMensagem &
                                       "Produto:" & adFile.Fields("Prod_cins").Value & vbNewLine &
                                       "Contrato:" & adFile.Fields("Contrato_cins").Value & vbNewLine &
                                       "Item:" & adFile.Fields("Item_cins").Value & vbNewLine &
                                       "Serviço:" & adFile.Fields("Comp_cins").Value & vbNewLine &
                                       "Insumo:" & adFile.Fields("Ins_cins").Value & vbNewLine &
                                       "Custo:" & adFile.Fields("Custo").Value & vbNewLine &
                                       "Total Aprovado:" & adFile.Fields("TotalAprovado").Value & vbNewLine &
                                       vbNewLine
                            adFile.MoveNext()
                        End While
                        strMensagem = strMensagem & vbNewLine & "Tente novamente, e caso persista entre em contato com o suporte!"
                        ValidarProcPagamento = False
                        Exit Function
                    End If
            End Select

            '' Não confirma processo que esteja com tipo vínculos PL e Material diferentes
            If Not (bytOpcao = 7) And Not (bytOpcao = 10) And Not (bytOpcao = 11) And Not (bytOpcao = 12) And Not (bytOpcao = 13) And Not (bytOpcao = 14) And Not (intTipoDocProc = 3) And Not (intTipoDocProc = 4) Then
                ' For each process item, this counts the distinct G1G2_ins values among its
                ' planning links. More than one means the item mixes link types and fails. Only
                ' the first such item is named in the message.
                strSql = " SELECT *   " &
                         " FROM (SELECT DISTINCT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi " &
                         "         FROM ( " &
                         "                SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, " &
                         " " &
                         "                                                                     ( " &
                         "                                                                              SELECT COUNT(*) " &
                         "                                                                                 FROM ( " &
                         "                                                                                       SELECT G1G2_ins " &
                         "                                                                                           FROM Insumos As Insumos2 " &
                         "                                                                                              INNER JOIN ItemProcSi As ItemProcSi2 " &
                         "                                                                                                ON Insumos2.Empresa_ins = ItemProcSi2.Empresa_itsi " &
                         "                                                                                                 AND Insumos2.Obra_ins = ItemProcSi2.Obra_itsi " &
                         "                                                                                                 AND Insumos2.Cod_ins = ItemProcSi2.InsumoPL_itsi " &
                         "                                                                                           WHERE ItemProcSi2.Empresa_itsi = " & lngEmpresa & " " &
                         "                            AND ItemProcSi2.Obra_itsi = '" & strObraSql & "' " &
                         "                            AND ItemProcSi2.NumProc_itsi = " & lngNumeroProc & " " &
                         "                            AND ItemProcSi2.InsumoProc_itsi = ItemProcSI.InsumoProc_itsi " &
                         "                                                                                           GROUP BY G1G2_ins " &
                         "                                                                                       ) AS  TABELA1 " &
                         "                                                                             ) AS QtdeReg" &
                         "         FROM Insumos" &
                         "               INNER JOIN ItemProcSi" &
                         "                  ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi" &
                         "                  AND Insumos.Obra_ins = ItemProcSI.Obra_itsi" &
                         "                  AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi" &
                         "               WHERE Empresa_itsi = " & lngEmpresa & " " &
                         " AND Obra_itsi = '" & strObraSql & "' " &
                         " AND NumProc_itsi = " & lngNumeroProc &
                         "            GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Empresa_ins, G1G2_ins" &
                         "         ) AS TABELA" &
                         "       WHERE QtdeReg > 1 " &
                         " ) AS TABELA2  " &
                         " ORDER BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi"
                ' Among options 1 to 14, this runs for options 1 to 6, 8 and 9, and never for
                ' document types 3 and 4. Option 10 has already left.
                adFile = oFiltro.LoadSqlRecordset(strSql)
                strMensagem = ""
                If adFile.RecordCount > 0 Then
                    strMensagem = "" &
                                  strTipoProc & "não pode ser confirmada corretamente. O processo possuí VinculosPL do Tipo 'Qtde' e 'Verba'. " & vbNewLine &
                                  strMsgDadosComp &
                                  "Item do Processo: " & adFile.Fields("InsumoProc_itsi").Value & vbNewLine &
                                  "Tente novamente, e caso persista entre em contato com o suporte!"
                    ValidarProcPagamento = False
                    Exit Function
                End If
            End If

            ' Only the current (first) row of VincProcVend is checked. The sale header total must
            ' equal the sum of quantity times price over its items, both rounded to cents, and
            ' must be above zero.
            If (bytOpcao = 1 Or bytOpcao = 6 Or bytOpcao = 13) And blnProcNovoAcompEnt = True Then
                ' Runs for options 1, 6 and 13 with new delivery tracking. Only the first link row
                ' is used, and its sale company, work and number drive both queries below.
                strSql = " SELECT * " &
                    "    FROM VincProcVend " &
                    "    WHERE EmpresaProc_Vpv = " & lngEmpresa & "  " &
                    "      AND ObraProc_Vpv = '" & strObraSql & "'  " &
                    "      AND Proc_Vpv = " & lngNumeroProc
                adFile = oFiltro.LoadSqlRecordset(strSql) 'Existe Vinculo?
                If Not adFile.EOF Then

                    ' A row comes back when the rounded header total differs from the rounded item
                    ' total, or when it is zero or negative. For example, a header of 300.00 with
                    ' items of 2 × 149.995 = 299.99 fails.
                    strSql = " SELECT Empresa_ven, Obra_Ven, Num_Ven, CAST(COALESCE(ValorTot_ven,0) AS NUMERIC(18,2)) AS ValorTot_ven, TotalItVenda " &
                     "   FROM Vendas " &
                     "     INNER JOIN (" &
                     "              SELECT Empresa_itv, Obra_Itv, NumVend_Itv," &
                     "                     CAST(COALESCE(SUM(Qtde_Itv * PrecoProc_Itv),0) AS NUMERIC(18,2)) AS TotalItVenda " &
                     "                 FROM ItensVenda " &
                     "                 WHERE Empresa_itv = " & adFile.Fields("Empresa_vpv").Value &
                     "                   AND Obra_Itv = '" & Replace(CStr(adFile.Fields("ObraVen_vpv").Value), "'", "''") & "'" &
                     "                   AND NumVend_Itv = " & adFile.Fields("Venda_vpv").Value &
                     "                GROUP BY Empresa_itv, Obra_Itv, NumVend_Itv " &
                     "     ) TabItensVenda " &
                        "        ON Empresa_itv = Empresa_ven " &
                        "        AND Obra_Itv = Obra_ven " &
                        "        AND NumVend_Itv = Num_Ven " &
                     "  WHERE Empresa_ven = " & adFile.Fields("Empresa_vpv").Value & " " &
                        "    AND Obra_Ven = '" & Replace(CStr(adFile.Fields("ObraVen_vpv").Value), "'", "''") & "' " &
                        "    AND Num_Ven = " & adFile.Fields("Venda_vpv").Value & " " &
                        "    AND (CAST(COALESCE(ValorTot_ven,0) AS NUMERIC(18,2)) <> CAST(COALESCE(TotalItVenda,0) AS NUMERIC(18,2)) " &
                        "         OR  " &
                        "         CAST(COALESCE(ValorTot_ven,0) AS NUMERIC(18,2)) <= 0)"
                    adoDadosProc = oFiltro.LoadSqlRecordset(strSql)
                    strMensagem = ""
                    ' The message shows the fields of the sale found, including the header total
                    ' rounded by the query.
                    If adoDadosProc.RecordCount > 0 Then
                        strMensagem = strTipoProc & "não pode ser confirmada corretamente. A Venda de transação financeira está incorreta. " & vbNewLine &
                                      strMsgDadosComp &
                                      "Empresa Venda: " & adoDadosProc.Fields("Empresa_ven").Value & vbNewLine &
                                      "Obra Venda: " & adoDadosProc.Fields("Obra_Ven").Value & vbNewLine &
                                      "Venda: " & adoDadosProc.Fields("Num_Ven").Value & vbNewLine &
                                      "Total Venda: " & adoDadosProc.Fields("ValorTot_ven").Value & vbNewLine &
                                      "Tente novamente, e caso persista entre em contato com o suporte!"
                        ValidarProcPagamento = False
                        Exit Function
                    Else 'Não encontrou divergencia entre valor da Venda e itens
                        'Verificar se o valor do processo foi totalmente distribuido entre os itens da Venda em itens do processo
                        '     VP do tipo A         |              VP do tipo Qtde
                        '-> processo(1) ok     A(2) + Q(1) = VPQtde do mesmo processo
                        '-> processo(2) ok     A(2) = Vinculo PL(1) + Processo(1)
                        '-> processo(3) erro   A(2) <> VPQtde (2) * VPQtde (2)
                        '-> processo(4) erro   A(2) <> VinculoPL (1)
                        strSql = " SELECT Empresa_pv, Obra_pv, NumVenda_pv, Controle_ppl, CAST(SUM(QtdeVen_pv) AS NUMERIC(18,2)) AS QtdeVen_pv, " &
                            "  TotalItVenda, Qtde_Itv, TotalItVenda AS TotalItVendaTipo " &
                            " FROM ( SELECT Empresa_pv, Obra_pv, NumVenda_pv, Controle_ppl, SUM(CAST(COALESCE(QtdeVen_pv * Preco_pv,0) AS NUMERIC(18,2))) " &
                            " AS QtdeVen_pv, " &
                            " TotalItVenda, Qtde_Itv, TotalItVenda AS TotalItVendaTipo " &
                            "  FROM PlanVenProd " &
                            "     INNER JOIN (" &
                            "              SELECT Empresa_ppl, Obra_ppl, Controle_ppl" &
                            "                  FROM PlanProd" &
                            "                     INNER JOIN (" &
                            "                           SELECT TOP 1 Empresa_pv, Obra_pv, Prod_pv, Contrato_pv" &
                            "                              FROM PlanVenProd" &
                            "                              WHERE Empresa_pv = " & adFile.Fields("Empresa_vpv").Value &
                            "                                AND Obra_pv = '" & Replace(CStr(adFile.Fields("ObraVen_vpv").Value), "'", "''") & "'" &
                            "                                AND NumVenda_pv = " & adFile.Fields("Venda_vpv").Value &
                            "                             GROUP BY Empresa_pv, Obra_pv, Prod_pv, Contrato_pv " &
                            "                    ) TabelaPVP " &
                            "                       ON Empresa_pv = Empresa_ppl " &
                            "                       AND Obra_pv = Obra_ppl " &
                            "                       AND Prod_pv = Prod_ppl " &
                            "                       AND Contrato_pv = Contrato_ppl " &
                            "                 WHERE Empresa_ppl = " & adFile.Fields("Empresa_vpv").Value &
                            "                    AND Obra_ppl = '" & Replace(CStr(adFile.Fields("ObraVen_vpv").Value), "'", "''") & "'" &
                            "                 GROUP BY Empresa_ppl, Obra_ppl, Controle_ppl "
                        ' The TOP 1 inner query takes one product and contract pair from the
                        ' sale's PlanVenProd rows. Every planning control of that pair is then
                        ' matched against the sale. A control fails when its sum of quantity times
                        ' price differs from the item total by more than 0.10: 500.08 against
                        ' 500.00 passes, while 500.20 fails.
                        strSql = strSql & ") TabControle " &
                            "        ON Empresa_ppl = Empresa_pv " &
                            "        AND Obra_ppl = Obra_pv " &
                                "      INNER JOIN (" &
                                "              SELECT Empresa_itv, Obra_Itv, NumVend_Itv," &
                                "                     SUM(COALESCE(Qtde_Itv,0)) AS Qtde_Itv, CAST(COALESCE(SUM(Qtde_Itv * PrecoProc_Itv),0) AS NUMERIC(18,2)) AS TotalItVenda" &
                                "                  FROM ItensVenda" &
                                "                  WHERE Empresa_itv = " & adFile.Fields("Empresa_vpv").Value &
                                "                    AND Obra_Itv = '" & Replace(CStr(adFile.Fields("ObraVen_vpv").Value), "'", "''") & "'" &
                                "                    AND NumVend_Itv = " & adFile.Fields("Venda_vpv").Value &
                                "                 GROUP BY Empresa_itv, Obra_Itv, NumVend_Itv " &
                                "     )TabItensVenda " &
                               "        ON Empresa_itv = Empresa_pv " &
                               "        AND Obra_Itv = Obra_pv " &
                               "        AND NumVend_Itv = NumVenda_pv " &
                               "  WHERE Empresa_pv = " & adFile.Fields("Empresa_vpv").Value &
                               "     AND Obra_pv = '" & Replace(CStr(adFile.Fields("ObraVen_vpv").Value), "'", "''") & "'" &
                               "     AND NumVenda_pv = " & adFile.Fields("Venda_vpv").Value &
                               "  GROUP BY Empresa_pv, Obra_pv, NumVenda_pv, Controle_ppl, TotalItVenda, Qtde_Itv " &
                               "  ) AS TABELA GROUP BY Empresa_pv, Obra_pv, NumVenda_pv, Controle_ppl, TotalItVenda, Qtde_Itv" &
                               " HAVING ABS(CAST(SUM(QtdeVen_pv) AS NUMERIC(18,2)) - TotalItVenda) > .10"
                        adoDadosProc = oFiltro.LoadSqlRecordset(strSql)
                        strMensagem = ""
                        ' Only the first failing control's totals are shown, even if several
                        ' controls differ.
                        If adoDadosProc.RecordCount > 0 Then
                            strMensagem = strTipoProc & "não pode ser confirmada corretamente. A VP não foi atualizada corretamente. " & vbNewLine &
                                      strMsgDadosComp &
                                      "Empresa Venda: " & adoDadosProc.Fields("Empresa_pv").Value & vbNewLine &
                                      "Obra Venda: " & adoDadosProc.Fields("Obra_pv").Value & vbNewLine &
                                      "Venda: " & adoDadosProc.Fields("NumVenda_pv").Value & vbNewLine &
                                      "Total VP: " & adoDadosProc.Fields("QtdeVen_pv").Value & vbNewLine &
                                      "Total ItensVenda: " & adoDadosProc.Fields("TotalItVenda").Value & vbNewLine &
                                      "Tente novamente, e caso persista entre em contato com o suporte!"
                            ValidarProcPagamento = False
                            Exit Function
                        End If
                    End If
                End If
            End If

            ' Option 14 compares the linked process's installments with the header total in
            ' Vendas, where option 10 compared against VendasRecebidas.
            If (bytOpcao = 14) Then
                strSql = " SELECT * " &
                    "    FROM VincProcVend " &
                    "    WHERE EmpresaProc_Vpv = " & lngEmpresa & "  " &
                    "      AND ObraProc_Vpv = '" & strObraSql & "'  " &
                    "      AND Proc_Vpv = " & lngNumeroProc
                adFile = oFiltro.LoadSqlRecordset(strSql) 'Existe Vinculo?
                If Not adFile.EOF Then
                    ' Only the first linked sale is checked. Each installment row of the process
                    ' is compared on its own with the sale total, after rounding both to cents.
                    strSql = " SELECT Empresa_Vpv, " &
                        "        ObraVen_Vpv, " &
                        "        Venda_Vpv, " &
                        "        EmpresaProc_Vpv, " &
                        "        ObraProc_Vpv, " &
                        "        Proc_Vpv, " &
                        "         ValorParc_Proc, " &
                        "        ValorTot_ven " &
                        "   FROM VincProcVend  " &
                        "  INNER JOIN Parc_Proc     " &
                        "     ON  EmpresaProc_Vpv = Empresa_Proc" &
                        "    AND Proc_Vpv = Num_Proc" &
                        "    AND ObraProc_Vpv = Obra_proc " &
                        "  INNER JOIN Vendas     " &
                        "     ON  Empresa_Vpv = empresa_ven" &
                        "    AND Venda_Vpv = Num_Ven" &
                        "    AND ObraVen_Vpv = Obra_Ven " &
                        "  WHERE  CAST(COALESCE(ValorParc_Proc, 0) AS NUMERIC(18, 2)) <> CAST(COALESCE(ValorTot_Ven, 0) AS NUMERIC(18, 2))    " &
                        "    AND Empresa_ven = " & adFile.Fields("Empresa_vpv").Value & "   " &
                        "    AND Obra_ven = '" & Replace(CStr(adFile.Fields("ObraVen_vpv").Value), "'", "''") & "'   " &
                        "    AND Num_ven = " & adFile.Fields("Venda_vpv").Value
                    adoDadosProc = oFiltro.LoadSqlRecordset(strSql)
                    strMensagem = ""
                    ' The message shows the sale and process fields of the first differing
                    ' installment. For example, a sale of 200.00 linked to installments of 100.00
                    ' and 100.00 returns both rows, and the first is shown.
                    If adoDadosProc.RecordCount > 0 Then
                        strMensagem = strTipoProc & ", não pode ser confirmado corretamente. " & vbNewLine &
                                       "A Venda de transação financeira gerou valores incorretos. " & vbNewLine &
                                       "Empresa Venda: " & adoDadosProc.Fields("Empresa_vPv").Value & vbNewLine &
                                       "Obra Venda: " & adoDadosProc.Fields("ObraVen_VPV").Value & vbNewLine &
                                       "Venda: " & adoDadosProc.Fields("Venda_VPV").Value & vbNewLine &
                                       "Total Venda: " & adoDadosProc.Fields("ValorTot_ven").Value & vbNewLine &
                                       vbNewLine &
                                       "Empresa Processo: " & adoDadosProc.Fields("EmpresaProc_Vpv").Value & vbNewLine &
                                       "Obra    Processo: " & adoDadosProc.Fields("ObraProc_Vpv").Value & vbNewLine &
                                       "Processo: " & adoDadosProc.Fields("Proc_Vpv").Value & vbNewLine &
                                       "Total Processo: " & adoDadosProc.Fields("ValorParc_Proc").Value & vbNewLine &
                                       "Tente novamente, e caso persista entre em contato com o suporte!"
                        ValidarProcPagamento = False
                        Exit Function
                    End If

                End If
            End If

            '''' Validações onde o processo já foi confirmado'
            '------Verifica se já existe Entradas para esse Processo, se existir não permite fazer a entrega novamente
            Select Case bytOpcao
                ' These options get the repeat-delivery check. Option 1 also compares item
                ' quantities with the recorded entries. Options 4 and 7 and the remaining options
                ' fall through to the end.
                Case 1, 2, 3, 5, 6
                    If blnMedicao = False And blnIsAdiantamentoProcesso = False Then
                        ' The process fails when all of the following hold: its document type is
                        ' in the listed set, it still has open stock (Status_est 0), it has an
                        ' installment not in status 2 whose Conf_Proc has no Q, and entry records
                        ' already exist. Measurements and advances skip this.
                        strSql = " SELECT *" &
                                 " FROM Dados_Proc" &
                                 " INNER JOIN (SELECT Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.Conf_Proc" &
                                 "             FROM Parc_Proc" &
                                 "             WHERE StatusParc_proc <> 2" &
                                 "             GROUP BY Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.Conf_Proc " &
                                 " ) AS TabParc_Proc" &
                                 "    ON TabParc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc" &
                                 "    AND TabParc_Proc.Num_Proc = Dados_Proc.Num_Proc" &
                                 "    AND TabParc_Proc.Obra_Proc = Dados_Proc.Obra_Proc" &
                                 " INNER JOIN (SELECT Empresa_est, Obra_est, NumProc_est" &
                                 "             FROM FESTOQUE" &
                                 "             WHERE Status_est = 0" &
                                 "             GROUP BY Empresa_est, Obra_est, NumProc_est " &
                                 " ) AS TabFestoque" &
                                 "    ON TabFestoque.Empresa_est = Dados_Proc.Empresa_Proc" &
                                 "    AND TabFestoque.NumProc_Est = Dados_Proc.Num_Proc" &
                                 "    AND TabFestoque.Obra_Est = Dados_Proc.Obra_Proc" &
                                 " WHERE Dados_Proc.TipoDoc_Proc IN (0, 2, 8, 10, 11)" &
                                 "   AND CHARINDEX('Q',TabParc_Proc.Conf_Proc) = 0" &
                                 "   AND EXISTS (SELECT *" &
                                 "               FROM ENTRADA" &
                                 "               WHERE Empresa_ent = Dados_Proc.Empresa_Proc " &
                                 "               AND Obra_ent = Dados_Proc.Obra_Proc" &
                                 "               AND NumProc_ent = Dados_Proc.Num_Proc) "
                        ' The fixed part of the query has no process filter of its own, so this
                        ' appended condition is what limits it to the one process. It must stay
                        ' after the EXISTS clause so that it joins the same WHERE.
                        strSql = strSql & " AND Dados_Proc.Empresa_Proc = " & lngEmpresa & " AND Dados_Proc.Obra_Proc = '" & strObraSql & "' AND Dados_Proc.Num_Proc = " & lngNumeroProc
                        adoDadosProc = oFiltro.LoadSqlRecordset(strSql)
                        strMensagem = ""
                        If adoDadosProc.RecordCount > 0 Then
                            'saiu da entrega nao atualizando
                            strMensagem = strTipoProc & "não pode ser confirmado corretamente." & vbNewLine &
                                          "Ao gerar o processo para acompanhamento de entrega não foi atualizado corretamente. " & vbNewLine &
                                          strMsgDadosComp &
                                          "Tente novamente, e caso persista entre em contato com o suporte!"
                            ValidarProcPagamento = False
                            Exit Function
                        End If
                    End If

                    ' Each Entrada row is compared with the item quantity on its own, not summed.
                    ' An item of 10 with entries of 6 and 6 returns nothing, while a single entry
                    ' of 12 returns a row.
                    If bytOpcao = 1 Then
                        strSql = "SELECT Itens_Proc.CodInsProc_Item, " & vbNewLine &
                                 "       Itens_Proc.QtdeProc_Item, " & vbNewLine &
                                 "       Entrada.Qtde_ent " & vbNewLine &
                                 "FROM   Itens_Proc " & vbNewLine &
                                 "       INNER JOIN Entrada AS Entrada " & vbNewLine &
                                 "            ON  Itens_Proc.Empresa_item = Entrada.Empresa_ent " & vbNewLine &
                                 "            AND Itens_Proc.ObraProc_Item = Entrada.Obra_ent " & vbNewLine &
                                 "            AND Itens_Proc.NumProc_Item = Entrada.NumProc_ent " & vbNewLine &
                                 "            AND Itens_Proc.CodInsProc_Item = Entrada.Ins_ent " & vbNewLine &
                                 "WHERE  Itens_Proc.QtdeProc_Item < Entrada.Qtde_ent " & vbNewLine &
                                 "       AND itens_proc.Empresa_item = " & lngEmpresa & vbNewLine &
                                 "       AND itens_proc.NumProc_Item = " & lngNumeroProc & vbNewLine &
                                 "       AND itens_proc.ObraProc_Item = '" & strObraSql & "'"
                        adoDadosProc = oFiltro.LoadSqlRecordset(strSql)

                        ' strMensagem is empty here, because every earlier non-empty assignment is
                        ' followed by Exit Function. New lines are prepended, so they come out in
                        ' reverse row order.
                        Do While Not adoDadosProc.EOF
                            ' Codes are padded or cut to 10 characters, and both quantities are
                            ' right-aligned in 21, matching the header line added below.
                            strMensagem = Left(adoDadosProc.Fields("CodInsProc_Item").Value & Space(10), 10) &
                                        Right(Space(21) & adoDadosProc.Fields("QtdeProc_Item").Value, 21) &
                                        Right(Space(21) & adoDadosProc.Fields("Qtde_ent").Value, 21) & vbNewLine & strMensagem
                            adoDadosProc.MoveNext()
                        Loop
                        If Not strMensagem = "" Then
                            strMensagem = "A entrega não pode ser confirmada corretamente, em função de alguma divergência entre o total do item e o total recebido. Tente novamente." & vbNewLine &
                                          "Caso o erro persista entre em contato com o suporte." & vbNewLine &
                                          "Codg. Item     Qtde. Solicitada       Qtde. Recebida" & vbNewLine &
                                          strMensagem
                            ValidarProcPagamento = False
                            Exit Function
                        End If
                    End If
            End Select

            ' Reaching here means no check failed. The clearing before the stock comparison,
            ' together with Exit Function after every later message, leaves strMensagem empty.
            ValidarProcPagamento = True

        Catch ex As Exception
            ' Errors go back to the caller as exceptions, so an exception never produces a False
            ' result.
            Throw ex
        End Try
    End Function

End Class
