' Exposes a mobile client's HTTP endpoints under a versioned route prefix. One endpoint returns
' the "mobileHospedagem" app setting. Another turns an error report sent by the app into a log
' record and saves it. A third builds a single response of pending-approval counts by creating
' other controllers and components directly and calling their count methods with the caller's
' login. Each action keeps no shared state and passes any exception caught in its Try to
' ServerError.
Imports System.Configuration
Imports System.Web.Http
Imports Talledex.UAU
Imports UAUApi.Cotacao
Imports UAUApi.Medicao
Imports UAUApi.Models.ContratoMaterialServico
Imports UAUApi.Models.Cotacao
Imports UAUApi.Models.Dashboard
Imports UAUApi.Models.Mobile
Imports UAUApi.Models.PedidoCompra

Namespace Mobile
    <RoutePrefix("api/v{version:apiVersion}/Mobile")>
    Public Class MobileController
        Inherits ApiController

        <Route("HospedagemMobileWebAPI")>
        Public Function HospedagemMobileWebAPI() As IHttpActionResult
            Dim result As String

            Try

                result = ConfigurationManager.AppSettings("mobileHospedagem")

                ' AppSettings yields Nothing when the key is absent, so the client receives an
                ' empty string rather than null.
                If result Is Nothing Then
                    Return Ok("")
                End If

                Return Ok(result)
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        <Route("GravaLogErro")>
        Public Function GravaLogErro(request As GravaLogErroRequest) As IHttpActionResult
            Dim logErro As New Repositorio.LogInconsistenciaInfo
            Dim servico As New Comp.GerLogInconsistencia
            logErro.Descr_logi = request.descricao
            logErro.NativoInc_logi = 0
            logErro.NumInc_logi = 0
            logErro.Modulo_logi = "Mobile"
            ' VB's & treats Nothing as an empty string, so a missing part still gives text. For
            ' example, aplicativo "App", classe Nothing and metodo "Salvar" become "App -  -
            ' Salvar".
            logErro.Origem_logi = request.aplicativo & " - " & request.classe & " - " & request.metodo
            logErro.Atividade_logi = request.atividade
            logErro.NumVer_logi = request.versao
            ' The registering user is fixed as "SUPORTE" whatever login the app is using.
            logErro.UsrCad_logi = "SUPORTE"
            logErro.SistemaOper_logi = request.os
            ' The timestamp is the server's local clock, not the device's.
            logErro.DataCad_logi = DateTime.Now
            ' Only the save call is inside Try; the assignments above run before it, so their
            ' exceptions are not routed to ServerError.
            Try
                servico.GravarLogInconsistencia(logErro)
                Return Ok()
            Catch ex As Exception
                Return ServerError(ex, "")
            Finally
                ' Runs after either Return, on success or on failure.
                servico = Nothing
            End Try
        End Function

        <Route("QuantidadeProcessosUAUAprovacao")>
        Public Function QuantidadeProcessosUAUAprovacao(params As ConsultarQntProcessoAprovacaoRequest) As IHttpActionResult
            Try
                ' The counts are filled one after another; if any call throws, control jumps to
                ' the Catch and no partial result is returned.
                Dim result As New QntProcessoAprovacaoResponse
                Dim cotacaoController As New CotacaoController
                Dim medicaoController As New MedicaoController
                Dim podController As New Comp.GerItensPedidos
                Dim processoPagamentoController As New ProcessoPagamento.ProcessoPagamentoController
                Dim contratoController As New ContratoMaterialServico.ContratoMaterialServicoController
                Dim planejamentoController As New UAUApi.Planejamento.PlanejamentoController
                result.cotacao_count = cotacaoController.ContaCotacoesMob(params.loginUsuario)
                result.medicao_count = medicaoController.QuantidadeMedicoesPendentes(params.loginUsuario)
                ' The same payment controller instance supplies two counts, dvq_count and
                ' pagamento_count.
                result.dvq_count = processoPagamentoController.ConsultarQuantidadeProcessosAprovarDVQ(params.loginUsuario)
                result.pagamento_count = processoPagamentoController.ContaProcessoEmissaoPagamentoResumido(params.loginUsuario)
                ' Only the login is supplied here; the remaining three arguments are passed as
                ' empty strings.
                result.pedidos_de_compras_count = podController.ContarTotalPedidosPendentesAgrupadosPorObraAPP(params.loginUsuario, "", "", "")
                result.contrato_count = contratoController.QtdeContratosAprovacoesPendentesMob(New QtdeContratosAprovacoesPendentesRequest() With {
                .usuario = params.loginUsuario})

                ' Unlike the login-only counts above, this count and the planning count below also
                ' receive the caller's cargo and departamento codes.
                result.config_cotacao_count = cotacaoController.ConsultarQuantidadeCotacaoPendentePorObraMob(New ConsultarQuantidadeCotacaoPendentePorObraRequest() With {
                    .codigoCargo = params.codigoCargo,
                    .loginUsuario = params.loginUsuario,
                    .codigoDepartamento = params.codigoDepartamento
                    })

                ' The request type names its fields cargo, usuario and departamento, so each value
                ' is mapped explicitly from the codigo and login fields of params.
                result.planejamento_count = planejamentoController.ConsultarQuantidadeAprovacaoPlPendentePorUsuarioMob(New UAUApi.Models.Planejamento.ConsultarAprovacaoPlPendentePorUsuarioRequest With {
                                                                                                                      .cargo = params.codigoCargo,
                                                                                                                      .usuario = params.loginUsuario,
                                                                                                                      .departamento = params.codigoDepartamento})

                ' Ok serializes the populated response object as the body of the reply.
                Return Ok(result)
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try

        End Function

    End Class

End Namespace
