' Builds the dated purchase and payment schedule for each insumo and month of a construction plan
' and turns it into SQL inserts. GerarDatasSI reads the plan rows, splits each row's planned value
' into purchases and installments, and dates them with the due-type rules. It then corrects
' rounding and queues one INSERT per payment and purchase through AdicionarComando, which packs
' statements into batches in the shared _listaComando. After recalculating percentages and calling
' the pending-row deletion, it runs ExecutarComandos to execute and empty those batches, then
' calls GerarVP. CarregarDadosSI separately fills _listaInsumoPL using the class's filter fields.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class ProjecaoSI

    ''' <summary>
    ''' Sucesso is set to true before any work, and every exception is rethrown, so a caller only
    ''' gets a result object when the whole run succeeded. Each plan row is scheduled into two lists
    ''' that are rebuilt for that row. The lists are then corrected for rounding and turned into
    ''' queued commands before the next row is read.
    ''' </summary>
    Public Function GerarDatasSI() As ResultadoExecucao

        Dim planejamento As New GerPlanejamento
        Dim rstInsumoMes As UAUADODB.Recordset
        Dim rstPagamentosSIInsumos As UAUADODB.Recordset
        Dim rstInsumoMesDesc As UAUADODB.Recordset
        Dim infoDtaVencInsumo As TipoVencInfo
        Dim infoDtaVencCompra As TipoVencInfo
        Dim infoCompra As ComprasSIInfo
        Dim infoPagamento As PagamentosSIInfo

        Dim planejamentoExecutor As New GerSi

        Dim dtsiMes As Date
        Dim dtaPedido As Date
        Dim dtaOrdem As Date
        Dim dtaEntrega As Date
        Dim dataPagtoPri As Date

        Dim resultadoExecucao As New ResultadoExecucao
        ' The two lists stay index-aligned. Each payment added is followed by a purchase with the
        ' same sequence and value, and the rounding correction relies on this when it edits or
        ' removes the last entry of both.
        Dim listaPagamentosSI As New List(Of PagamentosSIInfo)
        Dim listaComprasSI As New List(Of ComprasSIInfo)

        Dim somatoriaPagtosSIPAC As Double = 0

        Try
            resultadoExecucao.Sucesso = True

            ' A zero company skips every query and command and still reports success.
            If _empresa = 0 Then Return resultadoExecucao

            ' With _executarComLista set, the plan rows and existing payment sequences are limited
            ' by stringLista. Otherwise only company and obra restrict them.
            If _executarComLista Then
                rstInsumoMes = planejamento.ConsultarCompInsAgrupadoPorMes(_empresa, _obra, stringLista)
                rstPagamentosSIInsumos = planejamentoExecutor.ConsultarSequenciaPagamentosSI(_empresa, _obra, stringLista)
            Else
                rstInsumoMes = planejamento.ConsultarCompInsAgrupadoPorMes(_empresa, _obra, "", "")
                rstPagamentosSIInsumos = planejamentoExecutor.ConsultarSequenciaPagamentosSI(_empresa, _obra)
            End If

            Dim tipoVenc As New GerTipoVencimento
            'valida feriado
            Dim tipoValidaFeriado As Byte = tipoVenc.RetornarTipoValidaFeriado(_empresa, _obra)

            ' sipri is later compared with "Sim" to decide whether the first purchase's
            ' application date is moved by the purchase due type before its dates are computed.
            Dim sipri = New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "WFreqSobrePrimeiroPedidoProj", "-1")

            ' Discount rows are loaded once for the whole run. They are re-filtered for each
            ' insumo and month inside the loop, and the filter is cleared at the end of every
            ' iteration.
            rstInsumoMesDesc = planejamentoExecutor.ConsultarInsumoMesDesc(_empresa, _obra, stringLista)
            Dim infoTpVenc As New TipoVenc

            infoTpVenc = tipoVenc.ConsultarTipoVencimento

            Dim totalRegistros As Integer = rstInsumoMes.RecordCount
            Dim vp As Integer = 0
            Dim inc As Integer = 1
            ' Progress is reported roughly every tenth of the rows. For example, 250 rows give a
            ' step of 25, so events fire at rows 25, 50 and so on. Fewer than 5 rows round the
            ' step to 0, and because vp starts counting at 1, no event fires.
            Dim onePercent As Integer = CInt(totalRegistros / 10)

            Do While Not rstInsumoMes.EOF

                Dim percDescontoTotal As Double

                If rstInsumoMesDesc.RecordCount > 0 Then
                    percDescontoTotal = 0
                    ' Single quotes in the insumo code are doubled so the value can sit inside the
                    ' ADO filter literal. PorcIDescTotal of the first matching row becomes the
                    ' total discount percentage.
                    rstInsumoMesDesc.Filter = "InsumoPl_IDesc = '" & Replace(rstInsumoMes.Fields("insumo_inspl").Value & "", "'", "''") & "' AND PlMes_IDesc = '" & rstInsumoMes.Fields("mes_inspl").Value & "'"
                    If Not rstInsumoMesDesc.EOF Then
                        percDescontoTotal = rstInsumoMesDesc.Fields("PorcIDescTotal").Value
                    End If
                End If

                ' Existing payment rows for this insumo and month supply the next sequence through
                ' their Proxima field. With none, numbering starts at 1. The same counter numbers
                ' both the payment and the purchase of every pair.
                rstPagamentosSIInsumos.Filter = "Ins_psi = '" & Replace(rstInsumoMes.Fields("insumo_inspl").Value & "", "'", "''") & "' AND PlMes_psi = '" & rstInsumoMes.Fields("mes_inspl").Value & "'"
                Dim proxSequenciaPagamento As Integer
                If rstPagamentosSIInsumos.EOF Then
                    proxSequenciaPagamento = 1
                Else
                    proxSequenciaPagamento = rstPagamentosSIInsumos.Fields("Proxima").Value
                End If

                dtsiMes = rstInsumoMes.Fields("DIniServico_inspl").Value
                ' Last day of the month of the service start: the first of that month, plus one
                ' month, minus one day. A start on day 15 of a 30-day month gives day 30. Later
                ' purchase dates are capped at this day.
                Dim dtfim As Date = DateAdd("d", -1, DateAdd("m", 1, CDate("01/" & Format(dtsiMes, "MM/yyyy"))))
                somatoriaPagtosSIPAC = 0
                ' Payments already tied to measurements are summed from _listaPagamentosSIMedicao
                ' for this insumo and month, but only when the row has a measured total. The sum
                ' is taken off both totals below.
                If MetodosGerais.Dbl(rstInsumoMes.Fields("TotalMedicaoPL_inspl").Value) <> 0 Then
                    somatoriaPagtosSIPAC = (From w In _listaPagamentosSIMedicao
                                            Where w.Ins_psi = rstInsumoMes.Fields("insumo_inspl").Value _
                                                  And w.PlMes_psi = rstInsumoMes.Fields("mes_inspl").Value).Sum(Function(w) w.Valor_psi)
                End If

                ' SIsAteMedido is the SI total still open. SIsPlanejado is the planned total still
                ' open, unless automatic closing applies to a G1G2 row of 1. In that case both are
                ' equal, the gap computed below is zero, and every installment is generated.
                Dim SIsAteMedido As Double = MetodosGerais.Dbl(rstInsumoMes.Fields("TotalSI_inspl").Value) - somatoriaPagtosSIPAC
                Dim SIsPlanejado As Double

                If _fechaAutomatico And rstInsumoMes.Fields("G1G2_inspl").Value = 1 Then
                    SIsPlanejado = MetodosGerais.Dbl(rstInsumoMes.Fields("TotalSI_inspl").Value) - somatoriaPagtosSIPAC
                Else
                    SIsPlanejado = MetodosGerais.Dbl(rstInsumoMes.Fields("TotalPL_inspl").Value) - somatoriaPagtosSIPAC
                End If

                ' Each installment gets an equal share of the open planned value. For example,
                ' 1000 over 2 purchases of 2 payments each gives 250.
                Dim valorPorParcela As Double = SIsPlanejado / (rstInsumoMes.Fields("Ncompra_inspl").Value * rstInsumoMes.Fields("NumPgto_inspl").Value)
                Dim ajustaSI As Double
                Dim primeiroCaso As Double
                Dim primeiroCasoDisp As Double
                ' The gap between planned and SI values is measured in installments. With planned
                ' 1000, SI 700 and 250 per installment, primeiroCaso is 1.2 and primeiroCasoDisp
                ' is the leftover 50. The loop below then skips installment 0, gives installment 1
                ' a value of 200, and gives installments 2 and 3 a value of 250 each, totalling
                ' 700.
                If SIsPlanejado - SIsAteMedido > 0 Then
                    primeiroCaso = (SIsPlanejado - SIsAteMedido) / valorPorParcela
                    primeiroCasoDisp = (SIsPlanejado - SIsAteMedido) - Int(primeiroCaso) * valorPorParcela
                Else
                    primeiroCaso = 0
                    primeiroCasoDisp = 0
                End If

                Dim siGeradoNoMes As Integer = 0

                ' The same due-type recordset is filtered twice, once for the payment due type and
                ' once for the purchase due type. The filter is cleared after each read so later
                ' filters start from all rows.
                infoTpVenc.Filter = "Cod_tv = '" & rstInsumoMes.Fields("Tvenc_inspl").Value & "'"
                infoDtaVencInsumo = infoTpVenc.GetInfoData
                infoTpVenc.Filter = ""

                infoTpVenc.Filter = "Cod_tv = '" & rstInsumoMes.Fields("Tcompra_inspl").Value & "'"
                infoDtaVencCompra = infoTpVenc.GetInfoData
                infoTpVenc.Filter = ""

                ' The lists are cleared for each plan row, so rounding correction and queuing work
                ' on this insumo and month alone.
                listaComprasSI.Clear()
                listaPagamentosSI.Clear()

                For si As Integer = 1 To rstInsumoMes.Fields("Ncompra_inspl").Value

                    If sipri = "Sim" And si = 1 Then
                        dtsiMes = tipoVenc.ProximaData(dtsiMes, infoDtaVencCompra, True, 1,
                                                       _empresa, _obra)
                    End If

                    If dtsiMes > dtfim Then dtsiMes = dtfim

                    ' Dates are counted back from the application date dtsiMes. With Compra 5,
                    ' AntCompra 3 and Util 2, delivery is 2 days before, the order 5 days before,
                    ' and the request 10 days before.
                    dtaPedido = DateAdd("d", -1 * (rstInsumoMes.Fields("Compra_inspl").Value + rstInsumoMes.Fields("AntCompra_inspl").Value + rstInsumoMes.Fields("Util_inspl").Value), dtsiMes)
                    dtaEntrega = DateAdd("d", -1 * (rstInsumoMes.Fields("Util_inspl").Value), dtsiMes)
                    dtaOrdem = DateAdd("d", -1 * (rstInsumoMes.Fields("AntCompra_inspl").Value), dtaEntrega)

                    ' The first payment is based on the delivery date when PgtoEntPed is 1, and on
                    ' the order date otherwise. It is then moved by the insumo's due type.
                    If MetodosGerais.Dbl(rstInsumoMes.Fields("PgtoEntPed_inspl").Value) = 1 Then
                        dataPagtoPri = dtaEntrega
                    Else
                        dataPagtoPri = dtaOrdem
                    End If


                    Dim dataPagamento As Date = tipoVenc.ProximaData(dataPagtoPri, infoDtaVencInsumo, True, tipoValidaFeriado,
                                                       _empresa, _obra)
                    ' For transfer rows, the computed payment date is stamped onto matching
                    ' _listaVP items whose due date is still Date.MinValue. Once stamped, an item
                    ' no longer matches, so only the first purchase's date is kept.
                    If MetodosGerais.Dbl(rstInsumoMes.Fields("EmpTransF_inspl").Value) <> 0 Then

                        For Each itemVp In _listaVP.Itens
                            If _listaVP.Itens(_listaVP.Itens.IndexOf(itemVp)).EmpresatransfPlVp = rstInsumoMes.Fields("EmpTransF_inspl").Value _
                                 And _listaVP.Itens(_listaVP.Itens.IndexOf(itemVp)).ObraTransfPlVp = rstInsumoMes.Fields("ObraTransF_inspl").Value & "" _
                                 And _listaVP.Itens(_listaVP.Itens.IndexOf(itemVp)).MesPlVp = CDate(rstInsumoMes.Fields("Mes_inspl").Value) _
                                 And _listaVP.Itens(_listaVP.Itens.IndexOf(itemVp)).ProdutoTransfPlVp = rstInsumoMes.Fields("ProdTransF_inspl").Value _
                                 And _listaVP.Itens(_listaVP.Itens.IndexOf(itemVp)).ContratoTransfPlVp = rstInsumoMes.Fields("ContratoTransF_inspl").Value _
                                 And _listaVP.Itens(_listaVP.Itens.IndexOf(itemVp)).InsumoPlVp = rstInsumoMes.Fields("Insumo_inspl").Value _
                                 And _listaVP.Itens(_listaVP.Itens.IndexOf(itemVp)).DtVenPlVp = Date.MinValue Then
                                _listaVP.Itens(_listaVP.Itens.IndexOf(itemVp)).DtVenPlVp = dataPagamento
                            End If
                        Next
                    End If
                    ' Payments are never dated before the request date. This clamp comes after the
                    ' stamp above, so _listaVP keeps the unclamped date.
                    If dataPagamento < dtaPedido Then
                        dataPagamento = dtaPedido
                    End If

                    ' siGeradoNoMes counts installments across all purchases of the row, so the
                    ' skip described above applies to the earliest installments of the whole row.
                    For x As Integer = 1 To rstInsumoMes.Fields("NumPgto_inspl").Value
                        Dim valorParcela As Double
                        If siGeradoNoMes >= Int(primeiroCaso) Then
                            If siGeradoNoMes > Int(primeiroCaso) Then
                                valorParcela = valorPorParcela
                            Else
                                valorParcela = valorPorParcela - primeiroCasoDisp
                            End If
                            ' The total discount percentage is taken off the installment and the
                            ' result is rounded to 2 places. A value of zero or less creates no
                            ' rows, but the counter and the payment date still advance.
                            Dim valor As Double = MetodosGerais.ArredN(valorParcela - (valorParcela * (percDescontoTotal / 100)), 2)
                            If valor > 0 Then

                                'gravar pagto
                                infoPagamento = New PagamentosSIInfo
                                infoPagamento.Sequencia_psi = proxSequenciaPagamento
                                infoPagamento.Empresa_psi = _empresa
                                infoPagamento.Obra_psi = _obra
                                infoPagamento.Ins_psi = rstInsumoMes.Fields("insumo_inspl").Value
                                infoPagamento.PlMes_psi = rstInsumoMes.Fields("mes_inspl").Value
                                infoPagamento.DataPgto_psi = dataPagamento
                                infoPagamento.Valor_psi = valor

                                listaPagamentosSI.Add(infoPagamento)
                                infoPagamento = Nothing

                                'CompraSI --------
                                infoCompra = New ComprasSIInfo
                                infoCompra.Sequencia_csi = proxSequenciaPagamento
                                infoCompra.Empresa_csi = _empresa
                                infoCompra.Obra_csi = _obra
                                infoCompra.Ins_csi = rstInsumoMes.Fields("insumo_inspl").Value
                                infoCompra.PlMes_csi = rstInsumoMes.Fields("mes_inspl").Value
                                infoCompra.DataPedido_csi = dtaPedido
                                infoCompra.DataOrdCompra_csi = dtaOrdem
                                infoCompra.DataEntrega_csi = dtaEntrega
                                infoCompra.DataAplic_csi = dtsiMes
                                infoCompra.Valor_csi = valor
                                listaComprasSI.Add(infoCompra)
                                infoCompra = Nothing

                                proxSequenciaPagamento += 1

                                ' For each discount row of this insumo and month, a separate
                                ' payment and purchase pair is added with its own sequence number.
                                If rstInsumoMesDesc.RecordCount > 0 Then rstInsumoMesDesc.MoveFirst()
                                Dim tvencIDesc As String = ""
                                Dim dataPagtoIDesc As Date
                                Do While Not rstInsumoMesDesc.EOF
                                    ' ProximaData is recomputed only when the discount due type
                                    ' differs from the previous row's. Consecutive rows with the
                                    ' same type reuse the date.
                                    If tvencIDesc <> rstInsumoMesDesc.Fields("TVenc_IDesc").Value Then
                                        infoTpVenc.Filter = "Cod_tv = '" & rstInsumoMesDesc.Fields("TVenc_IDesc").Value & "'"
                                        dataPagtoIDesc = tipoVenc.ProximaData(dataPagamento, infoTpVenc.GetInfoData, True, tipoValidaFeriado,
                                                                       _empresa, _obra)
                                        infoTpVenc.Filter = ""
                                        tvencIDesc = rstInsumoMesDesc.Fields("TVenc_IDesc").Value
                                    End If
                                    ' The discount part is a percentage of the undiscounted
                                    ' installment. When these percentages add up to
                                    ' PorcIDescTotal, the main payment plus these parts equals the
                                    ' installment.
                                    Dim valorIDesc As Double = MetodosGerais.ArredN((valorParcela * (rstInsumoMesDesc.Fields("Porc_IDesc").Value / 100)), 2)

                                    'gravar pagto
                                    infoPagamento = New PagamentosSIInfo
                                    infoPagamento.Sequencia_psi = proxSequenciaPagamento
                                    infoPagamento.Empresa_psi = _empresa
                                    infoPagamento.Obra_psi = _obra
                                    infoPagamento.Ins_psi = rstInsumoMes.Fields("insumo_inspl").Value
                                    infoPagamento.PlMes_psi = rstInsumoMes.Fields("mes_inspl").Value
                                    infoPagamento.DataPgto_psi = dataPagtoIDesc
                                    infoPagamento.Valor_psi = valorIDesc

                                    listaPagamentosSI.Add(infoPagamento)
                                    infoPagamento = Nothing

                                    'CompraSI --------
                                    infoCompra = New ComprasSIInfo
                                    infoCompra.Sequencia_csi = proxSequenciaPagamento
                                    infoCompra.Empresa_csi = _empresa
                                    infoCompra.Obra_csi = _obra
                                    infoCompra.Ins_csi = rstInsumoMes.Fields("insumo_inspl").Value
                                    infoCompra.PlMes_csi = rstInsumoMes.Fields("mes_inspl").Value
                                    infoCompra.DataPedido_csi = dtaPedido
                                    infoCompra.DataOrdCompra_csi = dtaOrdem
                                    infoCompra.DataEntrega_csi = dtaEntrega
                                    infoCompra.DataAplic_csi = dtsiMes
                                    infoCompra.Valor_csi = valorIDesc
                                    listaComprasSI.Add(infoCompra)
                                    infoCompra = Nothing

                                    proxSequenciaPagamento += 1
                                    rstInsumoMesDesc.MoveNext()
                                Loop
                            End If
                        End If
                        ' The next installment date is derived from the current one even when this
                        ' installment was skipped or created no rows.
                        dataPagamento = tipoVenc.ProximaData(dataPagamento, infoDtaVencInsumo, False, tipoValidaFeriado,
                                                 _empresa, _obra)
                        siGeradoNoMes += 1 'incrementar volume gerado de SI pro mes
                    Next

                    ' When sipri equals "Sim", the first purchase's application date was already
                    ' moved once before its dates were computed. Here it is moved again with
                    ' holiday type 1, and later purchases follow the other branch.
                    If sipri = "Sim" And si = 1 Then
                        dtsiMes = tipoVenc.ProximaData(dtsiMes, infoDtaVencCompra, False, 1,
                                                       _empresa, _obra)
                    Else
                        dtsiMes = tipoVenc.ProximaData(dtsiMes, infoDtaVencCompra, (si = 1),
                                                       tipoValidaFeriado, _empresa, _obra)
                    End If
                Next


                ' This is the remainder left by rounding the installment value. For example, 1000
                ' over 3 installments is 333.33 each, which totals 999.99 and leaves 0.01. The
                ' remainder is computed from SIsPlanejado even when leading installments were
                ' skipped.
                ajustaSI = CDec(SIsPlanejado - (MetodosGerais.ArredN(valorPorParcela, 2) * (rstInsumoMes.Fields("Ncompra_inspl").Value * rstInsumoMes.Fields("NumPgto_inspl").Value)))
                If ajustaSI <> 0 Then
                    ' A positive remainder is added to the last pair. A negative remainder is
                    ' taken from the last pair; when it exceeds that payment, the last pair is
                    ' removed and its value credited back until the remainder fits or the lists
                    ' are empty.
                    Do While (MetodosGerais.ArredN(ajustaSI, 2) <> 0 AndAlso listaPagamentosSI.Count <> 0)

                        If ajustaSI < 0 Then
                            If Math.Abs(ajustaSI) > listaPagamentosSI(listaPagamentosSI.Count - 1).Valor_psi Then
                                ajustaSI += listaPagamentosSI(listaPagamentosSI.Count - 1).Valor_psi
                                listaPagamentosSI.RemoveAt(listaComprasSI.Count - 1)
                                listaComprasSI.RemoveAt(listaComprasSI.Count - 1)
                            Else
                                listaPagamentosSI(listaPagamentosSI.Count - 1).Valor_psi += ajustaSI
                                listaComprasSI(listaComprasSI.Count - 1).Valor_csi += ajustaSI
                                ajustaSI = 0
                            End If
                        Else
                            listaPagamentosSI(listaPagamentosSI.Count - 1).Valor_psi += ajustaSI
                            listaComprasSI(listaComprasSI.Count - 1).Valor_csi += ajustaSI
                            ajustaSI = 0
                        End If

                    Loop
                End If



                ' The statements are only queued here; nothing is written until ExecutarComandos
                ' runs.
                For Each infoPagamento In listaPagamentosSI
                    Me.AdicionarComando(planejamentoExecutor.MontaInsertPagamentosSI(infoPagamento))
                Next
                For Each infoCompra In listaComprasSI
                    Me.AdicionarComando(planejamentoExecutor.MontaInsertComprasSI(infoCompra))
                Next


                vp += 1
                If vp = (inc * onePercent) Then
                    _EventosAcoesValue.onExecutarAcao("Preparando para gerar as datas das SIs ... " & rstInsumoMes.AbsolutePosition & " datas geradas...", vp, totalRegistros)
                    inc += 1
                End If
                ' Clearing the discount filter makes the next RecordCount check see all discount
                ' rows again.
                rstInsumoMesDesc.Filter = ""
                rstInsumoMes.MoveNext()
            Loop

            ' Percentages are recalculated with the same list or insumo and month scope used to
            ' read the plan rows.
            _EventosAcoesValue.onExecutarAcao("Atualizando a Porcentagem das SIs...")
            If _executarComLista Then
                planejamentoExecutor.AtualizarPorcentSi(_empresa, _obra, stringLista)
            Else
                planejamentoExecutor.AtualizarPorcentSi(_empresa, _obra, _insumo, _mes)
            End If
            tipoVenc = Nothing
            infoTpVenc = Nothing

            ' Deletion of pending payments and purchases for the keys is called before the queued
            ' inserts are executed.
            planejamentoExecutor.ExcluirPagamentosEComprasSIPendentePorChaveInsumosEMeses(_empresa, _obra, stringLista)
            Dim comandosExecutados As Boolean = ExecutarComandos().Sucesso
            ' GerarVP runs after the commands, so it sees the due dates stamped onto _listaVP
            ' items during the loop.
            GerarVP()

            planejamento = Nothing
            planejamentoExecutor = Nothing
            rstInsumoMes = Nothing
            rstPagamentosSIInsumos = Nothing
            infoDtaVencInsumo = Nothing
            infoDtaVencCompra = Nothing
            infoCompra = Nothing

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Statements are joined into batches, each statement ending in a semicolon. A new batch starts
    ''' only once the current one has reached 100000 characters, so a batch can exceed that size by
    ''' one statement.
    ''' </summary>
    Public Sub AdicionarComando(comandoSQL As String)
        If _listaComando.Count = 0 Then
            _listaComando.Add(comandoSQL & ";")
        ElseIf _listaComando(_listaComando.Count - 1).Length >= 100000 Then
            _listaComando.Add(comandoSQL & ";")
        Else
            _listaComando(_listaComando.Count - 1) &= comandoSQL & ";"
        End If
    End Sub

    ''' <summary>
    ''' Executa a lista de comandos
    ''' </summary>
    Public Function ExecutarComandos() As ResultadoExecucao
        ' Each batch is executed in order, with a progress event showing its position out of the
        ' total number of batches.
        Dim das As New DAL.SqlClientEntity
        Dim resultadoExecucaocomando As New ResultadoExecucao
        Dim contador As Integer = 1
        Dim lastComando As String = ""

        Try
            For Each comando As String In _listaComando

                lastComando = comando
                _EventosAcoesValue.onExecutarAcao("Executando comandos de atualização da SI (" & contador.ToString & ")", contador, _listaComando.Count)

                das.ExecuteSql(comando)
                contador += 1
            Next

            ' The batch list is emptied only after every batch has run. On failure it keeps all
            ' batches, including those already executed.
            _listaComando.Clear()
            resultadoExecucaocomando.Sucesso = True
            Return resultadoExecucaocomando


        Catch ex As Exception
            ' The text of the failing batch is logged before the exception is rethrown.
            UAUInfra.UAULogger.LogError(lastComando)
            Throw
        End Try

    End Function

    Public Sub CarregarDadosSI()

        Dim planejamento As New GerPlanejamento
        Dim dataSetConverte As New DataSetConverter

        Try
            ' The first table of the dataset returned by the plan query, filtered by the class's
            ' company, obra, month, service and other fields, is converted into InsumoPL items
            ' that replace _listaInsumoPL.
            _listaInsumoPL = dataSetConverte.DataTableToList(Of InsumoPL)(
                CType(planejamento.ConsultarListaCompInsSI(_empresa, _obra, _mes, _servico, _item, _contrato, _produto,
                _insumo, _encargo, _geraFolha, False), BusinessEntity).GetDataSet.Tables(0))
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
