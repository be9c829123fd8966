' Splits each payment-process item's value across the planning entries (SiPend rows) linked to its
' contract item, and creates one ItemProcSIInfo for each entry that gets a positive share. For
' each process item it builds SQL that joins planned inputs to contract items, adds advance values
' for the measurement when the advances query returns a row, and reads the rows in
' contract-balance order. Each row's share is a base taken from the process value, scaled by that
' row's balance over the item-wide balance. A negative share is pushed onto the next row, and the
' rounding leftover is settled on the last row so the stored cents add up. The sum of the stored
' shares becomes the item's TotalItem and TotalVincItem, and TextoLiteralSql escapes every text
' value placed inside quotes in the SQL.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios

Partial Public Class GerProcessoPagamentoSimplificado

    ''' <summary>
    ''' Needs processo.ListaItensProcesso, Dados_proc and MesPlanejamento to be filled. It replaces
    ''' each item's ListaItemProcSi and overwrites TotalItem and TotalVincItem, so a second call
    ''' rebuilds the lists rather than appending to them.
    ''' </summary>
    Private Sub VincularSisSelMed(ByVal processo As ProcessoPagamento)

        Dim Sql As String
        Dim OrderBY As String = String.Empty
        Dim sqlInsumos As String
        Dim SQLADM As String

        Dim rsadm As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim rsvalor As UAUADODB.Recordset = New UAUADODB.Recordset

        Dim sqlInsumosCondicao As String

        Dim objSql As New DAL.SqlClientEntity

        Dim ValPagoItemProcSi As Double
        Dim ValUnit As Double
        Dim ValorItemSemVinc As Double
        Dim valorTotDec As Double
        Dim QtdeItemSemVinc As Double

        Dim Contratos = New GerContratosCOM

        Dim objItemProcSi As Repositorio.ItemProcSIInfo

        Dim loteAtual As Integer

        Dim dblNegativo As Double
        Dim lPorcItensProcesso As Double
        Dim totalItensProcesso As Double
        Dim lExcedenteItemPl As Double
        Dim ValDiferenca As Double
        Dim ValorJaUsado As Double

        Dim ValItemCont As Double
        Dim ValItemPago As Double
        Dim ValDiferencaItem As Double

        Dim ValCarryOver As Double

        dblNegativo = 0

        Dim Join As String

        Dim SqlValor As String

        Try


            ' If ListaItensProcesso is empty, nothing is changed.
            For Each ItemProcesso As ItensProcessoPagamento In processo.ListaItensProcesso


                ItemProcesso.ListaItemProcSi = New List(Of Repositorio.ItemProcSIInfo)()

                ' This contract item number filters the contract join, the advances query and
                ' every balance lookup below.
                loteAtual = ItemProcesso.Itens_proc.ItemContProc_Item

                ' This is the process item's value rounded to cents, and every share below is
                ' derived from it. Example: 4 × 25.50 = 102.00.
                totalItensProcesso = FormatNumber(ItemProcesso.Itens_proc.QtdeProc_Item * ItemProcesso.Itens_proc.ValUnitProc_Item, 2)

                ' The rounding leftover and the pending negative share are reset for each process
                ' item so they never spill into another item.
                ValCarryOver = 0
                dblNegativo = 0

                ' The subquery keeps only the ItensContSi rows for this contract item whose
                ' service code equals the process item's input code. The ON clause then matches
                ' all seven SiPend key columns, so planning rows without such a link are dropped.
                Join = String.Format(" INNER JOIN (SELECT *
                                FROM ItensContSi
                           INNER JOIN ItensContrato
                              On ItensContSi.Empresa_ItSi = ItensContrato.Empresa_itens
                              AND ItensContSi.Contrato_ItSi = ItensContrato.Contrato_itens
                              And ItensContSi.Item_ItSi = ItensContrato.Item_itens
                           WHERE Item_ItSi = {0}
                              And Serv_itens = '{1}'
                              And Empresa_Itens = {2}
                                   AND Contrato_itens = {3}
                                ) TABELA
                        ON TABELA.Empresa_ItSi = SiPend.Empresa_si
                        And TABELA.Obra_ItSi = SiPend.Obra_si
                        AND TABELA.Ins_ItSi = SiPend.Ins_si
                        And TABELA.Serv_ItSi = SiPend.Comp_si
                        AND TABELA.ItemPl_ItSi = SiPend.Item_si
                        And TABELA.ContratoPl_ItSi = SiPend.Contrato_si
                        AND TABELA.Produto_ItSi = SiPend.Prod_si ", loteAtual, TextoLiteralSql(ItemProcesso.Itens_proc.CodInsProc_Item), ItemProcesso.Itens_proc.Empresa_item, processo.Dados_proc.Contrato_Proc)

                ' Sums the advances recorded for this measurement, company, contract, site and
                ' contract item. Only whether a row comes back is used, to choose the extra join,
                ' the select columns and the extra sort.
                SQLADM = String.Format(" SELECT sum(valor_adsimed) ValAdTotal
                            FROM AdContSiMed
                           WHERE codmed_adsimed  = {0}
                             AND empresa_adsimed = {1}
                             AND contrato_adsimed = {2}
                             AND obra_adsimed = '{3}'
                             AND Itemcontrato_adsimed = {4} ", processo.Dados_proc.CodMed_Proc, ItemProcesso.Itens_proc.Empresa_item, processo.Dados_proc.Contrato_Proc, TextoLiteralSql(ItemProcesso.Itens_proc.ObraProc_Item), loteAtual)

                rsadm = objSql.LoadSqlRecordset(SQLADM, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                If Not rsadm.EOF Then
                    ' The left join keeps planning rows that have no advance, and the coalesce in
                    ' the select list turns their VALOR_POR_ITEM into 0.
                    Join = Join & " LEFT JOIN AdContSiMed acsm
                                  ON acsm.Empresa_AdSiMed = ContratoPL.Empresa_ContPl
                                  AND acsm.Contrato_AdSiMed = ContratoPL.CodCont_ContPl
                                  AND acsm.Obra_AdSiMed = ContratoPL.Obra_ContPl
                                  AND acsm.Itemcontrato_adsimed = tabela.Item_ItSi
                                  AND acsm.CodMed_AdSiMed = " & processo.Dados_proc.CodMed_Proc
                    ' OrderBY is declared outside the loop and is only set here, never cleared, so
                    ' once set it stays in the ORDER BY for the later items of the same call.
                    OrderBY = " , valor_por_item desc"
                End If

                ' This is the join text handed to ConsultarInsumosPL: monthly inputs to pending
                ' planning rows, planning totals and contract-planning links, followed by the
                ' contract-item join built above.
                Sql = Relacionamentos.RetornarJOIN(ENUM_TABJOINS.InsumoMes_Com_SiPend, EnumJoinType.INNER, "", "", "") & _
                                      Relacionamentos.RetornarJOIN(ENUM_TABJOINS.SiPend_Com_PlanTotal, EnumJoinType.INNER, "", "", "") & _
                                      Relacionamentos.RetornarJOIN(ENUM_TABJOINS.SiPend_Com_ContratoPL, EnumJoinType.INNER, "", "", "") & Join

                ' Limits the rows to this contract and to planning months on or after the
                ' process's planning month.
                sqlInsumosCondicao = " AND ContratoPl.CodCont_ContPl = " & processo.Dados_proc.Contrato_Proc & "
                             AND PLMes_si                 >= " & FormatarDataBD(processo.MesPlanejamento, False)
                'Obtem todos os itens de serviços por insumos       

                sqlInsumos = MobileIntegration.Utilitarios.UAUObras.ConsultarInsumosPL(ENUM_TABINSUMOPL.EnumInsumoMes,
                                                                      ItemProcesso.Itens_proc.Empresa_item,
                                                                      ItemProcesso.Itens_proc.ObraProc_Item,
                                                                      "", "", "", "", 0, 0,
                        "SiPend.Empresa_si, Ins_ItSI, SiPend.Obra_si, SiPend.Ins_si, SiPend.Comp_si, SiPend.Item_si, SiPend.Contrato_si, SiPend.Prod_si, Descr_ins, Descr_plt, VincReceita_ins, MIN(PLMes_si) AS PLMes_si, G1G2_ins, Cap_itens, Unid_ins, CatIns_ins, Total_ItSI, " & IIf(Not rsadm.EOF, "  coalesce(ACSM.Valor_AdSiMed,0) VALOR_POR_ITEM, NumAdContSi_AdSiMed", " 0 VALOR_POR_ITEM, 0 NumAdContSi_AdSiMed") & ", ValorVinc_ContPl - ValorAprov_ContPl AS SaldoContratoSI",
                                                                      sqlInsumosCondicao,
                       "SiPend.Empresa_si, Ins_ItSI, SiPend.Obra_si, SiPend.Ins_si, SiPend.Comp_si, SiPend.Item_si, SiPend.Contrato_si, SiPend.Prod_si, Descr_ins, Descr_plt, VincReceita_ins, G1G2_ins, Cap_itens, Unid_ins, Total_ItSI, CatIns_ins, ACSM.Valor_AdSiMed, NumAdContSi_AdSiMed, NumAdiantVinc_AdSiMed, ValorVinc_ContPl, ValorAprov_ContPl",
                                                                      "", False, False, True, False,
                                                                      EnumJoinType.INNER,
                                                                      Sql, False, False, False, False, "", "")


                ' Wraps the query so that several advance rows for one planning entry collapse
                ' into a single row carrying the sum of their VALOR_POR_ITEM.
                sqlInsumos = " SELECT Empresa_si, Ins_ItSI, Obra_si, Ins_si, Comp_si, Item_si, Contrato_si, Prod_si, Descr_ins, Descr_plt,
                                VincReceita_ins, PLMes_si, G1G2_ins, Cap_itens,Unid_ins, CatIns_ins,Total_ItSI ,sum(VALOR_POR_ITEM) VALOR_POR_ITEM, SaldoContratoSI
                           FROM ( " & sqlInsumos & ") tab
                         GROUP BY  Empresa_si, Ins_ItSI, Obra_si, Ins_si, Comp_si, Item_si, Contrato_si, Prod_si, Descr_ins, Descr_plt,
                                   VincReceita_ins, PLMes_si, G1G2_ins, Cap_itens,Unid_ins, CatIns_ins,Total_ItSI, SaldoContratoSI"
                ' Rows with the smallest remaining contract-planning balance come first. The
                ' rounding leftover is settled on whichever row comes last in this order.
                sqlInsumos = sqlInsumos & " ORDER BY SaldoContratoSI ASC " & OrderBY

                rsvalor = objSql.LoadSqlRecordset(sqlInsumos, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)


                ItemProcesso.ListaItemProcSi = New List(Of Repositorio.ItemProcSIInfo)()

                ' Running total of the shares stored for this process item, later written to
                ' TotalItem and TotalVincItem.
                ValorItemSemVinc = 0
                While Not rsvalor.EOF


                    ' Reads the quantity and price of this exact SiPend row, keyed by all its
                    ' columns including its planning month.
                    SqlValor = String.Format(" SELECT Qdade_si, Preco_si
                                FROM SiPend
                               WHERE Empresa_si = {0}
                                 AND SiPend.Obra_si = '{1}'
                                 AND SiPend.Ins_si = '{2}'
                                 AND SiPend.Comp_si = '{3}'
                                 AND SiPend.Item_si = '{4}'
                                 AND SiPend.Contrato_si = {5}
                                 And SiPend.Prod_si ={6}
                                 AND SiPend.PLMes_si = {7}", rsvalor.Fields("Empresa_si").Value, TextoLiteralSql(rsvalor.Fields("Obra_si").Value), TextoLiteralSql(rsvalor.Fields("Ins_si").Value), TextoLiteralSql(rsvalor.Fields("Comp_si").Value), TextoLiteralSql(rsvalor.Fields("Item_si").Value), rsvalor.Fields("Contrato_si").Value, _
                                                             rsvalor.Fields("Prod_si").Value, FormatarDataBD(rsvalor.Fields("PLMes_si").Value, False))

                    Dim rs As DAL.UAUrecordset = objSql.LoadSqlRecordset(SqlValor, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                    Dim Preco = Dbl(rs.Fields("Preco_si").Value)
                    QtdeItemSemVinc = Dbl(rs.Fields("Qdade_si").Value)

                    ' Amount already paid against this planning entry for this contract item.
                    ValPagoItemProcSi = Contratos.RetornaValorPagoItemProcSi(rsvalor.Fields("Empresa_si").Value, rsvalor.Fields("Obra_si").Value, processo.Dados_proc.Contrato_Proc, ItemProcesso.Itens_proc.CodInsProc_Item, rsvalor.Fields("Ins_ItSI").Value, rsvalor.Fields("Comp_si").Value, rsvalor.Fields("Prod_si").Value, rsvalor.Fields("Contrato_si").Value, rsvalor.Fields("Item_si").Value, 0, loteAtual)

                    ' Here the entry-specific arguments are left blank, unlike the next call. The
                    ' result is the item-wide figure that divides ValDiferenca below and that
                    ' becomes the base when ValItemCont is 1.
                    ValorJaUsado = Contratos.RetornaSaldoSiOuItemContrato(rsvalor.Fields("Empresa_si").Value, rsvalor.Fields("Obra_si").Value, processo.Dados_proc.Contrato_Proc, ItemProcesso.Itens_proc.CodInsProc_Item, "", "", 0, 0, "", False, "", loteAtual)

                    ' Same lookup with this row's input, service, product, contract and item
                    ' filled in, giving the numerator of the ratio below.
                    ValDiferenca = Contratos.RetornaSaldoSiOuItemContrato(rsvalor.Fields("Empresa_si").Value, rsvalor.Fields("Obra_si").Value, processo.Dados_proc.Contrato_Proc, ItemProcesso.Itens_proc.CodInsProc_Item, rsvalor.Fields("Ins_ItSI").Value, rsvalor.Fields("Comp_si").Value, rsvalor.Fields("Prod_si").Value, rsvalor.Fields("Contrato_si").Value, rsvalor.Fields("Item_si").Value, False, "", loteAtual)


                    'Tentando pegar o  saldo do Total do item de Contrato
                    'Para não dá divergência 
                    'ver se o valor total for menor que o valor do processo usar o total.

                    ValUnit = Dbl(FormatNumber(rsvalor.Fields("VALOR_POR_ITEM").Value, 2))

                    ValItemPago = Contratos.RetornaValorPagoMedicaoItem(rsvalor.Fields("Empresa_si").Value, rsvalor.Fields("Obra_si").Value, processo.Dados_proc.Contrato_Proc, ItemProcesso.Itens_proc.CodInsProc_Item, loteAtual)
                    ' Remaining contract value for this contract item: the contract total minus
                    ' what measurements have already paid, rounded to cents.
                    ValItemCont = FormatNumber(Dec(Contratos.RetornaTotalContrato(processo.Dados_proc.Contrato_Proc, rsvalor.Fields("Empresa_si").Value, False, loteAtual, False)) - Dec(ValItemPago), 2)
                    ' Now the ratio of the process value to that remainder. It is exactly 1 only
                    ' when the process takes the whole remainder. Example: 500 / 500 = 1, while
                    ' 250 / 500 = 0.5.
                    ValItemCont = Dec(totalItensProcesso) / Dec(ValItemCont)

                    ' Chooses the base to be split. When ValItemCont is 1 the base is
                    ' ValorJaUsado. In every other case it is the process value minus this row's
                    ' advance total, e.g. 1000 − 200 = 800.
                    If Dec(ValorJaUsado) - Dec(ValUnit) > 0 And Dec(ValorJaUsado) >= Dec(totalItensProcesso) - ValUnit And ValItemCont <> 1 Then
                        lPorcItensProcesso = Dec(totalItensProcesso) - Dec(ValUnit)
                    ElseIf ValItemCont = 1 Then
                        lPorcItensProcesso = ValorJaUsado
                    Else
                        lPorcItensProcesso = Dec(totalItensProcesso) - Dec(ValUnit)
                    End If

                    ' Ratio of this entry's balance to the whole item's balance. Example: 300 /
                    ' 1200 = 0.25, so a base of 1000 gives a share of 250. When ValorJaUsado is 0
                    ' or less, the ratio is 0.
                    If ValorJaUsado > 0 Then
                        lExcedenteItemPl = Dec(ValDiferenca) / Dec(ValorJaUsado)
                    Else
                        lExcedenteItemPl = 0
                    End If


                    'Alterado para para compara por item do planejamento antes Pelo valor qua chega pro serviço no "RetornarValorProcesso" no Processo.
                    lPorcItensProcesso = lExcedenteItemPl * (lPorcItensProcesso)
                    ' A negative share is not stored. It is subtracted from the next entry's share
                    ' instead. dblNegativo is reset per process item, so a negative left by one
                    ' item's last entry does not reach the next item's first entry.
                    lPorcItensProcesso = lPorcItensProcesso + dblNegativo
                    dblNegativo = 0
                    If lPorcItensProcesso < 0 Then
                        dblNegativo = lPorcItensProcesso
                    End If

                    ' Accumulates what rounding each share to cents gains or loses. Example: 100
                    ' split into three shares of 33.3333 rounds each to 33.33, adding about
                    ' 0.00333 each time and reaching 0.01 after the third.
                    ValCarryOver = ValCarryOver - (Dec(Round(lPorcItensProcesso, 2, MidpointRounding.AwayFromZero)) - Dec(lPorcItensProcesso))
                    lPorcItensProcesso = Dec(FormatNumber(lPorcItensProcesso, 2))
                    ValDiferencaItem = lPorcItensProcesso

                    valorTotDec = Dec(Dbl(rsvalor.Fields("Total_ItSI").Value)) - Dec(ValPagoItemProcSi)


                    ' Only when a leftover exists does it peek at the next row to learn whether
                    ' this row is the last. The cursor is moved back afterwards, so the MoveNext
                    ' at the end of the loop still advances by exactly one row.
                    If ValCarryOver <> 0 Then

                        rsvalor.MoveNext()

                        If rsvalor.EOF Then
                            ' On the last row the whole leftover is added to its share, e.g. 33.33
                            ' + 0.01 = 33.34, so the shares sum to the rounded process value.
                            ValDiferencaItem = Dbl(FormatNumber(ValDiferencaItem + ValCarryOver, 2))
                            ' If that makes the last share negative, the amount is taken off the
                            ' price of the entry added most recently and off the running total,
                            ' and this row gets no entry. If the list is empty, nothing is moved
                            ' and the > 0 test below skips the row.
                            If ValDiferencaItem < 0 Then
                                If ItemProcesso.ListaItemProcSi.Count - 1 > -1 Then
                                    ItemProcesso.ListaItemProcSi(ItemProcesso.ListaItemProcSi.Count - 1).Preco_itsi = Dbl(FormatNumber(ItemProcesso.ListaItemProcSi(ItemProcesso.ListaItemProcSi.Count - 1).Preco_itsi + ValDiferencaItem, 2))
                                    ValorItemSemVinc = Dec(ValorItemSemVinc) + Dec(ValDiferencaItem)
                                    ValDiferencaItem = 0
                                End If
                            End If
                        End If

                        ' Relies on the recordset cursor being able to move backwards.
                        rsvalor.MovePrevious()

                    End If

                    lPorcItensProcesso = Dbl(FormatNumber(ValDiferencaItem, 2))


                    ' Zero or negative shares create no entry, so ListaItemProcSi can hold fewer
                    ' entries than there are rows, or none at all.
                    If ValDiferencaItem > 0 Then

                        ValorItemSemVinc = Dec(ValorItemSemVinc) + Dec(ValDiferencaItem)

                        objItemProcSi = New Repositorio.ItemProcSIInfo()


                        objItemProcSi.InsumoPL_itsi = rsvalor.Fields("Ins_si").Value
                        objItemProcSi.Comp_itsi = rsvalor.Fields("Comp_si").Value
                        ' Each entry is one unit whose price is the whole share, with both
                        ' percentage fields set to 1.
                        objItemProcSi.Qtde_itsi = 1
                        objItemProcSi.Preco_itsi = ValDiferencaItem
                        objItemProcSi.Porc_itsi = 1
                        objItemProcSi.PorcItem_itsi = 1
                        objItemProcSi.Contrato_itsi = rsvalor.Fields("Contrato_si").Value
                        objItemProcSi.Prod_itsi = rsvalor.Fields("Prod_si").Value
                        objItemProcSi.Item_itsi = rsvalor.Fields("Item_si").Value
                        objItemProcSi.PLMes_itsi = rsvalor.Fields("PLMes_si").Value

                        objItemProcSi.InsumoProc_itsi = ItemProcesso.Itens_proc.CodInsProc_Item

                        objItemProcSi.Empresa_itsi = ItemProcesso.Itens_proc.Empresa_item
                        objItemProcSi.Obra_itsi = ItemProcesso.Itens_proc.ObraProc_Item

                        ' The entry keeps the planning keys from the row and the input, company
                        ' and site from the process item, so it can be matched back to both.
                        ItemProcesso.ListaItemProcSi.Add(objItemProcSi)

                    End If

                    rsvalor.MoveNext()
                End While

                ' Both totals get the same sum of stored prices. With no rows or no positive
                ' shares, both are 0.
                ItemProcesso.TotalItem = ValorItemSemVinc
                ItemProcesso.TotalVincItem = ValorItemSemVinc


            Next


        Catch ex As Exception
            ' Throw with no operand rethrows the exception and keeps its original stack trace.
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. D'Agua
    ''' becomes D''Agua. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function TextoLiteralSql(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function


End Class
