' Serves HTTP endpoints that query, delete and save general revisions and their item lists. Each
' action creates its own GerRevisaoGeral and passes it the request fields. Model objects are
' mapped to Info types with Utilitarios.ConvertModelOrInfo before saving. Results go back either
' wrapped in Ok or, for queries, as a data set turned into JSON. Actions share no state, and any
' exception is caught and returned through ResponseHandler.ServerError.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.RevisaoGeral
Imports UAUADODB

Namespace RevisaoGeral
    ''' <summary>
    ''' The version segment is a route parameter, so a call looks like
    ''' api/v1/RevisaoGeral/ConsultarRevisao.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/RevisaoGeral")>
Public Class RevisaoGeralController
    Inherits System.Web.Http.ApiController

    <Route("ConsultarRevisao")>
    Function ConsultarRevisao(request As UAUApi.Models.RevisaoGeral.ConsultarRevisaoRequest) As IHttpActionResult

        Try

            Dim rev As New GerRevisaoGeral

            Dim DsRevEncontradas As New Recordset

            ' The query result is read through its DefaultView and then rebuilt by
            ' MetodosGerais.RetornaDataSet, with RevisaoGeral passed as the table name.
            DsRevEncontradas = rev.ConsultarRevisao(request.consultar_por, request.filtro_pesquisa).DefaultView

            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DsRevEncontradas, "RevisaoGeral"))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function


    <Route("ExcluirRevisao")>
    Function ExcluirRevisao(request As UAUApi.Models.RevisaoGeral.ExcluirRevisaoRequest) As IHttpActionResult

        Dim rev As New GerRevisaoGeral

        Try

            ' Whatever ExcluirRevisaoGeral returns for the code is sent back as the body of a 200
            ' response.
            Return Ok(rev.ExcluirRevisaoGeral(request.codigo_revisao))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("GravarRevisaoGeral")>
    Function GravarRevisaoGeral(request As UAUApi.Models.RevisaoGeral.GravarRevisaoGeralRequest) As IHttpActionResult

        Dim rev As New GerRevisaoGeral
        Try

            ' Only dados_revisao is mapped to RevisaoGeralInfo; tipo_operacao and mensagem pass
            ' through unchanged.
            Return Ok(rev.GravarRevisaoGeral(request.tipo_operacao, Utilitarios.ConvertModelOrInfo(Of RevisaoGeralInfo)(request.dados_revisao), request.mensagem))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function


    <Route("GravarItensRevisaoGeral")>
    Function GravarItensRevisaoGeral(request As UAUApi.Models.RevisaoGeral.GravarItensRevisaoGeralRequest) As IHttpActionResult

        Dim rev As New GerRevisaoGeral
        Dim revInfo As List(Of ItensRevisaoGeralInfo) = New List(Of ItensRevisaoGeralInfo)
        Dim info As ItensRevisaoGeralInfo
        Try

            ' Items are converted in request order, and an empty list is passed on as an empty
            ' list.
            For Each item As UAUApi.Models.RevisaoGeral.ItensRevisaoGeral In request.itens_revisao
                info = Utilitarios.ConvertModelOrInfo(Of ItensRevisaoGeralInfo)(item)
                revInfo.Add(info)
            Next


            ' The whole list is saved under one revision code, and Ok() carries no body, so the
            ' caller gets no result from the save.
            rev.GravarItensRevisaoGeral(revInfo, request.codigo_revisao)
            Return Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    <Route("ConsultarItensRevisaoGeral")>
    Function ConsultarItensRevisaoGeral(request As UAUApi.Models.RevisaoGeral.ConsultarItensRevisaoGeralRequest) As IHttpActionResult

        Dim rev As New GerRevisaoGeral
        Dim ritens As New Talledex.UAU.Repositorio.ItensRevisaoGeral


        Try

            ' The three request fields go straight into the query, and GetDataSet turns the
            ' returned object into the data set that becomes JSON.
            Return Utilitarios.RetornaDataSetJson(rev.ConsultarItensRevisaoGeral(request.tipo_consulta, request.codigo_revisao, request.codigo_item).GetDataSet())
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

End Class
End Namespace
