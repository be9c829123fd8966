' Exposes HTTP endpoints that query, delete and save subgroups of patrimony through a new
' Comp.GerSubGrupoPat created in each call, so requests share no state. Query rows pass from the
' manager's recordset into a named DataSet and then through Utilitarios.RetornaDataSetJson. Any
' exception is answered with ResponseHandler.ServerError.
Imports System.Web.Http
Imports UAUApi.Models.SubGrupoPat
Imports Talledex.UAU

Namespace SubGrupoPat
<RoutePrefix("api/v{version:apiVersion}/SubGrupoPat")>
Public Class SubGrupoPatController
    Inherits System.Web.Http.ApiController

    <System.Web.Http.Route("ConsultarSubGrupoPatrimonio")>
    Public Function ConsultarSubGrupoPatrimonio(request As ConsultarSubGrupoPatrimonioRequest) As IHttpActionResult
        Try

            Dim _parecerMercado As Comp.GerSubGrupoPat = New Comp.GerSubGrupoPat()
            Dim SubGrupoPatrimonioRecordset As New UAUADODB.Recordset
            SubGrupoPatrimonioRecordset = _parecerMercado.ConsultarSubGrupoPatrimonio(request.consultar_por, request.filtro_pesquisa).DefaultView
            ' The recordset becomes a DataSet with one table named SubGrupoPatrimonio, and that
            ' DataSet is what the JSON helper serializes.
            Dim ds = Utilitarios.RetornaDataSetJson(Comp.MetodosGerais.RetornaDataSet(SubGrupoPatrimonioRecordset, "SubGrupoPatrimonio"))
            Return ds
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ExcluirSubGrupoPatrimonio")>
    Public Function ExcluirSubGrupoPatrimonio(request As ExcluirSubGrupoPatrimonioRequest) As IHttpActionResult
        Dim _subgruassrpat As Comp.GerSubGrupoPat = New Comp.GerSubGrupoPat()
        Dim _resultado As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        Try
            ' Sucesso is set before the delete runs. If ExcluirSubGrupoPatrimonio throws, the
            ' catch answers instead, so a success result reaches the client only when the delete
            ' returns normally.
            _resultado.Sucesso = True
            _subgruassrpat.ExcluirSubGrupoPatrimonio(request.codigosubgrupo_pat)
            Return ResponseHandler.OkResultadoExecusao(_resultado, "")
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("GravarSubGrupoPatrimonio")>
    Public Function GravarSubGrupoPatrimonio(request As GravarSubGrupoPatrimonioRequest) As IHttpActionResult
        Dim _subgruassrpat As Comp.GerSubGrupoPat = New Comp.GerSubGrupoPat()
        Dim _operador As String
        Try
            ' The request model is mapped onto a SubGrupoPatrimonioInfo, and the string the
            ' manager returns is sent back unchanged.
            _operador = _subgruassrpat.GravarSubGrupoPatrimonio(request.tipo_operacao, Utilitarios.ConvertModelOrInfo(Of Repositorio.SubGrupoPatrimonioInfo)(request.infosubgrupo_pat, Nothing))
            Return Ok(_operador)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function


End Class
End Namespace
