' Loads the lookup lists that order cost-transfer validation relies on, then checks each selected
' order against them. The loaders query repository classes using comma-joined keys held in shared
' fields: _cotacoesPedidos for quotations and _pedidosListados for orders. Any loader given an
' empty key or an empty source list stores an empty list and runs no query. Some loaders read
' lists built by earlier ones, so they must run in order. ValidarListasPedidosTransferenciaCusto
' runs a chain of checks for each order, gathers their messages, and keeps the orders that pass
' every check.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio


Partial Public Class TransferenciaCustoPedidos

#Region "Attributes"


#End Region

#Region "Métodos Privados"
    ''' <summary>
    ''' Fills _listaDadosProcCotValidacao with the payment processes tied to the quotations in
    ''' _cotacoesPedidos. Each row of the first table in the recordset becomes one Dados_ProcInfo,
    ''' with each _dproc column copied into the matching property. MontarListaItemProSiCot reads
    ''' this list, so this method has to run first.
    ''' </summary>
    Private Sub MontarListaDadosProcCot(empresa As Integer, obraOrigem As String)
        Dim gerProc As New GerProcessoPagamento
        Try


            ' An empty quotation key skips the query and leaves an empty list, so the loaders that
            ' run after this one still find a list here.
            If _cotacoesPedidos <> "" Then
                Dim tda = gerProc.ConsultarProcessosPorCotacoes(empresa, obraOrigem, _cotacoesPedidos)
                _listaDadosProcCotValidacao = MetodosGerais.ConverterRecordSetToDataSet(tda).Tables(0).AsEnumerable.Select(Function(item) New Dados_ProcInfo With {
       .Empresa_proc = item.Item("Empresa_dproc"),
        .Obra_Proc = item.Item("Obra_dproc"),
        .Num_Proc = item.Item("NumProc_dproc"),
        .NumCot_Proc = item.Item("NumCot_dproc"),
        .OrdemCompra_Proc = item.Item("NumOc_dproc")
      }).ToList


            Else
                _listaDadosProcCotValidacao = New List(Of Dados_ProcInfo)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the list of ItemProcSI items for the processes that MontarListaDadosProcCot found.
    ''' </summary>
    Private Sub MontarListaItemProSiCot(empresa As Integer, obraOrigem As String)
        Dim gerItem As New GerItemProcSI
        Try
            If Me._listaDadosProcCotValidacao.Count <> 0 Then
                Dim separador As String = ","
                ' Joins the process numbers without spaces. For example, processes 12 and 15
                ' become "12,15", which is passed to ConsultarItemProcSiPorProcessos.
                Dim processos As String = String.Join(separador, _listaDadosProcCotValidacao.Select(Function(proc) proc.Num_Proc).ToArray)
                Me._listaItemProcSiCotValidacao = gerItem.ConsultarItemProcSiPorProcessos(empresa, obraOrigem, processos).GetToList(Of ItemProcSIInfo)
            Else
                Me._listaItemProcSiCotValidacao = New List(Of ItemProcSIInfo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Loads the confirmed simulated material items for the quoted orders. The service items are
    ''' loaded separately by the next method, and both use the same quotation key.
    ''' </summary>
    Private Sub MontarListaInsumosSimulacoesConf(empresa As Integer, obraOrigem As String)
        Dim gerItensSimLib As New GerItensSimuladosConf
        Try
            If _cotacoesPedidos <> "" Then
                _listaItensSimuladosConf = gerItensSimLib.ConsultarItensMaterialSimulacoesConfPorCotacoes(empresa, obraOrigem, _cotacoesPedidos).GetToList(Of ItensSimuladosConfInfo)

            Else
                _listaItensSimuladosConf = New List(Of ItensSimuladosConfInfo)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub MontarListaServicosSimulacoesConf(empresa As Integer, obraOrigem As String)
        Dim gerItensSimLib As New GerItensSimuladosConf
        Try
            If _cotacoesPedidos <> "" Then
                _listaItensSimuladosConfServ = gerItensSimLib.ConsultarItensServicoSimulacoesConfPorCotacoes(empresa, obraOrigem, _cotacoesPedidos).GetToList(Of ItensSimuladosConfServInfo)
            Else
                _listaItensSimuladosConfServ = New List(Of ItensSimuladosConfServInfo)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the material items of other orders that share a quotation. Both the quotation key and
    ''' the listed orders key are passed in, but only an empty quotation key skips the query.
    ''' </summary>
    Private Sub MontarListaInsumosPedidosMesmaCotacao(empresa As Integer, obraOrigem As String)
        Dim gerItensSimLib As New GerItensSimuladosConf
        Try
            If _cotacoesPedidos <> "" Then
                _listaItensPedidosMatMesmaCotacao = ConsultarInsumosPedidosMesmaCotacao(empresa, obraOrigem, _cotacoesPedidos, _pedidosListados).GetToList(Of ItensCot_tempInfo)
            Else
                _listaItensPedidosMatMesmaCotacao = New List(Of ItensCot_tempInfo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Service counterpart of the method above. It fills _listaItensPedidosServMesmaCotacao in the
    ''' same way.
    ''' </summary>
    Private Sub MontarListaServicosPedidosMesmaCotacao(empresa As Integer, obraOrigem As String)
        Dim gerItensSimLib As New GerItensSimuladosConf
        Try
            If _cotacoesPedidos <> "" Then
                _listaItensPedidosServMesmaCotacao = ConsultarServicosPedidosMesmaCotacao(empresa, obraOrigem, _cotacoesPedidos, _pedidosListados).GetToList(Of ItensCotServ_tempInfo)
            Else
                _listaItensPedidosServMesmaCotacao = New List(Of ItensCotServ_tempInfo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the freight-order requisition list and then triggers the three loaders that depend on
    ''' it.
    ''' </summary>
    Private Sub MontarListaRequisicoesPedidoFrete(empresa As Integer, obraOrigem As String)
        Dim gerReq As New GerRequisicaoCompra
        Try
            If _pedidosListados <> "" Then
                _listaRequisicoesPedidosFreteValidacao = gerReq.ConsultarRequisicoesPorPedidosFrete(empresa, obraOrigem, _pedidosListados).GetToList(Of RequisicaoCompraInfo)
            Else
                _listaRequisicoesPedidosFreteValidacao = New List(Of RequisicaoCompraInfo)
            End If

            ' The order of these three calls matters. Links and processes are both derived from
            ' the requisition list just built, and the ItemProcSI load reads the processes that
            ' the second call produces.
            MontarListaVinculosRequisicoesPedidosFrete(empresa, obraOrigem)
            MontarListaDadosProcRequisicaoPedFrete(empresa, obraOrigem)
            MontarListaItemProcSiReqPedFrete(empresa, obraOrigem)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Collects the order links (ItemPedSIInfo) for the orders referenced by the freight
    ''' requisitions, joining their NumPed_ReqComp values with ",".
    ''' </summary>
    Private Sub MontarListaVinculosRequisicoesPedidosFrete(empresa As Integer, obraOrigem As String)
        Dim gerPed As New GerPedidos
        Try
            If Me._listaRequisicoesPedidosFreteValidacao.Count <> 0 Then
                Me._listaItemPedSiReqPedFreteValidacao = gerPed.ConsultarVinculosPorPedidos(empresa, obraOrigem, String.Join(",", _listaRequisicoesPedidosFreteValidacao.Select(Function(x) x.NumPed_ReqComp).ToArray)).GetToList(Of ItemPedSIInfo)
            Else
                Me._listaItemPedSiReqPedFreteValidacao = New List(Of ItemPedSIInfo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Finds the payment processes tied to the purchase-order numbers found on the freight
    ''' requisitions.
    ''' </summary>
    Private Sub MontarListaDadosProcRequisicaoPedFrete(empresa As Integer, obraOrigem As String)
        Dim gerProc As New GerProcessoPagamento
        Dim tda As UAUADODB.Recordset
        Dim ocs As String = ""

        Try

            If Me._listaRequisicoesPedidosFreteValidacao.Count <> 0 Then

                ' Requisitions whose NumOC_ReqComp value concatenates to an empty string are left
                ' out. The remaining values are joined with ", ", so orders 7 and 9 become "7, 9".
                ocs = String.Join(", ", _listaRequisicoesPedidosFreteValidacao.Where(Function(x) x.GetValueColumn("NumOC_ReqComp") & "" <> "").Select(Function(x) x.GetValueColumn("NumOC_ReqComp") & "").ToArray)
                ' If no requisition carries an order number, no query is made and the list stays
                ' empty.
                If ocs <> "" Then
                    tda = gerProc.ConsultarProcessosPorOrdensCompra(empresa, obraOrigem, ocs)

                    _listaDadosProcRequisicaoPedFreteValidacao = MetodosGerais.ConverterRecordSetToDataSet(tda).Tables(0).AsEnumerable.Select(Function(item) New Dados_ProcInfo With {
            .Empresa_proc = item.Item("Empresa_dproc"),
             .Obra_Proc = item.Item("Obra_dproc"),
             .Num_Proc = item.Item("NumProc_dproc"),
             .NumCot_Proc = item.Item("NumCot_dproc"),
             .OrdemCompra_Proc = item.Item("NumOc_dproc")
           }).ToList
                Else
                    _listaDadosProcRequisicaoPedFreteValidacao = New List(Of Dados_ProcInfo)
                End If

            Else
                _listaDadosProcRequisicaoPedFreteValidacao = New List(Of Dados_ProcInfo)
            End If

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Same process-number join as MontarListaItemProSiCot, applied to the freight-requisition
    ''' processes.
    ''' </summary>
    Private Sub MontarListaItemProcSiReqPedFrete(empresa As Integer, obraOrigem As String)
        Dim gerItem As New GerItemProcSI
        Try
            If Me._listaDadosProcRequisicaoPedFreteValidacao.Count <> 0 Then
                Dim separador As String = ","
                Dim processos As String = String.Join(separador, _listaDadosProcRequisicaoPedFreteValidacao.Select(Function(proc) proc.Num_Proc).ToArray)

                _listaItemProcSiRequisicaoPedFreteValidacao = gerItem.ConsultarItemProcSiPorProcessos(empresa, obraOrigem, processos).GetToList(Of ItemProcSIInfo)
            Else
                _listaItemProcSiRequisicaoPedFreteValidacao = New List(Of ItemProcSIInfo)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Validates every order in _listaPedidosTransf and rebuilds _listaPedidosTransfValidados from
    ''' scratch on each call.
    ''' </summary>
    Public Function ValidarListasPedidosTransferenciaCusto() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim msg As String = ""
        Try

            resultado.Sucesso = True

            _listaPedidosTransfValidados = New List(Of PedidosInfo)

            ' With no orders to validate, the result keeps Sucesso = True and an empty message.
            If _listaPedidosTransf.Count <> 0 Then
                For Each vPed As PedidosInfo In _listaPedidosTransf
                    ' Each check replaces resultado, and each later check runs only while Sucesso
                    ' is still True. The first failing check therefore stops the chain for that
                    ' order, but its message is still collected.
                    resultado = Me.ValidarVinculosPedidos(vPed.Cod_ped)
                    If resultado.Mensagem <> "" Then
                        msg += resultado.Mensagem & vbCrLf & vbCrLf
                    End If
                    If resultado.Sucesso Then
                        resultado = ValidarVinculosTransporteCotacoesDoPedido(vPed.Cod_ped)
                        If resultado.Mensagem <> "" Then
                            msg += resultado.Mensagem & vbCrLf & vbCrLf
                        End If
                    End If
                    If resultado.Sucesso Then
                        resultado = ValidarVinculosPedidosMesmaCotacao(vPed.Cod_ped)
                        If resultado.Mensagem <> "" Then
                            msg += resultado.Mensagem & vbCrLf & vbCrLf
                        End If
                    End If
                    If resultado.Sucesso Then
                        resultado = ValidarVinculosProcessosCotacoesDoPedido(vPed.Cod_ped)
                        If resultado.Mensagem <> "" Then
                            msg += resultado.Mensagem & vbCrLf & vbCrLf
                        End If
                    End If

                    If resultado.Sucesso Then
                        resultado = ValidarVinculosRequisicaoPedFrete(vPed.Cod_ped)
                        If resultado.Mensagem <> "" Then
                            msg += resultado.Mensagem & vbCrLf & vbCrLf
                        End If
                    End If
                    If resultado.Sucesso Then
                        resultado = ValidarVinculosProcessosRequisicoesPedFrete(vPed.Cod_ped)
                        If resultado.Mensagem <> "" Then
                            msg += resultado.Mensagem & vbCrLf & vbCrLf
                        End If
                    End If

                    ' Only an order that passed every check in the chain reaches the validated
                    ' list.
                    If resultado.Sucesso Then
                        _listaPedidosTransfValidados.Add(vPed)
                    End If

                Next

            End If

            ' The per-check messages are replaced by the text gathered for all orders. Sucesso is
            ' not reset, so it keeps the value from the last check run on the last order. Read
            ' _listaPedidosTransfValidados to see which orders passed.
            resultado.LimparMensagem()
            resultado.Mensagem = msg

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Requires that every link of the order be covered by the cost-transfer plan, because a
    ''' transfer has to be total. A link is covered when its InsVinc_pedsi matches an InsumoOrigem
    ''' in _listaPlanTransfCusto.
    ''' </summary>
    Private Function ValidarVinculosPedidos(pedido As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim str As String
        Dim msgVinculosInformados As String = ""
        Dim msgVinculosNaoInformados As String = ""

        Dim listaVinculos As New List(Of ItemPedSIInfo)

        Try
            resultado.Sucesso = True

            ' The lookup is a snapshot taken with ToList. It is a separate copy from
            ' _listaItemPedSi, which is changed by the RemoveAll further down.
            For Each vinculo As ItemPedSIInfo In _listaItemPedSi.Where(Function(x) x.Cod_ped_pedsi = pedido).ToList
                ' Duplicate links count once. The key is company, site, item, service, linked
                ' input and product, and it leaves out Contrato_pedsi. Two rows that differ only
                ' by contract are therefore reported as one, showing the first row's contract.
                If listaVinculos.FindIndex(Function(x) x.Empresa_pedsi = vinculo.Empresa_pedsi And x.Obra_pedsi = vinculo.Obra_pedsi And x.Item_pedsi = vinculo.Item_pedsi And x.Servico_pedsi = vinculo.Servico_pedsi And x.InsVinc_pedsi = vinculo.InsVinc_pedsi And x.Produto_pedsi = vinculo.Produto_pedsi) = -1 Then

                    str = "Empresa: " & vinculo.Empresa_pedsi & vbCrLf &
                            "Obra origem: " & vinculo.Obra_pedsi & vbCrLf &
                            "Produto origem: " & vinculo.Produto_pedsi & vbCrLf &
                            "Contrato origem: " & vinculo.Contrato_pedsi & vbCrLf &
                            "Item origem: " & vinculo.Item_pedsi & vbCrLf &
                            "Serviço origem: " & vinculo.Servico_pedsi & vbCrLf &
                            "Insumo PL origem: " & vinculo.InsVinc_pedsi & vbCrLf & vbCrLf

                    ' A single plan row with a matching InsumoOrigem is enough to count the link
                    ' as informed.
                    If _listaPlanTransfCusto.Where(Function(x) x.InsumoOrigem = vinculo.InsVinc_pedsi).Count = 0 Then
                        msgVinculosNaoInformados = msgVinculosNaoInformados & str
                    Else
                        msgVinculosInformados = msgVinculosInformados & str
                    End If


                    listaVinculos.Add(vinculo)
                End If
            Next

            ' One uncovered link fails the whole order. The message lists both the uncovered and
            ' the covered links so the user can complete the plan.
            If msgVinculosNaoInformados <> "" Then
                resultado.Sucesso = False
                resultado.AddMensagem(String.Format("A transferência de custo do pedido {0} não foi realizada, pois foi informado apenas alguns dos seus vínculos para transferência, e a transferência deve ser feita total.", pedido))
                resultado.AddMensagem("Vínculos que não foram informados para transferência: ")

                resultado.AddMensagem(msgVinculosNaoInformados)

                resultado.AddMensagem("Vínculos que foram informados para transferência: ")
                resultado.AddMensagem(msgVinculosInformados)

                ' Removes the failed order's links and its temporary material and service
                ' quotation rows, so later steps that read these shared lists no longer see that
                ' order.
                _listaItemPedSi.RemoveAll(Function(x) x.Cod_ped_pedsi = pedido)
                _listaItensCotTemp.RemoveAll(Function(x) x.Num_Ped = pedido)
                _listaItensCotServTemp.RemoveAll(Function(x) x.Num_Ped = pedido)
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
