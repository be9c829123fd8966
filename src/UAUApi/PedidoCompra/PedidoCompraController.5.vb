' Further purchase-order endpoints: small validations and lookups that delegate to Ger* services
' and wrap the result in Ok or a JSON DataSet, app queries for pending items and approvals, and
' two integration endpoints. ConfirmarRecebimentoOrdemCompraFornecedor checks work existence, user
' access, permission and the follow-up setting in that order before updating the purchase order.
' GravarPedidoDeCompraDoTipoMaterial validates the request and converts it to a
' GravarPedidoDeCompraRequest. It then checks link balances and the physical control, attaches
' extrapolated insumos when present and saves through GravarPedidoDeCompra. Each failed check
' returns a bad request with the service's message.
Imports System.Net
Imports System.Web.Http
Imports Talledex.UAU.AppService.Core
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.ExecucaoContratoBuilder
Imports Talledex.UAU.Comp.GerPedidos
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports Talledex.Uau.Reports.Services.DTOs
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Helpers
Imports UAUApi.Models.Cotacao
Imports UAUApi.Models.PedidoCompra
Imports UAUApi.PrimitiveTypes
Imports Talledex.UAU.Suprimentos
Imports UAUApi.PedidoCompra.PedidoCompraFunctions
Namespace PedidoCompra
Partial Public Class PedidoCompraController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Passes delivery date, emergency flag, company and work to the service and returns its
    ''' ResultadoExecucao unchanged.
    ''' </summary>
    <Route("ValidarDataEntrega")>
    Function ValidarDataEntrega(ByVal request As ValidarDataEntregaRequest) As IHttpActionResult
        Dim result As New ResultadoExecucao
        Dim serv = New GerInsumosGeral
        Try
            result = serv.VerificaPermissaoDataEntrega(request.data_entrega, request.pedido_emergencial, request.codigo_empresa, request.codigo_obra)
            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
    ''' <summary>
    ''' WGerarPedidoParaContratoVencido set to exactly "Sim" (case-sensitive Equals) skips the check
    ''' and returns True. Any other value, including the default "-1", asks GerContratos whether the
    ''' contract is in force.
    ''' </summary>
    <Route("ValidarVigenciaContrato")>
    Function ValidarVigenciaContrato(ByVal request As ValidarVigenciaContratoRequest) As IHttpActionResult
        Dim serv = New GerConfiguracoesUAU()
        Dim servcont = New GerContratos
        Dim result As Boolean
        Dim confirmar As String

        Try
            confirmar = serv.ConsultarConfigGerais("ConfGeral", "WGerarPedidoParaContratoVencido", "-1")

            If (confirmar.Equals("Sim")) Then
                Return Ok(True)
            Else
                result = servcont.ValidarVigenciaDoContrato(request.codigo_empresa, request.numero_contrato)
                Return Ok(result)
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Links the patrimony maintenance item to the order and returns the service's Boolean.
    ''' </summary>
    <Route("VincularItensManutencaoAoPedido")>
    Function VincularItensManutencaoAoPedido(ByVal request As VincularItensManutencaoAoPedidoRequest) As IHttpActionResult
        Dim servItensPedidos As New GerItensPedidos
        Dim result As Boolean

        Try
            result = servItensPedidos.VincularItensManutencaoAoPedido(request.codigo_empresa, request.codigo_obra, request.num_pedido, request.num_patrimonio, request.nummanut_patrimonio, request.numitemmanutencao_patrimonio)
            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads the same WstrConfirmaCot company setting that GravarPedidoCompra uses to decide
    ''' automatic confirmation; Val turns an empty or non-numeric value into 0.
    ''' </summary>
    <Route("ConsultarQuantidadeAprovacaoPedPorEmpresa")>
    Function ConsultarQuantidadeAprovacaoPedPorEmpresa(ByVal request As ConsultarQuantidadeAprovacaoPedPorEmpresaRequest) As IHttpActionResult
        Try
            Dim servconfig As New GerConfiguracoesUAU
            Dim quantidadeAprovacoes As Integer = Int(Val(servconfig.ConsultaConfigEmpresa(request.codigo_empresa, "WstrConfirmaCot", "")))
            Return Ok(quantidadeAprovacoes)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the delivery date recalculated from the current one for the given insumo.
    ''' </summary>
    <Route("RecalcularDataEntregaPorInsumo")>
    Function RecalcularDataEntregaPorInsumo(ByVal request As RecalcularDataEntregaPorInsumoRequest) As IHttpActionResult
        Try
            Dim servpedidositens As New GerItensPedidos
            Dim data As Date = servpedidositens.RecalcularDataEntrega(request.dataent_atual, request.codigo_insumo)
            Return Ok(data)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns whether the work's settings require the delivery date to be changed.
    ''' </summary>
    <Route("ConsultarAlterarDataEntregaInsumoPorObra")>
    Function ConsultarAlterarDataEntregaInsumoPorObra(request As ConsultarAlterarDataEntregaInsumoPorObraRequest) As IHttpActionResult
        Try
            Dim servpedidositens As New GerItensPedidos
            Dim res As Boolean = servpedidositens.PrecisaAlterarDataEntrega(request.codigo_empresa, request.codigo_obra)
            Return Ok(res)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the link type of the contract as the service's Byte.
    ''' </summary>
    <Route("ConsultarTipoVinculoContrato")>
    Function ConsultarTipoVinculoContrato(ByVal request As ConsultarTipoVinculoContratoRequest) As IHttpActionResult
        Dim res As Byte

        Try
            Dim servcont = New GerContratos
            res = servcont.ConsultarTipoVinculoContrato(request.codigo_empresa, request.contrato)

            Return Ok(res)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

#Region "Consultar itens de pedidos"
    ''' <summary>
    ''' Passes 0 and an empty string for company and work, where the EmpresaObra variant passes the
    ''' request's values; limit and where_clausule go through unchanged.
    ''' </summary>
    <Route("ConsultarItensPedidosPendentesApp")>
    Public Function ConsultarItensPedidosPendentesApp(ByVal request As ConsultarItensPedidosPendentesAppRequest) As IHttpActionResult
        Dim servitens As New Talledex.UAU.Comp.GerItensPedidos
        Dim _result As DataSet = New DataSet
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servitens.ConsultarItensPedidosPendentesAPP(0, "", request.usuario, request.limit, request.where_clausule, request.departamento, request.cargo))
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
    ''' <summary>
    ''' Pending items of one order, filtered by user, department and role, returned as JSON.
    ''' </summary>
    <Route("ConsultarItensPedidosPendentesPorPedidoApp")>
    Public Function ConsultarItensPedidosPendentesPorPedidoApp(ByVal request As ConsultarItensPedidosPendentesPorPedidoAppRequest) As IHttpActionResult
        Dim servitens As New Talledex.UAU.Comp.GerItensPedidos
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servitens.ConsultarItensPedidosPendentesPorPedidoMob(request.codigo_empresa, request.codigo_obra, request.pedido, request.usuario, request.departamento, request.cargo))
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Same service call as ConsultarItensPedidosPendentesApp, but with the request's company and
    ''' work.
    ''' </summary>
    <Route("ConsultarItensPedidosPendentesEmpresaObraApp")>
    Public Function ConsultarItensPedidosPendentesEmpresaObraApp(ByVal request As ConsultarItensPedidosPendentesEmpresaObraAppRequest) As IHttpActionResult
        Dim servitens As New Talledex.UAU.Comp.GerItensPedidos
        Dim _result As DataSet = New DataSet
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servitens.ConsultarItensPedidosPendentesAPP(request.codigo_empresa, request.codigo_obra, request.usuario, request.limit, request.where_clausule, request.departamento, request.cargo))
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Details of one material item of an order, located by company, work, item code, item number
    ''' and order.
    ''' </summary>
    <Route("ConsultarDetalhesItemPedidoMaterialApp")>
    Public Function ConsultarDetalhesItemPedidoMaterialApp(ByVal request As ConsultarDetalhesItemPedidoMaterialAppRequest) As IHttpActionResult
        Dim servItem As New Talledex.UAU.Comp.GerItensPedidos
        Dim _result As New DataSet
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servItem.ConsultarDetalhesItemPedidoMaterialMob(request.codigo_empresa, request.codigo_obra, request.cod_item, request.numitem_ped, request.cod_pedido))
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Service-item variant of the detail query; unlike the material one, it takes no item number.
    ''' </summary>
    <Route("ConsultarDetalhesItemPedidoServicoApp")>
    Public Function ConsultarDetalhesItemPedidoServicoApp(ByVal request As ConsultarDetalhesItemPedidoServicoAppRequest) As IHttpActionResult
        Dim servitem As New Talledex.UAU.Comp.GerItensPedidos
        Dim _result As DataSet = New DataSet
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servitem.ConsultarDetalhesItemPedidoServicoMob(request.codigo_empresa, request.codigo_obra, request.cod_item, request.cod_pedido))
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


    ''' <summary>
    ''' Counts of pending items grouped by company and work for the user, department and role.
    ''' </summary>
    <Route("ContarItensPedidosPendentesAgrupadoPorEmpresaObraApp")>
    Public Function ContarItensPedidosPendentesAgrupadoPorEmpresaObraApp(ByVal request As ContarItensPedidosPendentesAgrupadoPorEmpresaObraAppRequest) As IHttpActionResult
        Dim servItens As New Talledex.UAU.Comp.GerItensPedidos
        Dim _result As DataSet = New DataSet
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servItens.ContarPedidosPendentesAgrupadosPorObraAPP(request.usuario, request.departamento, request.cargo))
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Approval data for a material item; the last argument is passed as an empty string.
    ''' </summary>
    <Route("ConsultarAprovacaoPedidoMaterialApp")>
    Public Function ConsultarAprovacaoPedidoMaterialApp(ByVal request As ConsultarAprovacaoPedidoMaterialAppRequest) As IHttpActionResult
        Dim servmark As New Talledex.UAU.Comp.DtoDadosAprovacaoPedidoCompra
        Dim _result As New DataSet
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servmark.ConsultarAprovacaoPedidoMaterial(request.codigo_empresa, request.codigo_obra, request.numitem_ped, request.cod_item, request.cod_pedido, "").GetDataSet)
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function
    ''' <summary>
    ''' Approval data for a service item; the last argument is passed as an empty string.
    ''' </summary>
    <Route("ConsultarAprovacaoPedidoServicoApp")>
    Public Function ConsultarAprovacaoPedidoServicoApp(ByVal request As ConsultarAprovacaoPedidoServicoAppRequest) As IHttpActionResult
        Dim servserv As New Talledex.UAU.Comp.DtoDadosAprovacaoServico
        Dim _result As New DataSet
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servserv.ConsultarAprovacaoPedidoServico(request.codigo_empresa, request.codigo_obra, request.cod_item, request.cod_pedido, "").GetDataSet)
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the SI rows linked to one order item, located by company, work, insumo, item and
    ''' order.
    ''' </summary>
    <Route("ConsultarSIsItemPedidoApp")>
    Public Function ConsultarSIsItemPedidoApp(ByVal request As ConsultarSIsItemPedidoAppRequest) As IHttpActionResult
        Dim servsi As New Talledex.UAU.Obras.GerSi
        Dim _result As New DataSet
        Try
            Dim json As IHttpActionResult = Utilitarios.RetornaDataSetJson(servsi.ConsultarSIsItemPedido(request.empresa_ped, request.obra_ped, request.insumo_ped, request.item_ped, request.cod_pedido).GetDataSet)
            Return json
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Each request model is converted to the service's ItemPedidoValidacao before validation, and
    ''' the list the service returns is sent back as is.
    ''' </summary>
    <Route("ValidarListaTipoPedidoLeadTimeAprovacao")>
    Public Function ValidarListaTipoPedidoLeadTimeAprovacao(ByVal request As ValidarListaTipoPedidoLeadTimeAprovacaoRequest) As IHttpActionResult
        Try
            Dim servitem As New GerItensPedidos
            Dim infoListItemPedido As New List(Of Talledex.UAU.Comp.ItemPedidoValidacao)
            For Each item In request.listaitem_pedido
                infoListItemPedido.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Comp.ItemPedidoValidacao)(item))
            Next
            Dim listPedidos As List(Of Talledex.UAU.Comp.ItemPedidoValidacao) = servitem.ValidarListaTipoPedidoLeadTimeAprovacao(infoListItemPedido, request.codigo_empresa, request.codigo_obra)

            Return Ok(listPedidos)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

