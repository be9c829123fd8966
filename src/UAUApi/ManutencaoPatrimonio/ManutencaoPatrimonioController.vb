' Exposes asset-maintenance operations over Web API: querying maintenances and their items,
' totals, and assets; saving a maintenance and its items; validating an item removal; and
' deleting. Each action passes request fields to a GerManutencaoPat component and returns the
' result in one of three ways. Query results go through Utilitarios.RetornaDataSetJson, either
' directly or after GetDataSet on a BusinessEntity. Write and validate results are returned
' through Ok, or through ResponseHandler.OkResultadoExecusao for deletion. Request models are
' turned into repository info types with Utilitarios.ConvertModelOrInfo before saving or
' validating. An exception inside a Try becomes ResponseHandler.ServerError with an empty second
' argument.
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.ManutencaoPatrimonio

Namespace ManutencaoPatrimonio
    ''' <summary>
    ''' Each action creates its own GerManutencaoPat, so no state is shared between requests.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/ManutencaoPatrimonio")>
    Public Class ManutencaoPatrimonioController
        Inherits ApiController

        <Route("ObterRelacaoManutencaoEItensManutecao")>
        Public Function ObterRelacaoManutencaoEItensManutecao(request As ObterRelacaoManutencaoEItensManutecaoRequest) As IHttpActionResult

            Try

                Dim gerManutPatrimonio As New GerManutencaoPat
                ' The component result goes straight to RetornaDataSetJson with no GetDataSet
                ' step, unlike the two Consulta actions below. Both numbers are passed as
                ' received, with no check in the controller.
                Return Utilitarios.RetornaDataSetJson(gerManutPatrimonio.ObterRelacaoManutencaoEItensManutecao(request.numero_manutencao, request.numero_patrimonio))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ObterRelacaoETotaisManutencaoPatrimonio")>
        Public Function ObterRelacaoETotaisManutencaoPatrimonio(request As ObterRelacaoETotaisManutencaoPatrimonioRequest) As IHttpActionResult

            Try

                Dim gerManutPatrimonio As New GerManutencaoPat
                ' The six filters are passed in this order: period start, period end, status,
                ' maintenance type, company code and work code. The controller does no empty or
                ' range check, so a reversed period reaches the component unchanged.
                Return Utilitarios.RetornaDataSetJson(gerManutPatrimonio.ObterRelacaoETotaisManutencaoPatrimonio(request.periodo_de, request.periodo_ate,
                                                                                                                 request.status, request.tipo_manutencao,
                                                                                                                 request.codigo_empresa, request.codigo_obra))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ExcluirManutencaoPatrimonio")>
        Public Function ExcluirManutencaoPatrimonio(request As ExcluirManutencaoPatrimonioRequest) As IHttpActionResult
            Try

                Dim gerManutencao As New GerManutencaoPat
                Dim resultado As New ResultadoExecucao
                ' The ResultadoExecucao goes through OkResultadoExecusao here, while
                ' GravarManutencaoPatrimonio returns it unchanged through Ok.
                Return ResponseHandler.OkResultadoExecusao(gerManutencao.ExcluirManutencaoPatrimonio(request.numero_manutencao, request.numero_patrimonio), "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")

            End Try

        End Function

        <Route("GravarManutencaoPatrimonio")>
        Public Function GravarManutencaoPatrimonio(request As GravarManutencaoPatrimonioRequest) As IHttpActionResult

            ' The component is built before the Try. An exception thrown by its constructor
            ' therefore does not become ServerError here.
            Dim gerManutencao As New GerManutencaoPat

            Try
                ' request.dados_manutencao is converted to ManutencaoInfo, and the component's
                ' ResultadoExecucao is serialised as is.
                Return Ok(Of ResultadoExecucao)(gerManutencao.GravarManutencao(Utilitarios.ConvertModelOrInfo(Of Repositorio.ManutencaoInfo)(request.dados_manutencao, Nothing)))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("GravarItensManutencao")>
        Public Function GravarItensManutencao(request As GravarItensManutencaoRequest) As IHttpActionResult

            ' Both objects are built before the Try, so the same applies to their construction.
            ' The list starts empty and is filled only by the loop below.
            Dim gerManutencao As New GerManutencaoPat
            Dim itensManutencaoInfo As New List(Of Repositorio.ItensManutInfo)
            Try

                ' All items are converted before anything is written, so a conversion failure
                ' aborts the request before saving. A null itens_manutencao throws and ends in
                ' ServerError. An empty list still calls GravarItensManutencao.
                For Each item As Models.ManutencaoPatrimonio.ItensManut In request.itens_manutencao
                    Dim itenInfo = Utilitarios.ConvertModelOrInfo(Of Repositorio.ItensManutInfo)(item, Nothing)
                    itensManutencaoInfo.Add(itenInfo)
                Next

                ' The maintenance and asset numbers are passed once for the whole list, not per
                ' item. The write happens only after every item has been converted.
                gerManutencao.GravarItensManutencao(itensManutencaoInfo, request.numero_manutencao, request.numero_patrimonio)
                ' True only means the call finished without an exception. It does not report what
                ' was saved.
                Return Ok(Of Boolean)(True)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultaManutencaoPatrimonio")>
        Public Function ConsultaManutencaoPatrimonio(request As ConsultaManutencaoPatrimonioRequest) As IHttpActionResult
            ' Both variables are declared outside the Try but are assigned and read only inside
            ' it.
            Dim Ds1 As DataSet
            Dim Manutencao As BusinessEntity
            Try
                Dim gerPatrimonio As New GerManutencaoPat
                Manutencao = gerPatrimonio.ConsultarManutencao(request.numero_manutencao, request.numero_patrimonio)
                ' A Nothing result from ConsultarManutencao throws here and is returned as
                ' ServerError.
                Ds1 = Manutencao.GetDataSet
                Return Utilitarios.RetornaDataSetJson(Ds1)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultaPatrimonioManutencao")>
        Public Function ConsultaPatrimonioManutencao(request As ConsultaPatrimonioManutencaoRequest) As IHttpActionResult
            Dim Ds1 As DataSet
            Dim Manutencao As BusinessEntity
            Try
                Dim gerPatrimonio As New GerManutencaoPat
                ' The query filters by company code, work code and asset description. The period
                ' and status filters used elsewhere are not involved.
                Manutencao = gerPatrimonio.ConsultarPatrimonioManutencao(request.codigo_empresa, request.codigo_obra, request.descricao_patrimonio)
                ' This follows the same GetDataSet path as ConsultaManutencaoPatrimonio, so a
                ' Nothing entity here also ends in ServerError.
                Ds1 = Manutencao.GetDataSet
                Return Utilitarios.RetornaDataSetJson(Ds1)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ValidarExclusaoItemManutencao")>
        Public Function ValidarExclusaoItemManutencao(request As ValidarExclusaoItemManutencaoRequest) As IHttpActionResult

            Try

                ' Only one item is converted here, unlike the list in GravarItensManutencao. No
                ' maintenance or asset number is passed separately from the item.
                Dim gerManutencao As New GerManutencaoPat
                ' A single item is converted to ItensManutInfo, and the validation result is
                ' returned unchanged.
                Return Ok(gerManutencao.ValidarExclusaoItemManutencao(Utilitarios.ConvertModelOrInfo(Of Repositorio.ItensManutInfo)(request.item_manutencao, Nothing)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

    End Class
End Namespace
