' Spreads the planning-linked items of each process item across the payment months taken from the
' discount schedule, then corrects the cent residues so that each month's items add up to that
' month's payment value. AjustarInsumosPLApropPgto drives the flow. RetornaValoresEMesVencimento
' builds one value per month, each linked item is split by month share, and
' UnificarInsumosPLRepetidos merges the split items by key before they replace the process item's
' list in place. UnificarInsumosPl flattens those lists and RetornaDiferencasInsumoPLvsDtPgto
' measures each month's gap. RetiraDiferencaMesPLvsDtPgto then moves each process item's own gap
' into matching months, updating the shared difference list that the caller checks afterwards, so
' the steps must run in this order.
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class ApropriacaoDataPagamento

    ''' <summary>
    ''' Returns the month-split items of all process items and, as a side effect, overwrites each
    ''' process item's linked list. listaProcesso must have at least one element, because its first
    ''' ValorTotal is the base of every month share.
    ''' </summary>
    Private Function AjustarInsumosPLApropPgto(ByVal listaDesconto As List(Of DescontoProc), ByVal listaItensProc As List(Of ItensSelecionados), ByVal dataVencimento As String,
                                               ByVal listaProcesso As List(Of DadosPagamento), ByVal FrmtQTDE As String, ByVal FrmtTOTAL As String) As List(Of ItensVinculadosPl)
        Try
            Dim listaAuxiliar As New List(Of ItensVinculadosPl)
            Dim listaItensFinal As New List(Of ItensVinculadosPl)
            Dim listaItensAjustados As New List(Of ItensVinculadosPl)
            Dim lista_Meses_Percent As New List(Of ValorDesconto)
            Dim lista_Diferenca_PLxSI As New List(Of DiferencasSi)
            Dim i, j, k As Integer
            i = 0 : j = 0 : k = 0
            Dim chavePL As String
            Dim val_Porc_ValPagamento, vl_TotalIns As Double
            val_Porc_ValPagamento = 0 : vl_TotalIns = 0 : chavePL = ""

            ' Obtem os percentuais de pagamento por Data de Vencimento
            lista_Meses_Percent.AddRange(RetornaValoresEMesVencimento(listaDesconto, dataVencimento, listaProcesso(0).ValorTotal))

            listaDesconto.OrderBy(Function(o) o.DataVencimento)

            ' Each process item gets fresh working lists, so merging never mixes items of
            ' different process items.
            For i = 0 To listaItensProc.Count - 1
                listaAuxiliar = New List(Of ItensVinculadosPl)
                listaItensAjustados = New List(Of ItensVinculadosPl)

                Dim listaItensPl As New List(Of ItensVinculadosPl)

                listaItensPl.AddRange(listaItensProc(i).listaItensVincPl)

                For j = 0 To listaItensPl.Count - 1
                    For k = 0 To lista_Meses_Percent.Count - 1
                        ' Share of the process total falling in month k; for example, a month
                        ' value of 300 out of a total of 1000 gives 0.3.
                        val_Porc_ValPagamento = Dbl(lista_Meses_Percent(k).gin / listaProcesso(0).ValorTotal)
                        ' The month part is unit total times share times quantity, rounded to
                        ' cents: 50 × 0.3 × 4 = 60.00. Each month is rounded on its own, so the
                        ' parts may not add back to the full value, and the later difference steps
                        ' absorb this.
                        vl_TotalIns = Dbl(ArredN((listaItensPl(j).TotalIns * val_Porc_ValPagamento) * listaItensPl(j).Quantidade, 2))

                        ' Zero or negative month parts are dropped, so an item appears only in
                        ' months where it has value.
                        If vl_TotalIns > 0 Then
                            ' monta a chave do PL a partir do insumo, do planejamento e da data de vencimento
                            chavePL = listaItensPl(j).CodigoInsumo & "|" & listaItensPl(j).ItemPlanej & "|" & listaItensPl(j).ProdutoPl &
                                "|" & listaItensPl(j).ContratoPl & "|" & listaItensPl(j).ServicoPl & "|" & lista_Meses_Percent(k).DataVencimento & "|" &
                                listaItensProc(i).CodigoInsumo

                            ' Quantidade is 1 because the quantity is already folded into
                            ' TotalIns. MesPlanej is set to the first day of the payment month so
                            ' that later month comparisons line up.
                            listaAuxiliar.Add(New ItensVinculadosPl With {
                                .CodigoInsumo = listaItensPl(j).CodigoInsumo,
                                .DescricaoInsumo = listaItensPl(j).DescricaoInsumo,
                                .Unidade = listaItensPl(j).Unidade,
                                .Quantidade = 1,
                                .ItemPlanej = listaItensPl(j).ItemPlanej,
                                .ProdutoPl = listaItensPl(j).ProdutoPl,
                                .ContratoPl = listaItensPl(j).ContratoPl,
                                .ServicoPl = listaItensPl(j).ServicoPl,
                                .MesPlanej = "01/" & Format(CDate(lista_Meses_Percent(k).DataVencimento), "MM/yyyy"),
                                .PrecoIns = listaItensPl(j).PrecoIns,
                                .TotalIns = vl_TotalIns,
                                .CodigoInsumoProc = listaItensProc(i).CodigoInsumo,
                                .ChavePL = chavePL
                                })
                        End If
                    Next
                Next
                ' UnificarInsumosPLRepetidos reads index 0, so it is called only with a non-empty
                ' list; otherwise the item's linked list ends up empty.
                If listaAuxiliar.Count > 0 Then
                    listaItensAjustados.AddRange(UnificarInsumosPLRepetidos(listaAuxiliar, FrmtQTDE, FrmtTOTAL))
                End If
                ' The existing list object is cleared and refilled rather than replaced, so any
                ' other holder of that list sees the split items.
                listaItensProc(i).listaItensVincPl.Clear()
                listaItensProc(i).listaItensVincPl.AddRange(listaItensAjustados)
            Next

            listaItensFinal.Clear()
            ' Flattened view used to measure month gaps; it holds the same item objects as the
            ' process lists, so the adjustments made later through the process lists show up here
            ' too.
            listaItensFinal.AddRange(UnificarInsumosPl(listaItensProc))

            ' obtem diferenca dos insumos PL e datas de vencimento
            lista_Diferenca_PLxSI.AddRange(RetornaDiferencasInsumoPLvsDtPgto(listaItensFinal, lista_Meses_Percent))

            ' Manda os ajustes de valores de insumos do PL separados por meses para zerar a diferença dos insumos com as datas de pagamentos
            RetiraDiferencaMesPLvsDtPgto(listaItensProc, lista_Diferenca_PLxSI)

            ' Migracao de diferencas entre os meses
            For k = 0 To lista_Diferenca_PLxSI.Count - 1
                ' One nonzero residue is enough to hand the whole difference list, together with
                ' the process lists, to MigraDiferencaEntreMesPLvsDtPgto; the loop exits after
                ' that single call.
                If lista_Diferenca_PLxSI(k).ValorDiff <> 0 Then
                    MigraDiferencaEntreMesPLvsDtPgto(listaItensProc, lista_Diferenca_PLxSI)
                    Exit For
                End If
            Next

            listaItensFinal.Clear()
            ' Rebuilt after the adjustments so that the returned list carries the corrected
            ' totals.
            listaItensFinal.AddRange(UnificarInsumosPl(listaItensProc))

            Return listaItensFinal
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack, so callers see it as if
            ' there were no handler.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Merges items that share a ChavePL by summing Quantidade and TotalIns into newly created
    ''' objects, leaving the input items untouched. The list must hold at least one element.
    ''' </summary>
    Private Function UnificarInsumosPLRepetidos(ByVal listaInsVinculo As List(Of ItensVinculadosPl), ByVal FrmtQTDE As String, ByVal FrmtTOTAL As String) As List(Of ItensVinculadosPl)
        Try
            Dim listaRetorno As New List(Of ItensVinculadosPl)
            Dim chaveUnica As String
            Dim i As Integer
            chaveUnica = "" : i = 0

            ' Sorting by key makes equal keys adjacent, so one pass comparing each item with the
            ' previous key finds every duplicate.
            listaInsVinculo = listaInsVinculo.OrderBy(Function(o) o.ChavePL).ToList()

            listaRetorno.Add(New ItensVinculadosPl With {
                                .CodigoInsumo = listaInsVinculo(0).CodigoInsumo,
                                .DescricaoInsumo = listaInsVinculo(0).DescricaoInsumo,
                                .Unidade = listaInsVinculo(0).Unidade,
                                .Quantidade = listaInsVinculo(0).Quantidade,
                                .ItemPlanej = listaInsVinculo(0).ItemPlanej,
                                .ProdutoPl = listaInsVinculo(0).ProdutoPl,
                                .ContratoPl = listaInsVinculo(0).ContratoPl,
                                .ServicoPl = listaInsVinculo(0).ServicoPl,
                                .MesPlanej = listaInsVinculo(0).MesPlanej,
                                .PrecoIns = listaInsVinculo(0).PrecoIns,
                                .TotalIns = listaInsVinculo(0).TotalIns,
                                .CodigoInsumoProc = listaInsVinculo(0).CodigoInsumoProc,
                                .ChavePL = listaInsVinculo(0).ChavePL
                                })

            chaveUnica = listaInsVinculo(0).ChavePL

            For i = 1 To listaInsVinculo.Count - 1
                ' A new key starts a new output entry; a repeated key falls through to the else
                ' branch and is added to the last entry.
                If chaveUnica <> listaInsVinculo(i).ChavePL Then
                    listaRetorno.Add(New ItensVinculadosPl With {
                                .CodigoInsumo = listaInsVinculo(i).CodigoInsumo,
                                .DescricaoInsumo = listaInsVinculo(i).DescricaoInsumo,
                                .Unidade = listaInsVinculo(i).Unidade,
                                .Quantidade = listaInsVinculo(i).Quantidade,
                                .ItemPlanej = listaInsVinculo(i).ItemPlanej,
                                .ProdutoPl = listaInsVinculo(i).ProdutoPl,
                                .ContratoPl = listaInsVinculo(i).ContratoPl,
                                .ServicoPl = listaInsVinculo(i).ServicoPl,
                                .MesPlanej = listaInsVinculo(i).MesPlanej,
                                .PrecoIns = listaInsVinculo(i).PrecoIns,
                                .TotalIns = listaInsVinculo(i).TotalIns,
                                .CodigoInsumoProc = listaInsVinculo(i).CodigoInsumoProc,
                                .ChavePL = listaInsVinculo(i).ChavePL
                                })
                    chaveUnica = listaInsVinculo(i).ChavePL
                Else
                    ' Sums go through the caller's format strings and back to Double, so they keep
                    ' only the precision those formats show.
                    listaRetorno(listaRetorno.Count - 1).Quantidade = CDbl(Format((listaRetorno(listaRetorno.Count - 1).Quantidade + listaInsVinculo(i).Quantidade), FrmtQTDE))
                    listaRetorno(listaRetorno.Count - 1).TotalIns = CDbl(Format((listaRetorno(listaRetorno.Count - 1).TotalIns + listaInsVinculo(i).TotalIns), FrmtTOTAL))
                End If
            Next

            Return listaRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Groups the discounts by calendar month, summing their values. When a due date is given, the
    ''' part of the process value not covered by discounts goes to that date's month. For example,
    ''' discounts of 200 on 10/03, 100 on 25/03 and 300 on 05/04, with a process value of 1000 and a
    ''' due date of 20/05, give March 300, April 300 and May 400. listaDesconto must not be empty.
    ''' </summary>
    Private Function RetornaValoresEMesVencimento(ByVal listaDesconto As List(Of DescontoProc), ByVal dataVencimento As String, ByVal valorProcesso As Double) As List(Of ValorDesconto)
        Try
            Dim listaRetorno As New List(Of ValorDesconto)
            Dim mes_Pgto As Date
            Dim val_Porc_ValPagamento As Double
            Dim i As Integer
            i = 0 : val_Porc_ValPagamento = 0

            Dim flagJaAdicionado As Boolean = False

            ' Sorts by DataProrrogacao parsed as a date, not as text. The reassignment leaves the
            ' caller's list order unchanged.
            listaDesconto = listaDesconto.OrderBy(Function(o) CDate(o.DataProrrogacao)).ToList()

            ' Each month entry keeps the date of its earliest discount as its DataVencimento.
            listaRetorno.Add(New ValorDesconto With {.gin = listaDesconto(0).ValorDesc, .DataVencimento = listaDesconto(0).DataProrrogacao})
            mes_Pgto = CDate("01/" & Format(CDate(listaDesconto(0).DataProrrogacao), "MM/yyyy"))

            ' Running total of all discount values, used at the end to work out the uncovered
            ' remainder.
            val_Porc_ValPagamento = listaDesconto(0).ValorDesc

            For i = 1 To listaDesconto.Count - 1
                ' The list is sorted by date, so discounts of one month are adjacent and only the
                ' previous group needs to be compared.
                If Format(CDate(listaDesconto(i).DataProrrogacao), "MM/yyyy") <> Format(mes_Pgto, "MM/yyyy") Then
                    listaRetorno.Add(New ValorDesconto With {.gin = listaDesconto(i).ValorDesc, .DataVencimento = listaDesconto(i).DataProrrogacao})
                    mes_Pgto = CDate("01/" & Format(CDate(listaDesconto(i).DataProrrogacao), "MM/yyyy"))
                    val_Porc_ValPagamento = val_Porc_ValPagamento + listaDesconto(i).ValorDesc
                Else
                    listaRetorno(listaRetorno.Count - 1).gin += listaDesconto(i).ValorDesc
                    val_Porc_ValPagamento = val_Porc_ValPagamento + listaDesconto(i).ValorDesc
                End If
            Next

            ' Verifica se a dataVencimento foi enviada para o método
            If Not String.IsNullOrEmpty(dataVencimento) Then

                ' Verifica se existe algum valor da data de vencimento ja adicionado
                For i = 0 To listaRetorno.Count - 1
                    If Format(CDate(listaRetorno(i).DataVencimento), "MM/yyyy") = Format(CDate(dataVencimento), "MM/yyyy") Then
                        ' The due month already has discounts, so the remainder is added to that
                        ' entry instead of creating a second entry for the same month.
                        listaRetorno(i).gin += (valorProcesso - val_Porc_ValPagamento)
                        flagJaAdicionado = True
                        Exit For
                    End If
                Next

                ' Data de vencimento nao foi adicionada
                If flagJaAdicionado = False Then
                    ' No discount fell in the due month, so the remainder becomes an entry of its
                    ' own; when the discounts exceed the process value, this amount is negative.
                    listaRetorno.Add(New ValorDesconto With {.gin = valorProcesso - val_Porc_ValPagamento, .DataVencimento = dataVencimento})
                End If

            End If

            Return listaRetorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Concatenates every process item's linked list in order; the resulting list shares the item
    ''' objects with the process lists.
    ''' </summary>
    Private Function UnificarInsumosPl(ByVal listaItensProc As List(Of ItensSelecionados)) As List(Of ItensVinculadosPl)
        Try
            Dim listaRetorno As New List(Of ItensVinculadosPl)
            For Each item In listaItensProc
                listaRetorno.AddRange(item.listaItensVincPl)
            Next
            Return listaRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each payment month, totals the TotalIns of the items whose MesPlanej falls in that
    ''' month. When that total differs from gin, records gin minus the total, rounded to cents. For
    ''' example, a 300.00 month whose items add to 299.99 yields ValorDiff 0.01. Months with no
    ''' matching items, or with a total that is not positive, produce no entry.
    ''' </summary>
    Private Function RetornaDiferencasInsumoPLvsDtPgto(ByVal listaVinculo As List(Of ItensVinculadosPl), ByVal listaDesconto As List(Of ValorDesconto)) As List(Of DiferencasSi)
        Dim diferencaInsumoPL As New List(Of DiferencasSi)
        Dim valorTotalIns As Double = 0
        Dim i As Integer = 0

        Try
            ' Sorting by MesPlanej puts identical month values next to each other, so the running
            ' sum is complete when a different month is reached.
            listaVinculo = listaVinculo.OrderBy(Function(o) o.MesPlanej).ToList()

            For Each item In listaDesconto
                valorTotalIns = 0
                For i = 0 To listaVinculo.Count - 1
                    ' Items of the current payment month are accumulated; any other item closes
                    ' the group in the else branch.
                    If Format(CDate(item.DataVencimento), "MM/yyyy") = Format(CDate(listaVinculo(i).MesPlanej), "MM/yyyy") Then
                        valorTotalIns += listaVinculo(i).TotalIns
                        ' A month group that runs to the end of the list has no following item to
                        ' close it, so it is checked here.
                        If i = listaVinculo.Count - 1 Then
                            If valorTotalIns > 0 Then
                                If ArredN(valorTotalIns, 2) <> ArredN(item.gin, 2) Then
                                    diferencaInsumoPL.Add(New DiferencasSi() With {.MesDiff = item.DataVencimento, .ValorDiff = ArredN(item.gin - valorTotalIns, 2)})
                                End If
                            End If
                        End If
                    Else
                        ' The first item outside the month group closes it; the loop exits only
                        ' when a difference is recorded.
                        If valorTotalIns > 0 Then
                            If ArredN(valorTotalIns, 2) <> ArredN(item.gin, 2) Then
                                diferencaInsumoPL.Add(New DiferencasSi() With {.MesDiff = item.DataVencimento, .ValorDiff = ArredN(item.gin - valorTotalIns, 2)})
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            Return diferencaInsumoPL
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each process item, computes the gap between its header TotalIns and the sum of its
    ''' linked items. It then moves that gap into linked items of months in listaDiferenca whose
    ''' difference has the same sign, consuming both amounts as it goes. The difference entries are
    ''' updated in place, so whatever is left is seen by later process items and by the caller.
    ''' </summary>
    Private Sub RetiraDiferencaMesPLvsDtPgto(ByRef listaItensProc As List(Of ItensSelecionados), ByRef listaDiferenca As List(Of DiferencasSi))
        Try
            Dim vlProcessoPL, vlDifMes, vlJaSomado As Double
            vlProcessoPL = 0 : vlDifMes = 0 : vlJaSomado = 0
            Dim i, j, k As Integer
            i = 0 : j = 0 : k = 0

            For i = 0 To listaItensProc.Count - 1
                'obtem o total do valor processo PL para ser usado para verificar a diferença com o valor do processo
                vlProcessoPL = listaItensProc(i).listaItensVincPl.Sum(Function(x) x.TotalIns)
                listaItensProc(i).listaItensVincPl.OrderBy(Function(o) o.MesPlanej)

                listaDiferenca.OrderBy(Function(o) o.MesDiff)

                'Obtem o valor de diferença entre o cabecalho do processo e o PL para retirar a diferença de todos os meses
                vlDifMes = ArredN(listaItensProc(i).TotalIns - vlProcessoPL, 2)

                'Verifica se o valor encontrado para retirar ou somar não é zero
                If vlDifMes <> 0 Then
                    ' Differences are walked in list order; an entry already used up by an earlier
                    ' process item is zero and is skipped by the check below.
                    For j = 0 To listaDiferenca.Count - 1

                        ' Entra no for porque encontrou algum mes com diferença nos meses do PL
                        'caso o vlDifmes ja tenha sido totalmente somado ou subtraido da diferença de meses encontrados para o processo, é preciso parar o calculo
                        If vlDifMes = 0 Then
                            Exit For
                        Else

                            ' Every linked item is a candidate, but only items in the difference's
                            ' month receive an adjustment.
                            For k = 0 To listaItensProc(i).listaItensVincPl.Count - 1

                                'Sair do for para evitar calculos quando já tiver obtido a diferença. no caso de vlDifMes zerar com uma subtração ou soma,não tem motivo para continuar o calculo
                                If vlDifMes = 0 Or listaDiferenca(j).ValorDiff = 0 Then
                                    Exit For
                                End If

                                ' Verifica se o valor da diferença é positivo ou negativo
                                If Dbl(listaDiferenca(j).ValorDiff) > 0 And vlDifMes > 0 Or Dbl(listaDiferenca(j).ValorDiff) < 0 And vlDifMes < 0 Then
                                    ' verifica se o valor de diferença ou a diferença do cabecalho do processo é zero
                                    If listaDiferenca(j).ValorDiff = 0 Or vlDifMes = 0 Then
                                        Exit For
                                    End If

                                    ' Verifica se nos meses em que as datas batem
                                    If Format(CDate(listaDiferenca(j).MesDiff), "MM/yyyy") = Format(CDate(listaItensProc(i).listaItensVincPl(k).MesPlanej), "MM/yyyy") Then

                                        ' Verifica se o valor do processo e o mesma da somatória da diferença, desta forma subtrai ou soma aquela parcela e zera a vlDifmes
                                        If (Dbl(listaDiferenca(j).ValorDiff) > 0 And vlDifMes > 0 Or Dbl(listaDiferenca(j).ValorDiff) < 0 And vlDifMes < 0) And
                                            (Dbl(listaItensProc(i).listaItensVincPl(k).TotalIns) > vlDifMes Or Dbl(listaItensProc(i).listaItensVincPl(k).TotalIns) > Dbl(listaDiferenca(j).ValorDiff)) Then
                                            ' Equal amounts cancel exactly: the whole gap goes
                                            ' into this item and both amounts are cleared.
                                            If vlDifMes = Dbl(listaDiferenca(j).ValorDiff) Then
                                                listaItensProc(i).listaItensVincPl(k).TotalIns += vlDifMes
                                                vlDifMes = 0
                                                listaDiferenca(j).ValorDiff = 0
                                            Else
                                                ' The remainder decides which amount runs out. With
                                                ' a difference of 0.05 and a gap of 0.02, the
                                                ' remainder is 0.03, the item gains 0.02 and 0.03 of
                                                ' difference stays. With 0.02 and 0.05, the
                                                ' remainder is -0.03, the item gains 0.02 and a gap
                                                ' of 0.03 carries on.
                                                Dim somaDiferencaMaisProcessoPL = listaDiferenca(j).ValorDiff - vlDifMes
                                                ' somando valores de insumos vinculados com a diferença de valores encontrada por mês
                                                If Dbl(listaDiferenca(j).ValorDiff) > 0 Then
                                                    If somaDiferencaMaisProcessoPL > 0 Then
                                                        listaItensProc(i).listaItensVincPl(k).TotalIns += vlDifMes
                                                    Else
                                                        listaItensProc(i).listaItensVincPl(k).TotalIns += listaDiferenca(j).ValorDiff
                                                    End If
                                                    ' Whichever amount was used up is set to zero, and
                                                    ' the other keeps the leftover as a positive value.
                                                    listaDiferenca(j).ValorDiff = CDbl(IIf(somaDiferencaMaisProcessoPL > 0, somaDiferencaMaisProcessoPL, 0))
                                                    vlDifMes = CDbl(IIf(somaDiferencaMaisProcessoPL > 0, 0, Math.Abs(somaDiferencaMaisProcessoPL)))
                                                Else
                                                    ' Deduzindo a parcela encontrada por mês das parcelas do PL
                                                    If somaDiferencaMaisProcessoPL < 0 Then
                                                        ' Mirror of the positive case. With a difference of
                                                        ' -0.05 and a gap of -0.02, the item loses 0.02 and
                                                        ' -0.03 of difference stays. With -0.02 and -0.05,
                                                        ' the remainder is 0.03, the item loses 0.02 and the
                                                        ' gap becomes -0.03.
                                                        listaItensProc(i).listaItensVincPl(k).TotalIns += vlDifMes
                                                    Else
                                                        listaItensProc(i).listaItensVincPl(k).TotalIns += listaDiferenca(j).ValorDiff
                                                    End If
                                                    listaDiferenca(j).ValorDiff = CDbl(IIf(somaDiferencaMaisProcessoPL < 0, somaDiferencaMaisProcessoPL, 0))
                                                    ' Multiplying by -1 keeps the leftover gap negative,
                                                    ' so its sign still matches the differences it may
                                                    ' cancel.
                                                    vlDifMes = CDbl(IIf(somaDiferencaMaisProcessoPL < 0, 0, somaDiferencaMaisProcessoPL * -1))
                                                End If

                                            End If
                                        End If
                                    End If
                                Else
                                    ' Opposite signs mean this gap cannot cancel this month's
                                    ' difference, so the scan moves on to the next difference.
                                    Exit For
                                End If


                            Next

                        End If
                    Next

                End If

            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
