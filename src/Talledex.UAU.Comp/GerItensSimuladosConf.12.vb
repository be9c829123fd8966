' Builds new purchase orders that reuse items left over from a quotation and its purchase process,
' and computes how much of each order was left unquoted. The material and service generators walk
' the order rows returned for the quotation. For each row they create one order header, add the
' process items with their SI links and approvals, insert the order, and record which process
' items it reused. Both generators reset the shared ListaItensDoProcessoAdicionados list before
' their loop. RemoverPedidosReaproveitadosDeCompraEProcesso deletes a generated order inside one
' transaction. CalcularQuantidadeNaoCotadaPorCompra reads the _ListQtdeItemPedidoReaprov field,
' which is set outside these methods.
Imports Talledex.UAU.Comp.Cotacao
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Data.Common
Imports Talledex.Utils.String
Imports Talledex.UAU.DAL.Common
Imports Talledex.UAU.Comp.Suprimentos.ListaPedidoNaoCotado
Imports Talledex.UAU.Repositorio.Suprimentos

Partial Public Class GerItensSimuladosConf

    ''' <summary>
    ''' Returns Sucesso True with a comma-separated list of the generated order numbers, such as
    ''' "15,16". It returns Sucesso False as soon as an insert yields order number 0. That result
    ''' holds only the insert's error message, and no orders from earlier rows are listed.
    ''' Exceptions are rethrown unchanged.
    ''' </summary>
    Public Function RetornarItensDeProcessoParaSelecaoDeInsumos(Empresa As Integer, Obra As String, Cotacao As Integer, OrdemCompra As Integer, Processo As Integer, UsrLogin As String, codFornecedor As Integer, Optional ListQtdeItemDescart As Object = Nothing, Optional InsumoProcessoDescartado As String = "") As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objGerCotacao As New GerCotacao
            Dim rsItensOrdemCompra As New ItensOrdemCompra
            Dim numeroPedido As Short
            Dim mensagemErro As String
            Dim pedidosGerados As String
            Dim rsItensCompra As New ItensCot_temp
            Dim rsItemProcSI As New ItemProcSI
            Dim rsAprovacaoPedMat As New AprovacaoPedMat
            Dim infoPedido As New GerPedidos.InfoPedido
            Dim listItensProcesso As New List(Of ItensCot_tempInfo)
            Dim listInfoItensCot As New List(Of GerItensCotacao.InfoItensCot_temp)
            Dim listSiItemProcesso As New List(Of ItemPedSIInfo)
            Dim listSiItensPedido As New List(Of ItemPedSIInfo)
            Dim listAprovacoesItem As New List(Of AprovacaoPedMatInfo)
            Dim listAprovacoes As New List(Of AprovacaoPedMatInfo)
            Dim listItensReaproveitados As New List(Of ItensReaproveitamentoOCInfo)
            ' Passed as True to both the order query and the process item builder, which selects
            ' their reuse behaviour.
            Dim reaproveitamento As Boolean = True

            resultado.Sucesso = False
            pedidosGerados = ""

            ' The order rows are loaded first, then the process item list is built. Both calls
            ' receive the same quotation, descarded input and reuse flag.
            rsItensCompra = ConsultarPedidosPorCompra(Empresa, Obra, Cotacao, codFornecedor, InsumoProcessoDescartado, reaproveitamento)
            MontarListaItensMaterialDoProcesso(Empresa, Obra, OrdemCompra, Cotacao, Processo, InsumoProcessoDescartado, reaproveitamento)
            ' The list is reset here so that items recorded by a previous call are not carried
            ' into this one.
            ListaItensDoProcessoAdicionados = New List(Of DadosItemOCReaproveitamento)

            While Not rsItensCompra.DefaultView.EOF

                ' One order header is built per row, from that row's company, site, decimal places
                ' and order type.
                infoPedido.Pedido = MontarPedidoParaSerInserido(rsItensCompra.GetColumn("Empresa_temp"), rsItensCompra.GetColumn("Obra_temp"), rsItensCompra.GetColumn("CasaDecQtde"), rsItensCompra.GetColumn("CasaDecPreco"), UsrLogin, rsItensCompra.GetColumn("Tipo_ped"))
                infoPedido.tipoPedidoSelecionado = infoPedido.Pedido.Tipo_ped

                ' The process items are rebuilt for every row. ListQtdeItemDescart is passed
                ' through as is, and Nothing is allowed.
                listItensProcesso = MontarListaItemProcessoParaSerInserido(ListQtdeItemDescart)
                listInfoItensCot = listItensProcesso.Select(Function(itemCot) New GerItensCotacao.InfoItensCot_temp With {.ItensCotTemp = itemCot, .InfoPedido = infoPedido}).ToList()

                ' For each item, its SI lines and approvals are collected into the per-row lists,
                ' and the item is queued on objGerCotacao.
                For Each infoItem As GerItensCotacao.InfoItensCot_temp In listInfoItensCot
                    rsItemProcSI = ConsultarSisDoItemDoProcessoPorItemProcesso(infoItem.ItensCotTemp.Empresa_temp, infoItem.ItensCotTemp.Obra_temp, Processo, infoItem.ItensCotTemp.Insumo_temp)
                    ' The item's SI lines are rebuilt using its quoted quantity, its source order
                    ' number and its item number.
                    listSiItemProcesso = MontarListaDeSiItemProcessoParaSerInserido(rsItemProcSI, infoItem.ItensCotTemp.Qtde_temp, infoItem.ItensCotTemp.NumPedido_temp, infoItem.ItensCotTemp.ItemPed_Temp)
                    listSiItensPedido.AddRange(listSiItemProcesso)

                    rsAprovacaoPedMat = ConsultarAprovacaoPorItemDePedido(infoItem.ItensCotTemp.Empresa_temp, infoItem.ItensCotTemp.Obra_temp, infoItem.ItensCotTemp.Insumo_temp, infoItem.ItensCotTemp.NumPedido_temp)
                    ' Approvals found for the item on its source order are re-keyed to the item's
                    ' number on the new order.
                    listAprovacoesItem = MontarListaDeAprovacoesItemCompraParaSerInserido(rsAprovacaoPedMat, infoItem.ItensCotTemp.ItemPed_Temp)
                    listAprovacoes.AddRange(listAprovacoesItem)

                    objGerCotacao.AdicionarListaItemPed(infoItem)
                Next

                ' If no process item is marked as reused for this purchase order, no order is
                ' inserted for the row.
                listItensReaproveitados = MontarListaItensProcessoReaproveitados(listItensProcesso, OrdemCompra)

                If listItensReaproveitados.Count <> 0 Then
                    numeroPedido = 0
                    mensagemErro = ""

                    ' The SI links must be queued on objGerCotacao before InserirPedidoDeCompra
                    ' runs, because the insert takes its links from there.
                    objGerCotacao.adicionarListaItemVinculosRange(listSiItensPedido)
                    numeroPedido = objGerCotacao.InserirPedidoDeCompra(infoPedido, mensagemErro, "", False, Nothing)

                    ' A zero order number means the insert failed. mensagemErro, filled by the
                    ' insert, becomes the result message.
                    If numeroPedido = 0 Then
                        resultado.AddMensagem(mensagemErro)
                        Return resultado
                    End If

                    ' Each number is followed by a comma, and the trailing comma is removed after
                    ' the loop.
                    pedidosGerados = pedidosGerados & numeroPedido & ","

                    If listAprovacoes.Count > 0 Then
                        ' Approvals are copied only after the insert, because they need the new
                        ' order number.
                        AprovarItemPedidoReaproveitado(listAprovacoes, numeroPedido)
                    End If

                    GravarListaVinculoItensProcessoReaproveitados(listItensReaproveitados, numeroPedido)
                End If

                ' The lists are cleared after every row, whether or not an order was inserted, so
                ' that links and approvals do not leak into the next row's order.
                listSiItensPedido.Clear()
                listAprovacoes.Clear()

                rsItensCompra.MoveNext()

            End While

            If Trim(pedidosGerados) <> "" Then
                ' The last character is dropped, for example "15,16," becomes "15,16".
                pedidosGerados = Mid(pedidosGerados, 1, Len(pedidosGerados) - 1)
                resultado.AddMensagem(pedidosGerados)
            End If

            resultado.Sucesso = True
            Return resultado

        Catch exception As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of the material generator, with the same result and failure rules. It
    ''' first refuses quotations whose service orders come from a corporate agreement.
    ''' </summary>
    Public Function RetornarItensDeProcessoParaSelecaoDeServicos(Empresa As Integer, Obra As String, Cotacao As Integer, OrdemCompra As Integer, Processo As Integer, UsrLogin As String, codFornecedor As Integer, Optional ListQtdeItemDescart As Object = Nothing, Optional InsumoProcessoDescartado As String = "") As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objGerCotacao As New GerCotacao
            Dim numeroPedido As Short
            Dim mensagemErro As String
            Dim pedidosGerados As String
            Dim rsItensCompraServ As New ItensCotServ_temp
            Dim rsItemProcSI As New ItemProcSI
            Dim rsAprovacaoPedServ As New AprovacaoPedServ
            Dim infoPedido As New GerPedidos.InfoPedido
            Dim listItensProcesso As New List(Of ItensCotServ_tempInfo)
            Dim listItensServico As New List(Of ItensCotServ_tempInfo)
            Dim listSiItemProcesso As New List(Of ItemPedSIInfo)
            Dim listSiItensPedido As New List(Of ItemPedSIInfo)
            Dim listAprovacoesItem As New List(Of AprovacaoPedServInfo)
            Dim listAprovacoes As New List(Of AprovacaoPedServInfo)
            Dim listItensReaproveitados As New List(Of ItensReaproveitamentoOCInfo)
            Dim reaproveitamento As Boolean = True

            resultado.Sucesso = False
            pedidosGerados = ""

            ' A nonzero count of corporate-agreement service orders stops the method. Mensagem is
            ' set directly and Sucesso stays False.
            If ConsultarAcordoCorporativoEmPedidosServicoPorCotacao(Empresa, Cotacao) <> 0 Then
                resultado.Mensagem = "As operações relacionadas à reaproveitamento não estão disponíveis para cotações de serviço geradas a partir de acordo corporativo."
                Return resultado
            End If

            ' Unlike the material version, the process service list is built before the order rows
            ' are queried.
            MontarListaItensServicoDoProcesso(Empresa, Obra, OrdemCompra, Cotacao, Processo, InsumoProcessoDescartado, reaproveitamento)
            ListaItensDoProcessoAdicionados = New List(Of DadosItemOCReaproveitamento)

            rsItensCompraServ = ConsultarPedidosDeServicoPorCompra(Empresa, Obra, Cotacao, codFornecedor, InsumoProcessoDescartado, reaproveitamento)

            While Not rsItensCompraServ.DefaultView.EOF

                infoPedido.Pedido = MontarPedidoParaSerInserido(rsItensCompraServ.GetColumn("Empresa_ServTemp"), rsItensCompraServ.GetColumn("Obra_ServTemp"), rsItensCompraServ.GetColumn("CasaDecQtde"), rsItensCompraServ.GetColumn("CasaDecPreco"), UsrLogin, rsItensCompraServ.GetColumn("Tipo_ped"))
                infoPedido.tipoPedidoSelecionado = infoPedido.Pedido.Tipo_ped

                listItensProcesso = MontarListaItemProcessoDeServicoParaSerInserido(ListQtdeItemDescart)
                ' Both names refer to the same list, so the loop and the reuse step see the same
                ' items.
                listItensServico = listItensProcesso

                For Each itemServico As ItensCotServ_tempInfo In listItensServico
                    rsItemProcSI = ConsultarSisDoItemDoProcessoPorItemProcesso(itemServico.Empresa_ServTemp, itemServico.Obra_ServTemp, Processo, itemServico.Serv_ServTemp)
                    listSiItemProcesso = MontarListaDeSiItemProcessoParaSerInserido(rsItemProcSI, itemServico.QtdeCot_ServTemp, itemServico.NumPedido_ServTemp, itemServico.ItemPed_ServTemp)
                    listSiItensPedido.AddRange(listSiItemProcesso)

                    rsAprovacaoPedServ = ConsultarAprovacaoPorItemDePedidoDeServico(itemServico.Empresa_ServTemp, itemServico.Obra_ServTemp, itemServico.Serv_ServTemp, itemServico.NumPedido_ServTemp)
                    ' Unlike the material version, the approvals are built without an item number.
                    listAprovacoesItem = MontarListaDeAprovacoesItemCompraDeServicoParaSerInserido(rsAprovacaoPedServ)
                    listAprovacoes.AddRange(listAprovacoesItem)

                    objGerCotacao.adicionarListaItemPedServ(itemServico)
                Next

                listItensReaproveitados = MontarListaItensProcessoDeServicoReaproveitados(listItensProcesso, OrdemCompra)

                If listItensReaproveitados.Count <> 0 Then
                    numeroPedido = 0
                    mensagemErro = ""

                    objGerCotacao.adicionarListaItemVinculosRange(listSiItensPedido)
                    ' The service insert takes no flag or extra arguments beyond the error message
                    ' and an empty string.
                    numeroPedido = objGerCotacao.InserirPedidoDeCompraDeServico(infoPedido, mensagemErro, "")

                    If numeroPedido = 0 Then
                        resultado.AddMensagem(mensagemErro)
                        Return resultado
                    End If

                    pedidosGerados = pedidosGerados & numeroPedido & ","

                    If listAprovacoes.Count > 0 Then
                        AprovarItemPedidoDeServicoReaproveitado(listAprovacoes, numeroPedido)
                    End If

                    GravarListaVinculoItensProcessoReaproveitados(listItensReaproveitados, numeroPedido)
                End If

                ' Cleared per row, for the same reason as in the material version.
                listSiItensPedido.Clear()
                listAprovacoes.Clear()

                rsItensCompraServ.MoveNext()

            End While

            If Trim(pedidosGerados) <> "" Then
                pedidosGerados = Mid(pedidosGerados, 1, Len(pedidosGerados) - 1)
                resultado.AddMensagem(pedidosGerados)
            End If

            resultado.Sucesso = True
            Return resultado

        Catch exception As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every record created for a reused order in a fixed order: SI lines, approvals,
    ''' purchase links, process links, order items, and then the order header. Dependent rows are
    ''' removed before the rows they refer to. All deletes share the thread's transaction, so a
    ''' failure in any step rolls back every step and then rethrows.
    ''' </summary>
    Public Sub RemoverPedidosReaproveitadosDeCompraEProcesso(Empresa As Integer, Obra As String, NumPedido As Integer)
        ' ThreadTransactionMgr returns the manager bound to the current thread, so the delete
        ' helpers can run inside this same transaction.
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            transacao.BeginTransaction()

            DeletarSiPedGeradaNovoPedidoReaproveitado(Empresa, Obra, NumPedido)
            DeletarAprovacaoGeradoNovoPedidoReaproveitado(Empresa, Obra, NumPedido)
            DeletarItemVinculoCompraGeradoNovoPedidoReaproveitado(Empresa, Obra, NumPedido)
            DeletarItemVinculoProcessoGeradoNovoPedidoReaproveitado(Empresa, Obra, NumPedido)
            DeletarItemPedGeradoNovoPedidoReaproveitado(Empresa, Obra, NumPedido)
            DeletarPedidoGeradoNoReaproveitamento(Empresa, Obra, NumPedido)

            transacao.CommitTransaction()

        Catch exception As Exception
            transacao.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the sites that have approved simulated items for a quotation, as one comma-separated
    ''' string built by the database.
    ''' </summary>
    Function RetornarObrasItensSimulacao(empresa As Integer, cotacao As Integer) As String
        Try
            Dim rsItensSimuladosConf As New ItensSimuladosConf

            ' Material and service simulated items are merged with UNION. The result is filtered
            ' to Aprovado = 1 and concatenated with FOR XML PATH, with a comma in front of each
            ' value. STUFF then removes the first character, for example ",A01,B02" becomes
            ' "A01,B02". UNION removes only rows that are identical, so a site whose rows differ
            ' in status is listed more than once. Service rows are included only when they match a
            ' row in Simulacoes.
            rsItensSimuladosConf.loadDefaultView(String.Format("SELECT STUFF(
                                   (
                                       SELECT ',' + Obra_Simc [text()]
                                       FROM   (
                                                  SELECT isc.Obra_Simc,
                                                         isc.Aprovado_Simc,
                                                         isc.Status_simc
                                                    FROM ItensSimuladosConf isc
                                                   WHERE isc.Empresa_Simc = {0}
                                                     AND isc.Cotacao_Simc = {1}
                                                  UNION 
                                                  SELECT iscs.Obra_SimcServ,
                                                         iscs.Aprovado_SimcServ,
                                                         iscs.Status_SimcServ
                                                  FROM   ItensSimuladosConfServ iscs
                                              INNER JOIN Simulacoes AS s
                                                     ON  iscs.Empresa_SimcServ = s.Empresa_sml
                                                     AND iscs.Cotacao_SimcServ = s.NumCot_sml
                                                     AND iscs.NumSimu_SimcServ = s.Numero_Sml
                                                   WHERE Empresa_SimcServ = {2}
                                                     AND Cotacao_SimcServ = {3}
                                              ) Obra
                                       WHERE  Obra.Aprovado_Simc = 1 FOR XML PATH('')
                                   ),
                                   1,
                                   1,
                                   ''
                               ) Obra", empresa, cotacao, empresa, cotacao))


            ' Appending an empty string returns the column as a String.
            Return rsItensSimuladosConf.GetColumn("Obra") & ""

        Catch exception As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns, for each order behind a simulated purchase, the quantity of each item that was not
    ''' quoted. The result holds the orders, the item copies carrying those quantities, and their SI
    ''' lines. An omitted numeroPedido is 0.
    ''' </summary>
    Function CalcularQuantidadeNaoCotadaPorCompra(codigoEmpresa As Integer, codigoObra As String, numeroCotacao As Integer, numeroSimulacao As Integer, codigoFornecedor As Integer, condicaoPag As Integer, Optional numeroPedido As Integer = Nothing) As PedidosNaoCotados
        Try
            Dim PedidosNaoCotados As New PedidosNaoCotados
            Dim rsItensSimuladosConf As _ItensSimuladosConf
            Dim objGerCotacao As New GerCotacao
            Dim rsItensPedido As _ItensCot_temp
            Dim gerItensPedidos As New GerItensPedidos
            Dim informacaoPedido As PedidosInfo
            Dim mascaraFormatacao As String = String.Empty
            Dim qtdeItemCompra As Double = 0
            Dim qtdeItemPedido As Double = 0
            Dim qtdeNaoCotada As Double = 0
            Dim qtdeNaoCotadaNoPedido As Double = 0
            Dim qtdeNaoCotadaJaRegistradaNoPedido As Double = 0
            Dim proporcao As New Decimal
            Dim listItensCompra As List(Of ItensCot_tempInfo)
            Dim listItensPed As List(Of ItemPedSIInfo)
            Dim pedido As List(Of PedidosInfo)
            Dim listCodinsTemp As String = String.Empty
            Dim QtdeItemPedidoReaprov As Double = 0

            PedidosNaoCotados.listPedidos = New List(Of PedidosInfo)
            PedidosNaoCotados.listItensPedidos = New List(Of ItensCot_tempInfo)
            PedidosNaoCotados.listSiItemPed = New List(Of ItemPedSIInfo)

            ' When reuse quantities are present, their input codes are joined into a quoted SQL
            ' list, for example A1 and B2 become "'A1','B2'". Otherwise an empty string is passed.
            If Not IsNothing(_ListQtdeItemPedidoReaprov) Then
                If _ListQtdeItemPedidoReaprov.Count > 0 Then

                    Dim codInsServ As String = String.Join("','", _ListQtdeItemPedidoReaprov.Select(Function(x) x.Insumo_temp).ToList().ToArray())
                    listCodinsTemp = "'" & codInsServ & "'"

                End If
            End If
            rsItensSimuladosConf = ConsultarItensCompraNaoCotadosPorCompra(codigoEmpresa, codigoObra, numeroCotacao, numeroSimulacao, codigoFornecedor, condicaoPag, listCodinsTemp, numeroPedido)


            If rsItensSimuladosConf.RowCount > 0 Then
                While Not rsItensSimuladosConf.DefaultView.EOF

                    ' QtdeCotada is the quoted quantity of the input in this row, and QtdeItemPed
                    ' is the total quantity across the orders listed in NumerosPedidos.
                    qtdeItemCompra = rsItensSimuladosConf.GetColumn("QtdeCotada")
                    qtdeItemPedido = rsItensSimuladosConf.GetColumn("QtdeItemPed")
                    rsItensPedido = gerItensPedidos.ConsultarItensPedidoNaCotacaoPorNumeroPed(codigoEmpresa, rsItensSimuladosConf.Obra_Simc, numeroCotacao, rsItensSimuladosConf.CodIns_Simc, rsItensSimuladosConf.GetColumn("NumerosPedidos"))

                    pedido = New List(Of PedidosInfo)
                    listItensCompra = New List(Of ItensCot_tempInfo)
                    listItensPed = New List(Of ItemPedSIInfo)

                    While Not rsItensPedido.DefaultView.EOF

                        informacaoPedido = objGerCotacao.ConsultarPedidoPorChave(codigoEmpresa, rsItensSimuladosConf.Obra_Simc, rsItensPedido.NumPedido_temp).GetInfoData
                        mascaraFormatacao = "N" & informacaoPedido.CasaDecQtde_Ped

                        ' This is each order item's share of the total ordered. For example, 40
                        ' out of 100 gives a proportion of 0.4.
                        proporcao = rsItensPedido.QtdeCot_temp / qtdeItemPedido
                        If Not IsNothing(_ListQtdeItemPedidoReaprov) AndAlso _ListQtdeItemPedidoReaprov.Count > 0 Then
                            ' All reuse quantities for this row's input are summed.
                            Dim ListQtdeItemPed = _ListQtdeItemPedidoReaprov.Where(Function(x) x.Insumo_temp = rsItensSimuladosConf.CodIns_Simc)
                            Dim ListQtdeItemPedidoReaprovfiltrado = ListQtdeItemPed.Select(Function(list) list).ToList()
                            QtdeItemPedidoReaprov = ListQtdeItemPedidoReaprovfiltrado.Sum(Function(x) x.QtdeCot_temp)

                            If QtdeItemPedidoReaprov = 0 Then
                                ' When the reuse sum is zero, the unquoted quantity is the item's
                                ' own quantity minus its share of the quoted amount. For example,
                                ' 40 - 60 * 0.4 gives 16.
                                qtdeNaoCotada = rsItensPedido.QtdeCot_temp - qtdeItemCompra * proporcao
                            Else
                                ' When the reuse sum is not zero, that sum becomes the unquoted
                                ' quantity of every order item of this input.
                                qtdeNaoCotada = QtdeItemPedidoReaprov
                            End If
                        Else
                            ' With no reuse list, the unquoted remainder is split by proportion.
                            ' For example, (100 - 60) * 0.4 gives 16.
                            qtdeNaoCotada = (qtdeItemPedido - qtdeItemCompra) * proporcao
                        End If


                        ' Items that are fully quoted, or that show a negative remainder, are
                        ' skipped.
                        If qtdeNaoCotada > 0 Then
                            ' An order is added only if earlier rows have not already added it.
                            ' Its date is reset to now.
                            If PedidosNaoCotados.listPedidos.Where(Function(list) list.Cod_ped = informacaoPedido.Cod_ped).Count = 0 Then
                                informacaoPedido.DtPedido_ped = DateTime.Now
                                pedido.Add(informacaoPedido)
                            End If

                            ' The quantity is rounded to the order's quantity decimals through the
                            ' "N" format. For example, 16.456 with N2 becomes 16.46.
                            qtdeNaoCotadaJaRegistradaNoPedido = CDbl(qtdeNaoCotada.ToString(mascaraFormatacao))

                            ' This is the difference lost to rounding. In the example, 16.456 -
                            ' 16.46 gives -0.004.
                            Dim QtdeItemRateada As Double = qtdeNaoCotada - qtdeNaoCotadaJaRegistradaNoPedido


                            ' On the last order item of the row, the rounded difference for that
                            ' item is added back.
                            If rsItensPedido.DefaultView.AbsolutePosition = rsItensPedido.DefaultView.RecordCount Then
                                qtdeNaoCotadaJaRegistradaNoPedido += CDbl(QtdeItemRateada.ToString(mascaraFormatacao))
                            End If

                            Dim itemCompraInfo As New ItensCot_tempInfo

                            ' The original order item is copied. Both quantity fields are replaced
                            ' with the rounded unquoted quantity, and the stage and quotation are
                            ' reset to 0.
                            itemCompraInfo = rsItensPedido.GetInfoData
                            itemCompraInfo.Qtde_temp = qtdeNaoCotadaJaRegistradaNoPedido
                            itemCompraInfo.QtdeCot_temp = qtdeNaoCotadaJaRegistradaNoPedido

                            itemCompraInfo.Estagio_temp = CByte(0)
                            itemCompraInfo.Cotacao_temp = 0

                            listItensCompra.Add(itemCompraInfo)

                            Dim siItemCompra As _ItemPedSI = ConsultarSiDoItemDePedidoPorCompra(itemCompraInfo.Empresa_temp, itemCompraInfo.Obra_temp, itemCompraInfo.Insumo_temp, itemCompraInfo.NumPedido_temp)

                            ' The SI lines of the original order item are rebuilt. Both the item's
                            ' original quoted quantity and its new quantity are passed in.
                            listItensPed.AddRange(MontarListaDeSiItemCompraParaSerInserido(siItemCompra, rsItensPedido.QtdeCot_temp, qtdeNaoCotadaJaRegistradaNoPedido, itemCompraInfo.ItemPed_Temp))

                        End If

                        rsItensPedido.DefaultView.MoveNext()

                    End While
                    ' The lists for this row are merged into the result only after all of the
                    ' row's order items have been processed.
                    PedidosNaoCotados.listPedidos.AddRange(pedido)
                    PedidosNaoCotados.listItensPedidos.AddRange(listItensCompra)
                    PedidosNaoCotados.listSiItemPed.AddRange(listItensPed)

                    rsItensSimuladosConf.DefaultView.MoveNext()

                End While
            End If

            Return PedidosNaoCotados

        Catch exception As Exception
            Throw
        End Try
    End Function

End Class
