' Serves the brand routes: it queries brands, saves a brand and deletes a brand, all through
' GerMarcaModelo, and turns any exception into a ServerError response. A query picks one of three
' lookups from tipo_consulta and returns the resulting view as a JSON data set. A delete is
' validated first. Only when it is allowed are the attachments removed, company by company, and
' then the brand itself.
Imports System.Web.Http
Imports System.Web.Http.Results
Imports System.Web.Http.Routing
Imports System.Web.Http.Controllers
Imports System.Net.Http
Imports System.Net.Http.Formatting
Imports Dradevio.Utils
Imports UAUApi.Models.MarcaModelo

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Talledex.UAU.Infra
Imports System.Web.Http.ModelBinding
Imports Talledex.UAU.Geral.AppService


Namespace MarcaModelo
    <RoutePrefix("api/v{version:apiVersion}/MarcaModelo")>
    Public Class MarcaModeloController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Returns the brands chosen by tipo_consulta as a JSON data set; any exception becomes a
        ''' server-error response.
        ''' </summary>
        <Route("ConsultarMarcas")> Public Function ConsultarMarcas(ByVal request As ConsultarMarcasRequest) As IHttpActionResult
            Try
                Dim servico As New GerMarcaModelo
                Dim dados As New Recordset
                ' A tipo_consulta that matches no case leaves dados as the empty Recordset created
                ' above, so an empty data set is returned.
                Select Case request.tipo_consulta
                    Case ConsultarPor.Codigo
                        dados = servico.ConsultarMarcaPorCodigo(request.filtro).DefaultView
                    Case ConsultarPor.Descricao
                        dados = servico.ConsultarMarcaPorDescricao(request.filtro).DefaultView
                    Case ConsultarPor.Todos
                        dados = servico.ConsultarMarcas().DefaultView
                End Select
                ' The Recordset is wrapped in a data set by MetodosGerais before it is serialized
                ' to JSON.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(dados))

            Catch ex As Exception
                Return ServerError(ex)
            End Try
        End Function

        <Route("GravarMarca")> Public Function GravarMarca(ByVal request As GravarMarcaRequest) As IHttpActionResult
            Try
                Dim servico As New GerMarcaModelo


                ' The request's brand data is converted to MarcaModeloInfo before saving.
                ' tipo_operacao is passed through unchanged, and the result of GravarMarca goes
                ' back in the Ok body as it is.
                Dim marca = ConvertModelOrInfo(Of MarcaModeloInfo)(dados:=request.dados_marca)
                Return Ok(servico.GravarMarca(marca, request.tipo_operacao))

            Catch ex As Exception
                Return ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' The validation result is returned either way, so a refused delete still answers through
        ''' OkResultadoExecusao and nothing is removed.
        ''' </summary>
        <Route("ExcluirMarca")> Public Function ExcluirMarca(ByVal request As ExcluirMarcaRequest) As IHttpActionResult
            ' These objects are created before the Try, so an exception from one of their
            ' constructors does not pass through ServerError.
            Dim servico As New GerMarcaModelo
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim anexoApp As New GerAnexo
            Dim listCodEmp As New List(Of Integer)
            Try

                resultado = servico.ValidarExclusaoMarca(request.codigo_marca)
                If resultado.Sucesso Then
                    'excluir todos os comentários associados a marca excluída
                    Dim codEmp = String.Format("CodGer 22-{0}", request.codigo_marca)
                    listCodEmp = servico.ObterCodigoEmpresaPossuiVincPendenciaComentario(codEmp)
                    ' Attachments go in each listed company before the brand itself; an empty list
                    ' goes straight to the brand delete.
                    For Each item In listCodEmp
                        anexoApp.ExcluirAnexos(String.Format("CodGer 22-{0}", request.codigo_marca), item, True)
                    Next
                    servico.ExcluirMarca(request.codigo_marca)
                End If
                Return OkResultadoExecusao(resultado)

            Catch ex As Exception
                Return ServerError(ex)
            End Try
        End Function

    End Class
End Namespace
