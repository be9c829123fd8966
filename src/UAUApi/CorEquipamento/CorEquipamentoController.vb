' Exposes equipment-color records over HTTP. Each action delegates to its own GerCorEquipamento
' instance, so no state is shared between requests. Query actions copy the component's result view
' into a new DataSet and return it as JSON. The info query maps the record onto the API model
' instead. Write actions convert between the API model and CorEquipamentoInfo and turn the
' component's ResultadoExecucao into an HTTP result. ValidarExclusãoDados only checks whether
' removal is allowed; this controller's ExcluirDados does not call it, so the caller decides the
' order. Every action sends unexpected exceptions to ResponseHandler.ServerError.
Imports System.Web.Http
Imports Talledex
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Data
Imports System.Data.OleDb
Imports UAUApi.Models
Imports Talledex.UAU.Suprimentos
Imports System.Net.Http
Imports Uau.WebService.Utils

Namespace CorEquipamento

    ''' <summary>
    ''' Classe que disponibiliza métodos para trabalhar com a cor do equipamento
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/CorEquipamento")>
    Public Class CorEquipamentoController
        Inherits ApiController
        ''' <summary>
        ''' Retorna os dados da cor do equipamento
        ''' </summary>
        ''' <param name="request">Codigo da cor do equipamento</param>
        ''' <returns>Dados da cor do equipamento</returns>
        <Route("ConsultarDadosPorChave")>
        Public Function ConsultarDadosPorChave(ByVal request As Models.CorEquipamento.ConsultarDadosPorChaveRequest) As IHttpActionResult
            Try
                Dim obj_cor_equipamento As New Talledex.UAU.Comp.GerCorEquipamento
                Dim oDs As New DataSet

                ' The rows are copied from the component's DefaultView into a table named
                ' "CorEquipamento", the same name every DataSet query in this controller uses, so
                ' all of them return the same shape.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(oDs, obj_cor_equipamento.ConsultarDadosPorChave(request.codigo).DefaultView, "CorEquipamento")
                Return Utilitarios.RetornaDataSetJson(oDs)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)

            End Try
        End Function

        ''' <summary>
        ''' Retorna todos os dados da cor do equipamento
        ''' </summary>
        ''' <returns>Dados da cor do equipamento</returns>
        <Route("ConsultarTodosDados")>
        Public Function ConsultarTodosDados() As IHttpActionResult
            Try
                Dim obj_cor_equipamento As New Talledex.UAU.Comp.GerCorEquipamento
                Dim oDs As New DataSet

                ' No key or description is passed here, so every record the component returns is
                ' copied and serialized.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(oDs, obj_cor_equipamento.ConsultarTodosDados.DefaultView, "CorEquipamento")
                Return Utilitarios.RetornaDataSetJson(oDs)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
        ''' <summary>
        ''' Retorna os dados da cor do equipamento pela descrição
        ''' </summary>
        ''' <param name="request">Descrição da cor do equipamento</param>
        ''' <returns>Dados da cor do equipamento</returns>
        <Route("ConsultarDadosPorDescricao")>
        Public Function ConsultarDadosPorDescricao(ByVal request As Models.CorEquipamento.ConsultarDadosPorDescricaoRequest) As IHttpActionResult
            Try
                Dim obj_cor_equipamento As New Talledex.UAU.Comp.GerCorEquipamento
                Dim oDs As New DataSet

                ' The description goes to the component as received; whether it matches exactly or
                ' partially is decided there, not in this action.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(oDs, obj_cor_equipamento.ConsultarDadosPorDescricao(request.descricao).DefaultView, "CorEquipamento")
                Return Utilitarios.RetornaDataSetJson(oDs)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Retorna info com os dados da cor do equipamento
        ''' </summary>
        ''' <param name="request">Codigo da cor do equipamento</param>
        ''' <returns>Info com os dados da cor do equipamento</returns>
        <Route("ConsultarInfoDadosPorChave")>
        Public Function ConsultarInfoDadosPorChave(ByVal request As Models.CorEquipamento.ConsultarInfoDadosPorChaveRequest) As IHttpActionResult
            Try
                Dim info_dados As Talledex.UAU.Repositorio.CorEquipamentoInfo
                Dim objCorEquipamento As Talledex.UAU.Comp.GerCorEquipamento = New Talledex.UAU.Comp.GerCorEquipamento()

                ' GetInfoData turns the queried record into a CorEquipamentoInfo. When it yields
                ' Nothing, the action answers 200 with no body rather than a not-found status.
                info_dados = objCorEquipamento.ConsultarDadosPorChave(request.codigo).GetInfoData
                If IsNothing(info_dados) Then
                    Return Ok()
                End If

                ' ConvertModelOrInfo maps the repository info onto the API model, so the response
                ' carries the model's properties instead of the repository type.
                Return Ok(Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.CorEquipamento.CorEquipamento)(info_dados))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Retorna próximo código da cor do equipamento 
        ''' </summary>
        <Route("RetornaProximoCodigo")>
        Public Function RetornaProximoCodigo() As IHttpActionResult
            Try
                Dim info_dados As New CorEquipamentoInfo
                Dim obj_cor_equipamento As New Talledex.UAU.Comp.GerCorEquipamento

                ' Nothing is saved here. The info object only holds the generated code until it is
                ' returned.
                info_dados.Codigo_CorEqu = obj_cor_equipamento.GerarProximoCodigo()
                Return Ok(info_dados.Codigo_CorEqu)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Grava os dados de uma cor de equipamento
        ''' </summary>
        ''' <param name="request">Dados da cor de equipamento</param>
        <Route("GravarDados")>
        Public Function GravarDados(ByVal request As Models.CorEquipamento.GravarDadosRequest) As IHttpActionResult
            Try
                Dim objRet As New Talledex.UAU.Comp.ResultadoExecucao
                Dim objCorEquipamento As New Talledex.UAU.Comp.GerCorEquipamento
                Dim info_dados As CorEquipamentoInfo

                ' The incoming API model is converted into the repository info type that
                ' GravarDados expects.
                info_dados = Utilitarios.ConvertModelOrInfo(Of CorEquipamentoInfo)(request.info_dados)

                objRet = objCorEquipamento.GravarDados(info_dados, request.usuario_logado)
                If Not objRet.Sucesso Then
                    request.mensagem_retorno = objRet.Mensagem
                    ' A rejected save is returned as 400 Bad Request carrying the component's
                    ' message.
                    Return BadRequest(objRet.Mensagem)
                End If
                ' The code is read from info_dados after GravarDados returns, so it is whatever
                ' that object holds once the save finishes.
                Return Ok(info_dados.Codigo_CorEqu)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Validar exclusão de dados
        ''' </summary>
        <Route("ValidarExclusãoDados")>
        Public Function ValidarExclusãoDados(ByVal request As Models.CorEquipamento.ValidarExclusaoDadosRequest) As IHttpActionResult
            Try
                Dim objRet As New Talledex.UAU.Comp.ResultadoExecucao
                ' A refused validation is not an HTTP error. Its reason comes back with status
                ' 200, and an empty string means exclusion is allowed, so callers must check the
                ' body text.
                objRet = New Talledex.UAU.Comp.GerCorEquipamento().ValidarExclusaoDados(request.codigo, request.usuario_logado)
                If Not objRet.Sucesso Then
                    Return Ok(objRet.Mensagem)
                End If
                Return Ok(String.Empty)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Excluir realizar exclusão dos dados
        ''' </summary>
        <Route("ExcluirDados")>
        Public Function ExcluirDados(ByVal request As Models.CorEquipamento.ExcluirDadosRequest) As IHttpActionResult
            Try
                Dim objRet As New Talledex.UAU.Comp.ResultadoExecucao
                Dim objCorEquipamento As New Talledex.UAU.Comp.GerCorEquipamento
                Dim info_dados As New CorEquipamentoInfo

                ' Only the code is filled in on the info object; no other field reaches the
                ' component for the exclusion.
                info_dados.Codigo_CorEqu = request.codigo

                ' This follows the same convention as validation: 200 with the message on failure,
                ' and 200 with an empty string on success.
                objRet = objCorEquipamento.ExcluirDados(info_dados, request.usuario_logado)
                If Not objRet.Sucesso Then
                    Return Ok(objRet.Mensagem)
                End If
                Return Ok(String.Empty)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

    End Class
End Namespace
