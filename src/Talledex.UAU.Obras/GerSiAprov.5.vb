' Spreads the amounts of excluded payment installments of a process over its cost-appropriation
' rows (ItemProcSI) and keeps those rows in step in the database. DistribuirParcelaExcluida splits
' one installment by each row's percentage and adds the shares through
' AtualizarValorParcelaExcluida. DistribuirParcelaExcluidaPorDataPagamento regroups
' already-excluded amounts by month, redistributes them by cost weight, overwrites them through
' AtualizarItemProcSi and regenerates the projection for each row. Both methods change the
' in-memory rows they write, and both push rounding leftovers onto the last row so the shares add
' up to the total. The remaining methods read the rows, total their excluded amounts and block
' cost transfer when a row has an excluded amount but a zero percentage.
Option Explicit On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class GerSiAprov

    ''' <summary>
    ''' Both the rows and the installment are loaded before anything is written. Each in-memory row
    ''' is updated after its write, so the capping check further down sees amounts already moved in
    ''' this call. Returns the result of the last row write, a failed result with a message when the
    ''' final check trips, or the initial success when nothing is distributed.
    ''' </summary>
    Public Function DistribuirParcelaExcluida(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer, ByVal codNumParcela As Short, ByVal frmtTotal As String, ByVal apropPorDataPagto As Boolean) As ResultadoExecucao
        Dim pGerProcessoPagamento As New GerProcessoPagamento
        Dim pParcProc As Parc_Proc
        Dim vResultadoExecucao As New ResultadoExecucao
        Dim vValorSI, vValorDescValorTotal, vValor, vPercDistribuidoValorTotal, vValorDesconto, vPercDistribuidoDesconto As Double
        Dim vValorSIItem As Double
        Dim i As Integer
        Dim vListaItemProcSI As New List(Of ItemProcSIInfo)
        Dim strDataPagamento As String
        Try
            vResultadoExecucao.Sucesso = True
            ' All rows of the process, across every month, are loaded. FindIndex below searches
            ' this same list.
            vListaItemProcSI = ConsultarSiItemProcessoPorProcesso(codEmpresa, codObra, codNumProc).GetToList(Of ItemProcSIInfo)()
            pParcProc = pGerProcessoPagamento.ConsultarParcProcPorChave(codEmpresa, codObra, codNumProc, codNumParcela)
            ' When the installment or the process rows are missing, nothing is distributed and the
            ' result stays successful.
            If (pParcProc.RowCount <> 0 And vListaItemProcSI.Count <> 0) Then
                vValorSI = vListaItemProcSI.Sum(Function(x) x.Qtde_itsi * x.Preco_itsi - x.ValParcelaExcluida_itsi + x.ValAcrescimo_itsi).Round(2, MidpointRounding.AwayFromZero)
                If apropPorDataPagto Then
                    ' The installment's discount is spread only when appropriating by payment
                    ' date. Otherwise vValorDescValorTotal stays 0 and every discount share is 0.
                    ' In-memory discounts are cleared because the loop adds each discount share
                    ' back onto its row.
                    vValorDescValorTotal = MetodosGerais.Dbl(pGerProcessoPagamento.ConsultarDescontoPorParcela(codEmpresa, codObra, codNumProc, codNumParcela, 0))
                    vListaItemProcSI.ForEach(Sub(x) x.ValDesconto_itsi = 0)
                End If

                For Each itemSI As ItemProcSIInfo In vListaItemProcSI
                    ' Each share is the installment value times the row percentage, rounded to
                    ' cents. For example, 1000 × 0.333333 gives 333.33. The discount share uses
                    ' the same percentage.
                    vValor = (pParcProc.ValorParc_Proc * itemSI.Porc_itsi).Round(2, MidpointRounding.AwayFromZero)
                    vValorDesconto = (vValorDescValorTotal * itemSI.Porc_itsi).Round(2, MidpointRounding.AwayFromZero)

                    If apropPorDataPagto Then
                        ' In this mode writes go to the row of the payment month rather than the
                        ' row's own month. The text is day-first and is parsed back with CDate in
                        ' AtualizarValorParcelaExcluida, so its reading depends on the current
                        ' culture.
                        strDataPagamento = "01/" & pParcProc.DtPagParc_Proc.ToString("MM/yyyy")
                        ' Looks up this item in the first day of the payment month. When that item's
                        ' remaining cost is below the share, the share is capped to it and no
                        ' discount is moved.
                        i = vListaItemProcSI.FindIndex(Function(x) x.PLMes_itsi = New DateTime(pParcProc.DtPagParc_Proc.Year, pParcProc.DtPagParc_Proc.Month, 1) AndAlso
                                                           x.InsumoPL_itsi = itemSI.InsumoPL_itsi AndAlso x.InsumoProc_itsi = itemSI.InsumoProc_itsi AndAlso
                                                           x.Prod_itsi = itemSI.Prod_itsi AndAlso x.Contrato_itsi = itemSI.Contrato_itsi AndAlso
                                                           x.Item_itsi = itemSI.Item_itsi AndAlso x.Comp_itsi = itemSI.Comp_itsi)
                        If Not i = -1 Then
                            ' Remaining cost of the matching payment-month row is quantity × price
                            ' − amount already excluded + additions. If it is 150 and the share is
                            ' 333.33, the share drops to 150 and no discount is moved.
                            vValorSIItem = (vListaItemProcSI.Item(i).Qtde_itsi * vListaItemProcSI.Item(i).Preco_itsi - vListaItemProcSI.Item(i).ValParcelaExcluida_itsi + vListaItemProcSI.Item(i).ValAcrescimo_itsi).Round(2, MidpointRounding.AwayFromZero)
                            If vValorSIItem < vValor Then
                                vValor = vValorSIItem
                                vValorDesconto = 0
                            End If
                        End If
                    Else
                        ' Otherwise each row writes to its own month, with the Date converted to
                        ' text implicitly.
                        strDataPagamento = itemSI.PLMes_itsi
                    End If
                    ' The running totals hold the rounded shares before any leftover is added.
                    vPercDistribuidoValorTotal += vValor
                    vPercDistribuidoDesconto += vValorDesconto
                    If vListaItemProcSI.Last.Equals(itemSI) Then
                        ' On the last row, the gap between the installment and the running total
                        ' is added. Three shares of 333.33 against 1000 leave 0.01, so the last
                        ' row receives 333.34; the discount leftover works the same way.
                        vValor += (pParcProc.ValorParc_Proc - vPercDistribuidoValorTotal).Round(2, MidpointRounding.AwayFromZero)
                        vValorDesconto += (vValorDescValorTotal - vPercDistribuidoDesconto).Round(2, MidpointRounding.AwayFromZero)
                    End If
                    ' ATUALIZA O RESIDUO NO MAIOR IDE DO ITEM


                    vResultadoExecucao = AtualizarValorParcelaExcluida(codEmpresa, codObra, codNumProc, itemSI.InsumoPL_itsi, itemSI.InsumoProc_itsi, itemSI.Prod_itsi, itemSI.Contrato_itsi, itemSI.Item_itsi, itemSI.Comp_itsi, strDataPagamento, vValor, vValorDesconto)
                    ' The write above adds the share and subtracts the discount share in the
                    ' table. These lines mirror that change on the in-memory row, so a later
                    ' capping lookup that lands on this row uses its updated remaining cost.
                    itemSI.ValParcelaExcluida_itsi += vValor
                    itemSI.ValDesconto_itsi += vValorDesconto
                Next
                ' Compares the last row's amount, leftover included, with the running total. With
                ' a single row at 100% both equal the installment, and the check passes.
                If (vValor - vPercDistribuidoValorTotal) > 0 Then
                    vResultadoExecucao.Mensagem = "A distribuição da parcela excluída está incorreta."
                    vResultadoExecucao.Sucesso = False
                End If
            End If

            If apropPorDataPagto Then
                ' Runs once for the whole process, after all shares are written, and only in
                ' payment-date mode.
                AtualizaPorcentItemProcSiPorProcesso(codEmpresa, codObra, codNumProc)
            End If

            Return vResultadoExecucao
        Catch ex As Exception
            ' The failure flag is set on a local object that is not returned; the caller receives
            ' only the rethrown exception.
            vResultadoExecucao.Sucesso = False
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Distribuir a parcela excluída na Data de Pagamento, ao gerar SI é feito a distribuição na etapa e insumo.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' 
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function DistribuirParcelaExcluidaPorDataPagamento(ByVal listaItemProcSI As List(Of ItemProcSIInfo), ByVal usrLogin As String, ByVal MoedaAtiva As String) As ResultadoExecucao

        Dim pResultadoExecucao As New ResultadoExecucao
        Dim pListaParcelaExcluidaPorData As List(Of ParcelaExcluidaPorDataPagamento)
        Dim valorSI As Double
        Dim vPercSI As Double
        Dim vListaItemProcSIDataPag As List(Of ItemProcSIInfo)
        Dim pProjecao As New ProjecaoSI
        Try

            pResultadoExecucao.Sucesso = True

            ' An empty list returns success without touching the database.
            If listaItemProcSI.Count = 0 Then
                Return pResultadoExecucao
            End If

            ' Pega os itens que possuem parcela excluida
            Dim vListaSIComParcExc = listaItemProcSI.FindAll(Function(y) y.ValParcelaExcluida_itsi <> 0)

            ' Agrupamento de parcela excluida por data de pagamento
            ' etapa : Data de Pagamento : Valor Parcela Excluida.
            Dim VGroup As List(Of IGrouping(Of DateTime, ItemProcSIInfo))
            ' Group by para Sumarizar a Parcela por Data 
            VGroup = vListaSIComParcExc.GroupBy(Function(x) x.PLMes_itsi).ToList()

            ' Builds one entry per month holding that month's excluded total. Rows with zero
            ' excluded amount form no group, but they still receive a share below if their month
            ' has one.
            pListaParcelaExcluidaPorData = (From iGp As IGrouping(Of DateTime, ItemProcSIInfo) In VGroup Select New ParcelaExcluidaPorDataPagamento With {
                                                             .DataPagamento = iGp.Key,
                                                             .ValorParcelaExcluida = Aggregate x In iGp Into Sum(x.ValParcelaExcluida_itsi)
                                                         }).ToList()

            ' Every row is cleared in memory so the monthly totals captured above are the only
            ' source and the leftover sum below counts only values set in this pass. Rows in
            ' months with no exclusion are cleared only in memory and are not written.
            listaItemProcSI.ForEach(Sub(x) x.ValParcelaExcluida_itsi = 0)

            ' Percorrendo o Agrupamento
            For Each iParcelaExcluProcPorData In pListaParcelaExcluidaPorData

                'Busca a lista de item proc para pegar o porcertual de cada etapa sobre o total
                'da etapa e multiplicar pela parecela excluida mensalmente
                'O calculo eh feito para etapa para alterar os valores no Parc Proc
                vListaItemProcSIDataPag = listaItemProcSI.FindAll(Function(x) x.PLMes_itsi = iParcelaExcluProcPorData.DataPagamento)

                ' Every row of the month takes part, weighted by its quantity × price over the
                ' month total. Rows worth 200 and 100 sharing 100 get 66.67 and 33.33.
                For Each iItemProcDataPag In vListaItemProcSIDataPag
                    valorSI = iItemProcDataPag.Qtde_itsi * iItemProcDataPag.Preco_itsi
                    vPercSI = valorSI / vListaItemProcSIDataPag.Sum(Function(x) x.Qtde_itsi * x.Preco_itsi)
                    iItemProcDataPag.ValParcelaExcluida_itsi = (iParcelaExcluProcPorData.ValorParcelaExcluida * vPercSI).Round(2, MidpointRounding.AwayFromZero)
                    'Arredonda para ultima etapa garantir que a somatoria  o valor correto.
                    'Por causa de arredondamento pode estourar.
                    If vListaItemProcSIDataPag.Last.Equals(iItemProcDataPag) Then
                        ' The month list is summed after the last row is set, so the leftover is
                        ' whatever rounding missed. Three equal rows sharing 100 get 33.33 each,
                        ' leaving 0.01 for the last row, which ends at 33.34.
                        Dim vSalAtual = (iParcelaExcluProcPorData.ValorParcelaExcluida - vListaItemProcSIDataPag.Sum(Function(x) x.ValParcelaExcluida_itsi)).Round(2, MidpointRounding.AwayFromZero)
                        If vSalAtual <> 0 Then
                            iItemProcDataPag.ValParcelaExcluida_itsi += vSalAtual
                        End If

                    End If

                    'Atualiza ItemProcSi
                    AtualizarItemProcSi(iItemProcDataPag.Empresa_itsi, iItemProcDataPag.Obra_itsi,
                                  iItemProcDataPag.NumProc_itsi, iItemProcDataPag.InsumoPL_itsi,
                                  iItemProcDataPag.InsumoProc_itsi, CType(iItemProcDataPag.Prod_itsi, Short), CType(iItemProcDataPag.Contrato_itsi, Short),
                                  iItemProcDataPag.Item_itsi, iItemProcDataPag.Comp_itsi, CStr(iItemProcDataPag.PLMes_itsi),
                                  iItemProcDataPag.ValParcelaExcluida_itsi)

                    ' The absolute amount has just been written through AtualizarItemProcSi. The
                    ' single projection object is then refilled with this row's keys; every field
                    ' is overwritten on each pass.
                    pProjecao.empresa = iItemProcDataPag.Empresa_itsi
                    pProjecao.obra = iItemProcDataPag.Obra_itsi
                    pProjecao.produto = iItemProcDataPag.Prod_itsi
                    pProjecao.contrato = iItemProcDataPag.Contrato_itsi
                    pProjecao.item = iItemProcDataPag.Item_itsi
                    pProjecao.servico = iItemProcDataPag.Comp_itsi
                    pProjecao.mes = iItemProcDataPag.PLMes_itsi
                    pProjecao.insumo = iItemProcDataPag.InsumoPL_itsi

                    ' Cria SI Aprovada com Acrescimo
                    pResultadoExecucao = pProjecao.GerarSI(usrLogin.Trim(), MoedaAtiva.Trim(), False, True, False, False)

                    ' Stops at the first failed projection. Rows already written and projected
                    ' stay changed.
                    If pResultadoExecucao.Sucesso = False Then
                        Return pResultadoExecucao
                    End If
                Next
            Next
            ' Returns the result of the last GerarSI call, or the initial success when no row had
            ' an excluded amount.
            Return pResultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Totals ValParcelaExcluida over every row of the process in one aggregate query, with the
    ''' filters joined by AND. Returns 0 when the query yields no row.
    ''' </summary>
    Public Function CalcularParcelasExcluidas(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer) As Double
        Dim pItemProcSI As New ItemProcSI
        Try
            With pItemProcSI
                .Aggregate.ValParcelaExcluida_itsi.Function = DAL.AggregateParameter.Func.Sum
                .Aggregate.ValParcelaExcluida_itsi.Alias = "ValParcelaExcluida"
                .Where.Empresa_itsi.Value = codEmpresa
                .Where.Obra_itsi.Value = codObra
                .Where.NumProc_itsi.Value = codNumProc

                .Query.Load("AND")
            End With

            If pItemProcSI.RowCount > 0 Then
                ' The total is read by the alias set above.
                Return MetodosGerais.ValC(pItemProcSI.DefaultView.Fields("ValParcelaExcluida").Value)
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Fails the transfer check when any row of the process has a positive excluded amount but
    ''' either of its percentages rounds to zero at six decimals.
    ''' </summary>
    Public Function VerificarSeExisteSIZeradaPorParcelaExcluida(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer) As ResultadoExecucao
        Dim pItemProcSI As New Repositorio.ItemProcSI
        Dim vResultados As New ResultadoExecucao()
        Try
            ' Values are embedded as text. Company and process are numeric, and the quotes in the
            ' obra code are doubled.
            pItemProcSI.loadDefaultView(String.Format("SELECT *
                                        FROM ItemProcSI i
                                        WHERE i.Empresa_itsi = {0}
                                          AND i.Obra_itsi = '{1}'
                                          AND i.NumProc_itsi = {2}
                                          AND (round(i.Porc_itsi, 6) = 0
                                               OR round(i.PorcItem_itsi, 6) = 0)
                                          AND i.ValParcelaExcluida_itsi > 0",
                                  codEmpresa,
                                  Replace(codObra, "'", "''"),
                                  codNumProc))

            ' Only the no-row case sets Sucesso to True. Otherwise only the message is filled in.
            If pItemProcSI.RowCount = 0 Then
                vResultados.Sucesso = True
            Else
                vResultados.Mensagem = String.Format("Não é possível realizar a transferência de custo do processo selecionado ({0}), pois existe custo zerado devido à exclusão de uma ou mais parcelas", codNumProc)
            End If

            Return vResultados

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns the loaded repository object rather than a list; DistribuirParcelaExcluida converts
    ''' it with GetToList.
    ''' </summary>
    Public Function ConsultarSiItemProcessoPorProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As ItemProcSI
        Try

            Dim pItemProcSI As New ItemProcSI

            With pItemProcSI
                .Where.Empresa_itsi.Value = codEmpresa
                .Where.Obra_itsi.Value = codObra
                .Where.NumProc_itsi.Value = numProcesso
                .Query.Load("AND")
            End With
            Return pItemProcSI

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Overwrites, rather than adds to, the excluded amount of the rows matching the full key,
    ''' month included. Used by the month-based redistribution, which computes absolute values.
    ''' </summary>
    Public Function AtualizarItemProcSi(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer, _
                                       ByVal codInsumoPl As String, ByVal codInsumoProc As String, ByVal codProduto As Short, _
                                       ByVal codContrato As Short, ByVal codItemPl As String, ByVal codComposicao As String, _
                                       ByVal PlMes As String, ByVal valorParcela As Double) As ResultadoExecucao
        Dim pResultado As New ResultadoExecucao
        Dim vStringSQL As New System.Text.StringBuilder
        Dim pItemProcSI As New ItemProcSI

        pResultado.Sucesso = True
        Try
            With vStringSQL
                ' Str always writes a period as the decimal separator, so the amount reads
                ' correctly in SQL regardless of culture.
                .Append("UPDATE ItemProcSi SET ValParcelaExcluida_itsi = " & Str(valorParcela))
                .Append(" WHERE Empresa_itsi = " & CInt(codEmpresa))
                .Append(" AND Obra_itsi = '" & Replace(codObra, "'", "''") & "'")
                .Append(" AND NumProc_itsi = " & codNumProc)
                .Append(" AND InsumoProc_itsi = '" & Replace(codInsumoProc, "'", "''") & "'")
                .Append(" AND InsumoPl_itsi =  '" & Replace(codInsumoPl, "'", "''") & "'")
                .Append(" AND Prod_itsi =  " & CInt(codProduto))
                .Append(" AND Contrato_itsi =  " & CInt(codContrato))
                .Append(" AND Item_itsi =  '" & Replace(codItemPl, "'", "''") & "'")
                .Append(" AND Comp_itsi =  '" & Replace(codComposicao, "'", "''") & "'")
                ' PlMes is parsed with CDate and then written month-first as the date literal.
                .Append(" AND PLMes_itsi = '" & Format(CDate(PlMes), "MM/dd/yyyy") & "'")

                ' Success is returned whenever ExecuteSql does not throw. No affected-row count is
                ' checked.
                pItemProcSI.ExecuteSql(vStringSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End With
            Return pResultado
        Catch ex As Exception
            pResultado.Sucesso = False
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Adds to the excluded amount and subtracts the discount. ISNULL treats an empty column as 0,
    ''' so a null column becomes the amount itself. With the default discount of 0, the discount
    ''' column is only turned from null into 0.
    ''' </summary>
    Public Function AtualizarValorParcelaExcluida(ByVal codEmpresa As Short, ByVal codObra As String, ByVal codNumProc As Integer,
                                       ByVal codInsumoPl As String, ByVal codInsumoProc As String, ByVal codProduto As Short,
                                       ByVal codContrato As Short, ByVal codItemPl As String, ByVal codComposicao As String,
                                       ByVal PlMes As String, ByVal valorParcela As Double, Optional valorDescontoParc As Double = 0) As ResultadoExecucao
        Dim pResultado As New ResultadoExecucao
        Dim vStringSQL As New System.Text.StringBuilder
        Dim pItemProcSI As New ItemProcSI

        pResultado.Sucesso = True
        Try
            With vStringSQL
                .Append("UPDATE ItemProcSi SET ValParcelaExcluida_itsi = ISNULL(ValParcelaExcluida_itsi,0) + " & Str(valorParcela))
                .Append(" , ValDesconto_itsi = ISNULL(ValDesconto_itsi, 0) - " & Str(valorDescontoParc))
                .Append(" WHERE Empresa_itsi = " & CInt(codEmpresa))
                .Append(" AND Obra_itsi = '" & Replace(codObra, "'", "''") & "'")
                .Append(" AND NumProc_itsi = " & codNumProc)
                .Append(" AND InsumoProc_itsi = '" & Replace(codInsumoProc, "'", "''") & "'")
                .Append(" AND InsumoPl_itsi =  '" & Replace(codInsumoPl, "'", "''") & "'")
                .Append(" AND Prod_itsi =  " & CInt(codProduto))
                .Append(" AND Contrato_itsi =  " & CInt(codContrato))
                .Append(" AND Item_itsi =  '" & Replace(codItemPl, "'", "''") & "'")
                .Append(" AND Comp_itsi =  '" & Replace(codComposicao, "'", "''") & "'")
                ' Uses the same row key as AtualizarItemProcSi. The day-first text sent by
                ' DistribuirParcelaExcluida is read through CDate here.
                .Append(" AND PLMes_itsi = '" & Format(CDate(PlMes), "MM/dd/yyyy") & "'")

                pItemProcSI.ExecuteSql(vStringSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            End With
            ' As in AtualizarItemProcSi, the result is success unless ExecuteSql throws.
            Return pResultado
        Catch ex As Exception
            pResultado.Sucesso = False
            Throw
        End Try
    End Function
End Class
