' Validates and reshapes the planning (SI) links on purchase order items before an order is saved.
' One private routine checks each item's links against the planning and, for order types 1 and 15,
' against the contract's planning links. Failures are collected as messages in a
' ResultadoExecucao. Another routine runs a cost transfer for each item link and then replaces the
' request's link list with the converted results, changing the request passed by reference. A
' public helper merges links that share the same planning keys and month, and a mapper copies
' transfer results into the API's ItemPedSI model.
Imports System.Web.Http
Imports UAUApi.Helpers
Imports UAUApi.Models.Pedido
Imports UAUApi.Services
Imports UAUApi.Models.PedidoCompra
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Description
Imports Microsoft.Ajax.Utilities
Imports System.Net.Http
Imports Talledex.UAU.Transf.Gravacao.AppService.ImportacaoPedidoCompra
Imports UAUApi.Models.MapaCotacao
Imports UAUApi.Models.ItensdoPedido
Imports Talledex.UAU.DadosProxy.DTOInfos
Imports UAUApi.Models.Exceptions


Namespace PedidoCompra
Partial Public Class PedidoCompraController
    Inherits System.Web.Http.ApiController


#Region "Funções para ligação com SI"

    ''' <summary>
    ''' Checks the planning links of one order item and returns a result whose Sucesso is False if
    ''' any check fails. Messages are added for every failing link rather than stopping at the
    ''' first, except for the mixed-type check, which returns at once. infoItemPed is late-bound, so
    ''' it must expose codigoInsumo or codigoServico and a listaVinculo.
    ''' </summary>
    Private Function ValidarVinculoItensPedidosDeCompra(codigoEmpresa As Integer,
                                                  codigoObra As String,
                                                  infoItemPed As Object,
                                                  tipoPedido As Integer,
                                                  numeroContrato As Integer,
                                                  considerarVinculoSemSaldoMes As Boolean,
                                                  tipoMaterial As Boolean) As ResultadoExecucao


        Dim resultado As New ResultadoExecucao
        Dim gerSi As New GerSi
        Dim gercontrato As New GerContratos

        Dim ContratoPl As ContratoPl
        Dim gerPlanejamento As New GerPlanejamento

        Dim item As String = ""

        ' The contract lookup runs before the Try, so a failure here propagates directly to the
        ' caller.
        ContratoPl = gercontrato.ConsultarContratoPl(codigoEmpresa, numeroContrato)
        Try

            ' When no contract PL row exists for the given number, 0 is passed to the pending-SI
            ' query in its place. The contract checks further down are also skipped, because they
            ' require RowCount > 0.
            If ContratoPl.RowCount = 0 Then
                numeroContrato = 0
            End If

            ' The item code is used only to identify the item in the messages.
            If tipoMaterial Then
                item = infoItemPed.codigoInsumo
            Else
                item = infoItemPed.codigoServico
            End If

            ' Sucesso starts True and the later checks only set it to False. One bad link
            ' therefore fails the whole item while the loop keeps adding messages for the others.
            resultado.Sucesso = True


            ' ------------------ Valida se todos os vinculos informados sao de 1 TIPO 1 ou 2-----------------
            Dim listaVinculos As List(Of DadosVinculoItemPedidoCompra) = infoItemPed.listaVinculo
            Dim listafiltrada As List(Of String) = listaVinculos.Select(Function(x) x.codigoInsumoPl).ToList()
            ' Loads the planning inputs for every code linked to the item in one query, so the
            ' link type can be compared across them.
            Dim resulInsumos As List(Of InsumosInfo) = gerPlanejamento.ConsultarInsumosPorEmpresaObraInsumos(codigoEmpresa, codigoObra, listafiltrada).GetToList(Of InsumosInfo)

            ' G1G2_ins separates type 1 (quantity) from type 2 (amount) inputs. For example, links
            ' whose inputs have G1G2 values 1, 1 and 2 form two groups, so the item fails before
            ' any per-link check runs.
            If resulInsumos.GroupBy(Function(x) x.G1G2_ins).Count > 1 Then
                resultado.AddMensagem($"Para o item <{item}> foi informado vínculo Pl do tipo <1 - Qtde> e <2 - Verba>. Os vínculos do item devem ser todos do mesmo tipo.")
                resultado.Sucesso = False
                Return resultado
            End If

            ' Only the first link's input code is tested. If it is empty, the item is rejected
            ' with a single message and no link is queried.
            If String.IsNullOrEmpty(infoItemPed.listaVinculo(0).codigoInsumoPl) Then
                resultado.Sucesso = False
                resultado.AddMensagem("O item '" & item & "', não possui nenhum vínculo ao planejamento informado." & vbNewLine)
            Else
                For Each vinculoPlanejamento As DadosVinculoItemPedidoCompra In infoItemPed.listaVinculo

                    Dim MesPl As String = "01/"
                    Dim Mes As Date
                    Mes = vinculoPlanejamento.mesPl

                    Mes = Date.Parse(MesPl & Mes.ToString("MM/yyyy"))
                    Mes.ToShortDateString()

                    'Valida exitencia de SI em aberto
                    Dim resalt As UAUADODB._Recordset
                    ' Looks for a pending SI that matches this link's product, contract, item,
                    ' service and input. The month is passed as an MM/dd/yyyy string converted
                    ' from mesPl, and considerarVinculoSemSaldoMes is forwarded unchanged.
                    resalt = gerPlanejamento.ConsultarSiPendSemSaldo(codigoEmpresa,
                                                                            codigoObra,
                                                                            CDate(vinculoPlanejamento.mesPl).ToString("MM/dd/yyyy"),
                                                                            0,
                                                                            "%",
                                                                            numeroContrato,
                                                                            "=",
                                                                            0,
                                                                            vinculoPlanejamento.produtoPl,
                                                                            vinculoPlanejamento.contratoPl,
                                                                            vinculoPlanejamento.itemPl,
                                                                            vinculoPlanejamento.servicoPl,
                                                                            vinculoPlanejamento.codigoInsumoPl,
                                                                             considerarVinculoSemSaldoMes)


                    ' An empty recordset means no pending SI matches the link, for example because
                    ' the month could not be matched or the SI is inactive.
                    If resalt.RecordCount = 0 Then

                        resultado.Sucesso = False
                        resultado.AddMensagem("Não existe SI pendente para o vínculo do item do pedido." & vbNewLine &
                                                            "Item Pedido  : " & item & vbNewLine &
                                                            "Vínculo Item : " & vinculoPlanejamento.codigoInsumoPl & vbNewLine &
                                                            "Verificar se o mês PL foi informado no formato de Mês/Ano ou se a SI não está inativa no planejamento.")

                    End If


                    ' The contract checks apply only to order types 1 and 15, and only when the
                    ' contract was found, in which case numeroContrato still holds its original
                    ' value.
                    If {1, 15}.Contains(tipoPedido) AndAlso ContratoPl.RowCount > 0 Then

                        Dim vinculosContratoPl As ContratoPl = gercontrato.ConsultarVinculosContratoComPL(codigoEmpresa,
                                                                               numeroContrato,
                                                                               vinculoPlanejamento.produtoPl,
                                                                               vinculoPlanejamento.contratoPl,
                                                                               vinculoPlanejamento.itemPl,
                                                                               vinculoPlanejamento.servicoPl,
                                                                               vinculoPlanejamento.codigoInsumoPl)

                        ' The contract must have at least one planning link matching this SI;
                        ' otherwise the else branch rejects the link.
                        If vinculosContratoPl.RowCount > 0 Then


                            ' This stricter test applies only when the contract links its items to
                            ' the planning for this obra. In that case the SI must also be linked
                            ' to the specific contract item given by numeroItemContrato. An EOF
                            ' recordset means it is not.
                            If (gercontrato.ConsultarVinculoContratoPorItemAoPlanejamentoPorContrato(codigoEmpresa, codigoObra, numeroContrato).RowCount > 0 _
                               AndAlso gercontrato.ConsultarItensContratoPorVinculoPl(codigoEmpresa,
                                                                                      codigoObra,
                                                                                      numeroContrato,
                                                                                      vinculoPlanejamento.produtoPl,
                                                                                      vinculoPlanejamento.contratoPl,
                                                                                      vinculoPlanejamento.itemPl,
                                                                                      vinculoPlanejamento.servicoPl,
                                                                                      vinculoPlanejamento.codigoInsumoPl,
                                                                                      vinculoPlanejamento.numeroItemContrato).EOF) Then

                                resultado.Sucesso = False
                                resultado.AddMensagem("A SI selecionada para o item de pedido de adiantamento, não existe no contrato de material/serviço." & vbNewLine &
                                                            "Item Pedido  : " & item & vbNewLine &
                                                            "Vínculo Item : " & vinculoPlanejamento.codigoInsumoPl & vbNewLine)

                            End If


                        Else

                            resultado.Sucesso = False
                            resultado.AddMensagem("A SI selecionada para o pedido de adiantamento, não existe no contrato de material/servico." & vbNewLine &
                                                            "Item Pedido  : " & item & vbNewLine &
                                                            "Vínculo Item : " & vinculoPlanejamento.codigoInsumoPl & vbNewLine)
                        End If

                    End If

                Next
            End If

            Return resultado

        Catch exc As Exception

            ' Rethrows with the original stack; the empty Finally does nothing.
            Throw
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Merges links with identical planning keys into one, summing quantidadeVinculo. mesPl is part
    ''' of the key after CDate, so two strings that parse to the same date fall into one group. For
    ''' example, two links with the same keys and quantities 2 and 3 become one link with quantity
    ''' 5.
    ''' </summary>
    Public Function AgruparSiPedido(listSi As List(Of DadosVinculoItemPedidoCompra)) As List(Of DadosVinculoItemPedidoCompra)
        Try
            Dim listaVinculoSomado As New List(Of DadosVinculoItemPedidoCompra)

            listaVinculoSomado = (From lstAprup In listSi
                                  Group lstAprup By keys =
                                      New With {Key .produtoPl = lstAprup.produtoPl, Key .contratoPl = lstAprup.contratoPl, Key .itemPl = lstAprup.itemPl,
                                      Key .servicoPl = lstAprup.servicoPl, Key .codigoInsumoPl = lstAprup.codigoInsumoPl, Key .mesPl = CDate(lstAprup.mesPl),
                                      Key .numeroItemContrato = lstAprup.numeroItemContrato}
                        Into Group
                              Select New DadosVinculoItemPedidoCompra() With
                                   {
                                    .produtoPl = keys.produtoPl,
                                    .contratoPl = keys.contratoPl,
                                    .itemPl = keys.itemPl,
                                    .servicoPl = keys.servicoPl,
                                    .codigoInsumoPl = keys.codigoInsumoPl,
                                    .mesPl = keys.mesPl,
                                    .numeroItemContrato = keys.numeroItemContrato,
                                    .quantidadeVinculo = Group.Sum(Function(x) x.quantidadeVinculo)
                                   }).ToList()

            Return listaVinculoSomado
        Catch ex As Exception
            Throw
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Runs a cost transfer for every link of every order item and replaces the matching links in
    ''' requestPedido with the transferred ones. Because the request is ByRef and its list is
    ''' modified, the caller sees the new links.
    ''' </summary>
    Private Function ValidarSaldoPendenteVinculoItemPedido(ByRef requestPedido As GravarPedidoDeCompraRequest) As ResultadoExecucao
        Try
            Dim result = New ResultadoExecucao()
            Dim listaVinculos As New List(Of DadosVinculoItemPedidoCompra)
            Dim infoTransf As Talledex.UAU.Obras.SiPendente.TransfCustoSiPedido
            Dim infoRequest As New CriarListaTransfCustoPedidoRequest
            Dim ItensPedSIList As New List(Of UAUApi.Models.PedidoCompra.ItemPedSI)




            ' Starts as False so that the early return on a transfer failure reports failure
            ' without further changes.
            result.Sucesso = False

            infoRequest.codigo_empresa = requestPedido.codigo_empresa
            infoRequest.codigo_obra = requestPedido.codigo_obra

            For Each itemPed In requestPedido.listinfoitens_ped

                ' A link belongs to an item when both its item number and its service match the
                ' item's values in ItensCotTemp.
                For Each vinculoItem In requestPedido.listinfoitensvinc_ped.Where(Function(x) x.item_pedsi = itemPed.ItensCotTemp.item_ped And
                                                                                      x.servico_pedsi = itemPed.ItensCotTemp.servico_ped)
                    ' infoRequest is reused on every pass: company and obra are set once above,
                    ' and these fields are overwritten for each link. The full link list goes
                    ' along with the single link being transferred.
                    With infoRequest
                        .infovinc_itens = vinculoItem
                        .unidade_item = itemPed.ItensCotTemp.Unid_temp
                        .qtde_casas = requestPedido.info_pedido.casadecqtde_ped
                        .listasi_vinculada = requestPedido.listinfoitensvinc_ped
                    End With

                    infoTransf = New Talledex.UAU.Obras.SiPendente.TransfCustoSiPedido

                    infoTransf = RealizarTransferenciaCustoPedido(infoRequest)

                    ' On failure the routine returns with the transfer's message. requestPedido is
                    ' still unchanged at this point, because its list is only modified after both
                    ' loops finish.
                    If infoTransf.ResultadoDaExecucao.Sucesso Then
                        ItensPedSIList.AddRange(ConverterInfoVinculoItem(infoTransf))
                    Else
                        result.AddMensagem(infoTransf.ResultadoDaExecucao.Mensagem)
                        Return result
                    End If

                Next
            Next

            ' For each transferred entry, removes the first original link with the same item and
            ' service. If Find matches nothing it returns Nothing, and Remove then leaves the list
            ' unchanged.
            For Each itemPedsi In ItensPedSIList
                requestPedido.listinfoitensvinc_ped.Remove(requestPedido.listinfoitensvinc_ped.Find(Function(x) x.item_pedsi = itemPedsi.item_pedsi AndAlso x.servico_pedsi = itemPedsi.servico_pedsi))
            Next

            ' The new entries are appended only after all removals, so the Find calls above can
            ' match only the original links.
            requestPedido.listinfoitensvinc_ped.AddRange(ItensPedSIList)

            result.Sucesso = True
            Return result
        Catch exc As Exception
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Copies each SI link from the transfer result into the API's ItemPedSI model field by field.
    ''' An empty source list gives an empty result.
    ''' </summary>
    Private Function ConverterInfoVinculoItem(resultadoTransfCustoSiPedido As Talledex.UAU.Obras.SiPendente.TransfCustoSiPedido) As List(Of UAUApi.Models.PedidoCompra.ItemPedSI)
        Try
            Dim ItemsPedidoSi As New UAUApi.Models.PedidoCompra.ItemPedSI
            Dim ItemsPedidoSiList As New List(Of UAUApi.Models.PedidoCompra.ItemPedSI)

            For Each itemPedSI In resultadoTransfCustoSiPedido.ListaVincSiItemPed
                ' A fresh instance is created on every pass so that each list entry is a separate
                ' object.
                ItemsPedidoSi = New UAUApi.Models.PedidoCompra.ItemPedSI
                ItemsPedidoSi.contrato_pedsi = itemPedSI.Contrato_pedsi
                ItemsPedidoSi.empresa_pedsi = itemPedSI.Empresa_pedsi
                ItemsPedidoSi.insumo_pedsi = itemPedSI.Insumo_pedsi
                ItemsPedidoSi.insvinc_pedsi = itemPedSI.InsVinc_pedsi
                ItemsPedidoSi.itemcontrato_pedsi = itemPedSI.ItemContrato_PedSi
                ItemsPedidoSi.itemped_pedsi = itemPedSI.ItemPed_pedsi
                ItemsPedidoSi.item_pedsi = itemPedSI.Item_pedsi
                ItemsPedidoSi.numpedido_pedsi = itemPedSI.NumPedido_pedsi
                ItemsPedidoSi.num_pedsi = itemPedSI.Num_PedSi
                ItemsPedidoSi.obra_pedsi = itemPedSI.Obra_pedsi
                ItemsPedidoSi.plmes_pedsi = itemPedSI.PlMes_pedsi
                ItemsPedidoSi.produto_pedsi = itemPedSI.Produto_pedsi
                ItemsPedidoSi.qtde_pedsi = itemPedSI.Qtde_pedsi
                ItemsPedidoSi.servico_pedsi = itemPedSI.Servico_pedsi
                ItemsPedidoSiList.Add(ItemsPedidoSi)
            Next
            Return ItemsPedidoSiList

        Catch exc As Exception
            Throw
        Finally
        End Try
    End Function

#End Region

End Class

End Namespace
