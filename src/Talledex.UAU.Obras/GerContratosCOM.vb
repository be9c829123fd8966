' Builds and runs SQL that lists a contract's ItensContSi rows with their linked value and
' remaining balance, and checks a contract's total against what has been linked to it.
' SelecionarVinculosPorContratoSQL and SelecionarVinculos both delegate to SelecionarVinculosSQL,
' which picks columns, source table and filters by ENUM_ORIGEM. ListaItensSQL turns a
' comma-separated item list into a numeric SQL IN list. RetornaTotalContrato counts the contract's
' item rows and then asks MedicaoContrato for the measured value and readjusted balance.
' ValidarValorVinculadoContrato compares that total with the linked value and reports any
' difference.
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

<ComClass()>
Partial Public Class GerContratosCOM
    Implements IDisposable

    Private disposedValue As Boolean

    ''' <summary>
    ''' Wraps one contract number in a list so the origins that read contratos(0) get it. When
    ''' contrato is omitted it is 0, and that 0 is still added and filtered on.
    ''' </summary>
    Public Function SelecionarVinculosPorContratoSQL(
                        enumOrigem As ENUM_ORIGEM,
                        empresa As Int16,
                        Optional obra As String = "",
                        Optional contrato As Integer = Nothing,
                        Optional item As String = "",
                        Optional servicoMaterial As String = "") As String

        Try
            Dim lista As New List(Of Integer)
            lista.Add(contrato)
            Return SelecionarVinculosSQL(enumOrigem, empresa, obra, lista, item, servicoMaterial)
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace; these Try blocks add no
            ' handling of their own.
            Throw
        End Try

    End Function

    Public Function SelecionarVinculos(
                        enumOrigem As ENUM_ORIGEM,
                        empresa As Int16,
                        Optional contratos As List(Of Integer) = Nothing) As Recordset

        ' A new SqlClientEntity is created on every call. LoadSql runs the text, and its Recordset
        ' is returned to the caller.
        Dim _DAL = New SqlClientEntity

        Try
            ' Obra, item and servicoMaterial are left at their defaults; only the contract list is
            ' forwarded.
            _DAL.LoadSql(SelecionarVinculosSQL(enumOrigem, empresa, , contratos))
            Return _DAL.Recordset

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function SelecionarVinculosSQL(
                        enumOrigem As ENUM_ORIGEM,
                        empresa As Int16,
                        Optional obra As String = "",
                        Optional contratos As List(Of Integer) = Nothing,
                        Optional item As String = "",
                        Optional servicoMaterial As String = "") As String
        Try
            Dim SQL As New StringBuilder
            Dim SQLAux As New StringBuilder

            'Seleciona tudo da temporária criada na API#itenscontsi
            SQLAux.Append(" SELECT SUM(AdContSi.Preco_AdSi) AS val_ad")
            SQLAux.AppendLine(" FROM   AdContSi")
            SQLAux.AppendLine(" WHERE  AdContSi.Empresa_AdSi = empresa_itsi")
            SQLAux.AppendLine("        AND AdContSi.NumContrato_AdSi = contrato_itsi")
            SQLAux.AppendLine("        AND AdContSi.ItemCont_AdSi = item_itsi")
            SQLAux.AppendLine("        AND AdContSi.Obra_AdSi = obra_itsi")
            SQLAux.AppendLine("        AND AdContSi.InsumoPL_AdSi = ins_itsi")
            SQLAux.AppendLine("        AND AdContSi.Comp_AdSi = serv_itsi")
            SQLAux.AppendLine("        AND AdContSi.Item_AdSi = itempl_itsi")
            SQLAux.AppendLine("        AND AdContSi.Prod_AdSi = produto_itsi")
            SQLAux.AppendLine("        AND AdContSi.Contrato_AdSi = contratopl_itsi")
            SQLAux.AppendLine("        AND adcontsi.ItemCont_AdSi = Item_itsi ")

            ' Valor_Vinc is the approved value plus advances, and Saldo is total_itsi minus that.
            ' For example, with total 1000, approved 600 and no advances, Valor_Vinc is 600 and
            ' Saldo is 400.
            SQL.AppendLine("SELECT #itenscontsi.* , COALESCE((TABVINC.Valor_Aprov + COALESCE(AdiantSI.val_ad,0)),0) Valor_Vinc, (total_itsi - COALESCE((TABVINC.Valor_Aprov + COALESCE(AdiantSI.val_ad,0)),0) ) Saldo")

            If enumOrigem = ENUM_ORIGEM.API Then
                SQL.AppendLine(", DescrIns_Itsi, DescrServ_Itsi, sum(total_itsi) over (partition by empresa_itsi, contrato_itsi, item_itsi ) totalReal")
            End If

            If enumOrigem = ENUM_ORIGEM.NaoUsaTemporaria Then
                ' A row with no PlanProd match shows 'Indireto' as its product description.
                SQL.AppendLine(", DescrIns_Itsi, DescrServ_Itsi, COALESCE(descrproduto_itsi,'Indireto') AS descrproduto_itsi")
            End If
            ' ManutencaoContrato reads an existing temp table #itenscontsi. Every other origin
            ' aliases the real ItensContSi table with that same name, so the rest of the text
            ' works unchanged for both.
            SQL.AppendLine(" FROM " + If(enumOrigem = ENUM_ORIGEM.ManutencaoContrato, "#itenscontsi", "ItensContSi AS #itenscontsi"))


            'Metodo existente em GerAditivos COM
            SQL.AppendLine(" OUTER APPLY (" & SQLAux.ToString & ") AS AdiantSI")

            'Metodo existente em GerItems COM
            SQL.AppendLine(" OUTER APPLY (SELECT COALESCE(SUM(Preco_itsi),0) Valor_Aprov")
            SQL.AppendLine(" FROM   ItensContrato ic")
            SQL.AppendLine(" INNER JOIN ItensContSi ics")
            SQL.AppendLine(" ON ics.empresa_itsi = ic.Empresa_itens")
            SQL.AppendLine(" AND ics.contrato_itsi = ic.Contrato_itens")
            SQL.AppendLine(" AND ics.item_itsi = ic.Item_itens")
            ' The derived table merges process keys from Dados_Proc and ContasPagas. UNION drops
            ' keys that appear in both sources.
            SQL.AppendLine(" LEFT JOIN (SELECT dp.Empresa_proc, dp.Obra_Proc, dp.Num_Proc, dp.Contrato_Proc")
            SQL.AppendLine("            FROM Dados_Proc AS dp")
            SQL.AppendLine("            UNION")
            SQL.AppendLine("            SELECT cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, cp.Contrato_Pag")
            SQL.AppendLine("            FROM ContasPagas AS cp")
            SQL.AppendLine("            GROUP BY cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, cp.Contrato_Pag) Dados_proc")
            SQL.AppendLine(" ON empresa_proc = empresa_itens AND contrato_proc = contrato_itens")
            SQL.AppendLine(" left JOIN Itens_Proc ip")
            SQL.AppendLine(" ON ip.Empresa_item = ic.Empresa_itens")
            SQL.AppendLine(" AND ip.CodInsProc_Item = ic.Serv_itens")
            SQL.AppendLine(" AND ip.ItemContProc_Item = ic.Item_itens")
            SQL.AppendLine(" AND ip.NumProc_Item = Num_proc AND ObraProc_item = Obra_proc")


            SQL.AppendLine(" left JOIN ItemProcSI ips")
            SQL.AppendLine(" ON ips.empresa_itsi = ip.Empresa_item")
            SQL.AppendLine(" AND ips.NumProc_itsi = ip.NumProc_Item")
            SQL.AppendLine(" AND ips.obra_itsi = ip.ObraProc_Item")
            SQL.AppendLine(" AND ips.InsumoProc_itsi = ip.CodInsProc_Item")

            ' These conditions tie each ItemProcSI row back to the same company, plan contract,
            ' input, work, service, plan item and product as the contract-side row.
            SQL.AppendLine(" AND ics.empresa_itsi = ips.empresa_itsi")
            SQL.AppendLine(" AND ics.contratopl_itsi = ips.contrato_itsi")
            SQL.AppendLine(" AND ics.ins_itsi = ips.InsumoPL_itsi")
            SQL.AppendLine(" AND ics.obra_itsi = ips.obra_itsi")
            SQL.AppendLine(" AND ics.serv_itsi = ips.Comp_itsi")
            SQL.AppendLine(" AND ics.itempl_itsi = ips.item_itsi")
            SQL.AppendLine(" AND ics.produto_itsi = ips.Prod_itsi")


            SQL.AppendLine(" WHERE ics.empresa_itsi = #itenscontsi.empresa_itsi")
            SQL.AppendLine(" AND ics.contrato_itsi = #itenscontsi.contrato_itsi")
            SQL.AppendLine(" AND ics.item_itsi = #itenscontsi.item_itsi")
            SQL.AppendLine(" AND ics.obra_itsi = #itenscontsi.obra_itsi")
            SQL.AppendLine(" AND ics.ins_itsi = #itenscontsi.ins_itsi")
            SQL.AppendLine(" AND ics.serv_itsi = #itenscontsi.serv_itsi")
            SQL.AppendLine(" AND ics.itempl_itsi = #itenscontsi.itempl_itsi")
            SQL.AppendLine(" AND ics.produto_itsi = #itenscontsi.produto_itsi")
            SQL.AppendLine(" AND ics.contratopl_itsi = #itenscontsi.contratopl_itsi) AS TABVINC")
            If enumOrigem = ENUM_ORIGEM.NaoUsaTemporaria Or enumOrigem = ENUM_ORIGEM.API Then

                SQL.AppendLine(" OUTER APPLY(SELECT i.Descr_ins AS DescrIns_Itsi")
                SQL.AppendLine("               FROM Insumos AS i")
                SQL.AppendLine("              WHERE Empresa_itsi = i.Empresa_ins")
                SQL.AppendLine("                AND Obra_ItSi = i.Obra_ins")
                SQL.AppendLine("                AND Ins_ItSi = i.Cod_ins ) AS tabIns")
                SQL.AppendLine(" OUTER APPLY(SELECT pt.Descr_plt AS DescrServ_Itsi")
                SQL.AppendLine("               FROM PlanTotal AS pt")
                SQL.AppendLine("              WHERE Empresa_itsi = pt.Empresa_plt")
                SQL.AppendLine("                AND Obra_ItSi = pt.Obra_plt")
                SQL.AppendLine("                AND Produto_ItSi = pt.Prod_plt")
                SQL.AppendLine("                AND ContratoPl_ItSi = pt.Contrato_plt")
                SQL.AppendLine("                AND ItemPL_ItSi = pt.Item_plt")
                SQL.AppendLine("                AND Serv_ItSi = pt.Serv_plt ) AS TabPlanTot")
                SQL.AppendLine(" OUTER APPLY(SELECT PlanProd.descricao_ppl AS descrproduto_itsi")
                SQL.AppendLine("               FROM PlanProd")
                SQL.AppendLine("              WHERE PlanProd.Empresa_ppl = Empresa_itsi")
                SQL.AppendLine("                AND PlanProd.Obra_ppl = Obra_ItSi")
                SQL.AppendLine("                AND PlanProd.Prod_ppl = Produto_ItSi")
                SQL.AppendLine("                AND PlanProd.Contrato_ppl = ContratoPl_ItSi) AS TabProd")

                SQL.AppendLine(" LEFT JOIN ItensContrato AS ic")
                SQL.AppendLine("        ON ic.Contrato_itens = #itenscontsi.Contrato_ItSi")
                SQL.AppendLine("       AND ic.Item_itens = #itenscontsi.Item_ItSi")
                SQL.AppendLine("       AND ic.Empresa_itens = #itenscontsi.Empresa_ItSi")

            End If

            Select Case enumOrigem

                Case ENUM_ORIGEM.NaoUsaTemporaria, ENUM_ORIGEM.ManutencaoContrato
                    ' Company and contract are numeric and concatenated directly. Obra has single
                    ' quotes doubled. Both origins index contratos(0), so a Nothing or empty list
                    ' fails here.
                    SQL.AppendLine(" WHERE #itenscontsi.empresa_itsi = " & empresa)
                    SQL.AppendLine("    AND #itenscontsi.obra_itsi = '" & Replace(obra, "'", "''") & "'")
                    SQL.AppendLine("    AND #itenscontsi.contrato_itsi = " & contratos(0))

            End Select


            ' Under NaoUsaTemporaria, a service code with no item, or item "0", filters by
            ' Serv_itens. Otherwise any item list filters by item_itsi. For example, item "3, 5"
            ' adds "IN (3,5)".
            Select Case enumOrigem
                Case ENUM_ORIGEM.NaoUsaTemporaria
                    If servicoMaterial <> "" Then
                        If item = "" OrElse item = "0" Then
                            SQL.AppendLine("    AND Serv_itens  = '" & Replace(servicoMaterial, "'", "''") & "'")
                        Else
                            SQL.AppendLine("    AND #itenscontsi.item_itsi IN (" & ListaItensSQL(item) & ")")
                        End If
                    ElseIf Not String.IsNullOrWhiteSpace(item) Then
                        SQL.AppendLine("    AND #itenscontsi.item_itsi IN (" & ListaItensSQL(item) & ")")
                    End If
                Case ENUM_ORIGEM.ManutencaoContrato
                    If Not String.IsNullOrWhiteSpace(item) Then SQL.AppendLine("    AND #itenscontsi.item_itsi IN (" & ListaItensSQL(item) & ")")
                Case ENUM_ORIGEM.API
                    ' The API origin ignores obra, item and servicoMaterial. It filters by
                    ' company, and by contract only when the list has entries, e.g. {12, 40} gives
                    ' "in (12,40)".
                    SQL.AppendLine(" WHERE #itenscontsi.empresa_itsi = " & empresa)
                    If Not IsNothing(contratos) AndAlso contratos.Count > 0 Then
                        SQL.AppendLine(String.Format(" and #itenscontsi.contrato_itsi in ({0})", String.Join(",", contratos)))
                    End If
            End Select

            ' Rows come out grouped by company, work, contract and item.
            SQL.AppendLine(" ORDER BY #itenscontsi.empresa_itsi, #itenscontsi.obra_itsi, #itenscontsi.contrato_itsi, #itenscontsi.item_itsi")

            Return SQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each comma-separated part is trimmed and parsed as a Long with invariant culture, then
    ''' written back. Only digits and signs therefore reach the SQL. A non-numeric or empty part, as
    ''' in "1,,2", throws FormatException. Blank input is returned unchanged.
    ''' </summary>
    Private Shared Function ListaItensSQL(item As String) As String
        If String.IsNullOrWhiteSpace(item) Then Return item
        Dim itens As New List(Of String)
        For Each parte In item.Split(","c)
            itens.Add(Long.Parse(parte.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", itens)
    End Function

    ''' <summary>
    ''' The result is the readjusted balance plus the measured value, rounded to 2 decimals away
    ''' from zero. For example, 700.25 measured plus 299.75 balance returns 1000.
    ''' </summary>
    Public Function RetornaTotalContrato(lngContrato As Integer, lngEmpresa As Int16, blnTelaMntCont As Boolean, lngNumItemServ As Integer, Optional blnReajuste As Boolean = True) As Double

        Try
            Dim dblValMed As New Double
            Dim blnPossuiItemContrato As New Boolean
            Dim objContrato As New Contratos
            Dim objMedicaoContrato As New MedicaoContrato
            Dim rsRegItemSi As Recordset
            Dim strSQLCoSi As String

            blnPossuiItemContrato = False

            ' Outside the contract maintenance screen, the count reads the stored tables.
            ' COUNT(Total_ItSi) ignores the NULLs produced by the LEFT JOIN, so a contract with no
            ' items counts 0.
            If blnTelaMntCont = False Then

                strSQLCoSi = " SELECT COUNT(ItensContSi.Total_ItSi) AS TotalRegItens "
                strSQLCoSi = strSQLCoSi & " FROM Contratos " & " LEFT JOIN ItensContSi ON Empresa_itsi = Empresa_cont AND Contrato_itsi = Cod_cont"
                strSQLCoSi = strSQLCoSi & " WHERE Empresa_cont = " & lngEmpresa & " AND Cod_cont = " & lngContrato

            Else

                ' On the maintenance screen, the count reads the #ItensContSi temp table, which
                ' must already exist in the connection.
                strSQLCoSi = " SELECT COUNT(Empresa_itsi) AS TotalRegItens " & " FROM #ItensContSi " & " WHERE Empresa_itsi = " & lngEmpresa & " AND Contrato_itsi = " & lngContrato

            End If
            rsRegItemSi = objContrato.LoadSqlRecordset(strSQLCoSi)

            ' The has-items flag feeds both MedicaoContrato calls below, so the two parts of the
            ' total agree on whether item rows exist.
            If rsRegItemSi.Fields("TotalRegItens").Value > 0 Then blnPossuiItemContrato = True

            dblValMed = objMedicaoContrato.CalculaValorMedido(lngContrato:=lngContrato, blnReajustado:=blnReajuste, lngEmpresa:=lngEmpresa, strObraEmp:="", blnPossuiItemSIContrato:=blnPossuiItemContrato, dtMedicao:=0, dValor:=0, lngNumItemServ:=lngNumItemServ, blnUsaCalculoLiquido:=False)

            Return MetodosGerais.Round(objMedicaoContrato.CalculaSaldoReajustado(lngContrato:=lngContrato, strObra:="", bln:=False, blnTelaMntCont:=blnTelaMntCont, strAux:="#itenscontmnt", strEmp:=lngEmpresa, blnPossuiItemSIContrato:=blnPossuiItemContrato, lngNumItemServ:=lngNumItemServ) + dblValMed, 2, MidpointRounding.AwayFromZero)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is set only when the rounded total and linked
    ''' value match, or when the early exit applies.
    ''' </summary>
    Public Function ValidarValorVinculadoContrato(lngEmpresa As Long, obra As String, lngContrato As Long, Optional blnMntContrato As Boolean = False, Optional permitirExcluirEmAditivo As Boolean = False) As ResultadoExecucao
        Dim objMedContrato As New MedicaoContrato
        Dim retorno = New ResultadoExecucao

        Try
            ' When permitirExcluirEmAditivo is set and the contract exists with Status_cont = 2,
            ' the value comparison is skipped and success is returned. The Using block disposes
            ' the GerContratos instance on that early return too.
            If permitirExcluirEmAditivo Then
                Using contrato As New Comp.GerContratos()
                    Dim contratos = contrato.ConsultarContratoPorChave(lngEmpresa, lngContrato)
                    If contratos.RowCount > 0 AndAlso contratos.Status_cont = 2 Then
                        retorno.Sucesso = True
                        Return retorno
                    End If
                End Using
            End If

            ' Both sides are rounded to 2 decimals before subtracting, and the difference is
            ' rounded again. This keeps floating-point residue from producing a mismatch.
            Dim TotalContrato = MetodosGerais.Round(RetornaTotalContrato(lngContrato, lngEmpresa, blnMntContrato, 0, True), 2, MidpointRounding.AwayFromZero)
            Dim VlrVincContrato = MetodosGerais.Round(objMedContrato.RetornarVlrVincContrato(lngContrato, blnMntContrato, False, "#adiantcontrato", "#itensvinculo", lngEmpresa, obra, True), 2, MidpointRounding.AwayFromZero)

            ' Any nonzero rounded difference returns a message showing both values in "Standard"
            ' format, with Sucesso left unset.
            If MetodosGerais.Round(TotalContrato - VlrVincContrato, 2, MidpointRounding.AwayFromZero) <> 0 Then
                retorno.Mensagem = "O Valor vinculado deve ser igual ao valor do contrato." & vbCrLf &
                "Como o contrato está aprovado, os valores vinculados devem fechar com o total." & vbCrLf &
                "Altere o valor dos vínculos do contrato e tente gravar novamente." & vbCrLf & vbCrLf &
                "Valor total do contrato: " & Format(TotalContrato, "Standard") & vbCrLf &
                "Valor vinculado ao contrato: " & Format(VlrVincContrato, "Standard")
                Return retorno
            End If

            ' Success depends on Mensagem being blank, since nothing above sets it on this path.
            retorno.Sucesso = retorno.Mensagem.Trim = ""

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
