' Serves HTTP endpoints for revisions tied to an asset number: querying, saving and deleting them,
' and saving and querying their items. Each action creates its own GerRevisaoPatrimonio, maps
' request models to Info types where needed, and returns either Ok with the result or a data set
' as JSON. Most calls key a revision by numero_patrimonio together with codigo_revisao.
' ConsultarItensRevisao also uses GerRevisaoGeral, so it can fall back to general revision items
' when an asset has none of its own. Every exception is turned into ResponseHandler.ServerError.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.RevisaoPatrimonio
Imports UAUADODB

Namespace RevisaoPatrimonio
    <RoutePrefix("api/v{version:apiVersion}/RevisaoPatrimonio")>
Public Class RevisaoPatrimonioController
    Inherits System.Web.Http.ApiController

    <Route("ConsultarDadosRevisaoPatrimonio")>
    Function ConsultarDadosRevisaoPatrimonio(request As UAUApi.Models.RevisaoPatrimonio.ConsultarDadosRevisaoPatrimonioRequest) As IHttpActionResult

        Try

            Dim patRev As New GerRevisaoPatrimonio

            Dim DsRevEncontradas As New Recordset

            ' The query takes a mode plus two generic parameter values, and its result is rebuilt
            ' as a data set with the table name RevisaoPatrimonio.
            DsRevEncontradas = patRev.ConsultarDadosRevisaoPatrimonio(request.consultar_por, request.valor_param1, request.valor_param2).DefaultView

            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(DsRevEncontradas, "RevisaoPatrimonio"))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    <Route("GravarDadosRevisaoPatrimonio")>
    Function GravarDadosRevisaoPatrimonio(request As UAUApi.Models.RevisaoPatrimonio.GravarDadosRevisaoPatrimonioRequest) As IHttpActionResult

        Dim rev As New GerRevisaoPatrimonio
        Try

            ' dados_revisao is mapped to RevisaoPatrimonioInfo, while tipo_operacao and mensagem
            ' are passed through as sent.
            Return Ok(rev.GravarRevisaoPatrimonio(request.tipo_operacao, Utilitarios.ConvertModelOrInfo(Of RevisaoPatrimonioInfo)(request.dados_revisao), request.mensagem))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    <Route("ExcluirDadosRevisaoPatrimonio")>
    Function ExcluirDadosRevisaoPatrimonio(request As UAUApi.Models.RevisaoPatrimonio.ExcluirDadosRevisaoPatrimonioRequest) As IHttpActionResult

        Dim rev As New GerRevisaoPatrimonio

        Try

            ' Deletion needs both the asset number and the revision code, and the
            ' ResultadoExecucao is returned unchanged.
            Dim resumo As ResultadoExecucao = rev.ExcluirRevisaoPatrimonio(request.numero_patrimonio, request.codigo_revisao)

            Return Ok(resumo)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("GravarItensRevisaoPatrimonio")>
    Function GravarItensRevisaoPatrimonio(request As UAUApi.Models.RevisaoPatrimonio.GravarItensRevisaoPatrimonioRequest) As IHttpActionResult

        Dim rev As New GerRevisaoPatrimonio
        Dim revInfo As List(Of ItensRevisaoPatrimonioInfo) = New List(Of ItensRevisaoPatrimonioInfo)
        Dim info As ItensRevisaoPatrimonioInfo
        Try

            ' Each item is converted in request order, so the saved list keeps the order the
            ' client sent.
            For Each item As UAUApi.Models.RevisaoPatrimonio.ItensRevisaoPatrimonio In request.itens_revisao
                info = Utilitarios.ConvertModelOrInfo(Of ItensRevisaoPatrimonioInfo)(item)
                revInfo.Add(info)
            Next


            ' Items are stored under the pair of revision code and asset number, and the response
            ' carries no body.
            rev.GravarItensRevisaoPatrimonio(revInfo, request.codigo_revisao, request.numero_patrimonio)
            Return Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    <Route("ConsultarItensRevisaoPatrimonio")>
    Function ConsultarItensRevisaoPatrimonio(request As UAUApi.Models.RevisaoPatrimonio.ConsultarItensRevisaoPatrimonioRequest) As IHttpActionResult

        Dim rev As New GerRevisaoPatrimonio
        Dim ritens As New Talledex.UAU.Repositorio.ItensRevisaoPatrimonio


        Try

            ' The four request fields form the query key, and the result goes out as a JSON data
            ' set.
            Return Utilitarios.RetornaDataSetJson(rev.ConsultarItensRevisaoPatrimonio(request.tipo_consulta, request.numero_patrimonio, request.codigo_revisao, request.codigo_item).GetDataSet())
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    <Route("ConsultarItensRevisao")>
    Function ConsultarItensRevisao(request As UAUApi.Models.RevisaoPatrimonio.ConsultarItensRevisaoRequest) As IHttpActionResult

        Dim rev As New GerRevisaoPatrimonio
        Dim item As New Talledex.UAU.Repositorio.ItensRevisaoPatrimonio
        Dim itemGeral As New Talledex.UAU.Repositorio.ItensRevisaoGeral
        Dim revGeral As New GerRevisaoGeral

        Try

            ' Items specific to this asset are looked up first.
            item = rev.ConsultarItensRevisaoPatrimonio(request.tipo_consulta, request.numero_patrimonio, request.codigo_revisao, request.codigo_item)


            ' With no asset rows, the same tipo_consulta, codigo_revisao and codigo_item are
            ' queried on the general revision, leaving out numero_patrimonio. For example, if
            ' asset 10 has no items for revision 3, revision 3's general items are returned.
            ' existe_revisao is set on the request to record which branch ran.
            If (item.RowCount = 0) Then
                itemGeral = revGeral.ConsultarItensRevisaoGeral(request.tipo_consulta, request.codigo_revisao, request.codigo_item)
                request.existe_revisao = False
                Return Utilitarios.RetornaDataSetJson(itemGeral.GetDataSet())
            Else
                request.existe_revisao = True
                Return Utilitarios.RetornaDataSetJson(item.GetDataSet())
            End If

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function


End Class
End Namespace
