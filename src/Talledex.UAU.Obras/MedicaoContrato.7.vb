' Checks whether a contract's remaining balance can absorb its advances ("faturamento direto") and
' computes per-item contract balances. TestaAdiantamento builds one SQL query that totals
' advances, either per contract item through AdContSi or for the whole contract through
' installments and paid accounts. For each total it works out the part not yet linked to
' measurements and compares it with a balance from VerificaSaldoContrato. VerificaSaldoContrato
' runs the item query text from RetornarConsultaItensContratoParaValidacaoSaldo and adds
' BuscarSaldoAdContrato for each item; CalculaSaldoReajustado sums items the same way, from
' ItensContrato or from a maintenance temp table. The methods share no state beyond their
' arguments and the repository objects each one creates.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Variaveis
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL   'para usar a classe Excecoes
Imports UAUADODB
Imports StandardFunctions
Imports System.Transactions
Imports System.Text.RegularExpressions

Partial Class MedicaoContrato


#Region "Verificações"

#Region "Adiantamento"
    ''' <summary>
    ''' Returns True when the advances fit in the balance, and also when the advance query returns
    ''' no row. strMensagem is ByRef and is appended to, never cleared. Inside the loop blnRet is
    ''' overwritten on each row, so the last row decides. After the loop, any non-empty strMensagem
    ''' forces False, including text the caller passed in. strFormatarSaldo rounds every value to
    ''' the mask's decimals before it is compared.
    ''' </summary>
    Public Function TestaAdiantamento(ByVal empresa As Short, ByVal contrato As Integer, ByVal valorTotal As Double, ByVal seMedicao As Boolean, ByVal obra As String, Optional ByVal dblReduzirSaldoContrato As Double = 0, Optional ByVal blnVerificarMedidos As Boolean = False, Optional ByVal dblValAdiantAntigo As Double = 0, Optional ByRef strMensagem As String = "", Optional ByVal blnTestaItem As Boolean = False, Optional ByVal lngNumMed As Integer = 0, Optional ByVal blnAditivo As Boolean = False, Optional ByVal strFormatarSaldo As String = "###,###,###,###,##0.000000") As Boolean
        Dim vsSql As String
        Dim rs As Recordset, rsTemp As Recordset
        Dim valorTotalAdiantamento As Double, valorTotalMedido As Double, saldoRestante As Double
        Dim blnRet As Boolean
        Dim mdcnt As New Repositorio.Medicoes
        Dim saldoContrato As Double
        Dim blnExisteItensOuTarefa As Boolean
        Dim strWhereIntervaloMedicao As String = ""

        ' Format returns a string that is converted back into the Double, so the balance is
        ' rounded to the mask's decimal places (six with the default mask) before any arithmetic.
        saldoContrato = Format(VerificaSaldoContrato(empresa, contrato, obra), strFormatarSaldo)
        dblReduzirSaldoContrato = Format(dblReduzirSaldoContrato, strFormatarSaldo)


        ' Measurements with Status_Med below 2 are added back to the balance: their measured
        ' value, minus the advances linked to them. Example: balance 1000, measured 300, linked 50
        ' gives 1250.
        If blnVerificarMedidos = True Then
            vsSql = "SELECT SUM(Valor_Med) as Medido, SUM(vam.Valor_AdMed) as Valor " & _
                         "FROM Medicoes OUTER APPLY (SELECT SUM(Valor_AdMed) Valor_AdMed FROM VincAdiantMedicao WHERE Empresa_AdMed = Empresa_Med AND Contrato_AdMed = Contrato_Med AND CodMed_AdMed = Cod_Med) vam " & _
                         "WHERE Empresa_Med = " & empresa & " AND Contrato_Med = " & contrato & " AND Status_Med < 2"
            rs = mdcnt.LoadSqlRecordset(vsSql)
            If rs.EOF = False Then
                saldoContrato += Dbl(rs.Fields("Medido").Value) - Dbl(rs.Fields("Valor").Value)
            End If
        End If

        ' The caller's reduction is applied after the optional add-back, so both adjustments
        ' affect the contract-level comparison.
        saldoContrato -= dblReduzirSaldoContrato
        'Busca se existe itemcont_adsi (no caso de adiantamento- faturamento direto - com itens do contrato)
        'se existir este campo ItemCont_AdSi estará preenchido
        blnExisteItensOuTarefa = False

        'Se for tarefa, então não exibirá a mensagem
        If blnTestaItem Then

            ' Any AdSi item row for the contract switches the rest of the method to per-item mode.
            ' Without blnTestaItem the contract-wide mode is always used.
            vsSql = "select * from itenscontsi where empresa_itsi = " & empresa & " and contrato_itsi = " & contrato
            rs = mdcnt.LoadSqlRecordset(vsSql)
            If Not rs.EOF Then
                blnExisteItensOuTarefa = True
            End If

        End If

        ' The outer query sums the inner rows in Tab, rounds to two decimals and returns 0 for
        ' NULL. In per-item mode it also returns the item code, with 0 for NULL.
        vsSql = "SELECT ISNULL(CAST(SUM(Tab.Valor) AS NUMERIC(18,2)), 0) AS Valor"

        If blnExisteItensOuTarefa Then
            vsSql += " , ISNULL(ItemCont_AdSi, 0) ItemCont_AdSi"
            ' With a measurement number, per-item totals are limited to items that appear in that
            ' measurement. Measurement lines are matched to contract items by Ins_Item =
            ' Serv_itens, within the same company and contract.
            If lngNumMed > 0 Then
                strWhereIntervaloMedicao += " AND ItemCont_AdSi IN (SELECT ic.Item_Itens FROM ItensMedicao "
                strWhereIntervaloMedicao += " INNER JOIN ItensContrato ic"
                strWhereIntervaloMedicao += " ON ItensMedicao.Empresa_Item = ic.Empresa_itens"
                strWhereIntervaloMedicao += " AND ItensMedicao.Contrato_Item = ic.Contrato_itens"
                strWhereIntervaloMedicao += " AND ItensMedicao.Ins_Item = ic.Serv_itens"
                strWhereIntervaloMedicao += " AND ItensMedicao.CodMed_Item = " & lngNumMed
                strWhereIntervaloMedicao += " AND ic.Empresa_itens = " & empresa
                strWhereIntervaloMedicao += " AND ic.Contrato_itens = " & contrato & ")"
            End If
        End If


        vsSql += " FROM ("

        ' Só a consulta da condição do adsi
        If blnExisteItensOuTarefa Then
            ' Per-item mode sums the item prices recorded on each advance (Preco_Adsi).
            vsSql += " SELECT Num_AdCont, CAST(SUM(Preco_Adsi) AS NUMERIC(36,18)) as Valor"
        Else
            ' Contract mode takes Valor_AdCont as a percentage of each installment's net value.
            ' Example: 10% of (1000 + 50 surcharge − 20 discount) = 103.
            vsSql += " SELECT Num_AdCont, CAST(SUM((Valor_AdCont/100) * ((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc)) AS NUMERIC(36,18)) as Valor"
        End If

        If blnExisteItensOuTarefa Then
            vsSql += " , ItemCont_AdSi"
        End If

        vsSql += " FROM AdiantamentoContrato "

        ' Só adicionei inner join adcontsi quando existir registro para evitar valor negativo.
        If blnExisteItensOuTarefa Then
            vsSql += " INNER JOIN AdContSi ON Empresa_AdSi = Empresa_AdCont  AND NumContrato_AdSi = Contrato_AdCont  AND NumAd_AdSi = Num_AdCont"
        Else
            ' Installments are reached through the advance's company, construction site and
            ' process number.
            vsSql += " INNER JOIN Parc_Proc ON Empresa_AdCont = Empresa_proc AND Obra_AdCont = Obra_Proc AND NumProc_AdCont = Num_Proc"
        End If
        vsSql += " WHERE Empresa_AdCont = " & empresa & " AND Contrato_AdCont = " & contrato

        If Not blnExisteItensOuTarefa Then
            ' Installments with status 2 are left out of the contract-mode total.
            vsSql += " AND StatusParc_proc <> 2 "
        End If

        ' Pode existir mais de uma medição para este mesmo item/contrato
        ' A solução para evitar que se sobreponham é a de verificar o autonumérico obtido no momento de interface
        ' inseri-lo na condição do select

        If blnExisteItensOuTarefa Then
            If lngNumMed > 0 Then
                vsSql += strWhereIntervaloMedicao
            End If
        End If

        ' Inner rows are grouped by advance, and in per-item mode also by item, before the outer
        ' sum.
        vsSql += " GROUP BY Num_AdCont"

        If blnExisteItensOuTarefa Then
            vsSql += " , ItemCont_AdSi"
        Else

            ' UNION ALL appends the same percentage applied to paid amounts in ContasPagas. With
            ' no outer GROUP BY, the outer SUM merges open installments and payments into a single
            ' contract-wide row.
            vsSql += " UNION all "
            ' Agora executa o Select na tabela Contaspagas.
            vsSql += " SELECT Num_AdCont, CAST(SUM((Valor_AdCont/100) * ValorProc_Pag) AS NUMERIC(36,18)) as Valor"
            vsSql += " FROM AdiantamentoContrato "

            vsSql += " INNER JOIN ContasPagas ON Empresa_AdCont = Empresa_pag AND Obra_AdCont = ObraProc_Pag AND NumProc_AdCont = NumProc_Pag"
            vsSql += " WHERE Empresa_AdCont = " & empresa & " AND Contrato_AdCont = " & contrato
            vsSql += "  GROUP BY Num_AdCont "
        End If

        vsSql += ") AS Tab "

        If blnExisteItensOuTarefa Then
            vsSql += " group by ItemCont_AdSi"
        End If

        ' HAVING drops zero totals. In contract mode this means at most one row comes back; in
        ' per-item mode, one row per item with a non-zero total.
        vsSql += " HAVING ISNULL(SUM(Tab.Valor), 0) <> 0"

        rs = mdcnt.LoadSqlRecordset(vsSql)
        ' An empty result means there is nothing to check, so the default answer is True.
        blnRet = rs.EOF

        If rs.EOF Then
            blnExisteItensOuTarefa = False
        End If


        If rs.EOF = False Then
            Do While rs.EOF = False
                ' The advance total for the current row: the whole contract, or a single item in
                ' per-item mode.
                valorTotalAdiantamento = Dbl(rs.Fields("Valor").Value)

                vsSql = "SELECT SUM(Valor_AdMed - ISNULL(acsm.ValorExcedente_AdSiMed, 0)) as Valor" & _
                        If(blnExisteItensOuTarefa, ", SUM(AdContSiMed.Valor_AdSiMed - ISNULL(AdContSiMed.ValorExcedente_AdSiMed, 0)) as Preco_AdSi", "") & _
                                " FROM  VincAdiantMedicao  " & _
                                If(blnExisteItensOuTarefa, "LEFT JOIN AdContSiMed  " & vbCrLf & _
                                                           "ON empresa_admed = Empresa_adsimed" & vbCrLf & _
                                                           "ANd Contrato_admed = Contrato_adsimed" & vbCrLf & _
                                                           "AND NumAdiant_admed = NumAdiantVinc_adsimed" & vbCrLf & _
                                                           "AND codmed_admed = CodMed_adsimed", "") & _
                                " INNER JOIN AdiantamentoContrato ON Empresa_AdMed = Empresa_AdCont AND Contrato_AdMed = Contrato_AdCont AND NumAdiant_AdMed = Num_AdCont " & _
                                "OUTER APPLY (SELECT SUM(acsm.ValorExcedente_AdSiMed) ValorExcedente_AdSiMed  " & vbCrLf & _
                "               FROM AdContSiMed AS acsm  " & vbCrLf & _
                "               WHERE acsm.Empresa_AdSiMed = VincAdiantMedicao.Empresa_AdMed " & vbCrLf & _
                "               AND acsm.Contrato_AdSiMed = VincAdiantMedicao.Contrato_AdMed " & vbCrLf & _
                "               AND acsm.CodMed_AdSiMed = VincAdiantMedicao.CodMed_AdMed " & vbCrLf & _
                "               AND acsm.NumAdiantVinc_AdSiMed = VincAdiantMedicao.NumAdiant_AdMed) acsm " & _
                                " WHERE Empresa_AdCont = " & empresa & " AND Contrato_AdCont = " & contrato

                If blnExisteItensOuTarefa Then
                    vsSql += " AND ItemContrato_AdSiMed = " & rs.Fields("ItemCont_AdSi").Value
                End If

                ' An aggregate without GROUP BY returns one row even when nothing matches, so the
                ' EOF check normally passes.
                rsTemp = mdcnt.LoadSqlRecordset(vsSql)
                If Not rsTemp.EOF Then

                    If blnExisteItensOuTarefa = False Then
                        valorTotalMedido = Dbl(rsTemp.Fields("Valor").Value)
                    Else
                        'passa número do item quando é contrato em foto para formatar corretamente o preço do item
                        saldoContrato = Format(VerificaSaldoContrato(empresa, contrato, obra, rs.Fields("ItemCont_AdSi").Value), strFormatarSaldo)

                        ' Estava subtraindo o valor excedente novamente desnecessariamente
                        valorTotalMedido = Dbl(rsTemp.Fields("Preco_AdSi").Value)
                    End If
                End If
                ' The part of the advance not yet linked to any measurement.
                saldoRestante = valorTotalAdiantamento - valorTotalMedido

                ' Measurement mode fails when the balance is smaller than the unlinked advance.
                ' Per-item mode also appends a detail block to strMensagem. Example: unlinked 500
                ' and item balance 300 report an excess of 200.
                If seMedicao Then
                    If Dbl(Format(saldoContrato, strFormatarSaldo)) < Dbl(Format(saldoRestante, strFormatarSaldo)) Then
                        If blnExisteItensOuTarefa Then
                            strMensagem = strMensagem & vbCrLf & "Código do item: " & rs.Fields("ItemCont_AdSi").Value
                            strMensagem += vbCrLf & "Total de fat. direto do item no contrato: " & Format(valorTotalAdiantamento, strFormatarSaldo)
                            strMensagem += vbCrLf & "Valor de fat. direto já vinculado em medições: " & Format(valorTotalMedido, strFormatarSaldo)
                            strMensagem += vbCrLf & "Saldo de fat. direto a vincular (a): " & Format(saldoRestante, strFormatarSaldo)
                            strMensagem += vbCrLf & "Saldo do item na medição (b): " & Format(saldoContrato, strFormatarSaldo)
                            strMensagem += vbCrLf & "Gerando o valor excedente de faturamento direto (a - b): " & Format(saldoRestante - saldoContrato, strFormatarSaldo) & vbCrLf
                        End If
                        blnRet = False
                    Else
                        blnRet = True
                    End If
                Else
                    ' Outside measurement mode, a fully linked advance only requires the balance
                    ' to cover valorTotal.
                    If saldoRestante = 0 Then
                        blnRet = saldoContrato >= valorTotal
                    Else
                        ' Otherwise the unlinked advance is taken from the balance and the
                        ' previous advance value is given back before comparing with valorTotal.
                        ' Example: 1000 − 400 + 100 = 700 < 800, so the check fails.
                        If Dbl(Format(saldoContrato - Format(saldoRestante, strFormatarSaldo) + dblValAdiantAntigo, strFormatarSaldo)) < Dbl(Format(valorTotal, strFormatarSaldo)) Then
                            If blnExisteItensOuTarefa Then
                                ' Failing item codes are collected as a comma-separated list. The
                                ' non-empty message then forces False after the loop.
                                strMensagem = strMensagem & If(Not strMensagem = "", ", ", "") & rs.Fields("ItemCont_AdSi").Value
                            End If

                            blnRet = False
                        Else
                            blnRet = True
                        End If
                    End If
                End If
                rs.MoveNext()
            Loop

            ' A message left by any row, or passed in by the caller, overrides a True left by the
            ' last row.
            If Not strMensagem = "" Then
                blnRet = False
            End If
        End If

        TestaAdiantamento = blnRet
    End Function

    'Função semelhante a toda, sem incluir x.numadiant=adcontsimed.numadiant
    Private Function VerificaSaldoContrato(ByVal empresa As Integer, ByVal contrato As Integer, ByVal obra As String, Optional ByVal intItemCont As Integer = Nothing) As Double

        Dim cn As New Repositorio.ItensContrato

        Try
            ' The query text comes from RetornarConsultaItensContratoParaValidacaoSaldo and is
            ' loaded into the repository's default view. GetColumn reads the current row of that
            ' view.
            cn.loadDefaultView(RetornarConsultaItensContratoParaValidacaoSaldo(empresa, contrato, intItemCont))
            Dim subTotal As Double = 0
            While Not cn.DefaultView.EOF
                Dim item As ItemContrato
                item.item = cn.GetColumn("item_itens")
                item.reajuste = cn.GetColumn("ReajItens")
                item.subTotal = cn.GetColumn("Total")

                'Este select já retorna o saldo disponível subtraindo o "saldomedicao_itens"
                'e considerando que o faturamento direto não pode ser refeito no mesmo item, considera zero

                subTotal += BuscarSaldoAdContrato(item, empresa, contrato, obra, Now)
                ' The view must be advanced on every pass, or the loop never ends.
                cn.DefaultView.MoveNext()
            End While
            VerificaSaldoContrato = subTotal
        Catch ex As Exception
            ' Throw with no argument rethrows with the original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the item-balance query. The contract's decimal settings decide how quantities
    ''' ({0},{1},{3},{4}) and prices ({2},{5}) are cast. rsCasaDec is declared as Object, so Qtde
    ''' and Preco are read late-bound.
    ''' </summary>
    Public Function RetornarConsultaItensContratoParaValidacaoSaldo(ByVal empresa As Integer, ByVal contrato As Integer, intItemCont As Integer) As String

        Dim xfunc As New Comp.GerContratos
        Dim rsCasaDec As Object

        rsCasaDec = xfunc.ObterCasasDecimaisDoContrato(Comp.GerContratos.TipoConfigCasasDecimais.intConfigCasasDecimaisDoContrato, empresa, contrato)

        ' Holds SQL text. It stays empty unless a positive item number is passed.
        Dim intFilterItemCont = ""
        Try

            If intItemCont > 0 Then
                intFilterItemCont = " And ItensContrato.Item_Itens = " & intItemCont
            End If

            ' The remaining quantity is the item quantity minus executed quantity with status 2,
            ' taken as an absolute value. It is multiplied by price, SaldoMedicao_itens is added,
            ' and the result is multiplied by 1 − (sum of discount rates)/100. The outer select
            ' then subtracts the fixed discount only when Total is at least that discount.
            ' Example: (10 − 4) × 50 × 0.9 = 270, and a fixed discount of 20 gives 250.
            ' TOTAL_BRUTO is the same value without either discount.
            Return String.Format("SELECT Item_itens, ReajItens, CAST(CASE WHEN Total >= Valor_DescI THEN Total - Valor_DescI ELSE Total END AS NUMERIC(18 ,2)) Total, TOTAL_BRUTO 
                      FROM ( 
                             SELECT ItensContrato.Item_itens, ISNULL(Reaj_itens,0) AS ReajItens, 
                                    CAST(((ABS(CAST(Qtde_itens AS NUMERIC(18, {0} )) - ISNULL(Sum(CASE WHEN AcompExecContrato.Status_aec = 2 THEN CAST(Qtde_aec AS NUMERIC(18, {1})) ELSE 0 END),0)) * 
                                    CAST(Preco_itens As NUMERIC(18, {2})) + SaldoMedicao_itens 
                                           ) * Case When Taxa_descI Is Not NULL Then Taxa_descI Else 1 END) As NUMERIC(18 ,2)) As TOTAL, ISNULL(Valor_DescI, 0) Valor_DescI, 
                                    CAST(((ABS(CAST(Qtde_itens As NUMERIC(18, {3})) - ISNULL(Sum(Case When AcompExecContrato.Status_aec = 2 Then CAST(Qtde_aec As NUMERIC(18, {4})) Else 0 End),0)) * 
                                    CAST(Preco_itens As NUMERIC(18, {5})) + SaldoMedicao_itens )) As NUMERIC(18 ,2)) As TOTAL_BRUTO 
                               FROM AcompExecContrato RIGHT Join ItensContrato
                                 ON (AcompExecContrato.Item_aec = ItensContrato.Item_itens) 
                                AND (AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens) 
                                AND (AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens) 
                               LEFT JOIN (SELECT 1 - (SUM(DescItensContrato.Taxa_descI) / 100) Taxa_descI, SUM(DescItensContrato.Valor_DescI) Valor_DescI, DescItensContrato.Item_descI 
                                            FROM DescItensContrato
                                           WHERE DescItensContrato.Empresa_descI = {6}
                                             AND DescItensContrato.Contrato_descI = {7}
                                           GROUP BY DescItensContrato.Item_descI) DescItensContrato 
                                  ON DescItensContrato.Item_descI = ItensContrato.Item_itens
                               WHERE ItensContrato.Empresa_itens = {8}
                                 AND ItensContrato.Contrato_itens = {9}
                                 {10}
                     GROUP BY ItensContrato.Item_itens, ItensContrato.Reaj_itens, ItensContrato.Qtde_itens, ItensContrato.Preco_itens, ItensContrato.SaldoMedicao_Itens, Taxa_descI, Valor_DescI) ItensContrato",
                             rsCasaDec.Qtde,
                             rsCasaDec.Qtde,
                             rsCasaDec.Preco,
                             rsCasaDec.Qtde,
                             rsCasaDec.Qtde,
                             rsCasaDec.Preco,
                             empresa,
                             contrato,
                             empresa,
                             contrato,
                             intFilterItemCont)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums item balances for one contract. strEmpresa is converted implicitly to the company
    ''' number. With blnReajuste False the query totals are simply added up. Otherwise each item
    ''' goes through BuscarSaldoAdContrato using strCodObr and the current date.
    ''' </summary>
    Public Function CalculaSaldoReajustado(ByVal lngContrato As Integer, Optional ByVal strCodObr As String = "", Optional ByVal blnReajuste As Boolean = True, Optional ByVal blnMntContrato As Boolean = False, Optional ByVal strItensContMntTemp As String = "#itenscontmnt", Optional ByVal strEmpresa As String = "", Optional ByVal blnVincItenCont As Boolean = False, Optional ByVal lngNumItemServ As Integer = 0) As Double
        Dim cn As New Repositorio.ItensContrato
        Dim rsLocal As Recordset, item As MedicaoContrato.ItemContrato, vsSql As String, lngIdEmpresa As Integer, dblSaldoReajustado As Double

        Try
            lngIdEmpresa = strEmpresa
            dblSaldoReajustado = 0

            Dim xfunc As New Comp.GerContratos
            ' Quantity and price decimal places come from the contract's settings, as in the
            ' validation query.
            Dim rsCasaDec As Comp.CasaDecimal = xfunc.ObterCasasDecimaisDoContrato(Comp.GerContratos.TipoConfigCasasDecimais.intConfigCasasDecimaisDoContrato, lngIdEmpresa, lngContrato)

            ' Maintenance mode reads items from the temp table named by strItensContMntTemp and
            ' keeps only rows with origem_tmp = 'I'. ReajItens is forced to 0, and
            ' saldomedicao_tmp is added only when the computed total is not zero.
            If blnMntContrato = True Then
                vsSql = "SELECT Item_Itens, ReajItens, " &
                        "       CAST(Total + CASE WHEN Total = 0 THEN 0 ELSE saldomedicao_tmp END As NUMERIC(18,2)) As Total FROM ( " &
                        "       Select item_tmp As Item_Itens, 0 As ReajItens, " &
                        "          ABS(CAST(qtde_tmp As NUMERIC(18," & rsCasaDec.Qtde & ")) - ISNULL(Sum(Case When AcompExecContrato.Status_aec = 2 Then CAST(Qtde_aec As NUMERIC(18," & rsCasaDec.Qtde & ")) Else 0 End),0)) * CAST(preco_tmp As NUMERIC(18," & rsCasaDec.Preco & ")) As TOTAL, saldomedicao_tmp " &
                        "       FROM AcompExecContrato RIGHT JOIN " & strItensContMntTemp & " " &
                        "          On (AcompExecContrato.Item_aec = item_tmp) " &
                        "          And AcompExecContrato.Empresa_aec= " & lngIdEmpresa & " " &
                        "          And AcompExecContrato.Contrato_aec = " & lngContrato & " " &
                        "       WHERE origem_tmp = 'I'"

                ' A positive lngNumItemServ, together with blnVincItenCont, limits the result to
                ' that item. In temp mode the grouping then also includes serv_aec, which can
                ' split the item into one row per service.
                If blnVincItenCont = True AndAlso lngNumItemServ > 0 Then
                    vsSql += " AND item_tmp = " & lngNumItemServ &
                             "        GROUP BY item_tmp, serv_aec, qtde_tmp, preco_tmp, saldomedicao_tmp"
                Else
                    vsSql += " GROUP BY item_tmp, qtde_tmp, preco_tmp, saldomedicao_tmp"
                End If
                vsSql += " ) AS Resultado"

            Else
                ' Standard mode uses ItensContrato: remaining quantity times price plus
                ' SaldoMedicao_itens, rounded to two decimals. Discounts are not applied here,
                ' unlike the validation query.
                vsSql = "SELECT ItensContrato.Item_Itens, ISNULL(Reaj_itens,0) AS ReajItens, " &
                "CAST(ABS(CAST(Qtde_itens AS NUMERIC(18," & rsCasaDec.Qtde & ")) - ISNULL(Sum(CASE WHEN AcompExecContrato.Status_aec = 2 THEN CAST(Qtde_aec AS NUMERIC(18," & rsCasaDec.Qtde & ")) ELSE 0 END),0)) * CAST(Preco_itens AS NUMERIC(18," & rsCasaDec.Preco & ")) + SaldoMedicao_itens AS NUMERIC(18,2)) AS TOTAL " &
                "FROM AcompExecContrato RIGHT JOIN" & _
                        " ItensContrato ON (AcompExecContrato.Item_aec = ItensContrato.Item_Itens) " &
                            "AND (AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens) " &
                            "AND (AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens) WHERE ((ItensContrato.Empresa_itens) = " & lngIdEmpresa & ") " &
                                "And ((ItensContrato.Contrato_itens) = " & lngContrato & ")"

                If blnVincItenCont = True AndAlso lngNumItemServ > 0 Then
                    vsSql += " AND Item_Itens =  " & lngNumItemServ
                End If

                vsSql += " GROUP BY ItensContrato.Item_Itens, ItensContrato.Reaj_itens, ItensContrato.Qtde_itens, ItensContrato.Preco_itens, ItensContrato.SaldoMedicao_itens "
            End If

            rsLocal = cn.LoadSqlRecordset(vsSql)
            ' Without readjustment the summed TOTAL column is returned at once and
            ' BuscarSaldoAdContrato is never called.
            If blnReajuste = False Then
                Do While rsLocal.EOF = False
                    dblSaldoReajustado = dblSaldoReajustado + Dbl(rsLocal.Fields("TOTAL").Value)
                    rsLocal.MoveNext()
                Loop
                CalculaSaldoReajustado = dblSaldoReajustado
                Exit Function
            End If

            Do While rsLocal.EOF = False
                ' Fills the item record with the number, readjustment and total from the current
                ' row before asking BuscarSaldoAdContrato for its balance.
                item.item = rsLocal.Fields("item_itens").Value
                item.reajuste = rsLocal.Fields("ReajItens").Value
                item.subTotal = rsLocal.Fields("Total").Value

                'Este select já retorna o saldo disponível subtraindo o "saldomedicao_itens"
                'e considerando que o faturamento direto não pode ser refeito no mesmo item, considera zero

                dblSaldoReajustado += BuscarSaldoAdContrato(item, lngIdEmpresa, lngContrato, strCodObr, Now)
                rsLocal.MoveNext()
            Loop
            CalculaSaldoReajustado = dblSaldoReajustado
        Catch ex As Exception
            ' Any error from the query or the balance lookup is rethrown unchanged.
            Throw
        End Try
    End Function

#End Region

#End Region

End Class
