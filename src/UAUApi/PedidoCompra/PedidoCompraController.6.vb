' Exposes HTTP endpoints that create purchase orders of several material and service types. Each
' one turns its type-specific request into a GravarPedidoDeCompraRequest and hands it to the
' shared GravarPedidoDeCompra method. Every endpoint runs the same order: ValidarPedidosDeCompra
' with the matching tipoPed value, then a permission check, then a Montar builder. As soon as a
' step reports failure, the endpoint returns a bad request carrying the result's Mensagem.
' Material endpoints also build an insumo list from the assembled request and run it through the
' budget's physical control check, attaching extrapolated insumos before saving, while service
' endpoints skip that check and use the service-specific permission and builder methods. Any
' exception thrown along the way becomes a server error through ResponseHandler.ServerError.
Imports Talledex.Uau.Comp
Imports Talledex.UAU.Comp.GerPedidos
Imports Talledex.Uau.CRM
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Suprimentos
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.PedidoCompra
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http
Imports Talledex.UAU.Obras
Imports UAUApi.Helper
Imports UAUApi.Models
Imports UAUApi.UAU
Imports Talledex.Uau.Utils
Imports Talledex.UAU.AppService.Core
Imports Talledex.UAU.AppService


Namespace PedidoCompra
    Partial Public Class PedidoCompraController
        Inherits ApiController

        ''' <summary>
        ''' Saves an advance-type (adiantamento) material order. Unlike the other material routes,
        ''' it first reads the work's ObraOrcamento record, and that record can switch the physical
        ''' control check off, so the order may be saved without extrapolated insumos being computed
        ''' here.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoAdiantamento")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoAdiantamento(request As GerarPedidoDeCompraDoTipoAdiantamentoRequest) As IHttpActionResult
            Dim pedidoRequest As New GravarPedidoDeCompraRequest
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim listaInsumos As New List(Of Talledex.Uau.Obras.ControleFisicoMod.Classes.InsumoCompraPedido)
            Dim gerControleFisicoOrcamento As New Talledex.UAU.Obras.GerControleFisicoOrcamento
            ' Created fresh on each call. The physical control validation receives this object,
            ' and its CountListaInsumos is read afterwards to decide whether extrapolated insumos
            ' are attached.
            Dim insumoCompraControleFisico As New Talledex.UAU.Obras.InsumoCompraControleFisico
            Dim tradutor As New TradutorInsumosControleFisico
            Dim gerPedido As New GerPedidos
            Try
                ' Validation runs on the raw request with the adiantamento type before anything is
                ' assembled, so a malformed payload is rejected before any permission test, lookup
                ' or conversion happens.
                resultado = ValidarPedidosDeCompra(request, tipoPed.adiantamento)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                resultado = gerPedido.TestarPermissaoSemAcessoAssistentePedido(EnumPermAssistPed.PermitirCriarPedido, request.dadosPedido.usuario, request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                If resultado.Sucesso Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' Everything below reads from pedidoRequest, not from the original request, so the
                ' company and work codes used for the budget lookup and the physical control come
                ' from the assembled object.
                pedidoRequest = MontarRequestGravarPedidoMaterial(request, tipoPed.adiantamento, False)

                resultado = New Talledex.UAU.Comp.ResultadoExecucao
                ' Checks the pending balance of item links on the assembled request. A failure
                ' returns its Mensagem as a bad request before the insumo list is built.
                resultado = ValidarSaldoPendenteVinculoItemPedido(pedidoRequest)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)

                ' This list feeds the physical control validation and, when extrapolations are
                ' reported, the translator that fills InsumosExtrapolados.
                listaInsumos = MontarListaInsumoCompraPedido(pedidoRequest)

                Dim daoObraOrcamento As New Talledex.UAU.Repositorio.ObraOrcamento
                ' Defaults to True, so the check still runs when no budget record exists for the
                ' company and work.
                Dim validarControleFisicoGerarPedido As Boolean = True

                ' Loads by company and work code; RowCount below tells whether a matching record
                ' was found.
                daoObraOrcamento.LoadByPrimaryKey(pedidoRequest.codigo_empresa, pedidoRequest.codigo_obra)

                ' Trace: no record gives RowCount 0, so the check runs. A record whose
                ' ConsumirSaldoListaFatDireto_obrOrc is True also lets the check run. A record
                ' with that flag False skips the check, and InsumosExtrapolados is not set in this
                ' method.
                If daoObraOrcamento.RowCount <> 0 Then
                    If daoObraOrcamento.ConsumirSaldoListaFatDireto_obrOrc = False Then
                        validarControleFisicoGerarPedido = False
                    End If
                End If

                If validarControleFisicoGerarPedido = True Then
                    'Registrar insumos extrapolados conforme o Controle Físico
                    resultado = gerControleFisicoOrcamento.ValidarControleFisicoGerarPedido(listaInsumos, pedidoRequest.codigo_empresa, pedidoRequest.codigo_obra, insumoCompraControleFisico)
                    ' A failed physical control result stops the save and returns its message. A
                    ' successful result can still report insumos beyond budget through
                    ' insumoCompraControleFisico.
                    If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                    ' Extrapolated insumos are attached only when the validation reported at least
                    ' one. With a count of zero, InsumosExtrapolados is left as
                    ' MontarRequestGravarPedidoMaterial produced it.
                    If insumoCompraControleFisico.CountListaInsumos > 0 Then
                        ' The translator converts listaInsumos, the list built from the assembled
                        ' request, into the form stored on pedidoRequest.
                        pedidoRequest.InsumosExtrapolados = tradutor.ConverterInsumosParaInsExtrapolados(listaInsumos)
                    End If
                End If

                ' Persistence and the success response are delegated to GravarPedidoDeCompra,
                ' which every endpoint in this class ends with.
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                ' Any exception from validation, lookup, conversion or saving is reported as a
                ' server error rather than a bad request, so callers can tell pending-rule
                ' failures apart from unexpected faults.
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves an emergency material order. It follows the advance route's sequence, but the
        ''' physical control check always runs, because there is no ObraOrcamento lookup that could
        ''' switch it off.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoEmergencial")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoEmergencial(request As GerarPedidoDeCompraDoTipoEmergencialRequest) As IHttpActionResult

            Dim gerPedido As New GerPedidos
            ' Declared without New; it is assigned inside Try before its first read, as is
            ' pedidoRequest.
            Dim resultado As Talledex.UAU.Comp.ResultadoExecucao
            Dim pedidoRequest As GravarPedidoDeCompraRequest
            Dim listaInsumos As New List(Of Talledex.Uau.Obras.ControleFisicoMod.Classes.InsumoCompraPedido)
            Dim gerControleFisicoOrcamento As New Talledex.UAU.Obras.GerControleFisicoOrcamento
            Dim insumoCompraControleFisico As New Talledex.UAU.Obras.InsumoCompraControleFisico
            Dim tradutor As New TradutorInsumosControleFisico

            Try
                ' Validation uses the emergencial type, and that same value is later passed to
                ' MontarRequestGravarPedidoMaterial so the assembled order keeps it.
                resultado = ValidarPedidosDeCompra(request, tipoPed.emergencial)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                resultado = gerPedido.TestarPermissaoSemAcessoAssistentePedido(EnumPermAssistPed.PermitirCriarPedido, request.dadosPedido.usuario, request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                If resultado.Sucesso Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' Assembled only after validation and the permission test, so the builder works on
                ' a request that has already passed both.
                pedidoRequest = MontarRequestGravarPedidoMaterial(request, tipoPed.emergencial, False)

                resultado = New Talledex.UAU.Comp.ResultadoExecucao
                ' The pending link balance is checked on the assembled request. A failure ends the
                ' call with its Mensagem before any insumo is examined.
                resultado = ValidarSaldoPendenteVinculoItemPedido(pedidoRequest)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)

                ' Built from pedidoRequest, so the insumos reflect the builder's output rather
                ' than the raw payload.
                listaInsumos = MontarListaInsumoCompraPedido(pedidoRequest)

                'Registrar insumos extrapolados conforme o Controle Físico
                resultado = gerControleFisicoOrcamento.ValidarControleFisicoGerarPedido(listaInsumos, pedidoRequest.codigo_empresa, pedidoRequest.codigo_obra, insumoCompraControleFisico)
                ' Unconditional here: every emergency material order is checked against the
                ' physical control of its company and work.
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' Only a positive count attaches extrapolated insumos; the whole listaInsumos goes
                ' to the translator.
                If insumoCompraControleFisico.CountListaInsumos > 0 Then
                    pedidoRequest.InsumosExtrapolados = tradutor.ConverterInsumosParaInsExtrapolados(listaInsumos)
                End If

                ' Saving and the response body come from GravarPedidoDeCompra, as in the other
                ' endpoints.
                Return GravarPedidoDeCompra(pedidoRequest)

            Catch ex As Exception
                ' Exceptions become server errors; pending-rule failures have already returned as
                ' bad requests above.
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves a patrimony-type material order. Its permission test uses
        ''' PermitirCriarPedidoPatrimonial instead of PermitirCriarPedido, and otherwise it follows
        ''' the emergency flow with an unconditional physical control check.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoPatrimonio")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoPatrimonio(request As GerarPedidoDeCompraDoTipoPatrimonioRequest) As IHttpActionResult
            Dim pedidoRequest As New GravarPedidoDeCompraRequest
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim listaInsumos As New List(Of Talledex.Uau.Obras.ControleFisicoMod.Classes.InsumoCompraPedido)
            Dim gerControleFisicoOrcamento As New Talledex.UAU.Obras.GerControleFisicoOrcamento
            Dim insumoCompraControleFisico As New Talledex.UAU.Obras.InsumoCompraControleFisico
            Dim tradutor As New TradutorInsumosControleFisico
            Dim gerPedido As New GerPedidos
            Try

                ' Validation receives the patrimonio type, the same value the builder gets below.
                resultado = ValidarPedidosDeCompra(request, tipoPed.patrimonio)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' The permission flag here differs from the other material routes, so patrimony
                ' orders are governed by their own assistant permission.
                resultado = gerPedido.TestarPermissaoSemAcessoAssistentePedido(EnumPermAssistPed.PermitirCriarPedidoPatrimonial, request.dadosPedido.usuario, request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                If resultado.Sucesso Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                pedidoRequest = MontarRequestGravarPedidoMaterial(request, tipoPed.patrimonio, False)

                resultado = New Talledex.UAU.Comp.ResultadoExecucao
                ' The pending link balance is checked before the insumo list is built; a failure
                ' returns the message unchanged.
                resultado = ValidarSaldoPendenteVinculoItemPedido(pedidoRequest)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)

                listaInsumos = MontarListaInsumoCompraPedido(pedidoRequest)

                'Registrar insumos extrapolados conforme o Controle Físico
                resultado = gerControleFisicoOrcamento.ValidarControleFisicoGerarPedido(listaInsumos, pedidoRequest.codigo_empresa, pedidoRequest.codigo_obra, insumoCompraControleFisico)
                ' The physical control check always runs for patrimony orders; a failure returns
                ' its message as a bad request.
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' With a count of zero the request is saved without translated extrapolated
                ' insumos.
                If insumoCompraControleFisico.CountListaInsumos > 0 Then
                    pedidoRequest.InsumosExtrapolados = tradutor.ConverterInsumosParaInsExtrapolados(listaInsumos)
                End If

                ' The assembled patrimony request is persisted by the shared save method.
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves a contract-material order. It goes from building the request straight to the
        ''' insumo list, with no ValidarSaldoPendenteVinculoItemPedido step between them, and then
        ''' always runs the physical control check.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoContratoMaterial")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoContratoMaterial(request As GerarPedidoDeCompraDoTipoContratoMaterialRequest) As IHttpActionResult
            ' Visual Basic names are case-insensitive, so pedidoRequest used below refers to this
            ' same variable.
            Dim PedidoRequest As New GravarPedidoDeCompraRequest
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim listaInsumos As New List(Of Talledex.Uau.Obras.ControleFisicoMod.Classes.InsumoCompraPedido)
            Dim gerControleFisicoOrcamento As New Talledex.UAU.Obras.GerControleFisicoOrcamento
            Dim insumoCompraControleFisico As New Talledex.UAU.Obras.InsumoCompraControleFisico
            Dim tradutor As New TradutorInsumosControleFisico
            Dim gerPedido As New GerPedidos
            Try
                ' Validation uses the contratoMat type, which the builder also receives.
                resultado = ValidarPedidosDeCompra(request, tipoPed.contratoMat)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                resultado = gerPedido.TestarPermissaoSemAcessoAssistentePedido(EnumPermAssistPed.PermitirCriarPedido, request.dadosPedido.usuario, request.dadosPedido.codigoEmpresa, request.dadosPedido.codigoObra)
                If resultado.Sucesso Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' The request comes from the material builder, so contract-material orders share
                ' the material request shape and the insumo handling below.
                pedidoRequest = MontarRequestGravarPedidoMaterial(request, tipoPed.contratoMat, False)

                ' The list is built directly after assembly, since this route performs no pending
                ' balance check.
                listaInsumos = MontarListaInsumoCompraPedido(pedidoRequest)

                'Registrar insumos extrapolados conforme o Controle Físico
                resultado = gerControleFisicoOrcamento.ValidarControleFisicoGerarPedido(listaInsumos, pedidoRequest.codigo_empresa, pedidoRequest.codigo_obra, insumoCompraControleFisico)
                ' A failed physical control result ends the call with its message before anything
                ' is saved.
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                If insumoCompraControleFisico.CountListaInsumos > 0 Then
                    ' Extrapolated insumos are translated from listaInsumos only when the
                    ' validation counted at least one.
                    pedidoRequest.InsumosExtrapolados = tradutor.ConverterInsumosParaInsExtrapolados(listaInsumos)
                End If

                ' Saving is delegated to the same method used by every other route.
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves a service order. It has no insumo list or physical control check, and the
        ''' permission is checked by ValidarPermissaoAssistentePedidoServico, which receives the
        ''' whole request and the tipoPed value; a non-success result returns a bad request.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoServico")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoServico(request As GerarPedidoDeCompraDoTipoServicoRequest) As IHttpActionResult
            ' The locals are declared inside Try here; an exception while creating them is
            ' therefore also reported as a server error.
            Try
                Dim pedidoRequest As New GravarPedidoDeCompraRequest
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                resultado = ValidarPedidosDeCompra(request, tipoPed.servico)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' The service permission check returns failure as Sucesso False, which ends the
                ' call with its Mensagem.
                resultado = ValidarPermissaoAssistentePedidoServico(request, tipoPed.servico)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' The service builder replaces the material builder, and the same tipoPed value
                ' goes to validation, permission and assembly.
                pedidoRequest = MontarRequestGravarPedidoServico(request, tipoPed.servico, False)
                ' No physical control step runs for services, so InsumosExtrapolados is left as
                ' the builder set it.
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves an advance-type service order. It follows the same sequence as the plain service
        ''' route and differs only in passing servicoAdiantamento to validation, permission and the
        ''' builder.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoServicoAdiantamento")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoServicoAdiantamento(request As GerarPedidoDeCompraDoTipoServicoAdiantamentoRequest) As IHttpActionResult
            Try
                Dim pedidoRequest As New GravarPedidoDeCompraRequest
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                resultado = ValidarPedidosDeCompra(request, tipoPed.servicoAdiantamento)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' Permission is checked per service type, so advance service orders can be allowed
                ' or refused independently of plain service orders.
                resultado = ValidarPermissaoAssistentePedidoServico(request, tipoPed.servicoAdiantamento)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' The builder receives the same type value used in the checks above, keeping the
                ' saved order consistent with what was validated.
                pedidoRequest = MontarRequestGravarPedidoServico(request, tipoPed.servicoAdiantamento, False)
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves an emergency service order. The flow matches the plain service route, with
        ''' servicoEmergencial passed to all three steps.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoServicoEmergencial")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoServicoEmergencial(request As GerarPedidoDeCompraDoTipoServicoEmergencialRequest) As IHttpActionResult
            Try
                Dim pedidoRequest As New GravarPedidoDeCompraRequest
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                resultado = ValidarPedidosDeCompra(request, tipoPed.servicoEmergencial)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' A refused service permission returns a bad request before any request is
                ' assembled.
                resultado = ValidarPermissaoAssistentePedidoServico(request, tipoPed.servicoEmergencial)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                pedidoRequest = MontarRequestGravarPedidoServico(request, tipoPed.servicoEmergencial, False)
                ' Any exception from assembly or saving falls through to the server error handler
                ' below.
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves a regularization service order. The flow is the same as the other service routes,
        ''' with servicoRegularizacao passed to validation, permission and assembly.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoServicoRegularizacao")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoServicoRegularizacao(request As GerarPedidoDeCompraDoTipoServicoRegularizacaoRequest) As IHttpActionResult
            Try
                Dim pedidoRequest As New GravarPedidoDeCompraRequest
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                resultado = ValidarPedidosDeCompra(request, tipoPed.servicoRegularizacao)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                resultado = ValidarPermissaoAssistentePedidoServico(request, tipoPed.servicoRegularizacao)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' Assembly happens only after both the validation and the permission checks
                ' succeed.
                pedidoRequest = MontarRequestGravarPedidoServico(request, tipoPed.servicoRegularizacao, False)
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves a complement service order. It follows the service sequence with
        ''' servicoComplemento passed to each step.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoServicoComplemento")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoServicoComplemento(request As GerarPedidoDeCompraDoTipoServicoComplementoRequest) As IHttpActionResult
            Try
                Dim pedidoRequest As New GravarPedidoDeCompraRequest
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                resultado = ValidarPedidosDeCompra(request, tipoPed.servicoComplemento)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' The permission result is checked by its Sucesso flag; False returns the message
                ' as a bad request.
                resultado = ValidarPermissaoAssistentePedidoServico(request, tipoPed.servicoComplemento)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                pedidoRequest = MontarRequestGravarPedidoServico(request, tipoPed.servicoComplemento, False)
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Saves a contract service order. It uses the service sequence with servicoContrato, and
        ''' has no physical control step, unlike the contract-material route.
        ''' </summary>
        <Route("GravarPedidoDeCompraDoTipoServicoContrato")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of String)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de pendência.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarPedidoDeCompraDoTipoServicoContrato(request As GerarPedidoDeCompraDoTipoServicoContratoRequest) As IHttpActionResult
            Try
                Dim pedidoRequest As New GravarPedidoDeCompraRequest
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                resultado = ValidarPedidosDeCompra(request, tipoPed.servicoContrato)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                resultado = ValidarPermissaoAssistentePedidoServico(request, tipoPed.servicoContrato)
                If (Not resultado.Sucesso) Then Return ResponseHandler.BadRequest(resultado.Mensagem)
                ' The service builder produces the request for contract services, so these orders
                ' carry no insumo translation from this class.
                pedidoRequest = MontarRequestGravarPedidoServico(request, tipoPed.servicoContrato, False)
                Return GravarPedidoDeCompra(pedidoRequest)
            Catch ex As Exception
                ' As in every endpoint here, an exception is reported through
                ' ResponseHandler.ServerError rather than as a validation failure.
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class
End Namespace
