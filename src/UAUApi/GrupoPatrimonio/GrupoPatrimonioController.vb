' Exposes HTTP endpoints under api/v{version}/GrupoPatrimonio to query, delete and save asset
' groups by delegating to a new GerGrupoPatrimonio instance per request. Any exception in these
' actions becomes a ResponseHandler.ServerError response.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Swashbuckle.Swagger.Annotations
Imports UAU.Injector
Imports UAUApi.Models.GrupoPatrimonio

Namespace GrupoPatrimonio
    <RoutePrefix("api/v{version:apiVersion}/GrupoPatrimonio")>
    Public Class GrupoPatrimonioController
        Inherits ApiController

        <Route("ConsultarGrupoPatrimonio")>
        Public Function ConsultarGrupoPatrimonio(ByVal request As ConsultarGrupoPatrimonioRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpactionResult

            Try
                Dim comp_grupopatrimonio As New GerGrupoPatrimonio()
                Dim rst As Talledex.UAU.Repositorio.GrupoPatrimonio
                ' Queries using the request's search mode and filter text.
                rst = comp_grupopatrimonio.ConsultarGrupoPatrimonio(request.consultar_por, request.filtro_pesquisa)

                ' The result's DefaultView is wrapped in a data set under the table name
                ' GrupoPatrimonio before being serialized to JSON.
                response = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(rst.DefaultView, "GrupoPatrimonio"))

            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try
            Return response
        End Function

        <Route("ExcluirGrupoPatrimonio")>
        Public Function ExcluirGrupoPatrimonio(ByVal request As ExcluirGrupoPatrimonioRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpActionResult
            Dim comp_GrupoPatrimonio As New GerGrupoPatrimonio()
            Dim resultado As New ResultadoExecucao

            Try

                ' Sucesso is set before the delete runs. If ExcluirGrupoPatrimonio throws, the
                ' catch sends a server error instead of this result.
                resultado.Sucesso = True
                comp_GrupoPatrimonio.ExcluirGrupoPatrimonio(request.codigogrupo_pat)

                response = ResponseHandler.OkResultadoExecusao(resultado, "")
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try
            Return response
        End Function

        <Route("GravarGrupoPatrimonio")>
        Public Function GravarGrupoPatrimonio(ByVal request As GravarGrupoPatrimonioRequest) As System.Web.Http.IHttpactionResult
            Dim response As System.Web.Http.IHttpactionResult
            Dim comp_GrupoPatrimonio As New GerGrupoPatrimonio()
            Dim operacao As String

            Try
                ' The request model is converted to GrupoPatrimonioInfo, and the string returned
                ' by GravarGrupoPatrimonio is sent back as the 200 body.
                operacao = comp_GrupoPatrimonio.GravarGrupoPatrimonio(request.tipo_operacao,
                                         Utilitarios.ConvertModelOrInfo(Of GrupoPatrimonioInfo)(request.infogrupo_pat, Nothing))

                response = Me.Ok(operacao)
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex, "")
            End Try

            Return response
        End Function

    End Class
End Namespace
