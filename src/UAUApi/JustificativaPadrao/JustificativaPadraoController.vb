' Returns JustificativaPadrao entries filtered by tipo or by status, drawing on GerPedidos for one
' route and CommonsIntegration for the others. Both tipo routes accept the same request model, so
' the caller picks the output shape by route: DataSet JSON or the integration object serialized
' through Ok.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.JustificativaPadrao.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons
Imports UAUApi.Models.JustificativaPadrao

Namespace JustificativaPadrao

    <RoutePrefix("api/v{version:apiVersion}/JustificativaPadrao")>
    Public Class JustificativaPadraoController
        Inherits System.Web.Http.ApiController

        <Route("ConsultarJustificativasPadraoPorTipo")>
        Public Function ConsultarJustificativasPadraoPorTipo(request As ConsultarJustificativasPadraoPorTipoRequest) As IHttpActionResult
            Dim result As IHttpActionResult
            ' GerPedidos is built before the Try, so an exception from its constructor leaves the
            ' action without becoming a ServerError response.
            Dim justificativaPadrao As New GerPedidos()

            Try
                ' GetDataSet turns the component's result into a DataSet so that
                ' RetornaDataSetJson can emit it.
                result = RetornaDataSetJson(justificativaPadrao.BuscarJustificativaPadraoAtivaPorTipo(request.tipo).GetDataSet())
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("RetornarJustificativasPadraoPorTipo")>
        Public Function RetornarJustificativasPadraoPorTipo(request As ConsultarJustificativasPadraoPorTipoRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                Dim commonsIntegration As New CommonsIntegration
                ' Takes the same tipo as the route above, but the CommonsIntegration result is
                ' serialized directly rather than as DataSet JSON.
                result = Ok(commonsIntegration.RetornaJustificativasPadraoPorTipo(request.tipo))
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

        <Route("RetornarJustificativasPadraoPorStatus")>
        Public Function RetornarJustificativasPadraoPorStatus(request As JustificativasPadraoPorStatusRequest) As IHttpActionResult
            Dim result As IHttpActionResult

            Try
                Dim commonsIntegration As New CommonsIntegration
                result = Ok(commonsIntegration.RetornaJustificativasPadraoPorStatus(request.status))
            Catch ex As Exception
                result = ResponseHandler.ServerError(ex, "")
            End Try

            Return result
        End Function

    End Class

End Namespace
