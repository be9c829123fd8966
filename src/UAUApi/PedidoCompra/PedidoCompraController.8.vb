' Turns an incoming service purchase-order payload into the GravarPedidoDeCompraRequest that the
' order-saving layer receives; it saves nothing itself. The payload is typed as Object and read
' through late binding, so its dadosPedido, listaDadosItemPedido and numeroContrato members are
' resolved only at run time. Header fields come from dadosPedido, plus two decimal-place settings
' read from the general configuration. Each payload item becomes an ItensCotServ_temp, numbered in
' arrival order. For order types other than service contract, each item's links are grouped by
' AgruparSiPedido and added as ItemPedSI rows that point back to that item's number.
Imports UAUApi.Address
Imports System.Web.Http
Imports UAUApi.Models.PedidoCompra
Imports UAUApi.Models.Requests.Auth
Imports Talledex.UAU.Comp
Imports UAUApi.Models
Imports UAUApi.Models.NotaFiscal
Imports UAUApi.Models.Cotacao
Imports FluentValidation
Imports Talledex.UAU.NotasFiscais.AppService
Imports Talledex.UAU.Suprimentos
Imports Talledex.UAU.Geral.AppService
Imports UAUApi.Models.OCModels
Imports System.Web.Script.Services
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports System.Web.Services
Imports Talledex.UAU.DocumentosDigitais
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.Cobranca.Services
Imports Dradevio.Utils

