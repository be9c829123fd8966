' Exposes equipment-category operations over HTTP. Each action creates a fresh
' GerCategoriaEquipamento and delegates to it, so actions and requests share no state. Query
' actions cast the component's result to BusinessEntity, copy its DefaultView into a DataSet table
' named "CategoriaEquipamento" through UAUADODBUtil.PreencherComRecordset, and return it via
' Utilitarios.RetornaDataSetJson. Write and delete actions convert between request models and
' CategoriaEquipamentoInfo and report the component's ResultadoExecucao. An exception in any
' action becomes ResponseHandler.ServerError with an empty message.
Imports System.Data.OleDb
Imports System.Web.Http
Imports UAUApi.CategoriaEquipamento
Imports UAUApi.Models
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio


Namespace CategoriaEquipamento
    <RoutePrefix("api/v{version:apiVersion}/CategoriaEquipamento")>
    Public Class CategoriaEquipamentoController
        Inherits ApiController

        <Route("ConsultarDadosPorChave")>
        Function ConsultarDadosPorChave(request As Models.CategoriaEquipamento.ConsultarDadosPorChaveRequest) As IHttpActionResult
            Try
                Dim objInfo As New GerCategoriaEquipamento
                Dim Ds As New DataSet
                ' The component's result must be a BusinessEntity; otherwise DirectCast throws
                ' InvalidCastException, which the Catch turns into a server error like any other
                ' failure.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds, DirectCast(objInfo.ConsultarDadosPorChave(request.codigo), BusinessEntity).DefaultView, "CategoriaEquipamento")
                Return Utilitarios.RetornaDataSetJson(Ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarTodosDados")>
        Function ConsultarTodosDados() As IHttpActionResult
            Try
                Dim objInfo As New GerCategoriaEquipamento
                Dim Ds As New DataSet
                ' This is the same pipeline as the key lookup but without a filter, so every
                ' category the component returns lands in the one table.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds, DirectCast(objInfo.ConsultarTodosDados(), BusinessEntity).DefaultView, "CategoriaEquipamento")
                Return Utilitarios.RetornaDataSetJson(Ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarDadosPorDescricao")>
        Function ConsultarDadosPorDescricao(request As Models.CategoriaEquipamento.ConsultarDadosPorDescricaoRequest) As IHttpActionResult
            Try
                Dim objInfo As New GerCategoriaEquipamento
                Dim Ds As New DataSet
                ' request.descricao is passed through unchanged, and the component decides how it
                ' matches.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds, DirectCast(objInfo.ConsultarDadosPorDescricao(request.descricao), BusinessEntity).DefaultView, "CategoriaEquipamento")
                Return Utilitarios.RetornaDataSetJson(Ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarInfoDadosPorChave")>
        Function ConsultarInfoDadosPorChave(request As Models.CategoriaEquipamento.ConsultarInfoDadosPorChaveRequest) As IHttpActionResult
            Try
                Dim _objComp As New GerCategoriaEquipamento
                ' The same key lookup is cast to _CategoriaEquipamento here instead, to read a
                ' typed Info object rather than a table.
                Dim _objInfo As Talledex.UAU.Repositorio.CategoriaEquipamentoInfo = DirectCast(_objComp.ConsultarDadosPorChave(request.codigo), Talledex.UAU.Repositorio._CategoriaEquipamento).GetInfoData

                ' When no Info object comes back, the action answers 200 with an empty body rather
                ' than a not-found status.
                If IsNothing(_objInfo) Then
                    Return Ok()
                End If

                Return Ok(Utilitarios.ConvertModelOrInfo(Of Models.CategoriaEquipamento.CategoriaEquipamento)(_objInfo, Nothing))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("RetornaProximoCodigo")>
        Function RetornaProximoCodigo() As IHttpActionResult

            Try
                Dim _objInfo As New Talledex.UAU.Repositorio.CategoriaEquipamentoInfo
                Dim _objComp As New GerCategoriaEquipamento
                ' Only the generated code is returned; this action never saves the Info object and
                ' uses it just to hold the value.
                _objInfo.Codigo_CatEqu = _objComp.GerarProximoCodigo()
                Return Ok(_objInfo.Codigo_CatEqu)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("GravarDados")>
        Function GravarDados(request As Models.CategoriaEquipamento.GravarDadosRequest) As IHttpActionResult
            Try
                Dim o_result As New Talledex.UAU.Comp.ResultadoExecucao
                Dim o_objComp As New GerCategoriaEquipamento

                Dim _objInfo As Talledex.UAU.Repositorio.CategoriaEquipamentoInfo = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.CategoriaEquipamentoInfo)(request.info_dados, Nothing)

                ' The save runs for the logged-in user. The code returned on success is read from
                ' this same Info object afterwards, so any value the component assigns to it is
                ' what the client receives.
                o_result = o_objComp.GravarDados(_objInfo, request.usuario_logado)

                ' A failed save answers 400 with the component's message. Setting mensagem_retorno
                ' only changes the incoming request object, which nothing here sends back.
                If Not o_result.Sucesso Then
                    request.mensagem_retorno = o_result.Mensagem
                    Return BadRequest(o_result.Mensagem)
                End If

                Return Ok(_objInfo.Codigo_CatEqu)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ValidarExclusãoDados")>
        Function ValidarExclusãoDados(request As Models.CategoriaEquipamento.ValidarExclusaoDadosRequest) As IHttpActionResult
            Try
                Dim o_result As New Talledex.UAU.Comp.ResultadoExecucao
                o_result = New GerCategoriaEquipamento().ValidarExclusaoDados(request.codigo, request.usuario_logado)
                ' Unlike GravarDados, a failed validation still answers 200. The body carries the
                ' message, and an empty string means deletion is allowed, so callers must inspect
                ' the body, not the status.
                If Not o_result.Sucesso Then
                    Return Ok(o_result.Mensagem)
                End If
                Return Ok(String.Empty)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ExcluirDados")>
        Function ExcluirDados(request As Models.CategoriaEquipamento.ExcluirDadosRequest) As IHttpActionResult
            Try
                Dim o_result As New Talledex.UAU.Comp.ResultadoExecucao
                Dim o_objComp As New GerCategoriaEquipamento
                ' Only the key is filled in; every other field of the Info stays at its default
                ' when handed to ExcluirDados.
                Dim _objInfo As New Talledex.UAU.Repositorio.CategoriaEquipamentoInfo
                _objInfo.Codigo_CatEqu = request.codigo

                o_result = o_objComp.ExcluirDados(_objInfo, request.usuario_logado)

                ' This follows the validation convention: 200 with the message on failure, and 200
                ' with an empty string on success.
                If Not o_result.Sucesso Then
                    Return Ok(o_result.Mensagem)
                End If
                Return Ok(String.Empty)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

    End Class
End Namespace
