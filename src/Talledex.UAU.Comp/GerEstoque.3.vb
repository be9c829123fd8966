' Reconciles stock records with the quantity of an item process, and provides the queries and
' writes on FEstoque, Entrada and HistoricoEntrega that this reconciliation and other callers use.
' AtualizarEstoqueItemDivisaoProcesso sums the item's stock rows and pushes any difference through
' entries, delivery history, per-location stock and the stock rows themselves, in that order for
' each row. The lookups by item process share one filter of company, obra, insumo and process
' number, so they select the same item. Writes go through entity Alter/Insert/Delete calls or
' through SQL text built with String.Format.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerEstoque
    Implements IDisposable


    ''' <summary>
    ''' Brings the stock rows of an item process in line with infoItensProc.QtdeItem, returning a
    ''' result whose Sucesso is True whenever no exception occurs, including when there are no stock
    ''' rows or the totals already match. The outstanding amount is QtdeItem minus the stock total:
    ''' a negative amount is removed row by row until it reaches zero, and a positive amount is
    ''' added in full to the first row in sort order.
    ''' </summary>
    Public Function AtualizarEstoqueItemDivisaoProcesso(ByVal infoItensProc As ItensProcessoPagamento) As ResultadoExecucao

        Dim resultadoGravacao As New ResultadoExecucao
        Dim fEstoque As New FEstoque
        Dim entrada As New Entrada
        Dim historico As New HistoricoEntrega

        Dim totalQtdeEstoque As Double = 0
        Dim qtdeEstoqueASerDescontada As Double = 0
        Dim qtdeEntradaEstoqueASerDescontada As Double = 0
        Dim qtdeHistoricoASerDescontada As Double = 0
        Dim qtdeLocalInsumoASerDescontada As Double = 0

        Dim infoFEstoque As New FEstoqueInfo
        Dim infoEntrada As New EntradaInfo
        Dim infoHistorico As New HistoricoEntregaInfo
        Dim Local As New LocalInsEstoque
        Dim infoLocalInsEstoque As New LocalInsEstoqueInfo

        Try
            ' Only Itens_proc is used from the argument for the lookups; QtdeItem is read later as
            ' the target quantity.
            fEstoque = ConsultarEstoquePorItemProcesso(infoItensProc.Itens_proc)

            If fEstoque.RowCount > 0 Then
                ' Descending status places rows with Status_Est 0 last, so rows of any other
                ' status absorb the outstanding amount first; entries, history and locations are
                ' adjusted only while a status-0 row is current.
                fEstoque.DefaultView.Sort = "Status_Est DESC"
                'Calcula o total de quantidades em Estoque
                While Not fEstoque.DefaultView.EOF
                    ' Passing the running sum through Decimal rounds it to at most 15 significant
                    ' digits, so a sum such as 0.1 + 0.2 compares equal to 0.3 in the test that
                    ' follows.
                    totalQtdeEstoque = CDbl(CDec(totalQtdeEstoque + fEstoque.Qtde_Est))
                    fEstoque.MoveNext()
                End While

                'Se a quantidade de itens que foram dividido 
                'forem diferentes da quantidade de itens que 
                'foram utilizados nos processos, devolvemos 
                'o estoque
                If infoItensProc.QtdeItem <> totalQtdeEstoque Then

                    'Definimos qual a quantidade de itens 
                    'a ser devolvida para o estoque.
                    '(Qtde de itens do processo - qtde de itens em Estoque)
                    qtdeEstoqueASerDescontada = infoItensProc.QtdeItem - totalQtdeEstoque
                    ' The summing loop left the view at EOF, so it must be rewound before the same
                    ' rows are walked again.
                    fEstoque.DefaultView.MoveFirst()

                    ' Example: QtdeItem 6 and rows of 3 and 10 give a total of 13 and an
                    ' outstanding amount of -7; the loop ends once a row absorbs the rest and sets
                    ' it to 0.
                    While Not fEstoque.DefaultView.EOF And qtdeEstoqueASerDescontada <> 0

                        ' The part of the outstanding amount that this stock row absorbs.
                        Dim qtdeAbsorvidaPeloEstoque As Double = Math.Max(qtdeEstoqueASerDescontada, -fEstoque.Qtde_Est)

                        'Remove as informações de Entrada no Estoque 
                        If fEstoque.Status_Est = 0 Then

                            ' Entries are reloaded for the whole item process each time a
                            ' status-0 stock row is reached.
                            entrada = ConsultarEntradaEstoquePorItemProcesso(infoItensProc.Itens_proc)
                            ' The Math.Max result keeps the amount for this row between -Qtde_Est
                            ' and zero when it is negative, e.g. outstanding -4 on a row of 3
                            ' gives -3.
                            qtdeEntradaEstoqueASerDescontada = qtdeAbsorvidaPeloEstoque

                            'Devemos descontar as quantidades na tabela 
                            'de entrada
                            While Not entrada.DefaultView.EOF And qtdeEntradaEstoqueASerDescontada <> 0

                                ' An entry that the remaining amount fully covers is deleted and
                                ' its quantity offsets the remainder; e.g. remaining -3 on an
                                ' entry of 2 leaves -1, and a following entry of 5 is saved as 4.
                                If entrada.Qtde_ent + qtdeEntradaEstoqueASerDescontada <= 0 Then
                                    qtdeEntradaEstoqueASerDescontada += entrada.Qtde_ent
                                    ExcluirEntrada(entrada.GetInfoData)
                                Else
                                    infoEntrada = entrada.GetInfoData
                                    infoEntrada.Qtde_ent = entrada.Qtde_ent + qtdeEntradaEstoqueASerDescontada

                                    GravarEntrada(infoEntrada)
                                    qtdeEntradaEstoqueASerDescontada = 0
                                End If
                                entrada.MoveNext()

                            End While

                        End If

                        'Remove as informações de Histórico de Entrega
                        If fEstoque.Status_Est = 0 Then

                            ' The history rows are reloaded for each status-0 stock row and start
                            ' again from the first row.
                            historico = ConsultarHistoricoEntregaPorItemProcesso(infoItensProc.Itens_proc)
                            ' Within the same company, obra, process and insumo, the newest
                            ' delivery comes first and has its quantity cancelled first.
                            historico.DefaultView.Sort = "Empresa_hen, Obra_hen, NumProc_hen, NumIns_hen, Entrega_hen DESC "
                            qtdeHistoricoASerDescontada = qtdeAbsorvidaPeloEstoque

                            While Not historico.DefaultView.EOF And qtdeHistoricoASerDescontada <> 0

                                infoHistorico = historico.GetInfoData

                                ' Only a negative remaining amount cancels quantity; otherwise
                                ' each history row is saved back as it was loaded.
                                If qtdeHistoricoASerDescontada < 0 Then
                                    ' Example: remaining -3 on a row with Qtde_Hen 5 and 3 already
                                    ' cancelled gives 6, which is at least 5, so the row is fully
                                    ' cancelled and the remainder becomes 5 - 6 = -1.
                                    If historico.QtdeCancelada_Hen + qtdeHistoricoASerDescontada * -1 >= historico.Qtde_Hen Then

                                        infoHistorico.QtdeCancelada_Hen = historico.Qtde_Hen
                                        qtdeHistoricoASerDescontada = historico.Qtde_Hen - (historico.QtdeCancelada_Hen + qtdeHistoricoASerDescontada * -1)
                                    Else
                                        ' The row can take the whole remainder, e.g. 1 cancelled
                                        ' plus 3 gives 4 of 5, so nothing is left to carry.
                                        infoHistorico.QtdeCancelada_Hen = historico.QtdeCancelada_Hen + qtdeHistoricoASerDescontada * -1
                                        qtdeHistoricoASerDescontada = 0
                                    End If
                                End If
                                GravarHistoricoEntrega(infoHistorico)
                                historico.MoveNext()
                            End While

                        End If

                        'Desconta as quantidades do LocalInsEstoque
                        If fEstoque.Status_Est = 0 Then
                            ' The location rows of the current stock row are loaded through its
                            ' key data.
                            Local = ConsultarLocalInsEstoquePorEstoque(fEstoque.GetInfoData)
                            ' Smallest location quantities come first, so small locations are
                            ' emptied and deleted before a larger one is reduced.
                            Local.DefaultView.Sort = "QtdeEst_LocEst ASC "
                            ' The location amount starts from the whole outstanding amount, not
                            ' from the part this stock row absorbs.
                            qtdeLocalInsumoASerDescontada = qtdeEstoqueASerDescontada

                            While Not Local.DefaultView.EOF

                                ' Same rule as for entries: a covered location is deleted and its
                                ' quantity offsets the remainder, while a larger one keeps the
                                ' difference and ends the loop.
                                If Local.QtdeEst_LocEst + qtdeLocalInsumoASerDescontada <= 0 Then
                                    qtdeLocalInsumoASerDescontada += Local.QtdeEst_LocEst

                                    ExcluirLocalInsEstoque(Local.GetInfoData)
                                Else

                                    infoLocalInsEstoque = Local.GetInfoData
                                    infoLocalInsEstoque.QtdeEst_LocEst = Local.QtdeEst_LocEst + qtdeLocalInsumoASerDescontada

                                    GravarLocalInsEstoque(infoLocalInsEstoque)
                                    qtdeLocalInsumoASerDescontada = 0
                                End If

                                If qtdeLocalInsumoASerDescontada = 0 Then
                                    Exit While
                                End If
                                Local.MoveNext()
                            End While
                        End If

                        ' Example: outstanding -4 on a row of 3 gives -1, so the row and its
                        ' locations are deleted and -1 is carried to the next row; a next row of
                        ' 10 is then saved as 9.
                        If fEstoque.Qtde_Est + qtdeEstoqueASerDescontada <= 0 Then
                            qtdeEstoqueASerDescontada += fEstoque.Qtde_Est

                            ' The location rows are loaded again here, after the status-0
                            ' adjustments above, and all remaining ones are deleted before their
                            ' stock row.
                            Local = ConsultarLocalInsEstoquePorEstoque(fEstoque.GetInfoData)

                            While Not Local.DefaultView.EOF
                                ExcluirLocalInsEstoque(Local.GetInfoData)

                                Local.MoveNext()
                            End While

                            ExcluirFEstoque(fEstoque.GetInfoData)
                        Else
                            ' A positive outstanding amount always reaches this branch on the
                            ' first row, e.g. 10 plus 2 saves 12.
                            infoFEstoque = fEstoque.GetInfoData
                            infoFEstoque.Qtde_Est = fEstoque.Qtde_Est + qtdeEstoqueASerDescontada

                            GravarFEstoque(infoFEstoque)
                            qtdeEstoqueASerDescontada = 0
                        End If
                        ' Advancing after a delete or save relies on the loaded view still holding
                        ' the current row, since the writes go through separate calls.
                        fEstoque.MoveNext()
                    End While
                End If
            End If

            ' No count of changed rows is returned; callers learn only that no exception was
            ' raised.
            resultadoGravacao.Sucesso = True
            Return resultadoGravacao
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Matches FEstoque rows on company, obra, insumo and process number joined with AND; an item
    ''' with no stock yields an entity with RowCount 0 rather than Nothing.
    ''' </summary>
    Public Function ConsultarEstoquePorItemProcesso(ByVal infoItensProc As Itens_ProcInfo) As FEstoque
        Dim fEstoque As New FEstoque
        Try
            With fEstoque
                .Where.Empresa_est.Value = infoItensProc.Empresa_item
                .Where.Obra_Est.Value = infoItensProc.ObraProc_Item
                .Where.Ins_Est.Value = infoItensProc.CodInsProc_Item
                .Where.NumProc_Est.Value = infoItensProc.NumProc_Item
                .Query.Load("AND")
            End With
            Return fEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Uses the same four-part filter as ConsultarEstoquePorItemProcesso, so entries and stock rows
    ''' of the same item are selected together.
    ''' </summary>
    Public Function ConsultarEntradaEstoquePorItemProcesso(ByVal infoItensProc As Itens_ProcInfo) As Entrada
        Dim entrada As New Entrada
        Try
            With entrada
                .Where.Empresa_ent.Value = infoItensProc.Empresa_item
                .Where.Obra_ent.Value = infoItensProc.ObraProc_Item
                .Where.Ins_ent.Value = infoItensProc.CodInsProc_Item
                .Where.NumProc_ent.Value = infoItensProc.NumProc_Item
                .Query.Load("AND")
            End With
            Return entrada
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same filter as ConsultarEntradaEstoquePorItemProcesso, with the key values passed directly
    ''' instead of taken from an Itens_ProcInfo.
    ''' </summary>
    Public Function ConsultarEntradaEstoquePorInsumo(empresa As Integer, obra As String, processo As Integer, insumo As String) As Entrada
        Dim entrada As New Entrada
        Try
            With entrada
                .Where.Empresa_ent.Value = empresa
                .Where.Obra_ent.Value = obra
                .Where.Ins_ent.Value = insumo
                .Where.NumProc_ent.Value = processo
                .Query.Load("AND")
            End With
            Return entrada
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Deletes the single row identified by the key data in info; the temporary entity is disposed
    ''' after the call.
    ''' </summary>
    Public Sub ExcluirFEstoque(ByVal info As FEstoqueInfo)
        Try
            Using fEstoque As New FEstoque()
                fEstoque.Delete(info)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes every zero-quantity stock row of the process in one statement, for any insumo.
    ''' </summary>
    Public Sub ExcluirFEstoqueZerados(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal codigoProcesso As Integer)
        Try

            Dim fEstoque As New FEstoque
            With fEstoque
                .Where.Empresa_est.Value = codigoEmpresa
                .Where.Obra_Est.Value = codigoObra
                .Where.NumProc_Est.Value = codigoProcesso
                .Where.Qtde_Est.Value = 0
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the rows that repeat the given stock row's company, obra, process, insumo,
    ''' quotation, control flag, unit price and purchase order, keeping only the row numbered
    ''' numFEstoque.
    ''' </summary>
    Public Sub ExcluirFEstoqueDiferenteDoInformado(ByVal empresa As Short, obra As String, processo As Integer, insumo As String, numFEstoque As Integer, numCotacao As Integer,
                                                    controlaEstoque As Boolean, precoUnitario As Double, numOrdemCompra As Integer)
        Dim sql As String = String.Empty
        Dim insGeneric As New SqlClientEntity
        Try
            ' Quotes inside text values are doubled, Str writes the price with a period as decimal
            ' separator, and a numOrdemCompra of 0 becomes IS NULL, matching how
            ' RetornarInfoFEstoque stores 0 as a null column.
            sql = String.Format("DELETE FEstoque
                    WHERE Empresa_est = {0} 
                    AND Obra_Est = '{1}'
                    AND NumProc_Est = {2} 
                    AND Ins_Est = '{3}'
                    AND NumEst_est <> {4} 
                    AND NumCot_est = {5} 
                    AND ControlaEst_est = {6} 
                    AND ValPrecoUnit_est = {7} 
                    AND NumOC_est {8}", empresa, Replace(obra, "'", "''"), processo, Replace(insumo, "'", "''"), numFEstoque, numCotacao, If(controlaEstoque, 1, 0), Str(precoUnitario), If(numOrdemCompra = 0, "IS NULL", "=" & numOrdemCompra))
            insGeneric.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Function GravarFEstoque(ByVal Info As FEstoqueInfo) As ResultadoExecucao
        Dim resultadoGravacao As New ResultadoExecucao
        Dim insGeneric As New SqlClientEntity
        Dim sql As String = String.Empty

        Try
            ' The UPDATE leaves Obra_Est unchanged, so obra is only set when the row is inserted;
            ' dates are written as MM/dd/yyyy text and a null NumOC_Est as the literal NULL.
            sql = String.Format("UPDATE FEstoque
                        SET NumProc_Est = {0},
	                        NumCot_Est = {1},
	                        Ins_Est = '{2}',
	                        DataCad_Est = '{3}',
	                        Qtde_Est = {4},
	                        ValPrecoUnit_Est = {5},
	                        Status_Est = {6},
	                        ControlaEst_Est = {7},
	                        NumOC_Est = {8}
                        WHERE Empresa_est = {9}  
                          AND NumEst_Est = {10} 
                          IF @@ROWCOUNT = 0 
                          INSERT INTO FEstoque
                          (
  	                        Empresa_est,
  	                        NumEst_Est,
  	                        NumProc_Est,
  	                        Obra_Est,
  	                        NumCot_Est,
  	                        Ins_Est,
  	                        DataCad_Est,
  	                        Qtde_Est,
  	                        ValPrecoUnit_Est,
  	                        Status_Est,
  	                        ControlaEst_Est,
  	                        NumOC_Est
                          )
                          VALUES
                          (
  	                        {11},
  	                        {12},
  	                        {13},
  	                        '{14}',
  	                        {15},
  	                        '{16}',
  	                        '{17}',
  	                        {18},
  	                        {19},
  	                        {20},
  	                        {21},
  	                        {22}
                          )", Info.NumProc_Est,
                                            Info.NumCot_Est,
                                            Replace(Info.Ins_Est, "'", "''"),
                                            Info.DataCad_Est.ToString("MM/dd/yyyy"),
                                            Str(Info.Qtde_Est),
                                            Str(Info.ValPrecoUnit_Est),
                                            Info.Status_Est,
                                            Info.ControlaEst_Est,
                                            If(Info.IsColumnNull(Info.ColumnNames.NumOC_Est), "NULL", Info.NumOC_Est.ToString),
                                            Info.Empresa_est,
                                            Info.NumEst_Est,
                                            Info.Empresa_est,
                                            Info.NumEst_Est,
                                            Info.NumProc_Est,
                                            Replace(Info.Obra_Est, "'", "''"),
                                            Info.NumCot_Est,
                                            Replace(Info.Ins_Est, "'", "''"),
                                            Info.DataCad_Est.ToString("MM/dd/yyyy"),
                                            Str(Info.Qtde_Est),
                                            Str(Info.ValPrecoUnit_Est),
                                            Info.Status_Est,
                                            Info.ControlaEst_Est,
                                            If(Info.IsColumnNull(Info.ColumnNames.NumOC_Est), "NULL", Info.NumOC_Est.ToString))

            insGeneric.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            resultadoGravacao.Sucesso = True
            Return resultadoGravacao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds a stock record in memory only, stamping DataCad_Est with today's date without time;
    ''' nothing is written to the database.
    ''' </summary>
    Public Function RetornarInfoFEstoque(ByVal empresa As Short, numeroEstoque As Integer, processo As Integer, obra As String, numeroCotacao As Integer, insumo As String,
                                        qtde As Double, valor As Double, status As Byte, controlaEstoque As Byte, numOrdemCompra As Integer) As FEstoqueInfo
        Try
            Dim infoFEstoque As New FEstoqueInfo With {
                .Empresa_est = empresa,
                .NumEst_Est = numeroEstoque,
                .NumProc_Est = processo,
                .Obra_Est = obra,
                .NumCot_Est = numeroCotacao,
                .Ins_Est = insumo,
                .Qtde_Est = qtde,
                .ValPrecoUnit_Est = valor,
                .Status_Est = status,
                .ControlaEst_Est = controlaEstoque,
                .DataCad_Est = Now().Date
            }

            ' A purchase order number of 0 is stored as a null column rather than as zero.
            If numOrdemCompra <> 0 Then
                infoFEstoque.NumOC_Est = numOrdemCompra
            Else
                infoFEstoque.SetColumnNull(infoFEstoque.ColumnNames.NumOC_Est)
            End If

            Return infoFEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Adds qtde to the stored quantity of the row with this key; a negative qtde reduces it, and a
    ''' missing row is silently skipped.
    ''' </summary>
    Public Sub AtualizarQtdeFEstoqueAdicionando(ByVal empresa As Short, ByVal numeroEstoque As Integer, ByVal qtde As Double)
        Dim fEstoque As New FEstoque

        Try

            fEstoque = ConsultarFEstoquePorChave(empresa, numeroEstoque)
            If fEstoque.RowCount <> 0 Then
                With fEstoque
                    .Qtde_Est += qtde
                    .Alter(fEstoque.GetInfoData)
                End With
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the stored quantity instead of adding to it, returning True only when the row with
    ''' this key exists.
    ''' </summary>
    Public Function AtualizarQtdeFEstoque(ByVal empresa As Short, ByVal numeroEstoque As Integer, ByVal qtde As Double) As Boolean
        Dim fEstoque As New FEstoque
        Dim retorno As Boolean

        Try

            fEstoque = ConsultarFEstoquePorChave(empresa, numeroEstoque)
            If fEstoque.RowCount <> 0 Then
                retorno = True
                With fEstoque
                    .Qtde_Est = qtde
                    .Alter(fEstoque.GetInfoData)

                End With
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Passes the quantity returned for this insumo, location and unit straight on to
    ''' AtualizarQtdeInsumoLocal, so the two calls run in this order with no change in between.
    ''' </summary>
    Public Sub AtualizarLocalInsumo(ByVal empresa As Integer, obra As String, insumo As String, local As String, unidade As String)

        Try

            Dim qtdeEst As Double = RetornarQtdeTotalLocalInsEstoquePorInsumoLocalEUnidade(empresa, obra, insumo, local, unidade)

            AtualizarQtdeInsumoLocal(empresa, obra, insumo, local, unidade, qtdeEst)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes the same purchase order number onto every stock row of the process, one Alter per
    ''' row, and returns False when the process has none.
    ''' </summary>
    Public Function AtualizarOrdemCompraFEstoque(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal numeroOrdemCompra As Integer) As Boolean
        Dim fEstoque As New FEstoque
        Dim retorno As Boolean

        Try

            fEstoque = ConsultarEstoquePorProcesso(empresa, obra, processo)
            If fEstoque.RowCount <> 0 Then
                retorno = True
                With fEstoque
                    While Not .DefaultView.EOF
                        .NumOC_Est = numeroOrdemCompra
                        .Alter(fEstoque.GetInfoData)
                        .MoveNext()
                    End While

                End With
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ConsultarFEstoquePorChave(ByVal codigoEmpresa As Integer, ByVal numeroEstoque As Integer) As FEstoque

        Dim fEstoque As New FEstoque
        Try

            ' CShort raises an OverflowException for a company code outside the Short range
            ' instead of returning an empty entity.
            fEstoque.LoadByPrimaryKey(CShort(codigoEmpresa), numeroEstoque)
            Return fEstoque

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns only groups with more than one row, each carrying the summed quantity, the row count
    ''' and the highest stock number; the grouping columns, apart from Status_Est, are the ones
    ''' ExcluirFEstoqueDiferenteDoInformado filters on.
    ''' </summary>
    Public Function ConsultarFEstoqueAgrupadoSomandoAsQuantidades(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As FEstoque
        Dim consultaSql As String = String.Empty
        Dim fEstoque As New FEstoque

        Try

            ' The aggregate columns Qtde, TotalEst and MaxNumEst_Est are not FEstoque columns, so
            ' callers must read them by name from the loaded view.
            consultaSql = String.Format("SELECT Empresa_est, Obra_est, NumProc_est, Ins_est, SUM(Qtde_est) AS Qtde, ValPrecoUnit_est, NumCot_Est, 
		                   Status_Est, ControlaEst_Est, NumOC_Est, COUNT(1) AS TotalEst, MAX(NumEst_Est) AS MaxNumEst_Est
                    FROM FEstoque
                    WHERE Empresa_est = {0}
                    AND Obra_Est = '{1}'
                    AND NumProc_Est = {2}
                    AND Ins_Est = '{3}'
                    GROUP BY Empresa_est, Obra_est, NumProc_est, Ins_est, Status_est, ValPrecoUnit_est, NumCot_Est, ControlaEst_Est, NumOC_Est
                    HAVING COUNT(1) > 1", empresa, Replace(obra, "'", "''"), processo, Replace(insumo, "'", "''"))

            fEstoque.LoadDefaultView(consultaSql)
            Return fEstoque
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Retorna a quantidade de processos diferentes 
    ''' presentes na tabela FEstoque para uma determinada 
    ''' OC.
    ''' </summary>
    ''' <param name="codigoEmpresa"></param>
    ''' <param name="codigoObra"></param>
    ''' <param name="codigoOrdemCompra"></param>
    ''' <returns></returns>
    Public Function VerificarQtdeProcessosFEstoqueParaOC(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal codigoOrdemCompra As Integer) As Integer
        ' Selecting only distinct NumProc_Est values makes RowCount the number of processes rather
        ' than the number of stock rows.
        Dim fEstoque As New FEstoque

        Try

            With fEstoque
                .Query.Distinct = True
                .Query.AddResultColumn("NumProc_Est")
                .Where.Empresa_est.Value = codigoEmpresa
                .Where.Obra_Est.Value = codigoObra
                .Where.NumOC_Est.Value = codigoOrdemCompra
                .Query.Load("AND")

                Return .RowCount
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Deletes a single entry by the key data in info, disposing the temporary entity afterwards.
    ''' </summary>
    Public Sub ExcluirEntrada(ByVal info As EntradaInfo)
        Try

            Using entrada As New Entrada()
                entrada.Delete(info)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Inserts or updates depending on whether an entry with the same company and entry number
    ''' already exists.
    ''' </summary>
    Public Function GravarEntrada(ByVal Info As EntradaInfo) As ResultadoExecucao
        Dim entrada As New Entrada
        Dim resultadoGravacao As New ResultadoExecucao
        resultadoGravacao.Sucesso = False

        Try

            ' The existence check and the write are separate calls, so the choice between Alter
            ' and Insert reflects the data read at this moment.
            entrada = ConsultarEntradaPorChave(Info.Empresa_ent, Info.NumEnt_ent)
            If (entrada.RowCount > 0) Then
                entrada.Alter(Info)
            Else
                entrada.Insert(Info)
            End If

            resultadoGravacao.Sucesso = True
            Return resultadoGravacao

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' CShort raises an OverflowException for a company code outside the Short range.
    ''' </summary>
    Public Function ConsultarEntradaPorChave(ByVal codigoEmpresa As Integer, ByVal numeroEntrada As Integer) As Entrada

        Dim entrada As New Entrada
        Try

            entrada.LoadByPrimaryKey(CShort(codigoEmpresa), numeroEntrada)
            Return entrada

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The insumo code of the item is matched against NumIns_Hen, alongside company, obra and
    ''' process number.
    ''' </summary>
    Public Function ConsultarHistoricoEntregaPorItemProcesso(ByVal infoItensProc As Itens_ProcInfo) As HistoricoEntrega
        Dim historico As New HistoricoEntrega
        Try
            With historico
                .Where.Empresa_Hen.Value = infoItensProc.Empresa_item
                .Where.Obra_Hen.Value = infoItensProc.ObraProc_Item
                .Where.NumIns_Hen.Value = infoItensProc.CodInsProc_Item
                .Where.NumProc_Hen.Value = infoItensProc.NumProc_Item
                .Query.Load("AND")
            End With
            Return historico
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