Namespace PedidoCompra
    Partial Public Class PedidoCompraController
        Inherits ApiController
        ''' <summary>
        ''' Because requestNovoPedido is Object, a misspelled or absent member fails only when the
        ''' line runs, and the Catch rethrows it unchanged. origemApp only switches origem_ped
        ''' between 1 and 2.
        ''' </summary>
        Private Function MontarRequestGravarPedidoServico(ByVal requestNovoPedido As Object, ByVal tipoPedidoServico As tipoPed, Optional ByVal origemApp As Boolean = False) As GravarPedidoDeCompraRequest
            Try
                Dim novoPedidoServico As New GravarPedidoDeCompraRequest
                Dim info_item_serv_temp As ItensCotServ_temp
                Dim dadosConfigUAU As New GerConfiguracoesUAU
                Dim geraprov As New GerAprovacao
                Dim Aprov_ped As Integer

                novoPedidoServico.codigo_empresa = requestNovoPedido.dadosPedido.codigoEmpresa
                novoPedidoServico.codigo_obra = requestNovoPedido.dadosPedido.codigoObra
                novoPedidoServico.usuario_logado = requestNovoPedido.dadosPedido.usuario
                novoPedidoServico.alterardataent_insumo = False
                ' Fixed at 2 whatever tipoPedidoServico is; the actual order type is stored in
                ' info_pedido.tipo_ped below.
                novoPedidoServico.tipoPedidoSelecionado = 2

                novoPedidoServico.info_pedido = New InfoPedido
                novoPedidoServico.info_pedido.empresa_ped = requestNovoPedido.dadosPedido.codigoEmpresa
                novoPedidoServico.info_pedido.obra_ped = requestNovoPedido.dadosPedido.codigoObra
                ' The order date is the server clock at build time, not a value from the payload.
                novoPedidoServico.info_pedido.dtpedido_ped = Date.Now
                ' quem_ped is upper-cased, while usuario_logado above keeps the user name exactly
                ' as sent.
                novoPedidoServico.info_pedido.quem_ped = UCase(requestNovoPedido.dadosPedido.usuario)
                novoPedidoServico.info_pedido.obspedido_ped = requestNovoPedido.dadosPedido.observacao
                ' Both decimal-place counts are read from the ConfGeral settings on every call.
                ' CInt throws if a stored value cannot convert to an integer.
                novoPedidoServico.info_pedido.casadecqtde_ped = CInt(dadosConfigUAU.ConsultarConfigGerais("ConfGeral", "WQtdeCasasDec", 2))
                novoPedidoServico.info_pedido.casadecpreco_ped = CInt(dadosConfigUAU.ConsultarConfigGerais("ConfGeral", "WPreUnitCasasDec", 2))
                ' IIf returns Object, so the 1 or 2 is converted on assignment: 1 when origemApp
                ' is False, 2 when it is True.
                novoPedidoServico.info_pedido.origem_ped = IIf(origemApp = False, 1, 2)
                novoPedidoServico.info_pedido.tipo_ped = tipoPedidoServico
                ' The approval count fetched for this company and work decides each item's
                ' Confirmado flag below. For example, 0 gives confirmed items (1), and any other
                ' value gives unconfirmed ones (0).
                Aprov_ped = MetodosGerais.Dbl(geraprov.ConsultarNumeroDeAprovacaoPedidoCadEmpresaObra(requestNovoPedido.dadosPedido.codigoEmpresa, requestNovoPedido.dadosPedido.codigoObra, False))

                novoPedidoServico.listainfoitens_servico = New List(Of ItensCotServ_temp)
                novoPedidoServico.listinfoitensvinc_ped = New List(Of ItemPedSI)

                Dim listaDados As List(Of DadosItemPedidoCompraServico)
                ' Contract and advance payloads carry subtype item lists, which are converted to
                ' the base DadosItemPedidoCompraServico list. Any other type takes the payload
                ' list as is.
                Select Case tipoPedidoServico
                    Case tipoPed.servicoContrato
                        listaDados = Utilitarios.ConvertListModelOrInfo(Of DadosItemPedidoCompraServico, DadosItemPedidoCompraServicoContrato)(requestNovoPedido.listaDadosItemPedido, Nothing)
                    Case tipoPed.servicoAdiantamento
                        listaDados = Utilitarios.ConvertListModelOrInfo(Of DadosItemPedidoCompraServico, DadosItemPedidoCompraServicoAdiantamento)(requestNovoPedido.listaDadosItemPedido, Nothing)
                    Case Else
                        listaDados = requestNovoPedido.listaDadosItemPedido
                End Select

                ' An empty list yields a request with no service items and no links. A Nothing
                ' list makes For Each throw.
                For Each DadosItemPedido As DadosItemPedidoCompraServico In listaDados
                    info_item_serv_temp = New ItensCotServ_temp
                    info_item_serv_temp.Empresa_ServTemp = requestNovoPedido.dadosPedido.codigoEmpresa
                    info_item_serv_temp.Obra_ServTemp = requestNovoPedido.dadosPedido.codigoObra
                    info_item_serv_temp.Serv_ServTemp = DadosItemPedido.codigoServico
                    info_item_serv_temp.Qtde_ServTemp = DadosItemPedido.quantidade
                    ' The quoted quantity starts equal to the requested quantity.
                    info_item_serv_temp.QtdeCot_ServTemp = DadosItemPedido.quantidade
                    info_item_serv_temp.PrecoOrc_ServTemp = DadosItemPedido.precoOrcado
                    info_item_serv_temp.Estagio_ServTemp = 0
                    info_item_serv_temp.Confirmado_ServTemp = If(Aprov_ped = 0, 1, 0)
                    info_item_serv_temp.Unid_ServTemp = DadosItemPedido.unidade
                    info_item_serv_temp.Cotada_ServTemp = 0
                    info_item_serv_temp.Origem_ServTemp = DadosItemPedido.origemServico
                    ' Only origin 1 fills the budget references. CByte restricts numOrcamento to
                    ' 0–255 and throws on larger or non-numeric text.
                    If DadosItemPedido.origemServico = 1 Then ' Atendimento de orçamento
                        If Not String.IsNullOrEmpty(DadosItemPedido.numOrcamento) Then
                            info_item_serv_temp.NumOrca_ServTemp = CByte(DadosItemPedido.numOrcamento)
                        End If
                        If Not String.IsNullOrEmpty(DadosItemPedido.itemOrcamento) Then
                            info_item_serv_temp.ItemOrca_ServTemp = DadosItemPedido.itemOrcamento
                        End If
                    End If
                    If DadosItemPedido.origemServico = 2 Then ' Planejamento Obra
                        If Not String.IsNullOrEmpty(DadosItemPedido.mesPl) Then
                            ' Any day within the given month is normalised to day 01 of that
                            ' month. Both the CDate and the Date.Parse steps use the current
                            ' culture, which must read the rebuilt "01/MM/yyyy" string day-first.
                            info_item_serv_temp.MesPl_ServTemp = Date.Parse("01/" & CDate(DadosItemPedido.mesPl).ToString("MM/yyyy"))
                        End If
                        If Not String.IsNullOrEmpty(DadosItemPedido.itemPl) Then
                            info_item_serv_temp.ItemPl_ServTemp = DadosItemPedido.itemPl
                        End If
                        If Not String.IsNullOrEmpty(DadosItemPedido.produtoPl) Then
                            info_item_serv_temp.ProdPl_ServTemp = DadosItemPedido.produtoPl
                        End If
                        If Not String.IsNullOrEmpty(DadosItemPedido.contratoPl) Then
                            info_item_serv_temp.ContratoPl_ServTemp = DadosItemPedido.contratoPl
                        End If
                    End If
                    ' The number is computed before the item is added at the loop's end, so items
                    ' are numbered 1, 2, 3… in payload order. It must be set here because the link
                    ' rows below copy it.
                    info_item_serv_temp.ItemPed_ServTemp = novoPedidoServico.listainfoitens_servico.Count + 1
                    info_item_serv_temp.Cap_ServTemp = DadosItemPedido.CAP
                    If Not String.IsNullOrEmpty(DadosItemPedido.CategoriaMovimentacaoFinanceira) Then
                        info_item_serv_temp.CategMovFin_ServTemp = DadosItemPedido.CategoriaMovimentacaoFinanceira
                    End If
                    ' The contract number comes from the payload's top level, not from the item,
                    ' and is set only for advance orders.
                    If tipoPedidoServico = tipoPed.servicoAdiantamento Then
                        info_item_serv_temp.Contrato_ServTemp = requestNovoPedido.numeroContrato
                    End If
                    info_item_serv_temp.DtInicio_ServTemp = DadosItemPedido.dataInicio
                    info_item_serv_temp.DtInicioOrig_ServTemp = DadosItemPedido.dataInicio
                    info_item_serv_temp.Excluido_Servtemp = 0

                    ' Blank observations are stored as an empty string. Non-blank text is passed
                    ' through ValidaDescricao, and the specification follows the same rule.
                    If String.IsNullOrEmpty(DadosItemPedido.observacao) Then
                        info_item_serv_temp.Obs_ServTemp = ""
                    Else
                        info_item_serv_temp.Obs_ServTemp = ValidaDescricao(DadosItemPedido.observacao)
                    End If
                    If String.IsNullOrEmpty(DadosItemPedido.especificacao) Then
                        info_item_serv_temp.Especificacao_ServTemp = ""
                    Else
                        info_item_serv_temp.Especificacao_ServTemp = ValidaDescricao(DadosItemPedido.especificacao)
                    End If

                    ' Service-contract orders never produce link rows, even if the payload
                    ' includes them. A Nothing link list is skipped for the other types.
                    If tipoPedidoServico <> tipoPed.servicoContrato AndAlso Not IsNothing(DadosItemPedido.listaVinculo) Then
                        Dim listaVinculoSemDuplicacao As New List(Of DadosVinculoItemPedidoCompra)
                        ' Rows are built from the grouped result of AgruparSiPedido, not from the
                        ' raw listaVinculo.
                        listaVinculoSemDuplicacao.AddRange(AgruparSiPedido(DadosItemPedido.listaVinculo))

                        For Each dadosVinculo As DadosVinculoItemPedidoCompra In listaVinculoSemDuplicacao
                            Dim pedSIItem As New ItemPedSI
                            pedSIItem.empresa_pedsi = requestNovoPedido.dadosPedido.codigoEmpresa
                            pedSIItem.obra_pedsi = requestNovoPedido.dadosPedido.codigoObra
                            pedSIItem.insumo_pedsi = DadosItemPedido.codigoServico
                            pedSIItem.contrato_pedsi = dadosVinculo.contratoPl
                            pedSIItem.produto_pedsi = dadosVinculo.produtoPl
                            pedSIItem.servico_pedsi = dadosVinculo.servicoPl
                            pedSIItem.item_pedsi = dadosVinculo.itemPl
                            pedSIItem.plmes_pedsi = dadosVinculo.mesPl
                            pedSIItem.insvinc_pedsi = dadosVinculo.codigoInsumoPl
                            pedSIItem.qtde_pedsi = dadosVinculo.quantidadeVinculo
                            ' .Value cannot fail here because ItemPed_ServTemp was assigned a
                            ' count above. This ties each link row to its item in the flat
                            ' listinfoitensvinc_ped list.
                            pedSIItem.itemped_pedsi = info_item_serv_temp.ItemPed_ServTemp.Value
                            novoPedidoServico.listinfoitensvinc_ped.Add(pedSIItem)
                        Next
                    End If
                    ' The item is added only after its links are built, so the Count used for the
                    ' next item's number stays correct.
                    novoPedidoServico.listainfoitens_servico.Add(info_item_serv_temp)
                Next

                Return novoPedidoServico

            Catch ex As Exception
                ' A bare Throw keeps the original exception and stack trace for the caller.
                Throw
            End Try
        End Function
    End Class
End Namespace
