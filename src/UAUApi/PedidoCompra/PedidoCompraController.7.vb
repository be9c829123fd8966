' Exposes Web API actions for purchase orders, plus a helper that tests assistant permissions for
' service order items. The regularização and complemento save actions run the same chain:
' ValidarPedidosDeCompra, a permission test, building a GravarPedidoDeCompraRequest, a pending
' balance check, a physical budget control check, then GravarPedidoDeCompra. A failing step
' returns a 400 with its message, and an exception returns a 500. The two approval actions
' optionally confirm the user's department and cargo, then hand the approval to a DTO object and
' map its result to 200 or 400. Throughout, a True Sucesso from
' TestarPermissaoSemAcessoAssistentePedido is treated as a denial.
Imports System.Web
Imports System.Web.Http
Imports Swashbuckle
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports System.Net.Http
Imports System.Net
Imports Talledex.UAU.Geral.AppServices

Namespace PedidoCompra
    Partial Public Class PedidoCompraController
        Inherits ApiController


        ''' <summary>
        ''' Usado na validação do consumo do pedido em sistema externo
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        Public Function ValidarPermissaoAssistentePedidoServico(request As Object, tipoPedido As tipoPed) As ResultadoExecucao
            ' resultado starts as a fresh ResultadoExecucao so that, when no item matches any of
            ' the three origins below, there is still an object to clear and return as success.
            Dim resultado As New ResultadoExecucao
            Dim ger As New GerPedidos
            ' mensagem collects the denial messages from the three permission tests, and its being
            ' blank at the end is the only success criterion.
            Dim mensagem As String = ""
            ' The Catch rethrows the exception unchanged, so callers see the original error and
            ' stack; this method never turns an exception into a failed ResultadoExecucao.
            Try

                '******************************************************
                '*** Garantir que o usuário tem permissão de acessar
                '******************************************************

                Dim listaItens As List(Of UAUApi.Models.PedidoCompra.DadosItemPedidoCompraServico)

                ' request is typed Object, so request.listaDadosItemPedido and request.dadosPedido
                ' are late-bound and resolved at run time, and a request lacking them throws. The
                ' order type decides how the item list is turned into the common
                ' DadosItemPedidoCompraServico model.
                Select Case tipoPedido
                    Case tipoPed.servicoAdiantamento
                        ' Adiantamento items arrive as DadosItemPedidoCompraServicoAdiantamento
                        ' and are converted to the shared service item model before the origin
                        ' checks.
                        listaItens = Utilitarios.ConvertListModelOrInfo(Of Models.PedidoCompra.DadosItemPedidoCompraServico, Models.PedidoCompra.DadosItemPedidoCompraServicoAdiantamento)(request.listaDadosItemPedido, Nothing)
                    Case tipoPed.servicoContrato
                        ' Contrato items are converted the same way from
                        ' DadosItemPedidoCompraServicoContrato.
                        listaItens = Utilitarios.ConvertListModelOrInfo(Of Models.PedidoCompra.DadosItemPedidoCompraServico, Models.PedidoCompra.DadosItemPedidoCompraServicoContrato)(request.listaDadosItemPedido, Nothing)
                    Case Else
                        ' Any other order type assigns the list directly, so it must already hold
                        ' DadosItemPedidoCompraServico items; a null list makes the FindIndex
                        ' calls below throw.
                        listaItens = request.listaDadosItemPedido
                End Select

                ' The user is read once and reused for all three permission tests.
                Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado()

                ' Each origin found among the items triggers one permission test, however many
                ' items share it; for example, two Caderno items and one Contrato item give one
                ' Servico test and one Contrato test, and the Similar test is skipped.
                If listaItens.FindIndex(Function(x) x.origemServico = OrigemServico.Caderno) > -1 Then
                    ' A True Sucesso here means the Servico permission is missing for the company
                    ' and obra, so only then is its message kept.
                    resultado = ger.TestarPermissaoSemAcessoAssistentePedido(GerPedidos.EnumPermAssistPed.Servico, usuarioAutenticado, request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                    If resultado.Sucesso = True Then
                        mensagem = resultado.Mensagem
                    End If
                End If

                If listaItens.FindIndex(Function(x) x.origemServico = OrigemServico.Contrato) > -1 Then
                    resultado = ger.TestarPermissaoSemAcessoAssistentePedido(GerPedidos.EnumPermAssistPed.Contrato, usuarioAutenticado, request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                    If resultado.Sucesso = True Then
                        ' Later denials are appended after a line break, so when the Caderno test
                        ' added nothing the text begins with vbCrLf.
                        mensagem = mensagem & vbCrLf & resultado.Mensagem
                    End If
                End If

                If listaItens.FindIndex(Function(x) x.origemServico = OrigemServico.Similar_CSTTERC) > -1 Then
                    ' The ContratoSimilar permission is tested only when some item has the
                    ' Similar_CSTTERC origin.
                    resultado = ger.TestarPermissaoSemAcessoAssistentePedido(GerPedidos.EnumPermAssistPed.ContratoSimilar, usuarioAutenticado, request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                    If resultado.Sucesso = True Then
                        mensagem = mensagem & vbCrLf & resultado.Mensagem
                    End If
                End If

                ' resultado still holds whatever the last test returned, so its message is cleared
                ' and replaced with the combined text, and Sucesso is recomputed below because the
                ' test's own Sucesso has the opposite meaning.
                resultado.LimparMensagem()
                resultado.Mensagem = mensagem

                ' Trim strips only spaces, so success requires that no test contributed anything;
                ' for example, one Contrato denial leaves vbCrLf plus its text and makes Sucesso
                ' False.
                resultado.Sucesso = (Trim(mensagem) = "")

                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Insere pedidos de compra tipo regularização
        ''' </summary>
        ''' <remarks></remarks>
        ''' <returns></returns>
        <Route("GravarPedidoDeCompraDoTipoRegularizacao")>
        <Integracao>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoRegularizacao(request As Models.PedidoCompra.GerarPedidoDeCompraDoTipoRegularizacaoRequest) As IHttpActionResult
            ' requestGravarPedidoCompra is replaced by the built request before any use, and
            ' listaInsumosExtrapolados is handed to the physical control check to be read
            ' afterwards.
            Dim requestGravarPedidoCompra As New Models.PedidoCompra.GravarPedidoDeCompraRequest
            Dim resultado As New Comp.ResultadoExecucao
            Dim ListaInsumoCompraPedido As New List(Of ControleFisicoMod.Classes.InsumoCompraPedido)
            Dim GerCtrlFisicoOrc As New GerControleFisicoOrcamento
            Dim ger As New Talledex.UAU.Comp.GerPedidos
            Dim listaInsumosExtrapolados As New InsumoCompraControleFisico
            Dim tradutorInsumosCtrlFisico As New TradutorInsumosControleFisico

            ' The steps run in a fixed order, and the first failure returns 400 with that step's
            ' message, so later checks never run on an invalid or unauthorized request.
            Try

                '******************************************************
                '*** Garantir que as requisições estão funcionando
                '******************************************************

                resultado = ValidarPedidosDeCompra(request, tipoPed.regularizacao)
                ' ValidarPedidosDeCompra checks the incoming regularização request before anything
                ' is built from it.
                If resultado.Sucesso = False Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                '******************************************************
                '*** Garantir que o usuário tem permissão de acessar
                '******************************************************

                resultado = ger.TestarPermissaoSemAcessoAssistentePedido(GerPedidos.EnumPermAssistPed.Regularizacao, AutenticadorHandler.UsuarioAutenticado(), request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                ' True means the user lacks the Regularizacao assistant permission for the company
                ' and obra, so the call is refused with the returned message.
                If resultado.Sucesso = True Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                '******************************************************
                '*** Montar request
                '******************************************************

                requestGravarPedidoCompra = MontarRequestGravarPedidoRegularizacao(request, tipoPed.regularizacao, False)

                '******************************************************
                '*** Verificar se saldo pendente é compatível com o vínculo do item
                '******************************************************

                resultado = New ResultadoExecucao
                ' The balance check runs on the built GravarPedidoDeCompraRequest rather than the
                ' raw request, so it sees the items in the form they will be saved.
                resultado = ValidarSaldoPendenteVinculoItemPedido(requestGravarPedidoCompra)

                If resultado.Sucesso = False Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                '******************************************************
                '*** Verificar Se controle Fisico Gerar Pedido
                '******************************************************

                ListaInsumoCompraPedido = MontarListaInsumoCompraPedido(requestGravarPedidoCompra)
                ' The physical budget control check gets the inputs derived from the built request
                ' plus its company and obra; listaInsumosExtrapolados is read right after, so this
                ' call is where it gets its contents.
                resultado = GerCtrlFisicoOrc.ValidarControleFisicoGerarPedido(ListaInsumoCompraPedido, requestGravarPedidoCompra.codigo_empresa, requestGravarPedidoCompra.codigo_obra, listaInsumosExtrapolados)

                If resultado.Sucesso = False Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                ' When any input was flagged, the translated ListaInsumoCompraPedido list is
                ' attached as InsumosExtrapolados for GravarPedidoDeCompra; with none flagged the
                ' property is left as built.
                If listaInsumosExtrapolados.CountListaInsumos() > 0 Then
                    requestGravarPedidoCompra.InsumosExtrapolados = tradutorInsumosCtrlFisico.ConverterInsumosParaInsExtrapolados(ListaInsumoCompraPedido)
                End If

                '******************************************************
                '*** Requisição de inserção de pedidos de compra
                '******************************************************

                Return GravarPedidoDeCompra(requestGravarPedidoCompra)


            Catch ex As Exception
                ' Exceptions from any step, the final save included, become a 500 through
                ' ResponseHandler.ServerError.
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Insere pedidos de compra tipo complemento
        ''' </summary>
        ''' <remarks></remarks>
        ''' <returns></returns>
        <Route("GravarPedidoDeCompraDoTipoComplemento")>
        <Integracao>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoComplemento(request As Models.PedidoCompra.GerarPedidoDeCompraDoTipoComplementoRequest) As IHttpActionResult
            ' Mirrors the regularização action step for step; only the order type, the Complemento
            ' permission and MontarRequestGravarPedidoComplemento differ, so a change to one flow
            ' usually needs the same change here.
            Dim requestGravarPedidoCompra As New Models.PedidoCompra.GravarPedidoDeCompraRequest
            Dim resultado As New Comp.ResultadoExecucao
            Dim ListaInsumoCompraPedido As New List(Of ControleFisicoMod.Classes.InsumoCompraPedido)
            Dim GerCtrlFisicoOrc As New GerControleFisicoOrcamento
            Dim ger As New Talledex.UAU.Comp.GerPedidos
            Dim listaInsumosExtrapolados As New InsumoCompraControleFisico
            Dim tradutorInsumosCtrlFisico As New TradutorInsumosControleFisico

            Try

                '******************************************************
                '*** Garantir que as requisições estão funcionando
                '******************************************************

                resultado = ValidarPedidosDeCompra(request, tipoPed.complemento)
                ' ValidarPedidosDeCompra is called with tipoPed.complemento, so the checks for
                ' that order type apply.
                If resultado.Sucesso = False Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                '******************************************************
                '*** Garantir que o usuário tem permissão de acessar
                '******************************************************

                resultado = ger.TestarPermissaoSemAcessoAssistentePedido(GerPedidos.EnumPermAssistPed.Complemento, AutenticadorHandler.UsuarioAutenticado(), request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                ' True means the Complemento permission is missing, and the request is refused
                ' before any request is built.
                If resultado.Sucesso = True Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                '******************************************************
                '*** Montar request
                '******************************************************

                requestGravarPedidoCompra = MontarRequestGravarPedidoComplemento(request, tipoPed.complemento, False)

                '******************************************************
                '*** Verificar se saldo pendente é compatível com o vínculo do item
                '******************************************************

                resultado = New ResultadoExecucao
                ' As in the regularização flow, the balance check runs only after the request is
                ' built.
                resultado = ValidarSaldoPendenteVinculoItemPedido(requestGravarPedidoCompra)

                If resultado.Sucesso = False Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                '******************************************************
                '*** Verificar Se controle Fisico Gerar Pedido
                '******************************************************

                ListaInsumoCompraPedido = MontarListaInsumoCompraPedido(requestGravarPedidoCompra)
                resultado = GerCtrlFisicoOrc.ValidarControleFisicoGerarPedido(ListaInsumoCompraPedido, requestGravarPedidoCompra.codigo_empresa, requestGravarPedidoCompra.codigo_obra, listaInsumosExtrapolados)

                If resultado.Sucesso = False Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                ' InsumosExtrapolados is set only when the physical control check flagged inputs.
                If listaInsumosExtrapolados.CountListaInsumos() > 0 Then
                    requestGravarPedidoCompra.InsumosExtrapolados = tradutorInsumosCtrlFisico.ConverterInsumosParaInsExtrapolados(ListaInsumoCompraPedido)
                End If

                '******************************************************
                '*** Requisição de inserção de pedidos de compra
                '******************************************************

                Return GravarPedidoDeCompra(requestGravarPedidoCompra)

            Catch ex As Exception
                ' Any exception, including one from GravarPedidoDeCompra, is reported as a 500.
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Aprovar Ped. Compra (Material) Utilizando Assistente Mobile
        ''' </summary>
        ''' <param name="request">codigo_obra,insumo,item_ped,num_pedido,departamento,cargo,cod_justificativa,obs_justificativa</param>
        ''' <returns></returns>
        <Route("AprovarPedidoCompraMaterialApp")>
        <Integracao>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AprovarPedidoCompraMaterialApp(request As UAUApi.Models.PedidoCompra.AprovarPedidoCompraMaterialAppRequest) As IHttpActionResult
            ' Approval is delegated to DtoDadosAprovacaoPedidoCompra; this action only checks the
            ' optional lotação and maps the outcome to HTTP.
            Try
                Dim GerAprovacaoPedidoCompra As New Comp.DtoDadosAprovacaoPedidoCompra
                Dim ResultadoPedido As New Comp.ResultadoExecucao
                Dim GerUsuarios As New Talledex.UAU.Comp.GerUsuarios
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()

                ' Department and cargo are checked only when a department is sent; with no
                ' department the cargo goes to the approval unchecked.
                If Not String.IsNullOrEmpty(request.departamento) Then
                    ' The user name is upper-cased for this lookup only; the approval call below
                    ' receives it as returned by the authenticator.
                    Dim resultadoValidacao = GerUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(usuario.ToUpper(), request.departamento, request.cargo)
                    If resultadoValidacao.Sucesso = False Then
                        ' The message text is a fixed literal and names the fields as
                        ' request.departamento/request.cargo.
                        Return ResponseHandler.BadRequest("Usuário não pertence ao request.departamento/request.cargo informado.", "")
                    End If
                End If

                ' The authenticated user, not a request field, is passed as the approver together
                ' with the item identified by company, obra, insumo, item_ped and num_pedido.
                ResultadoPedido = GerAprovacaoPedidoCompra.AprovarPedidoCompraMaterialMob(request.codigo_empresa, request.codigo_obra,
                                                                                request.insumo, request.item_ped, request.num_pedido,
                                                                                usuario, request.departamento, request.cargo,
                                                                                request.cod_justificativa, request.obs_justificativa)

                ' A False Sucesso is returned as a 400 carrying the approval's own message.
                If ResultadoPedido.Sucesso = False Then
                    Return ResponseHandler.BadRequest(ResultadoPedido.Mensagem, "")
                End If

                ' Ok() sends a 200 with no body.
                Return Ok()

            Catch ex As Exception
                ' Exceptions from the lotação check or the approval become a 500.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Aprovar Ped. Compra (Serviço) Utilizando Assistente Mobile
        ''' </summary>
        ''' <param name="request">codigo_obra,servico,num_pedido,departamento,cargo,cod_justificativa,obs_justificativa</param>
        ''' <returns></returns>
        <Route("AprovarPedidoCompraServicoApp")>
        <Integracao>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AprovarPedidoCompraServicoApp(request As UAUApi.Models.PedidoCompra.AprovarPedidoCompraServicoAppRequest) As IHttpActionResult
            Try
                ' Same flow as the material approval, but for a service identified by servico
                ' rather than insumo and item_ped, approved through DtoDadosAprovacaoServico.
                Dim GerAprovacaoPedidoCompra As New Comp.DtoDadosAprovacaoServico
                Dim ResultadoPedidoServico As New Comp.ResultadoExecucao
                Dim GerUsuarios As New Talledex.UAU.Comp.GerUsuarios
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()

                ResultadoPedidoServico.Sucesso = False

                ' As for material, the lotação check is skipped when no department is given.
                If Not String.IsNullOrEmpty(request.departamento) Then
                    Dim resultadoValidacao = GerUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(usuario.ToUpper(), request.departamento, request.cargo)
                    If resultadoValidacao.Sucesso = False Then
                        Return ResponseHandler.BadRequest("Usuário não pertence ao request.departamento/request.cargo informado.", "")
                    End If
                End If

                ' The authenticated user is passed as the approver, along with the justification
                ' code and note from the request.
                ResultadoPedidoServico = GerAprovacaoPedidoCompra.AprovarPedidoCompraServicoMob(request.codigo_empresa, request.codigo_obra,
                                                                                request.servico, request.num_pedido,
                                                                                usuario, request.departamento, request.cargo,
                                                                                request.cod_justificativa, request.obs_justificativa)

                ' A refused service approval is returned as a 400 with its message.
                If ResultadoPedidoServico.Sucesso = False Then
                    Return ResponseHandler.BadRequest(ResultadoPedidoServico.Mensagem, "")
                End If

                Return Ok()

            Catch ex As Exception
                ' Exceptions are reported as a 500 through ResponseHandler.ServerError.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
    End Class
End Namespace