#Region "Dados para integração"
    <Integracao()>
    <SwaggerResponse(HttpStatusCode.OK, "Enviar ordem de compra", GetType(List(Of ConfirmarRecebimentoOrdemCompraFornecedorResponse)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    <Route("ConfirmarRecebimentoOrdemCompraFornecedor")>
    Public Function ConfirmarRecebimentoOrdemCompraFornecedor(ByVal request As ConfirmarRecebimentoOrdemCompraFornecedorRequest) As IHttpActionResult
        Dim gerObras As New GerObras
        Dim listRetorno As New List(Of ConfirmarRecebimentoOrdemCompraFornecedorResponse)
        Dim sb As New Text.StringBuilder
        Dim resultado As ResultadoExecucao
        ' The authenticated user is upper-cased once and that form is used for the access,
        ' permission and update calls.
        Dim usuarioAtual As String = UCase(AutenticadorHandler.UsuarioAutenticado())
        Dim validacao As ValidadePermissao
        Dim servicoGerPermissoes As New GerPermissoes
        Dim gerCotacao As New GerCotacao
        Dim servicoGerConfiguracoeUAU As New GerConfiguracoesUAU
        ' Checks run in a fixed order: the company and work must exist, the user must access them,
        ' FIANALISE write permission is needed, and follow-up must be enabled. Only then is the
        ' purchase order updated.
        Try
            'validação consulta obra
            If gerObras.ConsultarObraPorChave(request.codigoEmpresa, request.codigoObra).RowCount = 0 Then
                Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
            End If

            resultado = gerObras.VerificarUsuarioAcessoNaObra(usuarioAtual, request.codigoEmpresa, request.codigoObra)
            If Not resultado.Sucesso Then
                Return ResponseHandler.BadRequest("Usuário não possui acesso na empresa e obra informada.")
            End If
            validacao = servicoGerPermissoes.UsuarioPossuiPermissao(usuarioAtual, "FIANALISE", EnumPermissaoUAU.PermitirGravar)
            If validacao.TemPermissao = False Then
                Return ResponseHandler.BadRequest(validacao.MensValidacao)
            End If

            ' Follow-up counts as enabled only when the setting is exactly "Sim"; the "-1" default
            ' disables it.
            If servicoGerConfiguracoeUAU.ConsultarConfigGerais("confgeral", "WHabilitaFollowUP", "-1") <> "Sim" Then
                Return ResponseHandler.BadRequest("Follow Up de compras está desabilitado nas configurações do sistema.")
            End If
            ' Records the supplier's response type and note on the purchase order; a failed
            ' result's message becomes the bad-request body.
            resultado = gerCotacao.AtualizarOrdemDeCompra(request.codigoEmpresa, request.codigoObra, request.ordemDeCompra, request.nomeFornecedor, usuarioAtual, request.tipoResposta, request.observacao)
            If Not resultado.Sucesso Then
                Return ResponseHandler.BadRequest(resultado.Mensagem)
            End If
            ' Success returns 200 with no body.
            Return Ok()
        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack, so this endpoint does
            ' not convert exceptions through ResponseHandler.ServerError.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates a material order request step by step, stopping at the first failure with a bad
    ''' request, then saves it through GravarPedidoDeCompra.
    ''' </summary>
    <Integracao()>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    <Route("GravarPedidoDeCompraDoTipoMaterial")>
    Public Function GravarPedidoDeCompraDoTipoMaterial(ByVal request As GerarPedidoDeCompraDoTipoMaterialRequest) As IHttpActionResult
        Dim novaRequisicao As New GravarPedidoDeCompraRequest
        Dim resultado As New ResultadoExecucao
        Dim insCompraCtrFisico As New List(Of InsumoCompraPedido)
        Dim gerOrcamento As New GerControleFisicoOrcamento
        Dim insCompraCtrFisicoExtrapolados As New InsumoCompraControleFisico
        Dim tradutor As New TradutorInsumosControleFisico
        Dim gerPedidos As New GerPedidos
        Try

            'chamada ao serviço de validações de pedido de compra
            resultado = ValidarPedidosDeCompra(request, tipoPed.material)
            If Not resultado.Sucesso Then
                Return ResponseHandler.BadRequest(resultado.Mensagem)
            End If

            'Validação para os casos de usuário sem permissão de assistente de pedido
            resultado = gerPedidos.TestarPermissaoSemAcessoAssistentePedido(EnumPermAssistPed.PermitirLiberarPedOuAlterarEntrega, request.dadosPedido.usuario, request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
            ' Here a Sucesso result is treated as a refusal, and its message is returned as a bad
            ' request.
            If resultado.Sucesso Then
                Return ResponseHandler.BadRequest(resultado.Mensagem)
            End If

            'converte solicitação de pedido em um objeto request de pedido para o US-GRAVAR
            novaRequisicao = MontarRequestGravarPedidoMaterial(request, tipoPed.material)

            'verificar se saldo de solicitação de serviço e item de pedido é o mesmo
            resultado = New ResultadoExecucao
            ' The saved link balances are checked on the converted request, so this must follow
            ' MontarRequestGravarPedidoMaterial.
            resultado = ValidarSaldoPendenteVinculoItemPedido(novaRequisicao)
            If Not resultado.Sucesso Then
                Return ResponseHandler.BadRequest(resultado.Mensagem)
            End If
            'Monta lista de Insumo compra para validação do controle físico e orçamento
            insCompraCtrFisico = MontarListaInsumoCompraPedido(novaRequisicao)
            ''chamada para validação de utilização do controle físico
            resultado = gerOrcamento.ValidarControleFisicoGerarPedido(insCompraCtrFisico, novaRequisicao.codigo_empresa, novaRequisicao.codigo_obra, insCompraCtrFisicoExtrapolados)
            If Not resultado.Sucesso Then
                Return ResponseHandler.BadRequest(resultado.Mensagem)
            End If
            'em caso de extrapolar itens, montar lista de insumos extrapolados para gravação
            If insCompraCtrFisicoExtrapolados.CountListaInsumos > 0 Then
                ' When the physical-control check reports any extrapolated insumo, the list built
                ' from the request items is converted and attached so it is saved with the order.
                novaRequisicao.InsumosExtrapolados = tradutor.ConverterInsumosParaInsExtrapolados(insCompraCtrFisico)
            End If
            'Execução de gravação de pedido
            Return GravarPedidoDeCompra(novaRequisicao)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Maps each order item's ItensCotTemp to an InsumoCompraPedido for the physical-control check,
    ''' taking preco from the budget price PrecoOrc_temp.
    ''' </summary>
    Private Function MontarListaInsumoCompraPedido(itensPedido As GravarPedidoDeCompraRequest) As List(Of InsumoCompraPedido)
        Dim listaIns As New List(Of InsumoCompraPedido)
        Try
            Return itensPedido.listinfoitens_ped.Select(Function(item) New InsumoCompraPedido() With {
                .codigoInsumo = item.ItensCotTemp.Insumo_temp,
                .unidade = item.ItensCotTemp.Unid_temp,
                 .quantidade = item.ItensCotTemp.Qtde_temp,
                 .preco = item.ItensCotTemp.PrecoOrc_temp,
                .codJustificativa = item.ItensCotTemp.codJustificativa_temp,
                .justificativa = item.ItensCotTemp.justificativa_temp}).ToList
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class

End Namespace
