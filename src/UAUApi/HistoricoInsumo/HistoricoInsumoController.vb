' Serves one Web API action that reads item price history through
' Comp.GerHistoricoInsumo.ConsultarHistoricoPrecoItensMobile, filtered by company, work, supplier
' and input. It passes the authenticated user name in upper case. It returns the result as a JSON
' data set or a ServerError result.
Imports System.Web.Http
Imports System.Web.Http.Results
Imports UAUApi.Models
Imports UAUApi.Models.HistoricoInsumo
Imports Dradevio.Utils
Imports UAUApi.Utilitarios
Imports System.Data
Imports System.Web.Http.Cors
Imports System.Web.Http.Description
Imports UAUApi.HistoricoFornecedor
Imports System.Web.Http.Controllers
Imports Talledex.UAU
Imports Talledex.UAU.Comp

Namespace HistoricoInsumo
    <RoutePrefix("api/v{version:apiVersion}/HistoricoInsumo")>
    Public Class HistoricoInsumoController
        Inherits System.Web.Http.ApiController

        <Route("ConsultaHistoricoInsumo")>
        Public Function ConsultaHistoricoInsumo(request As ConsultaHistoricoInsumoRequest) As System.Web.Http.IHttpActionResult
            Dim resultado As System.Web.Http.IHttpActionResult
            Dim histInsumo = New Comp.GerHistoricoInsumo()
            Dim ds As System.Data.DataSet = New DataSet()

            ' This runs before the Try, so an exception from AutenticadorHandler here is not
            ' turned into a ServerError result.
            Dim vUsuario As String = AutenticadorHandler.UsuarioAutenticado().ToUpper()

            Try

                ' CByte throws an OverflowException for a periodo_relatorio outside 0–255, for
                ' example 300, which lands in the Catch below.
                ds = Comp.MetodosGerais.RetornaDataSet(histInsumo.ConsultarHistoricoPrecoItensMobile(request.codigo_empresa, request.codigo_obra, request.codigo_fornecedor,
                                                                                                     request.codigo_insumo, CByte(request.periodo_relatorio), request.sepor_fornecedor,
                                                                                                     request.sepor_obra, vUsuario))

                resultado = Utilitarios.RetornaDataSetJson(ds)


            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex, "")
            End Try

            Return resultado
        End Function
    End Class
End Namespace
