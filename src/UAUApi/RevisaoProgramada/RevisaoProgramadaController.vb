' Serves HTTP endpoints for scheduled revisions of assets. They filter lists, load one revision by
' key, save its data and items, delete it, generate maintenance from it, and check whether
' maintenance was generated. Most actions identify a scheduled revision by numero_revisao,
' codigo_revisao and numero_patrimonio together. Each action creates its own GerRevisaoProgramada;
' ConsultarItensRevisao also uses GerRevisaoPatrimonio to fall back to the asset's revision items.
' Requests share no state, and all exceptions become ResponseHandler.ServerError responses.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerRevisaoProgramada
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAUApi.Models.RevisaoProgramada

Namespace RevisaoProgramada
    <RoutePrefix("api/v{version:apiVersion}/RevisaoProgramada")>
Public Class RevisaoProgramadaController
    Inherits System.Web.Http.ApiController

    <Route("ConsultarRevisaoProgramada")>
    Function ConsultarRevisaoProgramada(request As UAUApi.Models.RevisaoProgramada.ConsultarRevisaoProgramadaRequest) As IHttpActionResult
        Dim revProgramada As New GerRevisaoProgramada
        Try
            ' The filters pass straight through, except that numero_patrimonio goes through CInt.
            ' If the value is not numeric or is outside the Integer range, CInt throws and the
            ' Catch returns a server error. Fractional numbers are rounded to the nearest integer,
            ' with ties going to the even number, so 2.5 becomes 2.
            Return Utilitarios.RetornaDataSetJson(revProgramada.ConsultarRevisaoProgramada(request.placa, request.status,
                                                                                            request.programacao, request.dataprev_inicio,
                                                                                            request.dataprev_fim, request.codigo_empresa, request.codigo_obra, CInt(request.numero_patrimonio)).GetDataSet())
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ConsultarItensRevisao")>
    Function ConsultarItensRevisao(request As UAUApi.Models.RevisaoProgramada.ConsultarItensRevisaoRequest) As IHttpActionResult
        Dim rev As New GerRevisaoProgramada
        Dim item As New Talledex.UAU.Repositorio.ItensRevisaoProgramada
        Dim itemGeral As New Talledex.UAU.Repositorio.ItensRevisaoPatrimonio
        Dim revGeral As New GerRevisaoPatrimonio

        Try

            ' The whole item_revisao model is mapped to ItensRevisaoProgramadaInfo and used as the
            ' query key.
            item = rev.ConsultarItensRevisaoProgramada(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.ItensRevisaoProgramadaInfo)(request.item_revisao))


            ' If there are no scheduled items, the asset's revision items are read using
            ' numpat_itensrevprog and codrevprog_itensrevprog, with literal zeros for
            ' tipo_consulta and codigo_item. existerevisao_programada records which branch
            ' answered.
            If (item.RowCount = 0) Then
                itemGeral = revGeral.ConsultarItensRevisaoPatrimonio(0, request.item_revisao.numpat_itensrevprog, request.item_revisao.codrevprog_itensrevprog, 0)
                request.existerevisao_programada = False
                Return Utilitarios.RetornaDataSetJson(itemGeral.GetDataSet())
            Else
                request.existerevisao_programada = True
                Return Utilitarios.RetornaDataSetJson(item.GetDataSet())
            End If

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    <Route("ConsultarRevisaoProgramadaPorChave")>
    Function ConsultarRevisaoProgramadaPorChave(request As UAUApi.Models.RevisaoProgramada.ConsultarRevisaoProgramadaPorChaveRequest) As IHttpActionResult
        Dim revProgramada As New GerRevisaoProgramada
        Try
            ' This lookup uses the same key as ObterRevisaoProgramadaPorChave, but it maps
            ' GetInfoData into the API RevisaoProgramada model, so the response is a single JSON
            ' object instead of a data set.
            Dim revisao_programada As Talledex.UAU.Repositorio._RevisaoProgramada = revProgramada.ConsultarRevisaoProgramadaPorChave(request.numero_revisao, request.codigo_revisao, request.numero_patrimonio)
            Return Ok(Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.RevisaoProgramada.RevisaoProgramada)(revisao_programada.GetInfoData))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


    <Route("ObterRevisaoProgramadaPorChave")>
    Function ObterRevisaoProgramadaPorChave(request As UAUApi.Models.RevisaoProgramada.ObterRevisaoProgramadaPorChaveRequest) As IHttpActionResult
        Dim revProgramada As New GerRevisaoProgramada
        Try
            ' The same key lookup returns the raw data-set shape for callers that read tables.
            Return Utilitarios.RetornaDataSetJson(revProgramada.ConsultarRevisaoProgramadaPorChave(request.numero_revisao, request.codigo_revisao, request.numero_patrimonio).GetDataSet())
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


    <Route("GravarDadosRevisaoProgramada")>
    Function GravarDadosRevisaoProgramada(request As UAUApi.Models.RevisaoProgramada.GravarDadosRevisaoProgramadaRequest) As IHttpActionResult
        Dim rev As New GerRevisaoProgramada
        Try
            ' numero_revisao is passed separately from the mapped revision data rather than read
            ' from it.
            Return Ok(rev.GravarDadosRevisaoProgramada(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.RevisaoProgramadaInfo)(request.dadosrevisao_programada), request.numero_revisao))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ExcluirRevisaoProgramada")>
    Function ExcluirRevisaoProgramada(request As UAUApi.Models.RevisaoProgramada.ExcluirRevisaoProgramadaRequest) As IHttpActionResult
        Dim rev As New GerRevisaoProgramada
        Try
            ' Unlike the other actions, deletion receives the whole mapped model as its key
            ' instead of separate key fields.
            Return Ok(rev.ExcluirRevisaoProgramada(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.RevisaoProgramadaInfo)(request.dadosrevisao_programada)))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


    <Route("GerarManutencaoPatrimonio")>
    Function GerarManutencaoPatrimonio(request As UAUApi.Models.RevisaoProgramada.GerarManutencaoPatrimonioRequest) As IHttpActionResult
        Dim rev As New GerRevisaoProgramada
        Try
            ' The requesting usuario is passed along with the key, and the generation result is
            ' returned in the body.
            Return Ok(rev.GerarManutencaoPatrimonio(request.numero_revisao, request.codigo_revisao, request.numero_patrimonio, request.usuario))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


    <Route("GravarItensRevisaoProgramada")>
    Function GravarItensRevisaoProgramada(request As UAUApi.Models.RevisaoProgramada.GravarItensRevisaoProgramadaRequest) As IHttpActionResult

        Dim rev As New GerRevisaoProgramada
        Dim revInfo As List(Of ItensRevisaoProgramadaInfo) = New List(Of ItensRevisaoProgramadaInfo)
        Dim info As ItensRevisaoProgramadaInfo
        Try

            ' Items are converted in request order, and an empty list is passed on as an empty
            ' list.
            For Each item As UAUApi.Models.RevisaoProgramada.ItensRevisaoProgramada In request.itens_revisao
                info = Utilitarios.ConvertModelOrInfo(Of ItensRevisaoProgramadaInfo)(item)
                revInfo.Add(info)
            Next

            ' Unlike the item saves in the other revision controllers, this one returns the save
            ' result in the response body.
            Return Ok(rev.GravarItensRevisaoProgramada(request.numero_revisao, request.codigo_revisao, request.numero_patrimonio, revInfo))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    <Route("ManutencaoGerada")>
    Function ManutencaoGerada(request As UAUApi.Models.RevisaoProgramada.ManutencaoGeradaRequest) As IHttpActionResult
        Dim rev As New GerRevisaoProgramada
        Try
            ' This only reports, for the key, what ManutencaoGerada returns, so callers can check
            ' it before calling GerarManutencaoPatrimonio.
            Return Ok(rev.ManutencaoGerada(request.numero_revisao, request.codigo_revisao, request.numero_patrimonio))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

End Class
End Namespace
