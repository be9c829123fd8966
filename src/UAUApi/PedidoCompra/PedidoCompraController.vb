' Exposes HTTP endpoints for purchase orders: two read-only queries and one that records an order.
' The query endpoints pass request fields to a business class and return the resulting recordset
' as JSON through a dataset conversion. Recording goes through GravaPedido, which branches on
' whether the order type is a service order. Non-service orders load converted items and links
' into one GerCotacao instance, optionally evaluate physical-control inputs, and insert the order.
' Service orders insert the header and then write service items, approvals and linked inputs
' stamped with the new number. Both branches can attach a delivery-date change record and return a
' three-element string list.
Imports System.Net.Http
Imports System.Web.Http
Imports UAUApi.Models.PedidoCompra
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.OrcamentoControleFisico
Imports Talledex.UAU.Obras
Imports System.Web
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Namespace PedidoCompra
    ''' <summary>
    ''' Controlador relacionado a PEDIDO DE COMPRA
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/PedidoCompra")>
    Partial Public Class PedidoCompraController
        Inherits ApiController

        ''' <summary>
        ''' Forwards nine request fields positionally to GerPedidos.ConsultarInsumosPlanejamento, so
        ''' their order must match that method's parameter order; the recordset is turned into a
        ''' dataset and then into the JSON response.
        ''' </summary>
        <Route("ConsultarInsumosPlanejamento")>
        Public Function ConsultarInsumosPlanejamento(request As ConsultarInsumosPlanejamentoRequest) As IHttpActionResult
            Try
                Dim clsGerPedido As New GerPedidos
                Dim objRs As New UAUADODB.Recordset
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(clsGerPedido.ConsultarInsumosPlanejamento(request.codigo_empresa, request.codigo_obra, request.mesincidenciap_l, request.filtrobusca_insumo, request.consultainsumo_agrupado, request.tipo_g1_g2, request.comqtde_estoque, request.contrato, request.item_contrato)))
            Catch ex As Exception
                ' Any exception raised by the query or by either conversion becomes a server error
                ' response with an empty extra message, so the caller never receives a partial
                ' result.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Consulta de itens que poderão gerar pedidos, com filtro de vinculos PL inserindo os itens de contrato quando existentes
        ''' </summary>
        <Route("ConsultarItensContratoVinculoPL")>
        Public Function ConsultarItensContratoVinculoPL(request As ConsultarItensContratoVinculoPLRequest) As IHttpActionResult
            Try
                Dim clsGerContratos As New GerContratos
                Dim objRs As New UAUADODB.Recordset
                ' The three PL link codes (product, contract, item) plus composition and input are
                ' passed positionally alongside company, obra, contract and contract item;
                ' swapping any two of these arguments would still compile but would change the
                ' filter.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(clsGerContratos.ConsultarItensContratoPorVinculoPl(request.codigo_empresa, request.codigo_obra, request.cod_contrato, request.codprodp_l, request.codcontratop_l, request.coditemp_l, request.codcompp_l, request.codinsumop_l, request.item_contrato)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Gravar Pedido de Compra
        ''' </summary>
        <Route("GravarPedidoDeCompra")>
        Public Function GravarPedidoDeCompra(request As GravarPedidoDeCompraRequest) As IHttpActionResult
            ' Delegates all recording to GravaPedido and returns its list with a 200 status;
            ' exceptions that GravaPedido rethrows surface here and become a server error
            ' response.
            Try
                Dim retornoGravarPedido As New List(Of String)
                ' The list holds, in order, the generated order number, the numPedStr text and the
                ' delivery-date observation, which is empty when no date change was requested.
                retornoGravarPedido = GravaPedido(request)
                Return Me.Ok(retornoGravarPedido)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Builds the order from the request and returns three strings; callers rely on the element
        ''' positions, so adding or reordering Add calls changes the response contract.
        ''' </summary>
        Public Function GravaPedido(request As GravarPedidoDeCompraRequest) As List(Of String)
            Dim clsGerCotacao As New GerCotacao
            Dim clsGerItensPedido As New GerItensPedidos
            Dim listaRetorno As New List(Of String)
            Try
                ' Holds the number returned by whichever insert runs; the post-insert
                ' physical-control updates and the service-item stamping both read it.
                Dim numPed As Short
                ' Starts as "0" and is passed only to InserirPedidoDeCompra, so for a service
                ' order the second returned element stays "0".
                Dim numPedStr As String = "0"

                ' Stays empty unless the delivery-date change branch runs, so the third element is
                ' "" in that case.
                Dim obsItemPed As String = ""

                ' The order type alone selects the branch; everything below the If until the
                ' shared tail assumes that classification.
                If Not New GerPedidos().PedidoServico(request.info_pedido.tipo_ped) Then
                    'Se o pedido 'não for de serviço' adiciona os itens de cotação
                    For Each itemCot As InfoItensCot_temp In request.listinfoitens_ped
                        ' Items accumulate inside clsGerCotacao and are read by
                        ' InserirPedidoDeCompra, so they must be added before that call; a null
                        ' item list makes For Each throw and aborts the recording.
                        clsGerCotacao.AdicionarListaItemPed(ConverterInfoItemCot(itemCot))
                    Next
                    ' The whole link list is converted first and then added in one call; like the
                    ' item list, it must not be null here.
                    clsGerCotacao.adicionarListaItemVinculosRange(ConverterInfoItemPedSi(request.listinfoitensvinc_ped))

                    Dim retItem As New GerItensCotacao.InfoItensCot_temp

                    ' Remains Nothing unless the physical-control evaluation yields items, and is
                    ' passed as-is to the insert at the end of this branch.
                    Dim infoInsumosExtrapolados As InsumoConsumoControleFisico() = Nothing
                    Dim avaliarInsExtrapolados As Boolean = True

                    Dim clsTradutorInsumosCtrlFisico As New TradutorInsumosControleFisico
                    Dim clsCtrlFisicoOrc As New Talledex.UAU.Obras.GerControleFisicoOrcamento
                    Dim infoInsumoCompraCtrlFisico As New Talledex.UAU.Obras.InsumoCompraControleFisico
                    Dim _infoObrOrc = New ObraOrcamento

                    ' For order type 1 the obra budget record is loaded; only when it exists and
                    ' has direct-billing balance consumption switched off is the evaluation
                    ' skipped. A missing budget record leaves the evaluation enabled.
                    If request.info_pedido.tipo_ped = 1 Then
                        _infoObrOrc.LoadByPrimaryKey(request.codigo_empresa, request.codigo_obra)
                        If _infoObrOrc.RowCount <> 0 AndAlso _infoObrOrc.ConsumirSaldoListaFatDireto_obrOrc = False Then
                            avaliarInsExtrapolados = False
                        End If
                    End If

                    ' Evaluation needs both the permission computed above and extrapolated inputs
                    ' sent by the client; otherwise infoInsumoCompraCtrlFisico is never filled by
                    ' this method.
                    If avaliarInsExtrapolados AndAlso Not IsNothing(request.InsumosExtrapolados) Then
                        Dim lstInsExtrapolados = clsTradutorInsumosCtrlFisico.ConverterInsumosParaInsExtrapolados(request.InsumosExtrapolados.ToList()).ToList()
                        ' Fills infoInsumoCompraCtrlFisico, the same instance that the post-insert
                        ' block reads, so its contents link the pre-insert evaluation to the later
                        ' link update.
                        clsCtrlFisicoOrc.AdicionarInsumoCompraControleFisico(lstInsExtrapolados, request.codigo_empresa, request.codigo_obra, infoInsumoCompraCtrlFisico)
                        If infoInsumoCompraCtrlFisico.CountListaInsumos > 0 Then
                            ' Only a non-empty result from the control object replaces the Nothing
                            ' in infoInsumosExtrapolados; an empty or null result leaves the
                            ' insert without controlled inputs.
                            Dim itensControleFisico = infoInsumoCompraCtrlFisico.getItensControleFisico(request.codigo_empresa, request.codigo_obra, True, True)
                            If Not IsNothing(itensControleFisico) AndAlso itensControleFisico.Count > 0 Then
                                ' Combines the controlled items with the original request inputs
                                ' so that the insert receives the client's values for the inputs
                                ' under control.
                                infoInsumosExtrapolados = clsTradutorInsumosCtrlFisico.ConverterRequestInsumoControlado(itensControleFisico, request.InsumosExtrapolados)
                            End If
                        End If
                    End If

                    ' The approving user is the logged user only when no approvals are required;
                    ' for example qtdaprovacao_ped 0 passes the user name, while 2 passes "".
                    numPed = clsGerCotacao.InserirPedidoDeCompra(ConverterInfoPedido(request), numPedStr, IIf(request.qtdaprovacao_ped = 0, request.usuario_logado, ""), False, infoInsumosExtrapolados)

                    If numPed > 0 Then
                        'Gravar os pedidos gerados na lista de pedidos de controle físico, pois é afetado 4138 e 2289
                        'A chamada do método ObterValoresCalculadosInsumos que traz os pedidos gerados é obrigatória, pois caso contrário gera o TMED 3427 textos em controle físico
                        'Caso não haja pedido gerado, não há motivo de limpar a lista de pedidos interno do controle físico, pois causa o mesmo problema
                        If infoInsumoCompraCtrlFisico.CountListaInsumos > 0 Then
                            ' Computes values first and then updates the links with the logged
                            ' user; the update depends on the values just computed, so the two
                            ' calls must keep this order.
                            infoInsumoCompraCtrlFisico.ObterValoresCalculadosInsumos(request.codigo_empresa, request.codigo_obra)
                            infoInsumoCompraCtrlFisico.AtualizarVinculoControleFisico(request.usuario_logado)
                        End If
                    End If
                Else
                    'Pedido de serviço
                    Dim objResultadoExecucao As New ResultadoExecucao
                    ' Department and position default to empty text when the user has no lotação
                    ' record, and the approvals below still use them.
                    Dim infoUsrLot As New UsrLot
                    Dim deptoSolic As String = ""
                    Dim cargo As String = ""

                    Dim clsGerUsuarios As New GerUsuarios
                    Dim clsControleNum As New GerNumControl
                    Dim clsGerItensPedidos As New GerItensPedidos

                    ' The user's most recent lotação supplies the department and position written
                    ' with each service approval.
                    infoUsrLot = clsGerUsuarios.ConsultarUltimaLotacaoCadastroUsuario(request.usuario_logado)
                    If infoUsrLot.RowCount > 0 Then
                        deptoSolic = infoUsrLot.Depto_ul
                        cargo = infoUsrLot.Cargo_ul
                    End If
                    'Lista de itens do pedido de serviço
                    Dim lstInfoItensPedSI As List(Of Repositorio.ItemPedSIInfo)
                    ' Converted before the insert, but each element's order number and control
                    ' number are overwritten in the loop further down.
                    lstInfoItensPedSI = ConverterInfoItemPedSi(request.listinfoitensvinc_ped)

                    'Gravar o pedido normalmente
                    numPed = clsGerCotacao.InserirPedido(ConverterInfoPedido(request).Pedido)

                    'Gravar os itens de pedido de serviço
                    For Each infoItemPedServico In request.listainfoitens_servico
                        ' Stamps the new number onto the request object itself before converting
                        ' it, so each saved service item points to the order just inserted.
                        infoItemPedServico.NumPedido_ServTemp = numPed
                        clsGerItensPedido.GravarItemPedidoDeServico(ConverterItemCotServInfo(infoItemPedServico))

                        ' An approval row is written only for items marked confirmed (value 1)
                        ' when a logged user is present, using the current server time together
                        ' with the department and position found above.
                        If infoItemPedServico.Confirmado_ServTemp = 1 And request.usuario_logado <> "" Then
                            clsGerCotacao.InserirAprovacaoPedServicos(infoItemPedServico.Empresa_ServTemp, infoItemPedServico.Obra_ServTemp, infoItemPedServico.Serv_ServTemp, infoItemPedServico.NumPedido_ServTemp, request.usuario_logado, DateTime.Now, deptoSolic, cargo, 0)
                        End If
                    Next

                    ' Gravar Itens de Insumos do Serviço
                    For Each itemPedSiInfo In lstInfoItensPedSI
                        ' Every linked input is bound to the new order and given a fresh number
                        ' from the ITEMPEDSI control sequence, replacing whatever order and number
                        ' values the client sent.
                        itemPedSiInfo.NumPedido_pedsi = numPed
                        itemPedSiInfo.Num_PedSi = CInt(clsControleNum.GeraNumControl("ITEMPEDSI", 0))
                        clsGerItensPedidos.InserirItemPedSiNoItemDoPedido(itemPedSiInfo)
                    Next
                End If
                ' The Short is stored as its decimal text, for example 1523 becomes "1523"; a
                ' service order and a non-service order both reach this line.
                listaRetorno.Add(numPed)
                listaRetorno.Add(numPedStr)

                ' Runs for either branch and always reads listinfoitens_ped, converting each item
                ' again and keeping only its ItensCotTemp part for the delivery-date attachment.
                If request.alterardataent_insumo Then
                    'Alteração da Data de Entrega do Insumo & Gerar Anexo com Histórico de Alteração da Data de Entrega do Insumo
                    Dim lstItensPedidosUpd = New List(Of Repositorio.ItensCot_tempInfo)
                    For Each itemPed In request.listinfoitens_ped
                        Dim retItemPed = ConverterInfoItemCot(itemPed).ItensCotTemp
                        lstItensPedidosUpd.Add(retItemPed)
                    Next
                    ' The fixed text describes the zero-confirmation scenario and is recorded with
                    ' the attachment; the returned observation becomes the third element of the
                    ' result.
                    obsItemPed = clsGerItensPedido.GravarAnexoAlteracaoDataEntregaInsumo(request.codigo_empresa, request.codigo_obra, request.usuario_logado, numPed, lstItensPedidosUpd, "Assistente de pedido - 0 (zero) número de confirmações necessárias para os itens do pedido participarem da cotação")
                End If
                listaRetorno.Add(obsItemPed)

                Return listaRetorno
            Catch ex As Exception
                ' Rethrows to GravarPedidoDeCompra, which turns the exception into a server error
                ' response.
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Copies each field of the API item into the repository entity; absent values usually
        ''' become column nulls, but Anexos, Anexo, Cotada and the price fields default to 0
        ''' instead.
        ''' </summary>
        Private Function ConverterInfoItemCot(infoItem As UAUApi.Models.PedidoCompra.InfoItensCot_temp) As GerItensCotacao.InfoItensCot_temp

            Try
                Dim InfoItenCot As New GerItensCotacao.InfoItensCot_temp
                ' Attachment counts are never stored as null: a missing value becomes 0.
                If infoItem.ItensCotTemp.Anexos_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.Anexos_temp = 0
                Else
                    InfoItenCot.ItensCotTemp.Anexos_temp = infoItem.ItensCotTemp.Anexos_temp
                End If
                If infoItem.ItensCotTemp.Anexo_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.Anexo_temp = 0
                Else
                    InfoItenCot.ItensCotTemp.Anexo_temp = infoItem.ItensCotTemp.Anexo_temp
                End If
                ' Reference-typed fields checked with Is Nothing become column nulls only when
                ' truly absent, so an empty string is still copied.
                If infoItem.ItensCotTemp.Capins_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Capins_temp)
                Else
                    InfoItenCot.ItensCotTemp.Capins_temp = infoItem.ItensCotTemp.Capins_temp
                End If
                ' Unlike the other text fields, an empty financial category is also treated as
                ' missing and stored as a column null.
                If String.IsNullOrEmpty(infoItem.ItensCotTemp.CategMovFin_temp) Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.CategMovFin_temp)
                Else
                    InfoItenCot.ItensCotTemp.CategMovFin_temp = infoItem.ItensCotTemp.CategMovFin_temp
                End If
                If infoItem.ItensCotTemp.Categ_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Categ_temp)
                Else
                    InfoItenCot.ItensCotTemp.Categ_temp = infoItem.ItensCotTemp.Categ_temp
                End If
                If infoItem.ItensCotTemp.CodDeprec_Temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.CodDeprec_Temp)
                Else
                    InfoItenCot.ItensCotTemp.CodDeprec_Temp = infoItem.ItensCotTemp.CodDeprec_Temp
                End If
                ' Comparing with = Nothing in VB also matches the type's default value, so for a
                ' numeric property a 0 sent by the client is stored as a column null rather than
                ' 0.
                If infoItem.ItensCotTemp.Confirmado_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Confirmado_temp)
                Else
                    InfoItenCot.ItensCotTemp.Confirmado_temp = infoItem.ItensCotTemp.Confirmado_temp
                End If
                If infoItem.ItensCotTemp.Cotacao_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Cotacao_temp)
                Else
                    InfoItenCot.ItensCotTemp.Cotacao_temp = infoItem.ItensCotTemp.Cotacao_temp
                End If
                If infoItem.ItensCotTemp.Cotada_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.Cotada_temp = 0
                Else
                    InfoItenCot.ItensCotTemp.Cotada_temp = infoItem.ItensCotTemp.Cotada_temp
                End If
                If infoItem.ItensCotTemp.DataAlt_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.DataAlt_temp)
                Else
                    InfoItenCot.ItensCotTemp.DataAlt_temp = infoItem.ItensCotTemp.DataAlt_temp
                End If
                If infoItem.ItensCotTemp.DataConf_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.DataConf_temp)
                Else
                    InfoItenCot.ItensCotTemp.DataConf_temp = infoItem.ItensCotTemp.DataConf_temp
                End If
                If infoItem.ItensCotTemp.DataDel_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.DataDel_temp)
                Else
                    InfoItenCot.ItensCotTemp.DataDel_temp = infoItem.ItensCotTemp.DataDel_temp
                End If
                If infoItem.ItensCotTemp.Data_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Data_temp)
                Else
                    InfoItenCot.ItensCotTemp.Data_temp = infoItem.ItensCotTemp.Data_temp
                End If
                ' This field uses = Nothing rather than HasValue, so a default date value is also
                ' treated as absent and stored as a column null.
                If infoItem.ItensCotTemp.DtEntregaOrig_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.DtEntregaOrig_temp)
                Else
                    InfoItenCot.ItensCotTemp.DtEntregaOrig_temp = infoItem.ItensCotTemp.DtEntregaOrig_temp
                End If
                If infoItem.ItensCotTemp.DtEntrega_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.DtEntrega_temp)
                Else
                    InfoItenCot.ItensCotTemp.DtEntrega_temp = infoItem.ItensCotTemp.DtEntrega_temp
                End If
                If infoItem.ItensCotTemp.Empresa_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Empresa_temp)
                Else
                    InfoItenCot.ItensCotTemp.Empresa_temp = infoItem.ItensCotTemp.Empresa_temp
                End If
                If infoItem.ItensCotTemp.Especificacao_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Especificacao_temp)
                Else
                    InfoItenCot.ItensCotTemp.Especificacao_temp = infoItem.ItensCotTemp.Especificacao_temp
                End If
                If infoItem.ItensCotTemp.Estagio_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Estagio_temp)
                Else
                    InfoItenCot.ItensCotTemp.Estagio_temp = infoItem.ItensCotTemp.Estagio_temp
                End If
                If infoItem.ItensCotTemp.EstoqueOrig_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.EstoqueOrig_temp)
                Else
                    InfoItenCot.ItensCotTemp.EstoqueOrig_temp = infoItem.ItensCotTemp.EstoqueOrig_temp
                End If
                If infoItem.ItensCotTemp.Estoque_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Estoque_temp)
                Else
                    InfoItenCot.ItensCotTemp.Estoque_temp = infoItem.ItensCotTemp.Estoque_temp
                End If
                If infoItem.ItensCotTemp.Excluido_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Excluido_temp)
                Else
                    InfoItenCot.ItensCotTemp.Excluido_temp = infoItem.ItensCotTemp.Excluido_temp
                End If
                If infoItem.ItensCotTemp.Insumo_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Insumo_temp)
                Else
                    InfoItenCot.ItensCotTemp.Insumo_temp = infoItem.ItensCotTemp.Insumo_temp
                End If
                If infoItem.ItensCotTemp.ItemPed_Temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.ItemPed_Temp)
                Else
                    InfoItenCot.ItensCotTemp.ItemPed_Temp = infoItem.ItensCotTemp.ItemPed_Temp
                End If
                If infoItem.ItensCotTemp.Marca_Temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Marca_Temp)
                Else
                    InfoItenCot.ItensCotTemp.Marca_Temp = infoItem.ItensCotTemp.Marca_Temp
                End If
                If infoItem.ItensCotTemp.NumAditivo_Temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.NumAditivo_Temp)
                Else
                    InfoItenCot.ItensCotTemp.NumAditivo_Temp = infoItem.ItensCotTemp.NumAditivo_Temp
                End If
                If infoItem.ItensCotTemp.NumContServico_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.NumContServico_temp)
                Else
                    InfoItenCot.ItensCotTemp.NumContServico_temp = infoItem.ItensCotTemp.NumContServico_temp
                End If
                If infoItem.ItensCotTemp.NumPedido_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.NumPedido_temp)
                Else
                    InfoItenCot.ItensCotTemp.NumPedido_temp = infoItem.ItensCotTemp.NumPedido_temp
                End If
                If infoItem.ItensCotTemp.ObraFisc_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.ObraFisc_temp)
                Else
                    InfoItenCot.ItensCotTemp.ObraFisc_temp = infoItem.ItensCotTemp.ObraFisc_temp
                End If
                If infoItem.ItensCotTemp.Obra_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Obra_temp)
                Else
                    InfoItenCot.ItensCotTemp.Obra_temp = infoItem.ItensCotTemp.Obra_temp
                End If
                If infoItem.ItensCotTemp.OBS_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.OBS_temp)
                Else
                    InfoItenCot.ItensCotTemp.OBS_temp = infoItem.ItensCotTemp.OBS_temp
                End If
                ' The budget price feeds both Preco_temp and PrecoOrc_temp; for example
                ' PrecoOrc_temp 12.5 sets both to 12.5, and a missing value sets both to 0, so any
                ' separate price in the request is ignored.
                If infoItem.ItensCotTemp.PrecoOrc_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.Preco_temp = 0
                    InfoItenCot.ItensCotTemp.PrecoOrc_temp = 0
                Else
                    InfoItenCot.ItensCotTemp.Preco_temp = infoItem.ItensCotTemp.PrecoOrc_temp
                    InfoItenCot.ItensCotTemp.PrecoOrc_temp = infoItem.ItensCotTemp.PrecoOrc_temp
                End If
                ' As with the other = Nothing checks, a quoted quantity equal to the type's
                ' default is stored as a column null.
                If infoItem.ItensCotTemp.QtdeCot_temp = Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.QtdeCot_temp)
                Else
                    InfoItenCot.ItensCotTemp.QtdeCot_temp = infoItem.ItensCotTemp.QtdeCot_temp
                End If
                If infoItem.ItensCotTemp.Qtde_temp.HasValue = False Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Qtde_temp)
                Else
                    InfoItenCot.ItensCotTemp.Qtde_temp = infoItem.ItensCotTemp.Qtde_temp
                End If
                If infoItem.ItensCotTemp.QuemAlt_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.QuemAlt_temp)
                Else
                    InfoItenCot.ItensCotTemp.QuemAlt_temp = infoItem.ItensCotTemp.QuemAlt_temp
                End If
                If infoItem.ItensCotTemp.QuemConf_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.QuemConf_temp)
                Else
                    InfoItenCot.ItensCotTemp.QuemConf_temp = infoItem.ItensCotTemp.QuemConf_temp
                End If
                If infoItem.ItensCotTemp.Unid_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.Unid_temp)
                Else
                    InfoItenCot.ItensCotTemp.Unid_temp = infoItem.ItensCotTemp.Unid_temp
                End If
                If infoItem.ItensCotTemp.UsrDel_temp Is Nothing Then
                    InfoItenCot.ItensCotTemp.SetColumnNull(InfoItenCot.ItensCotTemp.ColumnNames.UsrDel_temp)
                Else
                    InfoItenCot.ItensCotTemp.UsrDel_temp = infoItem.ItensCotTemp.UsrDel_temp
                End If
                ' tipoPedido is copied with no null handling, unlike the column fields above.
                InfoItenCot.tipoPedido = infoItem.tipoPedido
                Return InfoItenCot

            Catch ex As Exception
                ' Rethrows unchanged to GravaPedido, which in turn lets GravarPedidoDeCompra
                ' report the server error.
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Converts each element with the single-item overload and preserves input order; a null
        ''' list throws at For Each and ends the recording with an error.
        ''' </summary>
        Private Function ConverterInfoItemPedSi(listaItemPedSI As List(Of UAUApi.Models.PedidoCompra.ItemPedSI)) As List(Of Repositorio.ItemPedSIInfo)
            Try
                Dim infoItem As New Repositorio.ItemPedSIInfo
                Dim listaInfo As New List(Of Repositorio.ItemPedSIInfo)
                For Each Item As UAUApi.Models.PedidoCompra.ItemPedSI In listaItemPedSI
                    listaInfo.Add(ConverterInfoItemPedSi(Item))
                Next
                Return listaInfo
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies every field directly from the client, including order and control numbers; in the
        ''' service branch of GravaPedido these two are overwritten after conversion.
        ''' </summary>
        Private Function ConverterInfoItemPedSi(Item As UAUApi.Models.PedidoCompra.ItemPedSI) As Repositorio.ItemPedSIInfo
            Try
                Dim infoItem As Repositorio.ItemPedSIInfo

                infoItem = New Repositorio.ItemPedSIInfo() With {
                    .Contrato_pedsi = Item.contrato_pedsi,
                    .Empresa_pedsi = Item.empresa_pedsi,
                    .Insumo_pedsi = Item.insumo_pedsi,
                    .InsVinc_pedsi = Item.insvinc_pedsi,
                    .ItemPed_pedsi = Item.itemped_pedsi,
                    .Item_pedsi = Item.item_pedsi,
                    .NumPedido_pedsi = Item.numpedido_pedsi,
                    .Num_PedSi = Item.num_pedsi,
                    .Obra_pedsi = Item.obra_pedsi,
                    .PlMes_pedsi = Item.plmes_pedsi,
                    .Produto_pedsi = Item.produto_pedsi,
                    .Qtde_pedsi = Item.qtde_pedsi,
                    .Servico_pedsi = Item.servico_pedsi
                }

                ' Only the contract item gets null handling: a missing value is written as a
                ' column null instead of the type's default.
                If Item.itemcontrato_pedsi.HasValue = False Then
                    infoItem.SetColumnNull(infoItem.ColumnNames.ItemContrato_PedSi)
                Else
                    infoItem.ItemContrato_PedSi = Item.itemcontrato_pedsi
                End If

                Return infoItem

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
