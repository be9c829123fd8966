' Serves one GET-style web API action that loads the records returned by GerMarca.ConsultarMarca,
' orders them by Descricao_mar, and sends them back as JSON, mapping any exception to a server
' error result.
Imports System.Web.Http
Imports System.Web.Http.Results
Imports System.Web.Http.Routing
Imports System.Web.Http.Controllers
Imports System.Net.Http
Imports System.Net.Http.Formatting
Imports Dradevio.Utils
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL


Namespace Marca
<RoutePrefix("api/v{version:apiVersion}/Marca")>
Public Class MarcaController
    Inherits System.Web.Http.ApiController

    <Route("ConsultarMarca")> Public Function ConsultarMarca() As IHttpActionResult
        Try
            Dim servico As New GerMarca
            Dim dt As New DataTable


            ' Only the first table of the returned data set is read; any further tables are
            ' ignored.
            dt = servico.ConsultarMarca().GetDataSet().Tables(0)
            dt.DefaultView.Sort = "Descricao_mar ASC"
            ' Setting the sort only reorders the view, so ToTable is what produces the sorted copy
            ' that gets serialized.
            Return RetornaDataTableJson(dt.DefaultView.ToTable())

        Catch ex As Exception
            Return ServerError(ex)
        End Try
    End Function

End Class
End Namespace
