' Serves dashboard data over versioned Web API routes, and each action builds a new GerDashBoard
' per request and calls one of its methods. Most actions turn the returned DataSet into a response
' with Utilitarios.RetornaDataSetJson. Loading a dashboard's data is different: the DataSet is
' serialized to JSON here, compressed with Compactador, and the bytes are returned. Any exception
' inside an action goes to ResponseHandler.ServerError.
Imports System.Web.Http
Imports Talledex.UAU.DAL
Imports Microsoft.AspNet.WebApi.Versioning
Imports Newtonsoft.Json
Imports UAUApi.Models.ContratoMedicao
Imports UAUApi.Models.Dashboard

Namespace Dashboard
    <RoutePrefix("api/v{version:apiVersion}/Dashboard")>
    Public Class DashboardController
        Inherits ApiController

        <Route("ConsultarTodosDashboards")>
        Public Function ConsultarTodosDashboards() As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.GerDashBoard
                Dim doc As New Talledex.UAU.Repositorio.Dashboard
                Dim ds As DataSet

                ds = bus.ConsultarDashboards(Talledex.UAU.Comp.EnumStatusAtivoInativo.Todos).GetDataSet

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarTodosDashboardsModelos")>
        Public Function ConsultarTodosDashboardsModelos() As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.GerDashBoard
                Dim doc As New Talledex.UAU.Repositorio.DashboardModelo
                Dim ds As DataSet

                ds = bus.ConsultarTodosDashboardModelo.GetDataSet

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarDashboardPorNumeroDoDashboard")>
        Public Function ConsultarDashboardPorNumeroDoDashboard(ByVal request As ConsultarDashboardPorNumeroDoDashboardRequest) As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.GerDashBoard
                Dim doc As New Talledex.UAU.Repositorio.DashboardInfo
                Dim dashboard As New Talledex.UAU.Repositorio.Dashboard
                Dim ds As DataSet

                ' The request's num_dash goes to the same ConsultarDashboards call used for the
                ' full listing, which here selects by dashboard number instead of by status.
                ds = bus.ConsultarDashboards(request.num_dash).GetDataSet

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ExecutarQueryDashboard")>
        Public Function ExecutarQueryDashboard(ByVal request As ExecutarQueryDashboardRequest) As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.GerDashBoard
                Dim retorno As New DataSet

                ' The query text from the request is passed unchanged to the business layer, and
                ' whatever DataSet comes back becomes the JSON response.
                retorno = bus.ExecutarQueryDashboard(request.query)

                Return Utilitarios.RetornaDataSetJson(retorno)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("CarregarDadosDashboard")>
        Public Function CarregarDadosDashboard(ByVal request As CarregarDadosDashboardRequest) As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.GerDashBoard
                Dim dtRetorno As New DataTable
                Dim dsRetorno As New DataSet
                Dim compactador As New Talledex.UAU.Comp.Compactador

                ' Loading the dashboard contents needs both the dashboard number and its model
                ' number from the request.
                dsRetorno = bus.CarregarDashboard(request.num_dash, request.numdash_modelo)

                Dim jsonContent = JsonConvert.SerializeObject(dsRetorno, Formatting.Indented)
                Dim content As Byte()

                ' Nothing is passed as the second argument. The byte array returned by Ok is the
                ' compressed JSON, not the JSON text, so callers have to decompress it before
                ' parsing.
                content = compactador.CompactarConteudoString(jsonContent, Nothing)


                Return Ok(content)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
    End Class
End Namespace
