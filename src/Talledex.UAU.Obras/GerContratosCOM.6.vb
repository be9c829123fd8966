' Computes paid amounts and remaining balances for contract items, builds the rows of the
' approved/paid/readjusted-balance report, and regenerates SI entries for a contract's PL links.
' Each value method builds a SQL string over AdContSi, ItensContrato, ItensContSi, ContratoPl or
' Medicoes and reads a single aggregate column from the loaded recordset.
' RetornaValorPagoTotalItemContrato adds RetornaValorPagoItemProcSi to RetornaValorPagoAdContSi
' under the same filters. RetornaSaldoSiOuItemContrato subtracts that paid total from the linked
' PL value. The report methods chain: VisualizarRelatorioItensContratoDesktop calls
' GerarDadosItensAprovadosPagosSaldoReajustado and passes its dictionary to the desktop report
' service.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Reports.Services.Contracts
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Obras.MobileIntegration.Utilitarios

Partial Public Class GerContratosCOM

#Region "Recuperar Valores Pagos e AdContSi"
    ''' <summary>
    ''' Sums AdContSi amounts for one contract, joined back to the ItensContrato and ItensContSi
    ''' rows they belong to. Each optional filter is appended only when it is non-empty or non-zero,
    ''' so calling with defaults sums every matching row of the contract.
    ''' </summary>
    Public Function RetornaValorPagoAdContSi(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal codigoItemContrato As String, Optional ByVal InsPl As String = "", Optional ByVal compPl As String = "", Optional ByVal produtoPL As Integer = 0, Optional ByVal contratoPL As Integer = 0, Optional ByVal itemPL As String = "", Optional ByVal validarAdContSiMed As Boolean = False, Optional ByVal numItemCont As Integer = 0) As Double
        Dim strSQLbuilder As New StringBuilder
        Dim rsRet As New ItensContSi()

        Try
            ' Per-row weight: 1 when the row points at a contract item (ItemCont_AdSi > 0),
            ' otherwise the row's ItensContSi percentage; for example ItemCont_AdSi 3 with
            ' Preco_AdSi 500 adds 500 to the sum.
            strSQLbuilder.AppendLine("SELECT SUM((CASE WHEN COALESCE(ItemCont_AdSi,0)> 0 THEN 1 else Porc_Itsi END ) * ")
            ' With validarAdContSiMed the amount comes from the linked AdContSiMed row when one
            ' exists, and Preco_AdSi otherwise.
            If validarAdContSiMed Then
                strSQLbuilder.AppendLine(" (case when NumAdContSi_AdSiMed > 0 then Valor_AdSiMed else Preco_AdSi end )) AS AdiantPago ")
            Else
                strSQLbuilder.AppendLine(" Preco_AdSi) AS AdiantPago ")
            End If
            ' The inner select narrows AdContSi to the company, work and contract before the
            ' joins; the outer WHERE repeats the same three conditions.
            strSQLbuilder.AppendLine(" FROM ( 
                            SELECT Empresa_AdSi, Obra_AdSi, NumProc_AdSi, InsumoProc_AdSI, Item_AdSi,Prod_AdSi, Contrato_Adsi,Comp_adsi,InsumoPl_Adsi,PlMes_adsi,NumContrato_AdSi,NumAd_AdSI,Preco_AdSi, ItemCont_AdSi ")
            If validarAdContSiMed Then
                ' COALESCE to 0 makes rows with no AdContSiMed match carry NumAdContSi_AdSiMed 0,
                ' which sends the outer CASE to Preco_AdSi.
                strSQLbuilder.AppendLine(" , coalesce(acsm.Valor_AdSiMed,0) Valor_AdSiMed, coalesce(NumAdContSi_AdSiMed,0) NumAdContSi_AdSiMed ")
            End If
            strSQLbuilder.AppendLine(" FROM AdContSi ")
            If validarAdContSiMed Then
                strSQLbuilder.AppendLine("               left JOIN AdContSiMed acsm    ON acsm.NumAdContSi_AdSiMed = AdContSi.Num_AdSi ")
            End If
            ' Single quotes in obra are doubled before it is placed inside quotes; empresa and
            ' contrato are numeric and are formatted directly.
            strSQLbuilder.AppendLine(String.Format("Where Empresa_AdSi = {0}
                            AND Obra_adsi = '{1}'
                            AND NumContrato_Adsi = {2}) TabAdContSi 
             INNER JOIN ItensContrato 
                ON ItensContrato.Empresa_itens = TabAdContSi.Empresa_AdSi 
                AND ItensContrato.Contrato_itens = TabAdContSi.NumContrato_AdSi 
                AND ItensContrato.Item_Itens =  TabAdContSi.ItemCont_AdSi 
              INNER JOIN ItensContSi 
                ON ItensContrato.Empresa_itens = ItensContSi.Empresa_ItSi 
                AND ItensContrato.Contrato_itens = ItensContSi.Contrato_ItSi 
                AND ItensContrato.Item_Itens = ItensContSi.Item_ItSi 
                AND ItensContSi.Obra_Itsi = TabAdContSi.Obra_AdSi 
                AND ItensContSi.Ins_Itsi = TabAdContSi.InsumoPl_AdSi 
                AND ItensContSi.Serv_Itsi = TabAdContSi.Comp_AdSi 
                AND ItensContSi.ItemPl_Itsi = TabAdContSi.Item_AdSi 
                AND ItensContSi.Produto_Itsi = TabAdContSi.Prod_AdSi 
                AND ItensContSi.ContratoPl_Itsi = TabAdContSi.Contrato_AdSi 
            Where TabAdContSi.Empresa_AdSi = {3}
              AND TabAdContSi.Obra_adsi = '{4}' 
              AND TabAdContSi.NumContrato_Adsi = {5} ", empresa, Replace(obra, "'", "''"), contrato, empresa, Replace(obra, "'", "''"), contrato))

            ' Optional filters: an empty string or 0 means "no restriction" for that column.
            If codigoItemContrato <> "" Then
                strSQLbuilder.AppendLine("     AND ItensContrato.Serv_itens = '" + Replace(codigoItemContrato, "'", "''") + "'")
            End If

            If InsPl <> "" Then
                strSQLbuilder.AppendLine("      AND ItensContSi.Ins_ItSi = '" + Replace(InsPl, "'", "''") + "'")
            End If

            If compPl <> "" Then
                strSQLbuilder.AppendLine("      AND ItensContSi.Serv_itSi = '" + Replace(compPl, "'", "''") + "'")
            End If

            If produtoPL <> 0 Then
                strSQLbuilder.AppendLine("      AND ItensContSi.Produto_itsi = " & produtoPL)
            End If

            If contratoPL <> 0 Then
                strSQLbuilder.AppendLine("      AND ItensContSi.ContratoPl_itsi = " & contratoPL)
            End If

            If itemPL <> "" Then
                strSQLbuilder.AppendLine("      AND ItensContSi.ItemPl_itsi =  '" + Replace(itemPL, "'", "''") + "'")
            End If

            If numItemCont <> 0 Then
                strSQLbuilder.AppendLine("      AND ItensContSi.Item_ItSi = " & numItemCont)
            End If

            rsRet.loadDefaultView(strSQLbuilder.ToString())
            ' An aggregate without GROUP BY returns one row even when nothing matches, so the Else
            ' branch is reached only when the recordset comes back empty.
            If rsRet.RowCount() <> 0 Then
                Return Dbl(rsRet.GetColumn("AdiantPago"))
            Else
                Return 0
            End If
        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Total paid for an item: RetornaValorPagoItemProcSi plus RetornaValorPagoAdContSi with
    ''' identical filters; medicao goes only to the first, and validarAdContSiMed only to the
    ''' second.
    ''' </summary>
    Public Function RetornaValorPagoTotalItemContrato(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal codigoItemContrato As String, Optional ByVal InsPl As String = "", Optional ByVal compPl As String = "", Optional ByVal produtoPL As Integer = 0, Optional ByVal contratoPL As Integer = 0, Optional ByVal itemPL As String = "", Optional ByVal medicao As Integer = 0, Optional ByVal validarAdContSiMed As Boolean = False, Optional ByVal numItemCont As Integer = 0) As Double

        Try
            ' Both parts are added as Decimal and converted back once, so the addition itself adds
            ' no binary floating-point rounding.
            Return Convert.ToDouble(Dec(RetornaValorPagoItemProcSi(empresa, obra, contrato, codigoItemContrato, InsPl, compPl, produtoPL, contratoPL, itemPL, medicao, numItemCont)) + Dec(RetornaValorPagoAdContSi(empresa, obra, contrato, codigoItemContrato, InsPl, compPl, produtoPL, contratoPL, itemPL, validarAdContSiMed, numItemCont)))
        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Balance = SUM(Porc_itsi * ValorVinc_ContPl) over the matching links minus the total paid,
    ''' cast to NUMERIC(18,2); for example links 0.5*2000 and 1*300 give 1300, and with 800 paid the
    ''' result is 500. The result is not clamped, so overpayment yields a negative balance.
    ''' </summary>
    Public Function RetornaSaldoSiOuItemContrato(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal codigoItemContrato As String, Optional ByVal InsPl As String = "", Optional ByVal compPl As String = "", Optional ByVal produtoPL As Integer = 0, Optional ByVal contratoPL As Integer = 0, Optional ByVal itemPL As String = "", Optional ByVal validarAdContSiMed As Boolean = False, Optional ByVal itensContSelecionados As String = "", Optional ByVal numItemCont As Integer = 0) As Double

        Dim strSQLbuilder As New System.Text.StringBuilder
        Dim rsRet As New ItensContSi()

        Try

            Dim valorTotalPagoAdContEPagamentos As Double
            ' With a list of selected items and no single item, the paid total is summed item by
            ' item; Distinct runs after normalization, so "'3', 3" counts item 3 once.
            If itensContSelecionados <> "" AndAlso numItemCont = 0 Then
                Dim somaPago As Decimal = 0
                For Each itemSel As String In MontarListaItensContrato(itensContSelecionados).Split(","c).Distinct()
                    ' When every list entry is blank, the normalized list is "" and Split yields
                    ' one empty entry, which is skipped here, leaving somaPago at 0.
                    If itemSel <> "" Then
                        ' CInt throws OverflowException for item numbers outside Integer range,
                        ' even though MontarListaItensContrato accepts Long values.
                        somaPago += Dec(RetornaValorPagoTotalItemContrato(empresa, obra, contrato, codigoItemContrato, InsPl, compPl, produtoPL, contratoPL, itemPL, 0, validarAdContSiMed, CInt(itemSel)))
                    End If
                Next
                valorTotalPagoAdContEPagamentos = Convert.ToDouble(somaPago)
            Else
                valorTotalPagoAdContEPagamentos = RetornaValorPagoTotalItemContrato(empresa, obra, contrato, codigoItemContrato, InsPl, compPl, produtoPL, contratoPL, itemPL, 0, validarAdContSiMed, numItemCont)
            End If

            ' Str always uses a period as decimal separator regardless of culture, so the paid
            ' total is a valid SQL literal; the parentheses around {0} keep a negative value such
            ' as -50 well-formed after the minus sign.
            strSQLbuilder.AppendLine(String.Format("SELECT SUM(SaldoSiNoContrato) AS SaldoSiNoContrato
                              FROM ( SELECT (CAST(SUM(COALESCE(Porc_itsi * ValorVinc_ContPl, 0)) - ({0}) As NUMERIC(18,2)) ) As SaldoSiNoContrato 
                                      From Contratos 
                                      INNER Join ItensContrato 
                                          On ItensContrato.Empresa_itens = Contratos.Empresa_cont 
                                          And ItensContrato.Contrato_itens = Contratos.Cod_cont 
                                      INNER JOIN ItensContSi 
                                          On ItensContSi.Empresa_itsi = ItensContrato.Empresa_itens 
                                          And ItensContSi.Contrato_itsi = ItensContrato.Contrato_itens 
                                          And ItensContSi.Item_itsi = ItensContrato.Item_itens 
                                          And ItensContSi.Obra_itsi = Contratos.Obra_cont 
                                      INNER Join ContratoPl 
                                          On Empresa_ContPl = ItensContrato.Empresa_itens 
                                          And Obra_ContPl = Contratos.Obra_Cont 
                                          And CodCont_ContPl = ItensContrato.Contrato_itens 
                                          And Ins_ContPl = ItensContSi.Ins_Itsi 
                                          And Serv_ContPl = ItensContSi.Serv_itsi 
                                          And Item_ContPl = ItensContSi.ItemPl_Itsi 
                                          And Produto_ContPl = ItensContSi.Produto_itsi 
                                          And Contrato_ContPl = ItensContSi.ContratoPl_itsi 
                                      WHERE ItensContrato.Empresa_itens = {1}
                                          And Contratos.Obra_Cont = '{2}'
                                          And ItensContrato.Contrato_itens = {3}", Str(valorTotalPagoAdContEPagamentos), empresa, Replace(obra, "'", "''"), contrato))

            ' These filters mirror those passed to RetornaValorPagoTotalItemContrato, so the
            ' linked value and the paid amount cover the same rows.
            If codigoItemContrato <> "" Then
                strSQLbuilder.AppendLine(" AND ItensContrato.Serv_itens = '" + Replace(codigoItemContrato, "'", "''") + "'")
            End If

            If InsPl <> "" Then
                strSQLbuilder.AppendLine("      AND ItensContSi.Ins_Itsi = '" + Replace(InsPl, "'", "''") + "'")
            End If

            If compPl <> "" Then
                strSQLbuilder.AppendLine("      AND ItensContSi.Serv_itsi = '" + Replace(compPl, "'", "''") + "'")
            End If

            If produtoPL <> 0 Then
                strSQLbuilder.AppendLine("      AND ItensContSi.Produto_itsi = " & produtoPL)
            End If

            If contratoPL <> 0 Then
                strSQLbuilder.AppendLine("      AND ItensContSi.ContratoPl_itsi = " & contratoPL)
            End If

            If itemPL <> "" Then
                strSQLbuilder.AppendLine("      AND ItensContSi.ItemPl_Itsi = '" + Replace(itemPL, "'", "''") + "'")
            End If

            ' The list and numItemCont filters can both apply; when both are given, the paid total
            ' above used only numItemCont.
            If itensContSelecionados <> "" Then
                strSQLbuilder.AppendLine("      AND Item_Itens IN (" + MontarListaItensContrato(itensContSelecionados) + ")")
            End If

            If numItemCont <> 0 Then
                strSQLbuilder.AppendLine("      AND Item_Itens = " & numItemCont)
            End If

            ' Closes the derived table; the outer SUM wraps the single aggregate row produced
            ' inside it.
            strSQLbuilder.AppendLine(" ) AS TAB ")

            rsRet.loadDefaultView(strSQLbuilder.ToString())
            If rsRet.RowCount() <> 0 Then
                Return Dbl(rsRet.GetColumn("SaldoSiNoContrato"))
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Normalizes a comma-separated item list: each part is trimmed of spaces and single quotes,
    ''' parsed as Long with invariant culture, and re-rendered, so "'12', 7 ,,'3'" becomes "12,7,3".
    ''' Blank parts are dropped, and any non-integer part throws FormatException, so only integer
    ''' literals reach the IN clause.
    ''' </summary>
    Private Function MontarListaItensContrato(ByVal itens As String) As String
        Dim numeros As New List(Of String)
        For Each parte As String In itens.Split(","c)
            Dim valor As String = parte.Trim().Trim("'"c).Trim()
            If valor <> "" Then
                numeros.Add(Long.Parse(valor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Sums Total_item of ItensMedicao rows whose Medicoes header has Status_med = 2, matching the
    ''' contract, work, Ins_item = codigoItemContrato and ItensCont_Item = numItemCont. Each item
    ''' total is cast to NUMERIC(18,2) before summing, and COALESCE returns 0 when nothing matches.
    ''' </summary>
    Public Function RetornaValorPagoMedicaoItem(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal codigoItemContrato As String, ByVal numItemCont As Integer) As Double

        Dim strSQLbuilder As New System.Text.StringBuilder
        Dim rsRet As New Medicoes()

        Try

            strSQLbuilder.AppendLine(String.Format("SELECT CAST(COALESCE(SUM(CAST(Total_item AS NUMERIC(18,2))), 0) AS NUMERIC(18,2)) AS Total 
                 FROM Medicoes 
                 INNER JOIN Contratos 
                    ON Medicoes.Empresa_med = Contratos.Empresa_cont 
                    AND Medicoes.Contrato_med = Contratos.Cod_cont 
                 INNER JOIN ItensMedicao     
                    ON Medicoes.Empresa_med = ItensMedicao.Empresa_Item 
                    AND Medicoes.Contrato_med = ItensMedicao.Contrato_Item     
                    AND Medicoes.Cod_med = ItensMedicao.CodMed_Item 
                 WHERE  Medicoes.Empresa_med  = {0}
                    AND Medicoes.Contrato_med = {1}
                    AND Ins_item = '{2}'
                    AND ItensCont_Item = {3}
                    AND Medicoes.Status_med = 2 
                    AND Obra_cont = '{4}'", empresa, contrato, Replace(codigoItemContrato, "'", "''"), numItemCont, Replace(obra, "'", "''")))

            rsRet.loadDefaultView(strSQLbuilder.ToString())
            If rsRet.RowCount() <> 0 Then
                Return Dbl(rsRet.GetColumn("Total"))
            Else
                Return 0

            End If
        Catch ex As Exception

            Throw
        End Try

    End Function

#End Region

#Region "Tela FAB006"

    ''' <summary>
    ''' Builds one ItensContratoDetail per row from DadosItensAprovadosPagos, adding the contract's
    ''' readjustment increase to each item's balance. Returns a dictionary whose single entry
    ''' "ItensContrato" holds the list.
    ''' </summary>
    Public Function GerarDadosItensAprovadosPagosSaldoReajustado _
        (ByVal empresa As Short, ByVal contrato As Integer) As Dictionary(Of String, Object)

        Dim rs As UAUADODB.Recordset
        Dim item As MedicaoContrato.ItemContrato
        Dim itensContratoReport As ItensContratoDetail
        Dim itensCont As New List(Of GerContratosCOM.ItensContratoDetail)
        Dim dic As New Dictionary(Of String, Object)

        Dim gerenciadorContratos As New GerContratos()
        Dim valorAcrescimo As Double
        Dim formatarUtil As New FormatarUtil()

        Try
            Dim casasDecFormatoQtde As String
            ' The contract's configured price decimals feed only the MedicaoContrato instance used
            ' to compute increases.
            Dim qtdeCasasDecimais As CasaDecimal = gerenciadorContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Preco, empresa, contrato)

            casasDecFormatoQtde = formatarUtil.FormatarCasasDecQuantidade(qtdeCasasDecimais.Preco)
            Dim mc As New MedicaoContrato(False, casasDecFormatoQtde)

            rs = DadosItensAprovadosPagos(empresa, contrato)

            ' The format string is then replaced with a 2-decimal one, so every formatted report
            ' column, quantity included, uses two decimal places.
            casasDecFormatoQtde = formatarUtil.FormatarCasasDecQuantidade(2)

            Do While Not rs.EOF
                item = New MedicaoContrato.ItemContrato()
                ' Appending "" turns DBNull into an empty string before conversion or assignment.
                item.item = rs.Fields("Item_itens").Value & ""
                item.subTotal = Dbl(rs.Fields("saldoItem").Value & "")
                item.reajuste = Dbl(rs.Fields("Reaj_itens").Value & "")

                ' The increase is computed for the item's balance and readjustment index as of the
                ' current time.
                valorAcrescimo = mc.RetornarValorAcrescimoContrato(item, empresa, contrato, "", Now, True)

                itensContratoReport = New GerContratosCOM.ItensContratoDetail()

                itensContratoReport.Empresa = empresa
                itensContratoReport.Contrato = contrato

                itensContratoReport.Item = Dbl(rs.Fields("Item_itens").Value & "")
                itensContratoReport.Codigo = rs.Fields("Serv_itens").Value & ""
                itensContratoReport.Descricao = rs.Fields("Descr_itens").Value & ""
                itensContratoReport.Unid = rs.Fields("Unid_itens").Value & ""
                ' Plano receives the same Reaj_itens value that was set on item.reajuste.
                itensContratoReport.Plano = Dbl(rs.Fields("Reaj_itens").Value & "")
                itensContratoReport.Qtde = Format(Dbl(rs.Fields("Qtde_itens").Value & ""), casasDecFormatoQtde)
                itensContratoReport.Preco_Unit = Format(Dbl(rs.Fields("Preco_itens").Value & ""), casasDecFormatoQtde)
                itensContratoReport.SubTotal = Format(Dbl(rs.Fields("subTotal").Value & ""), casasDecFormatoQtde)
                itensContratoReport.Aprovadas = Format(Dbl(rs.Fields("valorAprovadoItem").Value & ""), casasDecFormatoQtde)
                itensContratoReport.Pagas = Format(Dbl(rs.Fields("valorPagoItem").Value & ""), casasDecFormatoQtde)

                itensContratoReport.DescricaoEmpresa = rs.Fields("empresaDesc").Value & ""
                itensContratoReport.DescricaoObra = rs.Fields("obraDesc").Value & ""

                ' The balance plus the increase is rounded to two places away from zero and then
                ' floored at 0; for example a balance of 200 with an increase of -250 gives -50,
                ' which is shown as 0.
                Dim saldoReajustado As Double = Round(Dbl(rs.Fields("saldoItem").Value & "") + valorAcrescimo, 2, MidpointRounding.AwayFromZero)
                itensContratoReport.Saldo_reajustado = Format(If(saldoReajustado < 0, 0, saldoReajustado), casasDecFormatoQtde)

                itensCont.Add(itensContratoReport)
                rs.MoveNext()
            Loop

            ' When there are no items, a placeholder detail carrying only Empresa is added, so the
            ' report always receives at least one row.
            If itensCont.Count = 0 Then
                itensContratoReport = New GerContratosCOM.ItensContratoDetail()
                itensContratoReport.Empresa = empresa
                itensCont.Add(itensContratoReport)
            End If

            dic.Add("ItensContrato", itensCont)
            Return dic
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "SI a gerar"
    ''' <summary>
    ''' Regenerates SI entries for each PL link of the contract, stopping at the first failed
    ''' SIPendGerarSI call.
    ''' </summary>
    Public Function GerarSiContrato(ByVal empresa As Short, ByVal contrato As Integer, ByVal usuario As String, Optional ByVal rsContPL As UAUADODB.Recordset = Nothing, Optional origemContrato As Boolean = False) As ResultadoExecucao
        Dim cTemp As New GerContratos()
        Dim gp As New GerProjecao
        Dim rsContratoPLAssociadoSI As UAUADODB.Recordset
        Dim resultado As New ResultadoExecucao()
        Try

            ' Without a supplied recordset, the links are loaded from
            ' ConsultarVinculosContratoComPL; a supplied recordset is read to EOF, so the caller's
            ' cursor is consumed.
            If rsContPL Is Nothing Then
                rsContratoPLAssociadoSI = cTemp.ConsultarVinculosContratoComPL(empresa, contrato).UAURecordset
            Else
                rsContratoPLAssociadoSI = rsContPL
            End If

            ' When the call does not already come from the contract flow, existing PL measurements
            ' and SI payments are deleted and the measurement cost projection is recorded before
            ' any SI is generated. The flag is then set to True, so every SIPendGerarSI call below
            ' receives True.
            If Not origemContrato Then
                gp.ExcluirMedicaoPLPorContrato(empresa, contrato)
                gp.ExcluirPagamentosSI(empresa, contrato)
                gp.GravarCustoProjecaoMedicao(empresa, contrato)
                origemContrato = True
            End If

            Do While Not rsContratoPLAssociadoSI.EOF

                ' Each link row supplies the work, input, service, item, PL contract and product
                ' keys.
                resultado = UAUObras.SIPendGerarSI(empresa, rsContratoPLAssociadoSI.Fields("Obra_contpl").Value, rsContratoPLAssociadoSI.Fields("Ins_contpl").Value, rsContratoPLAssociadoSI.Fields("Serv_contpl").Value, rsContratoPLAssociadoSI.Fields("Item_contpl").Value, "", rsContratoPLAssociadoSI.Fields("Contrato_contpl").Value, rsContratoPLAssociadoSI.Fields("Produto_contpl").Value, usuario, origemContrato)

                ' The failing result is returned immediately; links processed before it are not
                ' rolled back here.
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                rsContratoPLAssociadoSI.MoveNext()
            Loop
            ' Also reached when there are no links, in which case the fresh ResultadoExecucao is
            ' marked successful.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "VISUALIZAR RELATÓRIO"

    ''' <summary>
    ''' Builds the report data and shows it as "ItensContratoReport" through the desktop report
    ''' service obtained from FabricaServicos.
    ''' </summary>
    Public Function VisualizarRelatorioItensContratoDesktop(ByVal empresa As Short, ByVal contrato As Integer) As Boolean
        Dim relatorioSrv As IServiceReportsDesktop = FabricaServicos.CriarInstanciaObjeto(Of IServiceReportsDesktop)()

        Try
            Dim dic As Dictionary(Of String, Object) = GerarDadosItensAprovadosPagosSaldoReajustado(empresa, contrato)
            If dic.Count = 0 Then Return False
            relatorioSrv.VisualizarRelatorio("ItensContratoReport", dic)
            Return True
        Catch ex As Exception
            Throw
        Finally
            ' The service is disposed in Finally, so it is released whether the report opens or an
            ' exception is rethrown.
            relatorioSrv.Dispose()
        End Try

    End Function

#End Region

End Class
