' Serves abastecimento records over Web API routes, and each action creates its own
' GerAbastecimento and hands the work to it, so no state is shared between calls. Saves and
' deletes read the component's ResultadoExecucao to pick the response. Lookups copy the returned
' record's DefaultView into a DataSet table named "Abastecimento" and send it back through
' RetornaDataSetJson. Any exception thrown inside an action becomes a ResponseHandler.ServerError
' response.
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http.Description
Imports System.Net.Http
Imports System.Web
Imports Talledex.UAU.DAL
Imports UAUApi.Infra
Imports UAUApi.Models.Abastecimento
Imports UAUApi.Models.Abastecimento.ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia
Imports UAUApi.Models.Abastecimento.ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodo
Imports System.Web.Http.Cors


Namespace Abastecimento
    ''' <summary>
    ''' The prefix holds an apiVersion placeholder, so every action below is reached only under a
    ''' versioned path.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Abastecimento")>
    Public Class AbastecimentoController
        Inherits System.Web.Http.ApiController

        <Route("GravarAbastecimento")>
        Public Function GravarAbastecimento(ByVal request As GravarAbastecimentoRequest) As IHttpActionResult

            Try

                Dim appAbastecimento As New Talledex.UAU.Comp.GerAbastecimento
                Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
                ' This converted instance is read again after saving, so the response carries
                ' whatever NumSeq_Abas it holds once GravarAbastecimento returns.
                Dim infoAbastecimento As Talledex.UAU.Repositorio.AbastecimentoInfo = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.AbastecimentoInfo)(request.info_abastecimento)

                resultadoExecucao = appAbastecimento.GravarAbastecimento(infoAbastecimento)

                ' On failure the component's message goes both into request.mensagem_critica and
                ' into the body of a 400 response, and the sequence number is not returned.
                If Not resultadoExecucao.Sucesso Then
                    request.mensagem_critica = resultadoExecucao.Mensagem
                    Return BadRequest(resultadoExecucao.Mensagem)
                End If

                Return Ok(infoAbastecimento.NumSeq_Abas)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia")>
        Public Function ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia(ByVal request As ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequenciaRequest) As IHttpActionResult

            Try

                Dim appServiceAbastecimento As New Talledex.UAU.Comp.GerAbastecimento
                Dim dsAbastecimento As New DataSet

                ' The component's result is read through DefaultView and copied into a table named
                ' "Abastecimento", which RetornaDataSetJson then serializes.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dsAbastecimento, appServiceAbastecimento.ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia(request.codigo_equipamento, request.numero_sequencia).DefaultView, "Abastecimento")

                Return Utilitarios.RetornaDataSetJson(dsAbastecimento)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ExcluirAbastecimento")>
        Public Function ExcluirAbastecimento(ByVal request As ExcluirAbastecimentoRequest) As IHttpActionResult

            Try

                Dim appAbastecimento As New Talledex.UAU.Comp.GerAbastecimento
                Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

                resultadoExecucao = appAbastecimento.ExcluirAbastecimento(request.codigo_equipamento, request.numero_sequencia, request.usuario_logado)

                ' Unlike saving, a failed delete still answers 200 OK, with False as the body, and
                ' the component's message is kept only on the request object.
                If Not resultadoExecucao.Sucesso Then
                    request.mensagem_critica = resultadoExecucao.Mensagem
                End If

                Return Ok(resultadoExecucao.Sucesso)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodo")>
        Public Function ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodo(ByVal request As ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodoRequest) As IHttpActionResult

            Try

                Dim appServiceAbastecimento As New Talledex.UAU.Comp.GerAbastecimento
                Dim dsAbastecimento As New DataSet

                ' This follows the same flow as the lookup by sequence, but filters by equipment
                ' and the periodo_de to periodo_ate range.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dsAbastecimento, appServiceAbastecimento.ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoEPeriodo(request.codigo_equipamento, request.periodo_de, request.periodo_ate).DefaultView, "Abastecimento")

                Return Utilitarios.RetornaDataSetJson(dsAbastecimento)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("RetornarProximoHodometroInicial")>
        Public Function RetornarProximoHodometroInicial(ByVal request As RetornarProximoHodometroInicialRequest) As IHttpActionResult

            Try
                Dim infoAbastecimento As New Talledex.UAU.Repositorio.AbastecimentoInfo
                Dim appServiceAbastecimento As New Talledex.UAU.Comp.GerAbastecimento
                ' GerarNumeroSequencia supplies the sequence number the next entry for this
                ' equipment would get, and the starting hodometer defaults to 0.
                infoAbastecimento.NumSeq_Abas = appServiceAbastecimento.GerarNumeroSequencia(request.codigo_equipamento)
                infoAbastecimento.HodometroInicial_Abas = 0

                ' For example, if the next sequence is 5, entry 4 is loaded and its
                ' HodometroFinal_Abas is returned as the new starting value. If the next sequence
                ' is 1, nothing is loaded and 0 is returned.
                If infoAbastecimento.NumSeq_Abas > 1 Then
                    Dim AbastecimentoAnterior As Talledex.UAU.Repositorio._Abastecimento = appServiceAbastecimento.ConsultarAbastecimentoEquipamentoPorCodigoEquipamentoESequencia(request.codigo_equipamento, infoAbastecimento.NumSeq_Abas - 1)
                    ' infoAbastecimento is replaced by the previous entry's data here, so only its
                    ' hodometer fields matter from this point on.
                    infoAbastecimento = AbastecimentoAnterior.GetInfoData
                    infoAbastecimento.HodometroInicial_Abas = infoAbastecimento.HodometroFinal_Abas
                End If

                Return Ok(infoAbastecimento.HodometroInicial_Abas)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function


        <Route("TipoCombustivelUtilizadoAbastecimento")>
        Public Function TipoCombustivelUtilizadoAbastecimento(ByVal request As TipoCombustivelUtilizadoAbastecimentoRequest) As IHttpActionResult

            Try

                Dim appAbastecimento As New Talledex.UAU.Comp.GerAbastecimento
                ' Whatever the component returns for this equipment and fuel type code is sent
                ' unchanged in a 200 response.
                Return Ok(appAbastecimento.TipoCombustivelUtilizadoAbastecimento(request.codigo_equipamento, request.codigotipo_comb))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

    End Class
End Namespace
