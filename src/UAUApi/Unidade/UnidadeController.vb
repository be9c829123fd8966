' Exposes measurement-unit queries as Web API actions. Each action builds its own GerUnidade and
' DataSet, copies the repository result's DefaultView into a table named "Unidade", and returns
' that DataSet as JSON. Exceptions raised inside each Try are turned into a response by
' ResponseHandler.ServerError.
Imports System.Web.Http
Imports System.Web.Http.Cors
Imports System.Data.OleDb
Imports UAUApi.WebApiControllerHelpers
Imports UAUApi.Models
Imports System.Web.Http.Controllers
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAU.Infra.Helpers
Imports System.Web
Imports UAU.Infra.WcfHelpers
Imports UAUApi.Models.Common
Imports UAU.AppService.Core
Imports UAUAPI.Models.Service.Proxy.Geral

Namespace Unidade
    <RoutePrefix("api/v{version:apiVersion}/Unidade")>
Public Class UnidadeController
    Inherits ApiController

#Region "Get"
    <Route("ConsultarTodasUnidadesMedida")>
    Public Function ConsultarTodasUnidadesMedida() As IHttpActionResult
        Try
            Dim Unidade As GerUnidade = New GerUnidade()
            Dim Dataset As DataSet = New DataSet()

            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Dataset, Unidade.ConsultarTodasUnidades.DefaultView, "Unidade")

            Return Utilitarios.RetornaDataSetJson(Dataset)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
    <Route("ConsultarUnidadesPorTipoUnidade")>
    Public Function ConsultarUnidadesPorTipoUnidade(request As Models.Unidade.ConsultarUnidadesPorTipoUnidadeRequest) As IHttpActionResult
        Try
            Dim Unidade As GerUnidade = New GerUnidade()
            Dim Dataset As DataSet = New DataSet()

            ' Filters by request.tipo_unidade; the value is passed through unchecked, so its
            ' handling is left to GerUnidade.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Dataset, Unidade.ConsultarUnidadesPorTipoUnidade(request.tipo_unidade).DefaultView, "Unidade")

            Return Utilitarios.RetornaDataSetJson(Dataset)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
    <Route("ConsultarUnidadePorInsumo")>
    Public Function ConsultarUnidadePorInsumo(request As Models.Unidade.ConsultarUnidadePorInsumoRequest) As IHttpActionResult
        ' These objects are created before the Try, so an exception from either constructor is not
        ' handled by this action's Catch.
        Dim Unidade As GerUnidade = New GerUnidade()
        Dim Dataset As DataSet = New DataSet()

        Try
            ' A Nothing or whitespace-only codigo_insumo skips the query. For example, "  " trims
            ' to "", so the empty DataSet is still serialized and returned with a success status.
            If Not IsNothing(request.codigo_insumo) AndAlso request.codigo_insumo.Trim <> "" Then

                ' Passes the insumo code and the column name from the request, plus two fixed
                ' False flags, to the repository lookup.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Dataset, Unidade.ConsultarUnidadePorInsumo(request.codigo_insumo, request.colunacodigo_insumo, False, False).DefaultView, "Unidade")

            End If

            Return Utilitarios.RetornaDataSetJson(Dataset)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
#End Region

End Class
End Namespace
