' Exposes four Web API query endpoints over relationship groups. Each action opens a
' Comp.GerGrupoRelacionamento in a Using block and asks it for a repository object. It then
' serializes that object's DefaultView with its QuerySource through
' Comp.MetodosGerais.RetornaDataSet and RetornaDataSetJson. Only the group query takes a text
' filter; the other three are keyed by request.num_grupo. Any exception inside the Try becomes a
' ResponseHandler.ServerError result, so callers get either the JSON data set or that error.
Imports System.Web.Http
Imports System.Web.Http.Results
Imports UAUApi.Models
Imports UAUApi.Models.GrupoRelacionamento
Imports Dradevio.Utils
Imports UAUApi.Utilitarios
Imports System.Web.Http.Cors
Imports System.Web.Http.Description
Imports UAUApi.HistoricoFornecedor
Imports System.Web.Http.Controllers
Imports Talledex.UAU
Imports Talledex.UAU.Comp

Namespace GrupoRelacionamento
    ''' <summary>
    ''' Each action's route is this prefix plus its Route name, for example
    ''' api/v1/GrupoRelacionamento/ConsultarGrupoRelacionamento.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/GrupoRelacionamento")>
    Public Class GrupoRelacionamentoController
        Inherits System.Web.Http.ApiController

        <Route("ConsultarGrupoRelacionamento")>
        Public Function ConsultarGrupoRelacionamento(request As ConsultarGrupoRelacionamentoRequest) As System.Web.Http.IHttpActionResult
            Dim resultado As System.Web.Http.IHttpActionResult
            Dim oGrupoRelacionamento As Repositorio.GrupoRelacionamento = New Repositorio.GrupoRelacionamento

            Try
                ' Using disposes the manager when the block exits, also when an exception leaves
                ' it for the Catch below.
                Using ger As New Comp.GerGrupoRelacionamento
                    ' Only a non-empty descricao goes through SubstituirAsteriscoPorPorcento. An
                    ' empty one reaches the manager unchanged.
                    If Not request.descricao.Equals(String.Empty) Then
                        request.descricao = SubstituirAsteriscoPorPorcento(request.descricao)
                    End If

                    oGrupoRelacionamento = ger.ConsultarGrupoRelacionamento(request.enumatinatgrupo_rel, request.descricao)
                    ' The JSON result is built from the view plus QuerySource before Using
                    ' disposes the manager that produced them.
                    resultado = RetornaDataSetJson(Comp.MetodosGerais.RetornaDataSet(oGrupoRelacionamento.DefaultView, oGrupoRelacionamento.QuerySource))
                End Using
            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex, "")
            End Try

            Return resultado
        End Function

        <Route("ConsultarAgrupComDescrRelacPorGrupo")>
        Public Function ConsultarAgrupComDescrRelacPorGrupo(request As ConsultarAgrupComDescrRelacPorGrupoRequest) As System.Web.Http.IHttpActionResult
            Dim resultado As System.Web.Http.IHttpActionResult
            Dim oAgrupRelacionamento As Repositorio.AgrupRelacionamento = New Repositorio.AgrupRelacionamento
            Try
                Using ger As New Comp.GerGrupoRelacionamento

                    ' This follows the same pattern as the group query but has no text filter:
                    ' num_grupo goes straight to the manager.
                    oAgrupRelacionamento = ger.ConsultarAgrupComDescrRelacPorGrupo(request.num_grupo)
                    resultado = RetornaDataSetJson(Comp.MetodosGerais.RetornaDataSet(oAgrupRelacionamento.DefaultView, oAgrupRelacionamento.QuerySource))
                End Using
            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex, "")
            End Try

            Return resultado
        End Function


        <Route("ConsultarAgrupRelacionamentoPorGrupo")>
        Public Function ConsultarAgrupRelacionamentoPorGrupo(request As ConsultarAgrupRelacionamentoPorGrupoRequest) As System.Web.Http.IHttpActionResult
            Dim resultado As System.Web.Http.IHttpActionResult
            Dim oAgrupRelacionamento As Repositorio.AgrupRelacionamento = New Repositorio.AgrupRelacionamento
            Try
                Using ger As New Comp.GerGrupoRelacionamento

                    ' This differs from ConsultarAgrupComDescrRelacPorGrupo only in the manager
                    ' method it calls. Both yield a Repositorio.AgrupRelacionamento.
                    oAgrupRelacionamento = ger.ConsultarAgrupRelacionamentoPorGrupo(request.num_grupo)
                    resultado = RetornaDataSetJson(Comp.MetodosGerais.RetornaDataSet(oAgrupRelacionamento.DefaultView, oAgrupRelacionamento.QuerySource))
                End Using
            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex, "")
            End Try

            Return resultado
        End Function

        <Route("ConsultarRelacionamentoPorGrupo")>
        Public Function ConsultarRelacionamentoPorGrupo(request As ConsultarRelacionamentoPorGrupoRequest) As System.Web.Http.IHttpActionResult
            Dim resultado As System.Web.Http.IHttpActionResult
            Dim oRelacionamento As Repositorio.Relacionamento = New Repositorio.Relacionamento
            Try
                Using ger As New Comp.GerGrupoRelacionamento

                    ' Relacionamento rows for the group come back in the same JSON data-set shape
                    ' as the other actions.
                    oRelacionamento = ger.ConsultarRelacionamentoPorGrupo(request.num_grupo)
                    resultado = RetornaDataSetJson(Comp.MetodosGerais.RetornaDataSet(oRelacionamento.DefaultView, oRelacionamento.QuerySource))
                End Using
            Catch ex As Exception
                resultado = ResponseHandler.ServerError(ex, "")
            End Try

            Return resultado
        End Function


    End Class
End Namespace
