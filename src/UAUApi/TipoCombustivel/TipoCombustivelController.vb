' Exposes fuel-type queries and maintenance as Web API actions under a versioned route prefix.
' Each action builds its own GerTipoCombustivel, calls one of its methods, and shapes the result,
' so no state is shared between requests. Query results are either copied into a DataSet table
' named "TipoCombustivel" and serialized with Utilitarios.RetornaDataSetJson, or converted to an
' API model. Write actions return the ResultadoExecucao message when it reports failure and an
' empty string when it succeeds. Any exception inside an action's Try is turned into a response by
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

Namespace TipoCombustivel
    <RoutePrefix("api/v{version:apiVersion}/TipoCombustivel")>
Public Class TipoCombustivelController
    Inherits ApiController
#Region "Public Methods"

#Region "Get"


    <Route("ConsultarTiposCombustiveisPorDescricao")>
    Public Function ConsultarTiposCombustiveisPorDescricao(request As Models.TipoCombustivel.ConsultarTiposCombustiveisPorDescricaoRequest) As IHttpActionResult
        Try
            Dim tipoCombustivel As GerTipoCombustivel = New GerTipoCombustivel()

            Dim retorno As New DataSet

            ' The DefaultView of the returned object is copied into the empty DataSet under the
            ' table name "TipoCombustivel", and that DataSet is what gets serialized, not the
            ' repository object itself.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(retorno, tipoCombustivel.ConsultarTiposCombustiveisPorDescricao(request.descricao).DefaultView, "TipoCombustivel")

            Return Utilitarios.RetornaDataSetJson(retorno)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    <Route("ConsultarTodosTiposCombustiveis")>
    Public Function ConsultarTodosTiposCombustiveis() As IHttpActionResult
        Try
            Dim tipoCombustivel As GerTipoCombustivel = New GerTipoCombustivel()

            Dim retorno As New DataSet

            ' Same shape as the description search, but with no filter argument, so every row the
            ' repository returns is copied into the "TipoCombustivel" table.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(retorno, tipoCombustivel.ConsultarTodosTiposCombustiveis.DefaultView, "TipoCombustivel")

            Return Utilitarios.RetornaDataSetJson(retorno)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    <Route("ConsultarTipoCombustivelPorChave")>
    Public Function ConsultarTipoCombustivelPorChave(request As Models.TipoCombustivel.ConsultarTipoCombustivelPorChaveRequest) As IHttpActionResult
        Try
            Dim tipoCombustivel As GerTipoCombustivel = New GerTipoCombustivel()

            Dim retorno As New DataSet

            ' Uses the same repository lookup as ConsultarInfoTipoCombustivelPorChave, but returns
            ' the raw rows as a DataSet instead of a converted model.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(retorno, tipoCombustivel.ConsultarTipoCombustivelPorChave(request.codigotipo_comb).DefaultView, "TipoCombustivel")

            Return Utilitarios.RetornaDataSetJson(retorno)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function
    <Route("ConsultarInfoTipoCombustivelPorChave")>
    Public Function ConsultarInfoTipoCombustivelPorChave(request As Models.TipoCombustivel.ConsultarInfoTipoCombustivelPorChaveRequest) As IHttpActionResult
        Try
            Dim tipoCombustivel As GerTipoCombustivel = New GerTipoCombustivel()
            Dim tipoCombustivelInfo As TipoCombustivelInfo

            ' The lookup result is cast to _TipoCombustivel to reach GetInfoData. If the object is
            ' not of that type, CType throws, and the Catch turns that into a server error.
            tipoCombustivelInfo = CType(tipoCombustivel.ConsultarTipoCombustivelPorChave(request.codigotipo_comb), _TipoCombustivel).GetInfoData()

            ' A missing record is not treated as an error: the action returns 200 with no body, so
            ' clients must handle an empty response.
            If IsNothing(tipoCombustivelInfo) Then
                Return Ok()
            End If

            ' Maps the info object onto the API model, so the response carries the model's shape
            ' rather than the repository's row columns.
            Dim retorno = Utilitarios.ConvertModelOrInfo(Of Models.TipoCombustivel.TipoCombustivel)(tipoCombustivelInfo, Nothing)

            Return Ok(retorno)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function
#End Region

#Region "Post"
    <Route("ExcluirTipoCombustivel")>
    Public Function ExcluirTipoCombustivel(request As Models.TipoCombustivel.ExcluirTipoCombustivelRequest) As IHttpActionResult
        Try
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim tipoCombustivel As GerTipoCombustivel = New GerTipoCombustivel()

            Dim tipoCombustivelInfo As New TipoCombustivelInfo
            ' Only the key is filled on a fresh info object; the other fields are left at their
            ' defaults when it is passed to the delete.
            tipoCombustivelInfo.Codigo_TComb = request.codigotipo_comb

            resultado = tipoCombustivel.ExcluirTipoCombustivel(tipoCombustivelInfo, request.usuario_logado)
            ' A business failure still answers 200, with the message as the body. Clients tell
            ' success from failure by an empty-string body.
            If Not resultado.Sucesso Then Return Ok(resultado.Mensagem)
            Return Ok(String.Empty)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' The route text contains the accented "ã", while the request model name does not, so callers
    ''' must use the accented route path.
    ''' </summary>
    <Route("ValidarExclusãoTipoCombustivel")>
    Public Function ValidarExclusãoTipoCombustivel(request As Models.TipoCombustivel.ValidarExclusaoTipoCombustivelRequest) As IHttpActionResult
        Try
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim tipoCombustivel As GerTipoCombustivel = New GerTipoCombustivel()
            ' Runs only the validation for the given code and user; nothing is deleted here. The
            ' result uses the same message-or-empty-string convention.
            resultado = tipoCombustivel.ValidarExclusaoTipoCombustivel(request.codigotipo_comb, request.usuario_logado)

            If Not resultado.Sucesso Then Return Ok(resultado.Mensagem)
            Return Ok(String.Empty)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
    <Route("GravarDadosTipoCombustivel")>
    Public Function GravarDadosTipoCombustivel(request As Models.TipoCombustivel.GravarDadosTipoCombustivelRequest) As IHttpActionResult
        Try
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim tipoCombustivel As GerTipoCombustivel = New GerTipoCombustivel

            ' The request's infotipo_comb model is converted to TipoCombustivelInfo before being
            ' saved, so the fields that reach the repository are those that conversion maps.
            resultado = tipoCombustivel.GravarDadosTipoCombustivel(Utilitarios.ConvertModelOrInfo(Of TipoCombustivelInfo)(request.infotipo_comb, Nothing), request.usuario_logado)
            If Not resultado.Sucesso Then Return Ok(resultado.Mensagem)
            Return Ok(String.Empty)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
#End Region

#End Region

End Class
End Namespace
