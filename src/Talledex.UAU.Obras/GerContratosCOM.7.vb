' Builds the data for the report on each contract's financial evolution: per item, the approved
' value, the paid value and the remaining balance, plus a balance readjusted to the current date.
' DadosItensAprovadosPagos runs one SQL statement for a single contract and returns a Recordset.
' GerarDadosItensAprovadosPagosSaldoReajustadoPorEmpresa instead takes typed rows from
' DadosItensAprovadosPagosPorEmpresa and groups them into one ContratoDetail per contract. For
' each item it asks MedicaoContrato for the readjustment increase on the item's balance. It then
' attaches the item's links, read from one Recordset from SelecionarVinculos that is re-filtered
' for every item.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL

Partial Public Class GerContratosCOM

#Region "Relatorio Itens Aprovados e pagos (Evolução financeiras do contrato) com saldo a medir"

    ''' <summary>
    ''' Retorna itens do contrato com valores aprovados e pagos. 
    ''' Somente contratos de insumos programados.
    ''' </summary>
    ''' <param name="empresa">Empresa do contrato</param>
    ''' <param name="contrato">Número do contrato</param>
    ''' <returns>Recordset com os itens do contrato</returns>
    Private Function DadosItensAprovadosPagos(empresa As Short, contrato As Integer) As Recordset
        ' The SQL is built as one interpolated string; empresa and contrato are numeric, so they
        ' appear in the WHERE clause as plain number literals.
        Dim _sql As New StringBuilder
        Dim dal As New SqlClientEntity

        Try
            ' valorPagoItem sums ItemProcSI prices for payment processes tied to the contract and
            ' adds the item's advances from AdContSi. The process list is a UNION of Dados_Proc
            ' and ContasPagas, so a process found in both counts once. valorAprovadoItem sums, per
            ' approved measurement (status_med = 1), total minus discount plus readjustment, less
            ' the advance amortized in that measurement. saldoItem is |Qtde - executed Qtde with
            ' Status_aec = 2| * Preco + SaldoMedicao_itens; e.g. 10 contracted, 4 executed, price
            ' 5, SaldoMedicao 3 gives 6 * 5 + 3 = 33.
            _sql.Append($"SELECT
                            Item_itens,
                            Serv_itens,
                            Descr_itens,
                            Unid_itens,
                            Reaj_itens,
                            ROUND(Qtde_itens, 2) Qtde_itens,
                            ROUND(Preco_itens, 2) Preco_itens,
                            ROUND(COALESCE(Qtde_itens * Preco_itens, 0), 2) subTotal,
	                        ROUND(SomenteAprovadas.valorAprovadoItem, 2) valorAprovadoItem,
                            ROUND(COALESCE(SUM(ips.Preco_itsi), 0) + COALESCE(valorAdiantamento, 0), 2) valorPagoItem,
	                        ROUND(COALESCE(saldoItem.TOTAL, 0), 2) saldoItem,
							CAST(Empresas.Codigo_emp AS VARCHAR) + ' - ' + Empresas.Desc_emp empresaDesc,
							Obras.cod_obr + ' - ' + Obras.descr_obr obraDesc                       
                        FROM ItensContrato AS ic
                        INNER JOIN ItensContSi ics
                            ON ics.empresa_itsi = ic.Empresa_itens
                            AND ics.contrato_itsi = ic.Contrato_itens
                            AND ics.item_itsi = ic.Item_itens
                        LEFT JOIN (SELECT
	                        dp.Empresa_proc,
	                        dp.Obra_Proc,
	                        dp.Num_Proc,
	                        dp.Contrato_Proc
                        FROM Dados_Proc AS dp
                        UNION
                        SELECT
	                        cp.Empresa_pag,
	                        cp.ObraProc_Pag,
	                        cp.NumProc_Pag,
	                        cp.Contrato_Pag
                        FROM ContasPagas AS cp
                        GROUP BY cp.Empresa_pag,
	                            cp.ObraProc_Pag,
	                            cp.NumProc_Pag,
	                            cp.Contrato_Pag) Dados_proc
                            ON empresa_proc = empresa_itens
                            AND contrato_proc = contrato_itens
                        LEFT JOIN Itens_Proc ip
                            ON ip.Empresa_item = ic.Empresa_itens
                            AND ip.CodInsProc_Item = ic.Serv_itens
                            AND ip.ItemContProc_Item = ic.Item_itens
                            AND ip.NumProc_Item = Num_proc
                            AND ObraProc_item = Obra_proc
                        LEFT JOIN ItemProcSI ips
                            ON ips.empresa_itsi = ip.Empresa_item
                            AND ips.NumProc_itsi = ip.NumProc_Item
                            AND ips.obra_itsi = ip.ObraProc_Item
                            AND ips.InsumoProc_itsi = ip.CodInsProc_Item
                            AND ics.empresa_itsi = ips.empresa_itsi
                            AND ics.contratopl_itsi = ips.contrato_itsi
                            AND ics.ins_itsi = ips.InsumoPL_itsi
                            AND ics.obra_itsi = ips.obra_itsi
                            AND ics.serv_itsi = ips.Comp_itsi
                            AND ics.itempl_itsi = ips.item_itsi
                            AND ics.produto_itsi = ips.Prod_itsi
                        INNER JOIN Empresas ON Empresas.Codigo_emp = ic.Empresa_itens
						INNER JOIN Obras ON Obras.Empresa_obr = ic.Empresa_itens AND Obras.cod_obr = ics.Obra_ItSi
                        OUTER APPLY (SELECT
	                        SUM(AdContSi.Preco_AdSi) AS valorAdiantamento
                            FROM AdContSi
                            WHERE AdContSi.Empresa_AdSi = ic.Empresa_itens
                            AND AdContSi.NumContrato_AdSi = ic.Contrato_itens
                            AND AdContSi.ItemCont_AdSi = ic.Item_itens) AS AdiantSI
                        OUTER APPLY (SELECT 
	                        SUM(COALESCE(med.valorMedido - COALESCE(acsmed.TOTAL,0) ,0)) valorAprovadoItem
                        FROM (SELECT im.CodMed_Item, SUM(im.total_item - im.Desc_Item + im.Reaj_item) valorMedido
                        FROM ItensMedicao im	 
                        INNER JOIN Medicoes m
	                        ON m.Empresa_med = im.Empresa_Item
	                        AND m.Contrato_med = im.Contrato_Item
	                        AND m.Cod_med = im.CodMed_Item
                        WHERE m.status_med = 1
	                        AND im.Empresa_Item = ic.Empresa_itens
	                        AND im.Contrato_Item = ic.Contrato_itens
	                        AND im.ItensCont_Item = ic.Item_itens
                                    GROUP BY im.CodMed_Item) med
	                    OUTER APPLY(
                                SELECT SUM(acsm.Valor_AdSiMed) TOTAL FROM AdContSiMed acsm
	                            WHERE acsm.Empresa_AdSiMed = ic.Empresa_itens
	                            AND acsm.Contrato_AdSiMed = ic.Contrato_itens
	                            AND acsm.CodMed_AdSiMed = med.CodMed_Item
	                            AND acsm.ItemContrato_AdSiMed = ic.Item_itens
                                ) acsmed) SomenteAprovadas
                        OUTER APPLY (SELECT
	                        CAST(ABS(CAST(Qtde_itens AS numeric(18, 4)) - COALESCE(SUM(CASE
		                        WHEN AcompExecContrato.Status_aec = 2 THEN CAST(Qtde_aec AS numeric(18, 4))
		                        ELSE 0
	                        END), 0)) * CAST(Preco_itens AS numeric(18, 4)) + SaldoMedicao_itens AS numeric(18, 2)) AS TOTAL
	                        FROM AcompExecContrato
	                        RIGHT JOIN ItensContrato
		                        ON AcompExecContrato.Item_aec = ItensContrato.Item_Itens
		                        AND AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens
		                        AND AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens
	                        WHERE ItensContrato.Empresa_itens = ic.Empresa_itens
	                        AND ItensContrato.Contrato_itens = ic.Contrato_itens
	                        AND ItensContrato.Item_itens = ic.Item_itens
	                        GROUP BY ItensContrato.Qtde_itens,
		                         ItensContrato.Preco_itens,
		                         ItensContrato.SaldoMedicao_itens) saldoItem

                        WHERE ic.Empresa_itens = {empresa}
                        AND ic.Contrato_itens = {contrato}
                        GROUP BY Empresa_itens,
                                    Contrato_itens,
                                    Item_itens,
                                    Serv_itens,
                                    Descr_itens,
                                    Unid_itens,
                                    Reaj_itens,
                                    Qtde_itens,
                                    Preco_itens,
                                    valorAdiantamento,
		                            SomenteAprovadas.valorAprovadoItem,
		                        saldoItem.TOTAL,
									Codigo_emp,
									Desc_emp,
									cod_obr,
									descr_obr")

            ' The outer GROUP BY collapses the rows multiplied by the process joins, so the result
            ' holds one row per contract item.
            Return dal.LoadSqlRecordset(_sql.ToString)

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace unchanged;
            ' the Try block adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera os dados da evolução financeira dos contratos,
    ''' agrupados por contrato, com os itens e seus vínculos.
    ''' </summary>
    ''' <param name="empresa">Empresa dos contratos</param>
    ''' <param name="obra">Cod. obra dos contratos</param>
    ''' <param name="contratos">Lista de contratos desejados</param>
    ''' <param name="situacoes">Lista de situações dos contratos desejados</param>
    ''' <returns>Lista de contratos com a estrutura (Empresa,Obra,Contrato,Itens)</returns>
    Public Function GerarDadosItensAprovadosPagosSaldoReajustadoPorEmpresa(empresa As Short,
                                                                    Optional obra As String = "",
                                                       Optional contratos As List(Of Integer) = Nothing,
                                                       Optional situacoes As List(Of Byte) = Nothing) As List(Of ContratoDetail)

        Dim formatar As New FormatarUtil
        ' Two-decimal format pattern, applied to every readjusted balance, both per item and per
        ' link.
        Dim formatcasas As String = ""
        Dim listaVinculos As Recordset
        Dim novoVinculo As VinculosItemContDetail
        Dim medicao As MedicaoContrato
        Dim item As MedicaoContrato.ItemContrato
        Dim novoItem As ItensContratoComSI

        Dim Table As List(Of ContratoDetail) = New List(Of ContratoDetail)
        ' This first instance is replaced at the top of each contract group; it only gives the
        ' variable a non-null starting value.
        Dim contrato As ContratoDetail = New ContratoDetail

        Try
            formatcasas = formatar.FormatarCasasDecQuantidade(2)
            ' Rows for the company, narrowed by the optional work, contract and situation filters;
            ' each row is one contract item.
            Dim dadosItensAprovadosPagos As List(Of DTOItensContrato) = Me.DadosItensAprovadosPagosPorEmpresa(empresa, obra, contratos, situacoes)
            ' The contracts parameter is overwritten with the distinct contracts that actually
            ' returned rows, so the link query covers only contracts that appear in the result.
            contratos = dadosItensAprovadosPagos.Select(Function(x) x.Contrato).Distinct.ToList
            ' All links for those contracts come back in one Recordset; the per-item Filter below
            ' narrows it instead of querying once per item.
            listaVinculos = Me.SelecionarVinculos(ENUM_ORIGEM.API, empresa, contratos)
            ' Read before any filter: RecordCount counts only the rows of the current filter.
            Dim totalVinculos As Integer = listaVinculos.RecordCount

            ' The value-tuple key compares field by field, so rows of one contract with different
            ' Situacao or CasaDecPreco values would produce separate ContratoDetail entries.
            For Each contGroup In dadosItensAprovadosPagos.GroupBy(Function(x) (Empresa:=x.Empresa, Obra:=x.Obra, Contrato:=x.Contrato, Situacao:=x.Situacao, CasaDecPreco:=x.CasaDecPreco))
                contrato = New ContratoDetail
                ' Empresa comes from the parameter rather than the group key; both are the same
                ' company because the rows were loaded for that company only.
                contrato.Empresa = empresa
                contrato.Obra = contGroup.Key.Obra
                contrato.Contrato = contGroup.Key.Contrato
                ' A group is never empty, so FirstOrDefault returns a row, and the header fields
                ' are taken from the contract's first item.
                contrato.CodContratado = contGroup.FirstOrDefault.CodContratado
                contrato.Contratado = contGroup.FirstOrDefault.Contratado
                contrato.Objeto = contGroup.FirstOrDefault.Objeto
                contrato.DataCriacao = contGroup.FirstOrDefault.DataCriacao
                contrato.Itens = New List(Of ItensContratoComSI)

                ' One MedicaoContrato per contract, with the number format built from the
                ' contract's price decimal count.
                medicao = New MedicaoContrato(False, formatar.FormatarCasasDecQuantidade(contGroup.Key.CasaDecPreco))

                For Each dadosItens In contGroup
                    novoItem = New ItensContratoComSI
                    novoItem.Item = dadosItens.Item
                    novoItem.Codigo = dadosItens.Codigo
                    novoItem.Descricao = dadosItens.Descricao
                    novoItem.Unid = dadosItens.Unid
                    novoItem.Plano = dadosItens.Plano
                    novoItem.Qtde = dadosItens.Qtde
                    novoItem.Preco_Unit = dadosItens.Preco_Unit
                    novoItem.SubTotal = dadosItens.SubTotal
                    novoItem.Aprovadas = dadosItens.Aprovadas
                    novoItem.Pagas = dadosItens.Pagas

                    ' The item's remaining balance, not its full subtotal, is passed as subTotal,
                    ' so the increase is computed on what is still left to measure. Plano is
                    ' passed as the readjustment.
                    item = New MedicaoContrato.ItemContrato
                    item.item = dadosItens.Item
                    item.subTotal = dadosItens.SaldoItem

                    item.reajuste = dadosItens.Plano

                    ' The current date and time is passed as text, with the item's frequency and
                    ' retroactive values from its data row.
                    Dim valorAcrescimo As Double = medicao.RetornarValorAcrescimoContrato(item,
                                                                                           empresa,
                                                                                           contGroup.Key.Contrato,
                                                                                           "",
                                                                                           CStr(Now),
                                                                                           False,
                                                                                           dadosItens.Freq,
                                                                                           dadosItens.Retro)

                    ' The balance plus increase is rounded to 2 places, midpoints away from zero;
                    ' e.g. 100.00 + 5.678 gives 105.68.
                    Dim saldoReajustado As Double = MetodosGerais.Round(dadosItens.SaldoItem + valorAcrescimo, 2, MidpointRounding.AwayFromZero)
                    ' A negative readjusted balance is stored as 0. Format then CDbl round-trips
                    ' the value through text with the two-decimal pattern.
                    novoItem.Saldo_reajustado = CDbl(Format(If(saldoReajustado < 0, 0, saldoReajustado), formatcasas))

                    novoItem.Vinculos = New List(Of VinculosItemContDetail)
                    ' When the query returned no links at all, the Filter step is skipped and each
                    ' item keeps an empty Vinculos list.
                    If totalVinculos > 0 Then
                        ' Setting Filter on an ADO Recordset shows only the matching rows and puts
                        ' the cursor on the first of them, so each item's loop starts from the
                        ' top. Obra is quoted because it is a string code.
                        listaVinculos.Filter = $"Empresa_Itsi = {contrato.Empresa} AND Obra_Itsi = '{contrato.Obra}' AND Contrato_Itsi = {contrato.Contrato} AND Item_Itsi = {novoItem.Item}"
                        While Not listaVinculos.EOF
                            novoVinculo = New VinculosItemContDetail
                            ' Appending "" turns a database null into an empty string before
                            ' conversion, so text fields come out as "" instead of failing.
                            novoVinculo.ItemPL = CStr(listaVinculos.Fields("ItemPL_Itsi").Value & "")
                            novoVinculo.Cod_Servico = CStr(listaVinculos.Fields("Serv_Itsi").Value & "")
                            novoVinculo.Servico = CStr(listaVinculos.Fields("DescrServ_Itsi").Value & "")

                            novoVinculo.Codigo_InsumoPL = CStr(listaVinculos.Fields("Ins_Itsi").Value & "")
                            novoVinculo.InsumoPL = CStr(listaVinculos.Fields("DescrIns_Itsi").Value & "")

                            novoVinculo.Produto = CInt(listaVinculos.Fields("Produto_Itsi").Value & "")
                            novoVinculo.ContratoPL = CInt(listaVinculos.Fields("ContratoPL_Itsi").Value & "")

                            novoVinculo.Total_Vinculado = CDbl(listaVinculos.Fields("Total_Itsi").Value & "")

                            novoVinculo.Valor_Aprovado = CDbl(listaVinculos.Fields("Valor_vinc").Value & "")
                            novoVinculo.Valor_Aprovado = CDbl(listaVinculos.Fields("Valor_vinc").Value & "")

                            novoVinculo.Saldo = CDbl(listaVinculos.Fields("Saldo").Value & "")
                            ' The link's readjusted balance is its share of the item's readjusted
                            ' balance: Total_Vinculado / TotalReal * Saldo_reajustado. For
                            ' example, 300 / 1000 * 200 gives 60. When TotalReal is 0 the result
                            ' is 0, which avoids a division by zero.
                            novoVinculo.Saldo_Reajustado = CDbl(If(listaVinculos.Fields("TotalReal").Value = 0, 0, Format((novoVinculo.Total_Vinculado / listaVinculos.Fields("TotalReal").Value) * novoItem.Saldo_reajustado, formatcasas)))

                            novoItem.Vinculos.Add(novoVinculo)
                            ' MoveNext stays within the filtered rows, so the loop ends once this
                            ' item's links are exhausted.
                            listaVinculos.MoveNext()
                        End While
                    End If
                    ' Each item is added after its links, in the order the rows came in its
                    ' contract group.
                    contrato.Itens.Add(novoItem)
                Next
                ' The contract is added once all of its items are built, so the list has one entry
                ' per group key, in the order the groups first appear.
                Table.Add(contrato)
            Next

            Return Table

        Catch ex As Exception
            ' Rethrows unchanged, so the caller gets no partial list when any step fails.
            Throw
        End Try
    End Function
#End Region
End Class
