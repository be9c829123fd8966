' Serves dashboard cards for the mobile client through versioned Web API routes. Both actions
' forward the request's Empresa, Obra and Fornecedor to a new DashboardMobileIntegration,
' serialize the returned model to a JSON string with Json.NET and return that string. Exceptions
' go to ResponseHandler.ServerError.
Imports System.Web.Http
Imports Microsoft.AspNet.WebApi.Versioning
Imports Newtonsoft.Json
Imports UAUApi.Models.DashboardMobile

Namespace DashboardMobile
    <RoutePrefix("api/v{version:apiVersion}/DashboardMobile")>
    Public Class DashboardMobileController
        Inherits ApiController

        <Route("BuscarCardsDashboard")>
        Function BuscarCards(ByVal params As DashboardInfoRequest) As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.IntegracaoMobileAPI.DashboardMobile.DashboardMobileIntegration

                Dim retApi As Talledex.UAU.Comp.IntegracaoMobileAPI.DashboardMobile.Model.DashboardCardsModel

                retApi = bus.RetornaCardsDashboard(params.Empresa, params.Obra, params.Fornecedor)

                Dim strRetorno As String

                ' Serialization happens here, so the response body is a string holding JSON text
                ' rather than the model object itself.
                strRetorno = JsonConvert.SerializeObject(retApi)

                Return Ok(strRetorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("BuscarCardCaixaObra")>
        Function BuscarCardCaixaObra(ByVal params As DashboardInfoRequest) As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.IntegracaoMobileAPI.DashboardMobile.DashboardMobileIntegration

                Dim retApi As Talledex.UAU.Comp.IntegracaoMobileAPI.DashboardMobile.Model.CardCaixaObraModel

                ' This takes the same filters as BuscarCards but returns a CardCaixaObraModel
                ' instead of the full card set.
                retApi = bus.RetornaCardCaixaObra(params.Empresa, params.Obra, params.Fornecedor)

                Dim strRetorno As String

                strRetorno = JsonConvert.SerializeObject(retApi)

                Return Ok(strRetorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class
End Namespace
