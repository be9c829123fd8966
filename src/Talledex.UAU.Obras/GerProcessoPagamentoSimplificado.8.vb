' Two methods fill dadosProcesso.Itens from a purchase requisition: PreencherDadosItensProcReqMat
' reads the grouped material rows, and PreencherDadosItensProcReqServ reads the grouped service
' rows. Each outer row becomes one item. For that item a second query returns its planning rows,
' and rows sharing contract, service, product, item, planning month and contract item number are
' merged into one VinculoPLSimplificado. When ApropDataPgto is set, the planning month comes from
' the first installment's due date; otherwise it comes from each planning row. Both methods
' replace any existing Itens list and take NumeroContrato from the first outer row only.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL

Partial Public Class GerProcessoPagamentoSimplificado

    ''' <summary>
    ''' Needs at least one entry in dadosProcesso.Parcelas when ApropDataPgto is True, because
    ''' First() throws on an empty sequence.
    ''' </summary>
    Private Sub PreencherDadosItensProcReqMat(numPedidoReq As Integer, dadosProcesso As DTOProcessoPgtoSimplificado)
        Dim rc2 As UAUADODB.Recordset
        Dim rc3 As UAUADODB.Recordset
        Dim oReq = New GerRequisicaoCompra
        Dim objItens As ItensProcessoSimplificado
        Dim objVinculoPL As VinculoPLSimplificado
        Dim posicaoExistente As Integer = -1

        Try
            ' The list is replaced, not appended to, so calling this again discards items built
            ' earlier.
            dadosProcesso.Itens = New List(Of ItensProcessoSimplificado)

            Dim dataPagamento As Date
            If dadosProcesso.ApropDataPgto Then
                ' Formatting to month and year text and parsing it back drops the day, so every
                ' link built from this date gets the same month value.
                dataPagamento = CDate(dadosProcesso.Parcelas.First().Datavencimento.ToString("MM/yyyy"))
            End If

            rc2 = oReq.ConsultarItensRequisicaoApagarAgrupados(dadosProcesso.Empresa, dadosProcesso.Obra, numPedidoReq, 6).DefaultView

            If Not rc2.EOF Then
                ' Only the first row sets the contract number; later rows are not compared with
                ' it.
                dadosProcesso.NumeroContrato = Dbl(rc2("NumContServico_temp").Value)
            End If

            Do While Not rc2.EOF

                objItens = New ItensProcessoSimplificado

                objItens.CodItem = rc2("Insumo_temp").Value
                objItens.DescItem = rc2("Descr_ins").Value
                objItens.Quantidade = rc2("QtdeCot_temp").Value 'Total de itens na 201
                objItens.Preco = rc2("PrecoOrc_temp").Value 'Preço do item na 201
                ' Concatenating with an empty string turns a DBNull value into an empty string
                ' instead of failing the assignment.
                objItens.Cap = rc2("CapIns_temp").Value & ""
                objItens.CategoriaMovimentacaoFinanceira = rc2("CategMovFin_temp").Value & ""
                objItens.Unidade = rc2("Unid_temp").Value & ""

                ' The planning rows are looked up by this item's code, so each pass of the outer
                ' loop opens a new recordset.
                rc3 = oReq.ConsultarSIsInsumosRequisicaoApagarAgrupada(dadosProcesso.Empresa, dadosProcesso.Obra, rc2("Insumo_temp").Value, numPedidoReq).DefaultView

                objItens.VinculoPL = New List(Of VinculoPLSimplificado)
                ' Rounded item total that the value-type links must add up to. For example,
                ' quantity 3 at 3.333 gives 9.999, which rounds to 10.00.
                Dim precoMovFin As Double = FormatNumber(objItens.Quantidade * objItens.Preco, 2)
                ' Despite its name, this holds the running sum of rounded link values for rows
                ' whose G1G2_ins is not 1.
                Dim qtdeTotalVinculo As Double = 0
                Do While Not rc3.EOF

                    ' Without the installment date, each planning row supplies its own month, so
                    ' one item can spread over several months.
                    If dadosProcesso.ApropDataPgto = False Then
                        dataPagamento = rc3.Fields("PlMes_pedsi").Value
                    End If

                    ' Returns -1 when no link built so far for this item has the same six-part
                    ' key, including the month chosen above.
                    posicaoExistente = objItens.VinculoPL.FindIndex(
                                    Function(c)
                                        Return c.Contrato = rc3.Fields("Contrato_pedsi").Value AndAlso
                                           c.Servico = rc3.Fields("Servico_pedsi").Value AndAlso
                                           c.CodigoProduto = rc3.Fields("Produto_pedsi").Value AndAlso
                                           c.Item = rc3.Fields("Item_pedsi").Value AndAlso
                                           c.MesPlanejamento = dataPagamento AndAlso
                                           c.NumeroItemContrato = rc3.Fields("ItemContrato_PedSi").Value
                                    End Function)

                    If posicaoExistente <> -1 Then
                        ' When G1G2_ins is 1, quantities are added and the price stays the item
                        ' price. Otherwise the link is tracked by value, so the rounded amount of
                        ' this row is added to Preco and to the running total.
                        If rc3.Fields("G1G2_ins").Value = 1 Then
                            objItens.VinculoPL(posicaoExistente).Quantidade = CDec(objItens.VinculoPL(posicaoExistente).Quantidade) + CDec(rc3.Fields("Qtde_pedsi").Value)
                        Else
                            objItens.VinculoPL(posicaoExistente).Preco = FormatNumber(CDec(objItens.VinculoPL(posicaoExistente).Preco) + CDec(rc3.Fields("Qtde_pedsi").Value * rc2("PrecoOrc_temp").Value), 2)
                            qtdeTotalVinculo = CDec(qtdeTotalVinculo) + CDbl(FormatNumber(CDec(rc3.Fields("Qtde_pedsi").Value * rc2("PrecoOrc_temp").Value), 2))
                        End If
                    Else
                        objVinculoPL = New VinculoPLSimplificado
                        objVinculoPL.CodigoProduto = rc3.Fields("Produto_pedsi").Value
                        objVinculoPL.Contrato = rc3.Fields("Contrato_pedsi").Value
                        objVinculoPL.Item = rc3.Fields("Item_pedsi").Value
                        objVinculoPL.Servico = rc3.Fields("Servico_pedsi").Value
                        objVinculoPL.Insumo = rc3.Fields("InsVinc_pedsi").Value


                        ' A new link with G1G2_ins equal to 1 keeps the planning quantity and the
                        ' item unit price. Any other type is stored as quantity 1 with the rounded
                        ' amount as its price. For example, 0.333 at 10 gives 3.33.
                        If rc3.Fields("G1G2_ins").Value = 1 Then
                            objVinculoPL.Quantidade = rc3.Fields("Qtde_pedsi").Value
                            objVinculoPL.Preco = rc2("PrecoOrc_temp").Value
                        Else
                            objVinculoPL.Quantidade = 1
                            objVinculoPL.Preco = FormatNumber(CDec(rc3.Fields("Qtde_pedsi").Value * rc2("PrecoOrc_temp").Value), 2)
                            qtdeTotalVinculo = CDec(qtdeTotalVinculo) + CDec(objVinculoPL.Preco)

                            ' On the row whose bookmark equals the record count, the last link
                            ' absorbs any rounding gap. For example, an item total of 10.00 split
                            ' into three links of 3.33 gives 9.99, so the last link becomes 3.34.
                            ' The gap is closed only when that last row creates a new link; a
                            ' merged last row is left as it is.
                            If rc3.RecordCount = rc3.Bookmark Then
                                If CDec(precoMovFin) <> CDec(qtdeTotalVinculo) Then
                                    objVinculoPL.Preco = FormatNumber(CDec(objVinculoPL.Preco) + CDec(precoMovFin - qtdeTotalVinculo), 2)
                                End If
                            End If
                        End If

                        objVinculoPL.MesPlanejamento = dataPagamento
                        objVinculoPL.NumeroItemContrato = Dbl(rc3.Fields("ItemContrato_PedSi").Value)
                        ' Links whose price is zero or negative are not kept. Their values were
                        ' still added to the running total above.
                        If objVinculoPL.Preco > 0 Then
                            objItens.VinculoPL.Add(objVinculoPL)
                        End If
                    End If

                    rc3.MoveNext()
                Loop

                ' The item is added even when none of its planning rows produced a link.
                dadosProcesso.Itens.Add(objItens)

                rc2.MoveNext()

            Loop

        Catch ex As Exception
            ' A bare Throw passes the exception to the caller with its original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the material version line for line, so a change to the merging, rounding or month
    ''' rules in one method needs the same change in the other. Here the outer query reads service
    ''' columns, no description is set, and the service code is used to look up planning rows.
    ''' </summary>
    Private Sub PreencherDadosItensProcReqServ(numPedidoReq As Integer, dadosProcesso As DTOProcessoPgtoSimplificado)

        Dim rc2 As UAUADODB.Recordset
        Dim rc3 As UAUADODB.Recordset
        Dim oReq = New GerRequisicaoCompra
        Dim objItens As ItensProcessoSimplificado
        Dim objVinculoPL As VinculoPLSimplificado
        Dim posicaoExistente As Integer = -1

        Try
            dadosProcesso.Itens = New List(Of ItensProcessoSimplificado)

            Dim dataPagamento As Date
            If dadosProcesso.ApropDataPgto Then
                ' Same month truncation as in the material version, so service links compare equal
                ' by month.
                dataPagamento = CDate(dadosProcesso.Parcelas.First().Datavencimento.ToString("MM/yyyy"))
            End If


            rc2 = oReq.ConsultarItensRequisicaoServApagarAgrupados(dadosProcesso.Empresa, dadosProcesso.Obra, numPedidoReq, 6).DefaultView

            If Not rc2.EOF Then
                ' The contract number comes from the service contract column of the first row.
                dadosProcesso.NumeroContrato = Dbl(rc2("Contrato_ServTemp").Value)
            End If

            Do While Not rc2.EOF

                objItens = New ItensProcessoSimplificado
                objItens.CodItem = rc2("Serv_ServTemp").Value
                objItens.Quantidade = rc2("QtdeCot_ServTemp").Value 'Total de itens na 201
                objItens.Preco = rc2("PrecoOrc_ServTemp").Value 'Preço do item na 201
                objItens.Cap = rc2("Cap_ServTemp").Value & ""
                objItens.CategoriaMovimentacaoFinanceira = rc2("CategMovFin_ServTemp").Value & ""
                objItens.Unidade = rc2("Unid_ServTemp").Value & ""

                ' The planning rows are fetched with the service code in the same argument
                ' position that the material version fills with the input code.
                rc3 = oReq.ConsultarSIsInsumosRequisicaoApagarAgrupada(dadosProcesso.Empresa, dadosProcesso.Obra, rc2("Serv_ServTemp").Value, numPedidoReq).DefaultView

                objItens.VinculoPL = New List(Of VinculoPLSimplificado)
                ' The same rounded item total used in the material version, here built from the
                ' service quantity and price.
                Dim precoMovFin As Double = FormatNumber(objItens.Quantidade * objItens.Preco, 2)
                Dim qtdeTotalVinculo As Double = 0
                Do While Not rc3.EOF

                    If dadosProcesso.ApropDataPgto = False Then
                        dataPagamento = rc3.Fields("PlMes_pedsi").Value
                    End If

                    posicaoExistente = objItens.VinculoPL.FindIndex(
                                    Function(c)
                                        Return c.Contrato = rc3.Fields("Contrato_pedsi").Value AndAlso
                                           c.Servico = rc3.Fields("Servico_pedsi").Value AndAlso
                                           c.CodigoProduto = rc3.Fields("Produto_pedsi").Value AndAlso
                                           c.Item = rc3.Fields("Item_pedsi").Value AndAlso
                                           c.MesPlanejamento = dataPagamento AndAlso
                                           c.NumeroItemContrato = rc3.Fields("ItemContrato_PedSi").Value
                                    End Function)

                    If posicaoExistente <> -1 Then
                        If rc3.Fields("G1G2_ins").Value = 1 Then
                            objItens.VinculoPL(posicaoExistente).Quantidade = CDec(objItens.VinculoPL(posicaoExistente).Quantidade) + CDec(rc3.Fields("Qtde_pedsi").Value)
                        Else
                            objItens.VinculoPL(posicaoExistente).Preco = FormatNumber(CDec(objItens.VinculoPL(posicaoExistente).Preco) + CDec(rc3.Fields("Qtde_pedsi").Value * rc2("PrecoOrc_ServTemp").Value), 2)
                            ' Value-type rows accumulate the rounded amount in both the link price
                            ' and the running total, so the last-row correction below compares
                            ' like with like.
                            qtdeTotalVinculo = CDec(qtdeTotalVinculo) + CDbl(FormatNumber(CDec(rc3.Fields("Qtde_pedsi").Value * rc2("PrecoOrc_ServTemp").Value), 2))
                        End If
                    Else
                        objVinculoPL = New VinculoPLSimplificado
                        objVinculoPL.CodigoProduto = rc3.Fields("Produto_pedsi").Value
                        objVinculoPL.Contrato = rc3.Fields("Contrato_pedsi").Value
                        objVinculoPL.Item = rc3.Fields("Item_pedsi").Value
                        objVinculoPL.Servico = rc3.Fields("Servico_pedsi").Value
                        objVinculoPL.Insumo = rc3.Fields("InsVinc_pedsi").Value


                        If rc3.Fields("G1G2_ins").Value = 1 Then
                            objVinculoPL.Quantidade = rc3.Fields("Qtde_pedsi").Value
                            objVinculoPL.Preco = rc2("PrecoOrc_ServTemp").Value
                        Else
                            objVinculoPL.Quantidade = 1
                            objVinculoPL.Preco = FormatNumber(CDec(rc3.Fields("Qtde_pedsi").Value * rc2("PrecoOrc_ServTemp").Value), 2)
                            qtdeTotalVinculo = CDec(qtdeTotalVinculo) + CDec(objVinculoPL.Preco)

                            ' As in the material version, only a new link on the final row absorbs
                            ' the gap between the item total and the summed link values.
                            If rc3.RecordCount = rc3.Bookmark Then
                                If CDec(precoMovFin) <> CDec(qtdeTotalVinculo) Then
                                    objVinculoPL.Preco = FormatNumber(CDec(objVinculoPL.Preco) + CDec(precoMovFin - qtdeTotalVinculo), 2)
                                End If
                            End If
                        End If

                        objVinculoPL.MesPlanejamento = dataPagamento
                        objVinculoPL.NumeroItemContrato = Dbl(rc3.Fields("ItemContrato_PedSi").Value)
                        ' Links with a price of zero or less are dropped, so an item's list can
                        ' end up shorter than its planning rows.
                        If objVinculoPL.Preco > 0 Then
                            objItens.VinculoPL.Add(objVinculoPL)
                        End If
                    End If

                    rc3.MoveNext()
                Loop

                ' Each service row yields exactly one item, whatever number of links it ends up
                ' with.
                dadosProcesso.Itens.Add(objItens)

                rc2.MoveNext()

            Loop

        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
