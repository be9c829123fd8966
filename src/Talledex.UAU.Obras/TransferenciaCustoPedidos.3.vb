' Checks, for one pedido whose cost is about to be transferred, that each linked cost item
' reachable from it also has a matching row in the transfer plan held in _listaPlanTransfCusto.
' The four validators reach those items by different paths. One goes from the pedido's cotações to
' transport links, and one goes from those cotações to other pedidos and their items. The other
' two go from requisições that use the pedido as freight order, either to their items directly or
' to their payment processes and those processes' items. Each validator drops repeated rows,
' renders one text block per row, and sorts it into a missing or a present buffer; the result
' fails only when the missing buffer is non-empty. The validators only read class-level lists, so
' those lists must be filled before any of them is called.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class TransferenciaCustoPedidos

#Region "Variáveis"

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Fails when any transport link of any cotação holding this pedido's material items has no
    ''' matching plan row. A pedido with no rows in _listaItensCotTemp has nothing to check and
    ''' returns success with no messages.
    ''' </summary>
    Private Function ValidarVinculosTransporteCotacoesDoPedido(pedido As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim mensagemErro As String
            Dim transporteNaoInclusoParceladoPVC As String = ""
            Dim transporteNaoInclusoNaParcelaDiferenteDePVC As String = ""
            Dim listaCotacoes As List(Of String)
            Dim listaCotacoesTemp As String = ""
            ' Rows already reported, kept so that a transport row with the same eight key fields
            ' is rendered and sorted only once.
            Dim listaTranspSiRepetidos As New List(Of TranspSiInfo)()
            resultado.Sucesso = True
            ' The cotação numbers are joined into one comma-separated string and later split back,
            ' so every value must parse as an Int32 at the loop below. An empty match joins to "",
            ' which skips the whole check.
            listaCotacoesTemp = String.Join(",", (From item In _listaItensCotTemp
                Where item.NumPedido_temp = pedido
                Select item.Cotacao_temp).ToArray())

            If listaCotacoesTemp <> "" Then
                listaCotacoes = Split(listaCotacoesTemp, ",").ToList()
                ' Removes repeated cotações, because a pedido with several items in the same
                ' cotação yields that number once per item. For example, "10,10,12" splits and
                ' then reduces to {"10","12"}.
                listaCotacoes = listaCotacoes.Distinct().ToList()
                For Each cotacao In listaCotacoes
                    ' Int32.Parse runs for each transport row against the current cotação string.
                    ' A cotação that does not parse throws FormatException, and the Catch below
                    ' rethrows it.
                    For Each tranporte In (From trans In _listaTranspSI Where trans.Numcot_TransSi = Int32.Parse(cotacao)).ToList()
                        ' FindIndex returns -1 only when no earlier row matches on all eight
                        ' fields, so a later duplicate is silently skipped.
                        If listaTranspSiRepetidos.FindIndex(Function(per) per.Empresa_TransSi = tranporte.Empresa_TransSi AndAlso
                                                       per.Obra_TransSi = tranporte.Obra_TransSi AndAlso
                                                       per.Numcot_TransSi = tranporte.Numcot_TransSi AndAlso
                                                       per.Prod_TransSi = tranporte.Prod_TransSi AndAlso
                                                       per.Contrato_TransSi = tranporte.Contrato_TransSi AndAlso
                                                       per.Item_TransSi = tranporte.Item_TransSi AndAlso
                                                       per.Serv_TransSi = tranporte.Serv_TransSi AndAlso
                                                       per.InsPl_TransSi = tranporte.InsPl_TransSi) = -1 Then

                            ' One block per link, ending in a blank line so that consecutive
                            ' blocks stay separated when they are concatenated into a single
                            ' message.
                            mensagemErro = "Empresa: " & tranporte.Empresa_TransSi & vbCrLf &
                                           "Obra origem: " & tranporte.Obra_TransSi & vbCrLf &
                                           "Cotação: " & cotacao & vbCrLf &
                                           "Produto origem: " & tranporte.Prod_TransSi & vbCrLf &
                                           "Contrato origem: " & tranporte.Contrato_TransSi & vbCrLf &
                                           "Item origem: " & tranporte.Item_TransSi & vbCrLf &
                                           "Serviço origem: " & tranporte.Serv_TransSi & vbCrLf &
                                           "Insumo PL origem: " & tranporte.InsPl_TransSi & vbCrLf & vbCrLf

                            ' The plan row must match company, source obra, cotação, product,
                            ' contract, item, service and insumo. A single differing field puts
                            ' the link in the missing buffer.
                            If _listaPlanTransfCusto.Where(Function(per) per.Empresa = tranporte.Empresa_TransSi AndAlso
                                                                         per.ObraOrigem = tranporte.Obra_TransSi AndAlso
                                                                         per.Cotacao_planejaca = tranporte.Numcot_TransSi AndAlso
                                                                         per.ProdutoOrigem = tranporte.Prod_TransSi AndAlso
                                                                         per.ContratoOrigem = tranporte.Contrato_TransSi AndAlso
                                                                         per.ItemOrigem = tranporte.Item_TransSi AndAlso
                                                                         per.ServicoOrigem = tranporte.Serv_TransSi AndAlso
                                                                         per.InsumoOrigem = tranporte.InsPl_TransSi).Count() = 0 Then
                                ' No plan row was found, so this link counts against the pedido
                                ' and decides the failure below.
                                transporteNaoInclusoNaParcelaDiferenteDePVC = transporteNaoInclusoNaParcelaDiferenteDePVC + mensagemErro
                            Else
                                ' A plan row was found; this buffer is only shown as context when
                                ' something is missing.
                                transporteNaoInclusoParceladoPVC = transporteNaoInclusoParceladoPVC + mensagemErro
                            End If
                            listaTranspSiRepetidos.Add(tranporte)
                        End If
                    Next
                Next
                ' Success depends only on the missing buffer; links that are present never cause a
                ' failure.
                resultado.Sucesso = True
                If transporteNaoInclusoNaParcelaDiferenteDePVC <> "" Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("A transferência de custo do pedido {0} não foi realizada, pois o pedido está vinculado em uma ou mais cotações, em que possui vínculos de transporte que não foram informados para transferência .", pedido))
                    resultado.AddMensagem("Vínculos de transporte que não foram informados para transferência: ")
                    resultado.AddMensagem(transporteNaoInclusoNaParcelaDiferenteDePVC)

                    ' The present links are listed after the missing ones, and only when there is
                    ' at least one, so no empty header appears.
                    If transporteNaoInclusoParceladoPVC <> "" Then
                        resultado.AddMensagem("Vínculos de transporte que foram informados para transferência: ")
                        resultado.AddMensagem(transporteNaoInclusoParceladoPVC)
                    End If
                End If
            End If

            Return resultado
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see exactly the
            ' exception raised inside.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when any item of any pedido that shares a cotação with this pedido, through either
    ''' material or service items, has no matching plan row for that cotação.
    ''' </summary>
    Private Function ValidarVinculosPedidosMesmaCotacao(pedido As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim mensagemErro As String
            Dim pedidosNaoIncluso As String = ""
            Dim segundoPedidoClienteNaoInclusoParceladoPVC As String = ""
            Dim listaCotacoesTemp As String
            Dim listaCotacoesTempServ As String
            listaCotacoesTempServ = ""
            Dim listaCotacoes As List(Of String)
            Dim listaPedidosTemp As String
            listaPedidosTemp = ""
            Dim listaPedidosTempServ As String
            listaPedidosTempServ = ""
            Dim listaPedidos As List(Of String)
            ' Declared outside the cotação loop, and its key has no cotação field. An item of a
            ' pedido reached through two cotações is therefore checked only under the first
            ' cotação that reaches it.
            Dim listaPedidosRepetidos As New List(Of ItemPedSIInfo)()
            resultado.Sucesso = True
            listaCotacoesTemp = String.Join(",", (From item In _listaItensCotTemp
                Where item.NumPedido_temp = pedido
                Select item.Cotacao_temp).ToArray())

            ' Service cotações are gathered separately from the material ones above, and the two
            ' lists are merged next.
            listaCotacoesTempServ = String.Join(",", (From item In _listaItensCotServTemp
                Where item.NumPedido_ServTemp = pedido
                Select item.Cotacao_ServTemp).ToArray())

            If listaCotacoesTemp <> "" Then
                ' The comma is inserted only when both parts are non-empty, so no empty entry
                ' reaches Int32.Parse. For example, service "5" plus material "3,5" gives "5,3,5";
                ' service "" plus material "3" gives "3".
                listaCotacoesTempServ = listaCotacoesTempServ + If(listaCotacoesTempServ <> "", ",", "") + listaCotacoesTemp
            End If

            If listaCotacoesTempServ <> "" Then
                listaCotacoes = Split(listaCotacoesTempServ, ",").ToList()
                ' After Distinct, each cotação is visited once, whichever list it came from.
                listaCotacoes = listaCotacoes.Distinct().ToList()
                For Each cotacao In listaCotacoes

                    ' Both pedido strings are reassigned for each cotação, so pedidos from the
                    ' previous cotação do not carry over into this one.
                    listaPedidosTemp = String.Join(",", (From item In _listaItensPedidosMatMesmaCotacao
                                        Where item.Cotacao_temp = Int32.Parse(cotacao)
                                        Select item.NumPedido_temp).ToArray())

                    listaPedidosTempServ = String.Join(",", (From item In _listaItensPedidosServMesmaCotacao
                                            Where item.Cotacao_ServTemp = Int32.Parse(cotacao)
                                            Select item.NumPedido_ServTemp).ToArray())

                    If listaPedidosTemp <> "" Then
                        ' Merged with the same guard as the cotações. For example, service "" plus
                        ' material "40,41" gives "40,41", which then splits into two pedidos.
                        listaPedidosTempServ = listaPedidosTempServ + If(listaPedidosTempServ <> "", ",", "") + listaPedidosTemp
                    End If

                    If listaPedidosTempServ <> "" Then
                        listaPedidos = Split(listaPedidosTempServ, ",").ToList()
                        listaPedidos = listaPedidos.Distinct().ToList()
                        ' Each pedido string is parsed again to select its item rows; a
                        ' non-numeric entry throws FormatException.
                        For Each pedidoTran In listaPedidos
                            For Each pedidoCot In (From ped In _listaItemPedSiPedidosMesmaCotacao Where ped.NumPedido_pedsi = Int32.Parse(pedidoTran)).ToList()
                                ' Eight-field key with the pedido number but no cotação, matching
                                ' the scope described at the declaration above.
                                If listaPedidosRepetidos.FindIndex(Function(ped) ped.Empresa_pedsi = pedidoCot.Empresa_pedsi AndAlso
                                                                                    ped.Obra_pedsi = pedidoCot.Obra_pedsi AndAlso
                                                                                    ped.NumPedido_pedsi = pedidoCot.NumPedido_pedsi AndAlso
                                                                                    ped.Produto_pedsi = pedidoCot.Produto_pedsi AndAlso
                                                                                    ped.Contrato_pedsi = pedidoCot.Contrato_pedsi AndAlso
                                                                                    ped.Item_pedsi = pedidoCot.Item_pedsi AndAlso
                                                                                    ped.Servico_pedsi = pedidoCot.Servico_pedsi AndAlso
                                                                                    ped.InsVinc_pedsi = pedidoCot.InsVinc_pedsi) = -1 Then

                                    mensagemErro = "Empresa: " & pedidoCot.Empresa_pedsi & vbCrLf &
                                                   "Obra origem: " & pedidoCot.Obra_pedsi & vbCrLf &
                                                   "Pedido: " & pedidoTran & vbCrLf &
                                                   "Cotação: " & cotacao & vbCrLf &
                                                   "Produto origem: " & pedidoCot.Produto_pedsi & vbCrLf &
                                                   "Contrato origem: " & pedidoCot.Contrato_pedsi & vbCrLf &
                                                   "Item origem: " & pedidoCot.Item_pedsi & vbCrLf &
                                                   "Serviço origem: " & pedidoCot.Servico_pedsi & vbCrLf &
                                                   "Insumo PL origem: " & pedidoCot.InsVinc_pedsi & vbCrLf & vbCrLf

                                    ' Both cotação values are parsed to Int32 before they are
                                    ' compared, so the plan's cotação must also hold a numeric
                                    ' value or the lookup throws.
                                    If _listaPlanTransfCusto.Where(Function(per) per.Empresa = pedidoCot.Empresa_pedsi AndAlso
                                                                               per.ObraOrigem = pedidoCot.Obra_pedsi AndAlso
                                                                               Int32.Parse(per.Cotacao_planejaca) = Int32.Parse(cotacao) AndAlso
                                                                               per.ProdutoOrigem = pedidoCot.Produto_pedsi AndAlso
                                                                               per.ContratoOrigem = pedidoCot.Contrato_pedsi AndAlso
                                                                               per.ItemOrigem = pedidoCot.Item_pedsi AndAlso
                                                                               per.ServicoOrigem = pedidoCot.Servico_pedsi AndAlso
                                                                               per.InsumoOrigem = pedidoCot.InsVinc_pedsi).Count() = 0 Then
                                        ' Items with no plan row for this cotação; a non-empty
                                        ' buffer is the only thing that makes this validator fail.
                                        pedidosNaoIncluso = pedidosNaoIncluso + mensagemErro
                                    Else
                                        segundoPedidoClienteNaoInclusoParceladoPVC = segundoPedidoClienteNaoInclusoParceladoPVC + mensagemErro
                                    End If
                                    ' Recording the item here prevents a second block for it under
                                    ' any later cotação or pedido.
                                    listaPedidosRepetidos.Add(pedidoCot)
                                End If
                            Next
                        Next
                    End If
                Next
                resultado.Sucesso = True
                ' Sucesso was already True from above; this branch is the only place it becomes
                ' False.
                If pedidosNaoIncluso <> "" Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("A transferência de custo do pedido {0} não foi realizada, pois o pedido está vinculado em cotação que possui outros pedidos, e que alguns vínculos desses pedidos não foram informados para transferência.", pedido))
                    resultado.AddMensagem("Vínculos de pedidos que não foram informados para transferência: ")
                    resultado.AddMensagem(pedidosNaoIncluso)
                    ' Adds an empty message as a separator between the missing list and the
                    ' optional present list.
                    resultado.AddMensagem("")
                    If segundoPedidoClienteNaoInclusoParceladoPVC <> "" Then
                        resultado.AddMensagem("Vínculos de pedidos que foram informados para transferência: ")
                        resultado.AddMensagem(segundoPedidoClienteNaoInclusoParceladoPVC)
                    End If
                End If
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when any item of a requisição that names this pedido as its freight order has no
    ''' matching plan row. Without such requisições, the loops run zero times and the result is
    ''' success.
    ''' </summary>
    Private Function ValidarVinculosRequisicaoPedFrete(pedido As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim mensagemErro As String
            Dim SePedidoNaoIncluso As String = ""
            Dim SePedidoClienteNaoIncluso As String = ""

            ' Reported items, used to skip a row whose eight key fields match one already
            ' rendered.
            Dim listaSePedidosRepetidos As New List(Of ItemPedSIInfo)()
            resultado.Sucesso = True

            ' Only requisições whose freight order is this pedido are checked.
            For Each requisicao In _listaRequisicoesPedidosFreteValidacao.Where(Function(p) p.NumPedFrete_ReqComp = pedido).ToList()

                ' Items are selected by comparing their pedido number field with the requisição
                ' number, Num_ReqComp. The requisição number is also what the message shows.
                For Each PedidoSI In _listaItemPedSiReqPedFreteValidacao.Where(Function(pedFrete) pedFrete.NumPedido_pedsi = requisicao.Num_ReqComp).ToList()
                    ' The key includes the item's number field, so the same product line under two
                    ' different requisições is still reported twice.
                    If listaSePedidosRepetidos.FindIndex(Function(ped) ped.Empresa_pedsi = PedidoSI.Empresa_pedsi AndAlso
                                                                        ped.Obra_pedsi = PedidoSI.Obra_pedsi AndAlso
                                                                        ped.NumPedido_pedsi = PedidoSI.NumPedido_pedsi AndAlso
                                                                        ped.Produto_pedsi = PedidoSI.Produto_pedsi AndAlso
                                                                        ped.Contrato_pedsi = PedidoSI.Contrato_pedsi AndAlso
                                                                        ped.Item_pedsi = PedidoSI.Item_pedsi AndAlso
                                                                        ped.Servico_pedsi = PedidoSI.Servico_pedsi AndAlso
                                                                        ped.InsVinc_pedsi = PedidoSI.InsVinc_pedsi) = -1 Then

                        mensagemErro = "Empresa: " & PedidoSI.Empresa_pedsi & vbCrLf &
                                       "Obra origem: " & PedidoSI.Obra_pedsi & vbCrLf &
                                       "Requisição compra: " & requisicao.Num_ReqComp & vbCrLf &
                                       "Produto origem: " & PedidoSI.Produto_pedsi & vbCrLf &
                                       "Contrato origem: " & PedidoSI.Contrato_pedsi & vbCrLf &
                                       "Item origem: " & PedidoSI.Item_pedsi & vbCrLf &
                                       "Serviço origem: " & PedidoSI.Servico_pedsi & vbCrLf &
                                       "Insumo PL origem: " & PedidoSI.InsVinc_pedsi & vbCrLf & vbCrLf
                        ' Unlike the cotação-based validators, this lookup has no cotação
                        ' condition and matches on the remaining seven fields only.
                        If _listaPlanTransfCusto.Where(Function(per) per.Empresa = PedidoSI.Empresa_pedsi AndAlso
                                                                     per.ObraOrigem = PedidoSI.Obra_pedsi AndAlso
                                                                     per.ProdutoOrigem = PedidoSI.Produto_pedsi AndAlso
                                                                     per.ContratoOrigem = PedidoSI.Contrato_pedsi AndAlso
                                                                     per.ItemOrigem = PedidoSI.Item_pedsi AndAlso
                                                                     per.ServicoOrigem = PedidoSI.Servico_pedsi AndAlso
                                                                     per.InsumoOrigem = PedidoSI.InsVinc_pedsi).Count() = 0 Then
                            SePedidoNaoIncluso = SePedidoNaoIncluso + mensagemErro
                        Else
                            SePedidoClienteNaoIncluso = SePedidoClienteNaoIncluso + mensagemErro
                        End If
                        listaSePedidosRepetidos.Add(PedidoSI)
                    End If
                Next
            Next

            ' When something is missing, the present list follows whatever its content. Its header
            ' is added even when no item matched the plan, in which case an empty message follows
            ' it.
            If SePedidoNaoIncluso <> "" Then
                resultado.Sucesso = False
                resultado.AddMensagem(String.Format("A transferência de custo do pedido de frete {0} não foi realizada, pois está vinculado como pedido de frete para requisição de compra de acordo corporativo, onde os vínculos da requisição não foram todos informados para transferência.", pedido))
                resultado.AddMensagem("Vínculos da requisição que não foram informados para transferência: ")
                resultado.AddMensagem(SePedidoNaoIncluso)

                ' This call is not guarded by a non-empty check, which differs from the other
                ' three validators.
                resultado.AddMensagem("Vínculos da requisição que foram informados para transferência: ")
                resultado.AddMensagem(SePedidoClienteNaoIncluso)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when any item of a payment process attached to a requisição that uses this pedido as
    ''' freight order has no matching plan row. The chain runs from requisição to process by
    ''' requisição number, then from process to item by process number.
    ''' </summary>
    Private Function ValidarVinculosProcessosRequisicoesPedFrete(pedido As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao()
            Dim mensagemErro As String
            Dim ProcessoNaoIncluso As String = ""
            Dim ProcessoIncluso As String = ""

            Dim listaProcessosRepetidos As New List(Of ItemProcSIInfo)()
            resultado.Sucesso = True

            ' Same requisição filter as the previous validator, so both validators examine the
            ' same requisições for a given pedido.
            For Each requisicao In _listaRequisicoesPedidosFreteValidacao.Where(Function(p) p.NumPedFrete_ReqComp = pedido).ToList()
                ' Processes are linked to the requisição through Num_Req; a requisição without
                ' processes adds nothing.
                For Each processo In _listaDadosProcRequisicaoPedFreteValidacao.Where(Function(pedFrete) pedFrete.Num_Req = requisicao.Num_ReqComp).ToList()
                    ' Items are selected by process number, so each item block reports both its
                    ' process and its requisição.
                    For Each procSi In _listaItemProcSiRequisicaoPedFreteValidacao.Where(Function(ped) ped.Num_ProcessoProcSI = processo.Num_Proc).ToList()
                        ' The key uses the process number, so an item reached again through a
                        ' second requisição sharing that process is skipped.
                        If listaProcessosRepetidos.FindIndex(Function(ped) ped.Empresa_itsi = procSi.Empresa_itsi AndAlso
                                                           ped.Obra_itsi = procSi.Obra_itsi AndAlso
                                                           ped.Num_ProcessoProcSI = procSi.Num_ProcessoProcSI AndAlso
                                                           ped.Prod_itsi = procSi.Prod_itsi AndAlso
                                                           ped.Contrato_itsi = procSi.Contrato_itsi AndAlso
                                                           ped.Item_itsi = procSi.Item_itsi AndAlso
                                                           ped.Comp_itsi = procSi.Comp_itsi AndAlso
                                                           ped.InsumoPL_itsi = procSi.InsumoPL_itsi) = -1 Then
                            mensagemErro = "Empresa: " & procSi.Empresa_itsi & vbCrLf &
                                           "Obra origem: " & procSi.Obra_itsi & vbCrLf &
                                           "Processo: " & processo.Num_Proc & vbCrLf &
                                           "Requisição compra: " & requisicao.Num_ReqComp & vbCrLf &
                                           "Produto origem: " & procSi.Prod_itsi & vbCrLf &
                                           "Contrato origem: " & procSi.Contrato_itsi & vbCrLf &
                                           "Item origem: " & procSi.Item_itsi & vbCrLf &
                                           "Serviço origem: " & procSi.Comp_itsi & vbCrLf &
                                           "Insumo PL origem: " & procSi.InsumoPL_itsi & vbCrLf & vbCrLf

                            ' Comp_itsi is compared with the plan's service field and
                            ' InsumoPL_itsi with its insumo field, across seven fields and no
                            ' cotação.
                            If _listaPlanTransfCusto.Where(Function(per) per.Empresa = procSi.Empresa_itsi AndAlso
                                                                   per.ObraOrigem = procSi.Obra_itsi AndAlso
                                                                   per.ProdutoOrigem = procSi.Prod_itsi AndAlso
                                                                   per.ContratoOrigem = procSi.Contrato_itsi AndAlso
                                                                   per.ItemOrigem = procSi.Item_itsi AndAlso
                                                                   per.ServicoOrigem = procSi.Comp_itsi AndAlso
                                                                   per.InsumoOrigem = procSi.InsumoPL_itsi).Count() = 0 Then
                                ProcessoNaoIncluso = ProcessoNaoIncluso + mensagemErro
                            Else
                                ProcessoIncluso = ProcessoIncluso + mensagemErro
                            End If
                            listaProcessosRepetidos.Add(procSi)
                        End If
                    Next
                Next
            Next
            ' Success is reset here; only a non-empty missing buffer turns it False below.
            resultado.Sucesso = True
            If ProcessoNaoIncluso <> "" Then
                resultado.Sucesso = False
                resultado.AddMensagem(String.Format("A transferência de custo do pedido de frete {0} não foi realizada, pois está vinculado como pedido de frete para requisição de compra de acordo corporativo, onde os vínculos do processo de pagamento da requisição não foram todos informados para transferência.", pedido))
                resultado.AddMensagem("Vínculos de processos que não foram informados para transferência: ")
                resultado.AddMensagem(ProcessoNaoIncluso)

                ' As in the first two validators, the present list is included only when it has
                ' content.
                If ProcessoIncluso <> "" Then
                    resultado.AddMensagem("Vínculos de processos que foram informados para transferência: ")
                    resultado.AddMensagem(ProcessoIncluso)
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
