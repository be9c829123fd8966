' Exposes equipment diary records through versioned Web API routes, and each action creates a new
' GerDiarioEquipamento and delegates to one of its methods. Queries load the business result into
' a DataSet table named DiarioEquipamento and return it as JSON. Validation, saving and deletion
' convert or forward request fields and return either the success flag or the record's sequence
' number. Two generator actions return the next sequence number or the next HorimetroSaida_DiaEqu
' value for a code. Failure messages from ResultadoExecucao are written onto the request object,
' and exceptions go to ResponseHandler.ServerError.
Imports System.Web.Http
Imports Talledex.UAU.Infra
Imports Microsoft.AspNet.WebApi.Versioning
Imports UAUApi.Models.DiarioEquipamento

Namespace DiarioEquipamento
    <RoutePrefix("api/v{version:apiVersion}/DiarioEquipamento")>
    Public Class DiarioEquipamentoController
        Inherits ApiController

        <Route("ConsultarDadosPorCodigoESequencia")>
        Public Function ConsultarDadosPorCodigoESequencia(ByVal request As ConsultarDadosPorCodigoESequenciaRequest) As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.GerDiarioEquipamento
                Dim dt As New DataSet

                ' The business result's DefaultView is loaded into the DataSet under the table
                ' name DiarioEquipamento before conversion to JSON.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, bus.ConsultarDadosPorCodigoESequencia(request.codigo, request.numero_sequencia).DefaultView, "DiarioEquipamento")

                Return Utilitarios.RetornaDataSetJson(dt)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarDadosPorCodigoEPeriodo")>
        Public Function ConsultarDadosPorCodigoEPeriodo(ByVal request As ConsultarDadosPorCodigoEPeriodoRequest) As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.GerDiarioEquipamento
                Dim dt As New DataSet

                ' This loads data the same way as the sequence lookup, but filters by code, a
                ' from/to period and the request's operador value.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, bus.ConsultarDadosPorCodigoEPeriodo(request.codigo, request.periodo_de, request.periodo_ate, request.operador).DefaultView, "DiarioEquipamento")

                Return Utilitarios.RetornaDataSetJson(dt)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ValidarGravacaoDados")>
        Public Function ValidarGravacaoDados(ByVal request As ValidarGravacaoDadosRequest) As IHttpActionResult
            Try
                Dim bus As New Talledex.UAU.Comp.GerDiarioEquipamento
                Dim info As Talledex.UAU.Repositorio.DiarioEquipamentoInfo
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao

                ' request.info_dados is converted to a DiarioEquipamentoInfo with Nothing as the
                ' second argument. The inclusao flag is passed through alongside the logged-in
                ' user.
                resultado = bus.ValidarGravacaoDados(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.DiarioEquipamentoInfo)(request.info_dados, Nothing), request.usuario_logado, request.inclusao)

                If Not resultado.Sucesso Then
                    request.mensagem_retorno = resultado.Mensagem
                End If

                ' The body is only the Boolean success flag, and the failure message stays on the
                ' request object.
                Return Ok(resultado.Sucesso)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("GravarDados")>
        Public Function GravarDados(ByVal request As GravarDadosRequest) As IHttpActionResult

            Try
                Dim bus As New Talledex.UAU.Comp.GerDiarioEquipamento
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
                Dim info As New Talledex.UAU.Repositorio.DiarioEquipamentoInfo

                info = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.DiarioEquipamentoInfo)(request.info_dados, Nothing)

                ' The save receives the same info instance whose NumSeq_DiaEqu is returned below.
                resultado = bus.GravarDados(info, request.usuario_logado)

                If Not resultado.Sucesso Then
                    request.mensagem_retorno = resultado.Mensagem
                End If

                ' The sequence number held by info after the save is returned even when Sucesso is
                ' false.
                Return Ok(info.NumSeq_DiaEqu)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ExcluirDados")>
        Public Function ExcluirDados(ByVal request As ExcluirDadosRequest) As IHttpActionResult
            Try
                Dim bus As New Talledex.UAU.Comp.GerDiarioEquipamento
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao

                ' A record is identified by its code plus sequence number, as in the sequence
                ' lookup above.
                resultado = bus.ExcluirDados(request.codigo, request.numero_sequencia, request.usuario_logado)

                If Not resultado.Sucesso Then
                    request.mensagem_retorno = resultado.Mensagem
                End If

                Return Ok(resultado.Sucesso)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("GerarProximoCodigo")>
        Public Function GerarProximoCodigo(ByVal request As GerarProximoCodigoRequest) As IHttpActionResult
            Try
                Dim info As New Talledex.UAU.Repositorio.DiarioEquipamentoInfo
                Dim bus As New Talledex.UAU.Comp.GerDiarioEquipamento

                ' The info object only holds the generated number for the response.
                info.NumSeq_DiaEqu = bus.GerarProximoCodigo(request.codigo)

                Return Ok(info.NumSeq_DiaEqu)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("GerarProximoHodometroInicial")>
        Public Function GerarProximoHodometroInicial(ByVal request As GerarProximoHodometroInicialRequest) As IHttpActionResult
            Try
                Dim info As New Talledex.UAU.Repositorio.DiarioEquipamentoInfo
                Dim bus As New Talledex.UAU.Comp.GerDiarioEquipamento

                ' The request's mensagem_retorno is passed as the third argument, along with the
                ' code and the logged-in user.
                info.HorimetroSaida_DiaEqu = bus.GerarProximoHodometroInicial(request.codigo, request.usuario_logado, request.mensagem_retorno)

                Return Ok(info.HorimetroSaida_DiaEqu)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class
End Namespace
