' Computes the discounts and tax withholdings of a contract measurement and writes them back to
' the measurement tables. CalcularDescontosContratoPorMedicao gathers candidate discounts from two
' sources: withholdings tied to the contract's fiscal service code, and discounts registered on
' the contract items. For each measurement and discount type, it keeps only the groups that pass
' the company's minimum-retention check, then stores them in listaDesc and returns their total.
' AtualizarMedicao writes the measurement's municipality and then calls
' AtualizarDescontosVinculadosEmMedicao, which reruns that calculation on a fresh instance and
' rewrites Medicoes, ItensMedicao and DescMedicao from its result.
' ValidarValorMinimoRetencaoCalcDescMedicao and MontarConsultaDescontosMedicao read the same data
' for warnings and for a summary query. RetornaListaValorMinimoRetencao supplies per-company
' minimum values in a fixed order that the other methods index by position.
Option Explicit On

Imports System.Linq
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal

''' <summary>
''' ComClass exposes the public members to COM clients, except the validation method marked
''' ComVisible(False).
''' </summary>
<ComClass()>
Public Class GerDescontosContrato

    ''' <summary>
    ''' Result of the last CalcularDescontosContratoPorMedicao call, rebuilt by that method whenever
    ''' it receives items; AtualizarDescontosVinculadosEmMedicao reads it on a separate instance
    ''' after calculating.
    ''' </summary>
    Private _listaDesc As New ContratosServicos.Classes.ListaDescontosMedicao

    ''' <summary>
    ''' The setter replaces the whole list object, and the calculation then clears and refills
    ''' whatever list is assigned here.
    ''' </summary>
    Public Property listaDesc As ContratosServicos.Classes.ListaDescontosMedicao
        Get
            Return _listaDesc
        End Get
        Set
            _listaDesc = Value
        End Set
    End Property

    ''' <summary>
    ''' Company, contract, measurement and supplier are all read from the first item of lista, so
    ''' every item is expected to belong to one measurement. With an empty lista the whole body is
    ''' skipped: the method returns 0 and _listaDesc keeps whatever it held before. Otherwise the
    ''' return value equals the sum of valorimposto over the lines placed into _listaDesc.
    ''' </summary>
    Public Function CalcularDescontosContratoPorMedicao(lista As ContratosServicos.Classes.ListaItensMedicao) As Double

        Try
            Dim descontoTotal As Double = 0
            Dim posit As Integer
            Dim rst As UAUADODB.Recordset
            Dim objServicosFiscal As New GerCodigoServicos
            Dim contr As New GerContratos
            Dim medi As New GerMedicao
            ' itens collects every candidate discount before the minimum-retention filter; only
            ' the groups that survive it are copied into _listaDesc.
            Dim itens As New ContratosServicos.Classes.ListaDescontosMedicao
            ' Distinct measurement numbers seen among the candidates, used later to group the
            ' candidates per measurement.
            Dim medicoes As New List(Of Integer)
            Dim codServicoNFSe As String = String.Empty
            Dim objMedicoes As New Repositorio.Medicoes
            ' Total value of the items linked to the fiscal service code, passed to every per-item
            ' tax calculation as the common base. Example: linked items of 1000 and 500 plus an
            ' unlinked item of 200 give vlBase = 1500.
            Dim vlBase = lista.Itens.Where(Function(item) item.vinculadocodigoservicofiscal).Sum(Function(item) item.valoritem)

            If lista.Itens.Count > 0 Then
                ' Fiscal-code withholdings are computed only when at least one item is linked;
                ' otherwise control goes straight to the contract-item discounts.
                If lista.Itens.FindIndex(Function(x) x.vinculadocodigoservicofiscal) > -1 Then
                    ' Supplies the fiscal service code, the supplier and service municipalities
                    ' and the obra for this measurement; when it has no row, no tax lines are
                    ' produced.
                    Dim objContrato_Med = contr.BuscarPorCodigoServicoMedicao(lista.Itens(0).empresa, lista.Itens(0).contrato, lista.Itens(0).medicao)
                    If Not objContrato_Med.EOF Then
                        ' rst holds the discount parameters for that code and municipality pair.
                        ' It is shared by every item below and rewound after each one, so each
                        ' item's calculation starts from the first row.
                        rst = objServicosFiscal.ConsultarParametrosDescontoImposto(objContrato_Med.Fields("codigoservicofiscal").Value, False, Dbl(objContrato_Med.Fields("municipioFornecedor").Value), Dbl(objContrato_Med.Fields("municipioPrestacaoServico").Value))

                        If Not rst.EOF Then
                            ' The supplier's person type is looked up once and reused for the rate
                            ' configuration and for every item.
                            Dim TipoPessoa = New GerPessoas().ConsultarTipoPessoa(lista.Itens(0).fornecedormedicao)
                            Dim aliquota As New AliquotaImpostoCodigoServicoFiscal


                            objMedicoes = medi.ConsultarCodigoServicoMunicipioMedicao(lista.Itens(0).empresa, lista.Itens(0).contrato, lista.Itens(0).medicao)

                            ' Concatenating with "" turns a null column into an empty string, so
                            ' only a non-blank NFSe service code stored on the measurement is
                            ' passed on to the rate lookup.
                            If objMedicoes.RowCount > 0 AndAlso (objMedicoes.GetColumn("CodServicoNFSe_med") & "") <> "" Then
                                codServicoNFSe = objMedicoes.GetColumn("CodServicoNFSe_med")
                            End If

                            ' Resolves the rate configuration for the company, supplier, fiscal
                            ' code and both municipalities. When that configuration carries a
                            ' service code, the code is written back to the measurement before the
                            ' per-item calculation.
                            aliquota = objServicosFiscal.BuscaConfiguracaoImpostosCodigoServicoFiscal(lista.Itens(0).empresa, lista.Itens(0).fornecedormedicao, objContrato_Med.Fields("codigoservicofiscal").Value, objContrato_Med.Fields("municipioFornecedor").Value, objContrato_Med.Fields("municipioPrestacaoServico").Value, 0, TipoPessoa, "", codServicoNFSe)
                            If Not String.IsNullOrEmpty(aliquota.CodServico_csfp) Then
                                medi.AtualizarCodigoServicoMedicao(lista.Itens(0).empresa, lista.Itens(0).contrato, lista.Itens(0).medicao, aliquota.CodServico_csfp)
                            End If
                            ' Each linked item gets its own withholding lines, computed from its
                            ' value, its ISS and INSS deductions and the shared vlBase. The final
                            ' argument of 1 passed to Adicionar, against 0 for the contract-item
                            ' discounts below, tells the two sources apart.
                            For Each item In lista.Itens.FindAll(Function(x) x.vinculadocodigoservicofiscal)
                                Dim descontosContrato = objServicosFiscal.CalcularDescontoRetencaoImpostoCodigoServico(item.empresa, objContrato_Med.Fields("obra").Value, item.fornecedormedicao, objContrato_Med.Fields("codigoservicofiscal").Value, 0, item.valoritem, DateTime.Now, TipoPessoa, rst, aliquota, vlBase, True, item.valordeducaoiss, item.valordeducaoinss)

                                For posit = 0 To descontosContrato.Length - 1
                                    itens.Adicionar(item.empresa, item.contrato, item.medicao, item.servmedicao, descontosContrato(posit).DescricaoDesconto, descontosContrato(posit).CodFornecedor, descontosContrato(posit).DescricaoFornecedor, descontosContrato(posit).FornProcPrincipal, descontosContrato(posit).ChqNominal, descontosContrato(posit).DataVencimento, descontosContrato(posit).TipoDesconto, descontosContrato(posit).TipoPagto, descontosContrato(posit).ValorImposto, item.valoritem, descontosContrato(posit).CodImposto, 0, -1, item.itemmedicao, 1)
                                    ' The measurement number is recorded once, however many lines
                                    ' it produces.
                                    If medicoes.FindIndex(Function(m) m = item.medicao) < 0 Then
                                        medicoes.Add(item.medicao)
                                    End If
                                Next

                                ' Rewinds the shared parameter recordset, which the calculation
                                ' for the next item reads from the start.
                                rst.MoveFirst()
                            Next
                        End If
                    End If
                End If

                Dim valimp As Double = 0
                Dim tipoVal As Double
                Dim tipImposto As Integer

                ' Second source: discounts registered on the contract's items. They are loaded
                ' once for the whole contract and narrowed per measured item with a filter.
                rst = contr.BuscarDescontosItensContrato(lista.Itens(0).empresa, lista.Itens(0).contrato, "")

                For Each item In lista.Itens
                    ' The filter is applied only while the recordset has rows. Clearing the filter
                    ' after each item restores the full set, so the next item's EOF check and
                    ' filter work on all rows.
                    If Not rst.EOF Then
                        rst.Filter = String.Format("item = {0}", item.itemmedicao)
                    End If
                    While Not rst.EOF
                        tipImposto = rst.Fields("tipoimposto").Value

                        ' Chooses the base for each discount type: type 5 subtracts the item's
                        ' INSS deduction, type 6 subtracts its ISS deduction, and other types use
                        ' the full item value. Example: item 1000 with an INSS deduction of 200
                        ' gives a type-5 base of 800.
                        Select Case tipImposto
                            Case 5
                                tipoVal = item.valoritem - item.valordeducaoinss
                            Case 6
                                tipoVal = item.valoritem - item.valordeducaoiss
                            Case Else
                                tipoVal = item.valoritem
                        End Select

                        ' Amount = base × rate / 100 + fixed value. Continuing the example, a rate
                        ' of 11 and a fixed value of 5 give 800 × 11 / 100 + 5 = 93.
                        valimp = ((tipoVal * rst.Fields("taxadesconto").Value) / 100)
                        valimp = valimp + rst.Fields("valorfixo").Value

                        ' A null nominal becomes "" and the due date is the current time. The rate
                        ' is stored as a fraction (11 becomes 0.11), which the INSERT in
                        ' AtualizarDescontosVinculadosEmMedicao multiplies back by 100.
                        itens.Adicionar(item.empresa, item.contrato, item.medicao, item.servmedicao, rst.Fields("descricaodesconto").Value, rst.Fields("fornecedor").Value, rst.Fields("nomefornecedor").Value, rst.Fields("fornecedordocontrato").Value, If(IsDBNull(rst.Fields("nominal").Value), "", rst.Fields("nominal").Value), Date.Now, tipImposto, 0, valimp, tipoVal, rst.Fields("codigodesconto").Value, rst.Fields("planoreajuste").Value, rst.Fields("taxadesconto").Value / 100, item.itemmedicao, 0)

                        If medicoes.FindIndex(Function(x) x = item.medicao) < 0 Then
                            medicoes.Add(item.medicao)
                        End If

                        rst.MoveNext()
                    End While
                    rst.Filter = ""
                Next

                ' _listaDesc is cleared only after all candidates have been built. If no candidate
                ' passes, it ends empty and the method returns 0.
                _listaDesc.Itens.Clear()
                Dim listDescontosVinc As New List(Of ContratosServicos.Classes.DescontosMedicao)
                Dim listaValorMinRetencao As New List(Of Repositorio.ConfigEmpresasInfo)
                If itens.Itens.Count > 0 Then
                    ' Minimum values are fetched once per call, and only when there is at least
                    ' one candidate.
                    listaValorMinRetencao = RetornaListaValorMinimoRetencao(lista.Itens(0).empresa)
                    For Each valmedicao In medicoes
                        ' Types 0 to 17 are scanned for each measurement, so a candidate whose
                        ' tipodesconto lies outside that range never reaches _listaDesc.
                        For posit = 0 To 17
                            listDescontosVinc = itens.Itens.Where(Function(x) x.medicao = valmedicao And x.tipodesconto = posit).ToList()
                            ' The minimum is tested against the group total for the measurement
                            ' and type, not against each line. Example: two type-3 lines of 6 and
                            ' 4 are tested as 10.
                            Dim vlDescontos = listDescontosVinc.Sum(Function(s) s.valorimposto)
                            If listDescontosVinc.Count <> 0 Then
                                ' Types 0 to 6 and 11 must pass the minimum-retention check, and
                                ' each group is kept or dropped as a whole. The remaining types
                                ' are kept without a check. A dropped group adds nothing to
                                ' descontoTotal.
                                If New Integer() {0, 1, 2, 3, 4, 5, 6, 11}.Contains(posit) Then
                                    If objServicosFiscal.VerificarDescontoMaiorValorMinimoRetencao(vlDescontos, posit, listaValorMinRetencao) Then
                                        For Each d In listDescontosVinc
                                            _listaDesc.Adicionar(d.empresa, d.contrato, d.medicao, d.servmedicao, d.descricaodesconto, d.fornecedor, d.descricaofornecedor, d.fornecedorcontrato, d.nominal, d.datevencimento, d.tipodesconto, d.tipopagamento, d.valorimposto, d.valorbase, d.codigodesconto, d.reajusteitem, d.taxa, d.itemmedicao, d.tipoorigem)
                                            descontoTotal = descontoTotal + d.valorimposto
                                        Next
                                    End If
                                Else
                                    For Each d In listDescontosVinc
                                        _listaDesc.Adicionar(d.empresa, d.contrato, d.medicao, d.servmedicao, d.descricaodesconto, d.fornecedor, d.descricaofornecedor, d.fornecedorcontrato, d.nominal, d.datevencimento, d.tipodesconto, d.tipopagamento, d.valorimposto, d.valorbase, d.codigodesconto, d.reajusteitem, d.taxa, d.itemmedicao, d.tipoorigem)
                                        descontoTotal = descontoTotal + d.valorimposto
                                    Next
                                End If
                            End If
                        Next
                    Next
                End If
            End If

            Return descontoTotal

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' On success, Sucesso is set to True and Mensagem is left unset. When any discount group falls
    ''' below its company minimum, the result is returned with the warning text in Mensagem and
    ''' without Sucesso being set.
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidarValorMinimoRetencaoCalcDescMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal moedaAtiva As String) As ResultadoExecucao

        Try
            ' Slot 0 first holds the SELECT and WHERE text and is later reused for the message
            ' header; slot 1 holds the GROUP BY, and slot 2 holds the full statement.
            Dim linha(2) As String
            Dim listaConfigEmp As New List(Of Repositorio.ConfigEmpresasInfo)
            Dim orscon As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim desconDAL As New DAL.SqlClientEntity
            Dim AvisoDNCriados As String = ""
            Dim retorno As New ResultadoExecucao

            ' The SQL CASE picks minimums by position in the list: type 1 uses index 4 (INSS), 3
            ' uses 0 (IRRF), 4 uses 1 (PIS), 5 uses 2 (COFINS), 6 uses 3 (CSLL) and 8 uses 5
            ' (ISS); any other type gets 0. Str writes the number with a period as the decimal
            ' separator whatever the culture, so the value stays valid SQL.
            listaConfigEmp = RetornaListaValorMinimoRetencao(empresa)
            ' TotalItem = (sum of item total + adjustment − prorated measurement discount) ×
            ' Taxa_descI / 100 + sum of fixed values, rounded to two decimals.
            linha(0) = " SELECT CAST((SUM((ItensMedicao.Total_item + ItensMedicao.Reaj_item - ISNULL(TabDescMed.DescMed ,0)))) * Taxa_descI / 100 + ISNULL(SUM(Valor_descI) ,0) AS NUMERIC(18 ,2)) AS TotalItem," _
                       & " CASE Tipo_DescCon WHEN 1 THEN 'INSS' WHEN 3 THEN 'IRRF' WHEN 4 THEN 'PIS' WHEN 5 THEN 'COFINS' WHEN 6 THEN 'CSLL' WHEN 8 THEN 'ISS' ELSE '' END As DesTipoDesc," _
                       & " CASE Tipo_DescCon WHEN 1 THEN " & Str(listaConfigEmp(4).Valor_cfg) & " WHEN 3 THEN " & Str(listaConfigEmp(0).Valor_cfg) & " WHEN 4 THEN " & Str(listaConfigEmp(1).Valor_cfg) & " WHEN 5 THEN " & Str(listaConfigEmp(2).Valor_cfg) & " WHEN 6 THEN " & Str(listaConfigEmp(3).Valor_cfg) & " WHEN 8 THEN " & Str(listaConfigEmp(5).Valor_cfg) & " ELSE 0 END As ValTipoDesc, Taxa_descI "

            linha(0) = linha(0) _
                       & "  FROM DescItensContrato" _
                       & " INNER JOIN ItensContrato" _
                       & "    ON DescItensContrato.Empresa_descI = ItensContrato.Empresa_itens" _
                       & "   AND DescItensContrato.Contrato_descI = ItensContrato.Contrato_itens" _
                       & "   AND DescItensContrato.Item_descI = ItensContrato.Item_Itens" _
                       & " INNER JOIN DescontoContrato" _
                       & "    ON DescItensContrato.Cod_DescI = DescontoContrato.Cod_DescCon" _
                       & " INNER JOIN ItensMedicao " _
                       & "    ON ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item" _
                       & "   AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item" _
                       & "   AND ItensContrato.Serv_itens = ItensMedicao.Ins_Item " _
                       & "   AND ItensContrato.Item_Itens = ItensMedicao.ItensCont_Item" _
                       & " "

            ' TabDescMed spreads the measurement-level discounts flagged CalcDesc_DescM = 1 over
            ' the items in proportion to each item's share of the total. Example: items of 600 and
            ' 400 with a discount of 50 get 30 and 20. Measurements whose total is 0 are excluded,
            ' so the ratio never divides by zero.
            linha(0) = linha(0) _
                       & " LEFT JOIN (SELECT Empresa_Item, Contrato_Item, CodMed_Item, Ins_Item," _
                       & "                    CAST((Total_item / TotalMed) * DescMed AS NUMERIC(18,2)) AS DescMed" _
                       & "               FROM (SELECT Empresa_Item, Contrato_Item, CodMed_Item, Ins_Item, Total_item," _
                       & "                            (SELECT CAST(COALESCE(SUM(ItenMed.Total_item),0) AS NUMERIC(18,2)) as Total" _
                       & "                               FROM ItensMedicao AS ItenMed" _
                       & "                              WHERE ItenMed.Empresa_Item = ItensMedicao.Empresa_Item" _
                       & "                                AND ItenMed.Contrato_Item = ItensMedicao.Contrato_Item" _
                       & "                                AND ItenMed.CodMed_Item = ItensMedicao.CodMed_Item) AS TotalMed," _
                       & "                            (SELECT COALESCE(SUM(Valor_DescM),0) as DescMed" _
                       & "                               FROM DescMedicao" _
                       & "                              WHERE Empresa_DescM = ItensMedicao.Empresa_Item" _
                       & "                                AND Contrato_DescM = ItensMedicao.Contrato_Item" _
                       & "                                AND CodMed_DescM = ItensMedicao.CodMed_Item" _
                       & "                                AND CalcDesc_DescM = 1) AS DescMed" _
                       & "                       FROM ItensMedicao) AS TabMed" _
                       & "              WHERE TotalMed <> 0 "

            linha(0) = linha(0) _
                       & " ) AS TabDescMed" _
                       & "    ON TabDescMed.Empresa_Item = ItensMedicao.Empresa_Item" _
                       & "   AND TabDescMed.Contrato_Item = ItensMedicao.Contrato_Item" _
                       & "   AND TabDescMed.CodMed_Item = ItensMedicao.CodMed_Item" _
                       & "   AND TabDescMed.Ins_Item = ItensMedicao.Ins_Item" _
                       & " WHERE ItensMedicao.Empresa_Item = " & empresa _
                       & "  AND ItensMedicao.Contrato_Item = " & contrato _
                       & "  AND ItensMedicao.CodMed_Item = " & medicao

            ' One row per discount type and rate, so a type that appears with two different rates
            ' is checked once for each rate.
            linha(1) = " GROUP BY DescontoContrato.Tipo_DescCon, Taxa_descI "

            linha(2) = linha(0) & linha(1)

            orscon = desconDAL.LoadSqlRecordset(linha(2), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            If Not orscon.EOF Then
                ' From here on, linha(0) holds the header of the warning message rather than SQL
                ' text.
                linha(0) = "Os descontos seguintes não foram criados, pois não atingiram seu valor mínimo conforme o cadastrado por empresa:"
                While Not orscon.EOF
                    ' Each group whose total is below its minimum adds one line naming the type,
                    ' its total and its minimum, both formatted to two decimals after the trimmed
                    ' currency text.
                    If Dbl(orscon.Fields("TotalItem")) < Dbl(orscon.Fields("ValTipoDesc").Value) Then
                        AvisoDNCriados = AvisoDNCriados & "* O desconto do tipo " & orscon.Fields("DesTipoDesc").Value & " de " & Trim(moedaAtiva) & " " & FormatNumber(Dbl(orscon.Fields("TotalItem").Value), 2) & " ficou menor que " & Trim(moedaAtiva) & " " & FormatNumber(Dbl(orscon.Fields("ValTipoDesc")), 2) & "." & vbNewLine
                    End If
                    orscon.MoveNext()
                End While

                If AvisoDNCriados <> "" Then
                    retorno.Mensagem = linha(0) & vbNewLine & vbNewLine & AvisoDNCriados
                    Return retorno
                End If
            End If

            retorno.Sucesso = True
            Return retorno

        Catch
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Replaces the measurement's discounts with a fresh calculation. Nothing is changed when there
    ''' are no pending items, and a new ResultadoExecucao is returned in both cases.
    ''' </summary>
    Public Function AtualizarDescontosVinculadosEmMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal usuarioLogado As String) As ResultadoExecucao

        Dim objMedicao As New GerMedicao
        Dim objItensContrato As New Repositorio.ItensContrato
        Dim retorno As New ResultadoExecucao

        Try
            objItensContrato = objMedicao.ConsultaItensMedicoesPendentes(empresa, contrato, medicao)

            If objItensContrato.RowCount > 0 Then
                Dim objListaItensMedicao As New ContratosServicos.Classes.ListaItensMedicao
                ' A separate instance is used, so its listaDesc holds only this measurement's
                ' result.
                Dim objListaDescMed As New GerDescontosContrato
                Dim dal As New UAU.DAL.SqlClientEntity
                Dim arrImposto As New List(Of String)
                Dim sqlDeleteDescMed As String
                Dim objMedi As New GerAnexo

                ' Each pending row becomes an item marked as linked to the fiscal service code,
                ' which lets the fiscal-code branch of the calculation run.
                While Not objItensContrato.DefaultView.EOF
                    objListaItensMedicao.Adicionar(empresa, contrato, medicao, objItensContrato.GetColumn("Ins_item"), objItensContrato.GetColumn("Valor_Total"), 0, 0, objItensContrato.GetColumn("CodPes_med"), True, objItensContrato.GetColumn("Item_itens"), objItensContrato.GetColumn("ValDeducaoBaseISS_Item"), objItensContrato.GetColumn("ValDeducaoBaseINSS_Item"))
                    ' The key is "contract item|service"; below it is split on "|" into the
                    ' contract item (index 0) and the service (index 1).
                    arrImposto.Add(objItensContrato.GetColumn("Item_itens") & "|" & objItensContrato.GetColumn("Ins_item"))

                    objItensContrato.DefaultView.MoveNext()
                End While

                Dim vlrDescontoMedTotal = objListaDescMed.CalcularDescontosContratoPorMedicao(objListaItensMedicao)

                ' In a SQL UPDATE the right-hand side reads the values from before the update, so
                ' the old linked total is swapped for the new one. Example: Desc_med 150, old
                ' DescVinc_med 100 and a new total of 80 give Desc_med 130 and DescVinc_med 80.
                dal.ExecuteSql(String.Format("UPDATE Medicoes Set DescVinc_med = {0}, Desc_med = Desc_med - DescVinc_med + {1} WHERE Empresa_med = {2} And Contrato_med = {3} And Cod_med = {4}", Str(vlrDescontoMedTotal), Str(vlrDescontoMedTotal), empresa, contrato, medicao), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                ' Every DescMedicao row of the measurement is deleted, leaving only the rows
                ' inserted below.
                dal.ExecuteSql(String.Format("DELETE DescMedicao WHERE Empresa_DescM = {0} And Contrato_DescM = {1} And CodMed_DescM = {2}", empresa, contrato, medicao), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                For Each impost In arrImposto
                    ' The sum and the inserts below read listaDesc.Itens right after Filtrar is
                    ' called with this key's contract item.
                    objListaDescMed.listaDesc.Filtrar(empresa, contrato, medicao, 1, CInt(impost.Split("|")(0)))

                    ' Desc_item is set per service and contract item, with single quotes in the
                    ' service code doubled for the SQL literal.
                    dal.ExecuteSql($"UPDATE ItensMedicao Set Desc_item = {Str(objListaDescMed.listaDesc.Itens.Sum(Function(x) x.valorimposto))} 
                                         WHERE Empresa_item = {empresa} AND Contrato_item = {contrato} AND CodMed_item = {medicao} AND Ins_item = '{Replace(impost.Split("|")(1), "'", "''")}' AND ItensCont_item = '{impost.Split("|")(0)}'", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                    For Each item In objListaDescMed.listaDesc.Itens
                        ' The number is computed inside the INSERT as the current maximum + 1, so
                        ' after the delete the rows are numbered 1, 2, 3 and so on, in insert
                        ' order. Obs takes the description of the discount code (MAX picks one
                        ' when there are several); CalcDesc is 0 and Tipo is 2, the type that
                        ' MontarConsultaDescontosMedicao filters on. The rate is stored as taxa ×
                        ' 100.
                        sqlDeleteDescMed = $"INSERT INTO DescMedicao(Empresa_DescM, Contrato_DescM, CodMed_DescM, NumDescMed_DescM, Valor_DescM, Obs_DescM, CalcDesc_DescM, Tipo_DescM, CodDescI_DescM, TaxaDescI_DescM, Item_DescM) 
                                                        SELECT {empresa}, {contrato}, {medicao}, 
                                                               (SELECT ISNULL(MAX(NumDescMed_DescM), 0) + 1 numeroDesconto FROM DescMedicao WHERE Empresa_DescM = {empresa} And Contrato_DescM = {contrato} And CodMed_DescM = {medicao}),
                                                               {Str(item.valorimposto)}, 
                                                               (SELECT MAX(Descr_DescCon) Descr_DescCon FROM DescontoContrato WHERE Cod_DescCon = '{Replace(item.codigodesconto, "'", "''")}'), 0, 2, '{Replace(item.codigodesconto, "'", "''")}', {Str(item.taxa * 100)}, '{impost.Split("|")(0)}'"

                        dal.ExecuteSql(sqlDeleteDescMed, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    Next

                Next

                ' Records an internal comment under the upper-cased key "MEDICAO:
                ' empresa-contrato-medicao" and then refreshes the attachment links for that key.
                objMedi.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("MEDICAO: " & empresa & "-" & contrato & "-" & medicao), "Medição atualizada devido a alteração de município de prestação de serviço do processo de pagamento.", Date.Now, usuarioLogado, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Todos, Nothing)
                objMedi.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("MEDICAO: " & empresa & "-" & contrato & "-" & medicao), empresa, True)
            End If

            Return retorno

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' A code of 0 or less stores NULL as the municipality. The municipality is written before the
    ''' recalculation, so any read of the measurement during the recalculation sees the new value.
    ''' The recalculation's own result is discarded, and a new ResultadoExecucao is returned.
    ''' </summary>
    Public Function AtualizarMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal codMunicipio As Integer, ByVal usuarioLogado As String) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim desconDAL As New DAL.SqlClientEntity
        Dim municipio As String = "NULL"

        Try
            desconDAL.ExecuteSql($"UPDATE Medicoes SET NumCid_med = {If(codMunicipio > 0, codMunicipio, municipio)} WHERE Empresa_med = {empresa} AND Contrato_med = {contrato} AND Cod_med = {medicao}", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            AtualizarDescontosVinculadosEmMedicao(empresa, contrato, medicao, usuarioLogado)

            Return retorno

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns seven entries in a fixed order: IRRF, PIS, COFINS, CSLL, INSS, ISS, CSRF (indexes 0
    ''' to 6). Choose is 1-based, hence x + 1. The callers read these entries by position, so
    ''' reordering the names changes which minimum applies to which tax.
    ''' </summary>
    Private Function RetornaListaValorMinimoRetencao(ByVal codigoEmpresa As Integer) As List(Of Repositorio.ConfigEmpresasInfo)
        Dim objconfUAU As New GerConfiguracoesUAU
        Dim matriz As String

        Dim listaConfig As New List(Of Repositorio.ConfigEmpresasInfo)
        Try
            For x As Integer = 0 To 6
                matriz = Choose(x + 1, "WValorMinIRRF", "WValorMinPIS", "WValorMinCOFINS", "WValorMinCSLL", "WValorMinINSS", "WValorMinISS", "WValorMinCSRF")

                Dim objConfigEmp As New Repositorio.ConfigEmpresasInfo
                objConfigEmp.Configuracao_cfg = matriz
                ' The configuration value is converted with Dbl, and each entry keeps its key name
                ' in Configuracao_cfg.
                objConfigEmp.Valor_cfg = Dbl(objconfUAU.ConsultaConfigEmpresa(codigoEmpresa, matriz, ""))
                listaConfig.Add(objConfigEmp)

                objConfigEmp = Nothing
            Next

            Return listaConfig
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only builds the SQL text and does not run it. The result summarises the measurement's
    ''' DescMedicao rows of type 2, grouped by payee, description and rate, with summed base and
    ''' value. Rows whose rounded value is 0 or less are dropped, and the output is ordered by
    ''' payee. Company, contract and measurement replace {0}, {1} and {2}.
    ''' </summary>
    Public Function MontarConsultaDescontosMedicao(empresa As Short, contrato As Integer, medicao As Integer) As String

        Dim consulta As New StringBuilder

        Try

            ' Tax types 15, 16 and 17 map to 9, 10 and 11. Those lines take the item's base minus
            ' its share of the general discounts and the latest CBS, state IBS or municipal IBS
            ' rate, starting no later than the first day of the current month, reduced by the
            ' service code's percentages; their payee is prefixed "**". Other lines rebuild the
            ' base as (value − fixed share) / (rate / 100), or 0 when the rate is 0: a value of
            ' 110 at rate 11 gives 1000.
            consulta.AppendLine(String.Format("SELECT TabFinal.ChqNome_Proc , TabFinal.Descr_DescCon ,TabFinal.TaxaDescI_DescM, sum(TabFinal.Valor_BaseCalc) As Valor_BaseCalc, SUM(TabFinal.Valor) As Valor FROM (
                                        SELECT CASE WHEN TabImpReformaTribMedicao.TipoImposto IN (9, 10, 11) THEN '**' + TabImpReformaTribMedicao.Fornecedor ELSE  ISNULL(ChqNominal_DescCon, nome_pes) END  ChqNome_Proc,
                                            CASE
                                                WHEN TabImpReformaTribMedicao.TipoImposto IN (9, 10, 11) THEN TabMedicao.ValorBase
                                                WHEN TaxaDescI_DescM = 0 THEN 0
                                                ELSE ROUND((SUM(DescMedicao.Valor_DescM) - (ISNULL(Valor_DescI, 0) / COUNT(*) OVER ()))/ (DescMedicao.TaxaDescI_DescM / 100),2)
                                            END AS Valor_BaseCalc,
                                           CASE
                                                WHEN TabImpReformaTribMedicao.TipoImposto IN (9,10, 11) THEN ISNULL(TabCalculoImposto.Aliquota, 0)
                                                ELSE DescMedicao.TaxaDescI_DescM
                                            END AS TaxaDescI_DescM,
                                            CASE
                                                 WHEN TabImpReformaTribMedicao.TipoImposto IN (9, 10, 11) THEN '** ' + DescMedicao.Obs_DescM
                                                ELSE DescMedicao.Obs_DescM
                                            END AS Descr_DescCon,
                                            CASE
                                                 WHEN TabImpReformaTribMedicao.TipoImposto IN (9, 10, 11) AND ISNULL(TabCalculoImposto.Aliquota, 0) > 0
                                                 THEN TabMedicao.ValorBase * (ISNULL(TabCalculoImposto.Aliquota, 0) / 100)
                                                 ELSE SUM(DescMedicao.Valor_DescM)
                                            END AS Valor
                                        FROM DescMedicao
                                        OUTER APPLY (
                                            SELECT SUM(DescItensContrato.Valor_DescI) AS Valor_DescI
                                            FROM DescItensContrato
                                            WHERE DescItensContrato.Empresa_descI = DescMedicao.Empresa_DescM
                                              AND DescItensContrato.Contrato_descI = DescMedicao.Contrato_DescM
                                              AND DescItensContrato.Cod_DescI = DescMedicao.CodDescI_DescM
                                        ) DescItensContrato
                                        LEFT JOIN DescontoContrato
                                            ON DescMedicao.CodDescI_DescM = DescontoContrato.Cod_DescCon
                                        INNER JOIN Contratos
                                            ON Contratos.empresa_cont = DescMedicao.Empresa_DescM
                                           AND Contratos.cod_cont = DescMedicao.Contrato_DescM
                                        INNER JOIN Pessoas
                                            ON Pessoas.cod_pes = Contratos.CodPes_cont
                                        CROSS APPLY ( SELECT SUM(ItensMedicao.Total_Item) - ((SUM(ItensMedicao.Total_Item)/SUM(Medicoes.Valor_med)) * ISNULL(SUM(Aux.Valor_DescM),0)) As ValorBase FROM ItensMedicao
											                        INNER JOIN Medicoes 
												                        ON Medicoes.Empresa_med = ItensMedicao.Empresa_Item
													                        AND Medicoes.Cod_med =  DescMedicao.CodMed_DescM
													                        AND Medicoes.Contrato_med = DescMedicao.Contrato_DescM
											                        OUTER APPLY (SELECT SUM(DescM.Valor_DescM) AS Valor_DescM FROM DescMedicao DescM
												                        WHERE DescM.Empresa_DescM = DescMedicao.Empresa_DescM
													                        AND DescM.CodMed_DescM = DescMedicao.CodMed_DescM
													                        AND DescM.Contrato_DescM = DescMedicao.Contrato_DescM
													                        AND DescM.Tipo_DescM = 0 
													                        AND DescM.CalcDesc_DescM = 1
													                        AND DescM.Item_descM IS NULL) Aux
                                                                    WHERE ItensMedicao.Empresa_Item = DescMedicao.Empresa_DescM
                                                                      AND ItensMedicao.Contrato_Item = DescMedicao.Contrato_DescM
                                                                      AND ItensMedicao.CodMed_Item = DescMedicao.CodMed_DescM
                                                                      AND ItensMedicao.ItensCont_Item = DescMedicao.Item_descM
											                          GROUP BY ItensMedicao.ItensCont_Item
									            ) As TabMedicao
                                        OUTER APPLY (
					                                 SELECT CodigoImposto.NominalProc_Cimp AS Fornecedor
							                                 ,CASE 
							                                 WHEN TipoImposto.TipoImposto_imp = 15 THEN 9
							                                 WHEN TipoImposto.TipoImposto_imp = 16 THEN 10
							                                 WHEN TipoImposto.TipoImposto_imp = 17 THEN 11
							                                 END AS TipoImposto
					                                 FROM TipoImposto
						                                 INNER JOIN CodigoImposto ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp
						                                 INNER JOIN DescMedicao Aux ON Aux.CodDescI_DescM = CodigoImposto.Num_Cimp AND Aux.TipoOrigem_DescM = 1
						                                 WHERE Aux.Empresa_DescM = DescMedicao.Empresa_DescM
							                                 AND Aux.Contrato_DescM = DescMedicao.Contrato_DescM
							                                 AND Aux.CodMed_DescM = DescMedicao.CodMed_DescM
							                                 AND Aux.CodDescI_DescM = DescMedicao.CodDescI_DescM
							                                 AND TipoImposto_imp IN (15,16,17)
					                                 UNION ALL
					                                 SELECT DescontoContrato.ChqNominal_DescCon AS Fornecedor,DescontoContrato.Tipo_DescCon AS TipoImposto
						                                 FROM DescontoContrato
							                                 INNER JOIN DescMedicao Aux ON Aux.CodDescI_DescM = DescontoContrato.Cod_DescCon
						                                 WHERE Aux.Empresa_DescM = DescMedicao.Empresa_DescM
							                                 AND Aux.Contrato_DescM = DescMedicao.Contrato_DescM
							                                 AND Aux.CodMed_DescM = DescMedicao.CodMed_DescM
							                                 AND Aux.CodDescI_DescM = DescMedicao.CodDescI_DescM
							                                 AND DescontoContrato.Tipo_DescCon IN (9,10,11)
					                                 ) AS TabImpReformaTribMedicao
				                                 OUTER APPLY (SELECT TOP 1 *
								                                 FROM(SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                                 FROM Cidades
											                                 INNER JOIN Medicoes ON Medicoes.NumCid_med = Cidades.Num_cid
										                                 WHERE Empresa_med = DescMedicao.Empresa_DescM
											                                 AND Contrato_med = DescMedicao.Contrato_DescM
											                                 AND Cod_med = DescMedicao.CodMed_DescM
									                                 UNION ALL
									                                 SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                                 FROM Cidades
											                                 INNER JOIN Obras ON Obras.NumCid_obr = Cidades.Num_cid
											                                 INNER JOIN Contratos ON Contratos.Empresa_cont = DescMedicao.Empresa_DescM AND Contratos.Cod_cont = DescMedicao.Contrato_DescM
												                                 WHERE Empresa_obr = Contratos.Empresa_cont
												                                 AND cod_obr = Contratos.Obra_cont
									                                 UNION ALL
									                                 SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                                 FROM Cidades
											                                 INNER JOIN Empresas ON Empresas.NumCid_emp = Cidades.Num_cid
										                                 WHERE Codigo_emp = DescMedicao.Empresa_DescM
									                                 ) TabCidades
							                                 ) TabCidades
				                                 OUTER APPLY (SELECT TabImposto.DataInicio,TabImposto.TipoImposto
									                                 ,CASE 
										                                 WHEN TabImposto.TipoImposto = 9 THEN TabImposto.Aliquota * (1 - (ISNULL(SUM(TabReducaoImposto.PorcentReducaoCBS_csf), 0) / 100.0))
										                                 WHEN TabImposto.TipoImposto IN (10,11) THEN ISNULL(TabImposto.Aliquota, 0) * (1 - (ISNULL(SUM(TabReducaoImposto.PorcentReducaoIBS_csf), 0) / 100.0))
									                                 END AS Aliquota
								                                 FROM (
									                                 SELECT DataInicio,Aliquota,TipoImposto
									                                 FROM (SELECT TOP 1 DataInicio_tcbs AS DataInicio,Aliquota_tcbs AS Aliquota,9 AS TipoImposto
											                                 FROM TabCBS
												                                 WHERE DataInicio_tcbs <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
											                                 ORDER BY DataInicio_tcbs DESC
										                                 ) AS CBS
									                                 UNION ALL
									                                 SELECT DataInicio,Aliquota,TipoImposto
									                                 FROM (SELECT TOP 1 DataInicio_tibse AS DataInicio,Aliquota_tibse AS Aliquota,10 AS TipoImposto
											                                 FROM TabIBSEstadual
												                                 WHERE DataInicio_tibse <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
													                                 AND DescUF_tibse = TabCidades.UF
											                                 ORDER BY DataInicio_tibse DESC
										                                 ) AS IBSMun
									                                 UNION ALL
									                                 SELECT DataInicio,Aliquota,TipoImposto
										                                 FROM (SELECT TOP 1 DataInicio_tibsm AS DataInicio,Aliquota_tibsm AS Aliquota,11 AS TipoImposto
												                                 FROM TabIBSMunicipal
													                                 WHERE DataInicio_tibsm <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
														                                 AND NumCid_tibsm = TabCidades.NumCidade
												                                 ORDER BY DataInicio_tibsm DESC
											                                  ) AS IBSMun
								                                 ) AS TabImposto
								                                 OUTER APPLY (SELECT CodigoServicoFiscal.PorcentReducaoCBS_csf,CodigoServicoFiscal.PorcentReducaoIBS_csf
												                                 FROM CodigoServicoFiscal
													                                 INNER JOIN Composicoes ON CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
													                                 INNER JOIN ItensMedicao Aux ON Ins_Item = Cod_comp
                                                                        INNER JOIN Contratos ON Contratos.Empresa_cont = Aux.Empresa_Item AND Contratos.Cod_cont = Aux.Contrato_Item 
                                                                        INNER JOIN ItensContrato 
																			                  ON ItensContrato.Empresa_itens = Aux.Empresa_Item 
																				                  AND ItensContrato.Contrato_itens = Aux.Contrato_Item
																				                  AND ItensContrato.Item_itens = Aux.ItensCont_Item
																				                  AND ItensContrato.TipoServMat_Itens = 0											                                    
                                                                     WHERE Aux.Empresa_Item = DescMedicao.Empresa_DescM
												                                    AND Aux.CodMed_Item = DescMedicao.CodMed_DescM
												                                    AND Aux.Contrato_Item = DescMedicao.Contrato_DescM
                                                                        AND Aux.ItensCont_Item = DescMedicao.Item_descM
																	                     AND Contratos.ContratoAtual_cont = 1         
											                                 ) TabReducaoImposto
								                                 WHERE TabImposto.TipoImposto = TabImpReformaTribMedicao.TipoImposto
									                                 GROUP BY TabImposto.DataInicio,TabImposto.TipoImposto,TabImposto.Aliquota
							            ) TabCalculoImposto
                                        WHERE DescMedicao.Empresa_DescM = {0}
                                          AND DescMedicao.Contrato_DescM = {1}
                                          AND DescMedicao.CodMed_DescM = {2}
                                          AND DescMedicao.Tipo_DescM = 2
                                         GROUP BY
                                            DescontoContrato.ChqNominal_DescCon,
                                            DescMedicao.Obs_DescM,
                                            DescMedicao.TaxaDescI_DescM,
                                            DescontoContrato.Tipo_DescCon,
                                            Valor_DescI,
                                            nome_pes,
                                            TabImpReformaTribMedicao.TipoImposto,
                                            TabCalculoImposto.Aliquota,
											           TabImpReformaTribMedicao.Fornecedor,
											           TabMedicao.ValorBase,
											           DescMedicao.Item_descM
                              ) AS TabFinal
                              WHERE ROUND(TabFinal.Valor,2) > 0
                              GROUP BY TabFinal.ChqNome_Proc , TabFinal.Descr_DescCon ,TabFinal.TaxaDescI_DescM
                              ORDER BY TabFinal.ChqNome_Proc", empresa, contrato, medicao))

            ' Returns the composed SQL, with the company, contract and measurement numbers already
            ' substituted.
            Return consulta.ToString

        Catch
            Throw
        End Try

    End Function

End Class
