' Serves construction-work (obra) data through GerObras in three actions. The first looks up one
' work by company and code and returns the first table of the result as JSON. The second copies
' every work that ObterObras returns into the API's Obra model, with no filtering here. The third
' returns the open months for a company/work parameter. The first two turn exceptions into
' ResponseHandler.ServerError results. The third rethrows with the serialized request in the
' message.
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.APIs.ContratosVendas
Imports UAUApi.Models
Imports UAUApi.Models.Obras
Imports Talledex.UAU.Comp

Namespace APIs.Obras
    <RoutePrefix("api/v{version:apiVersion}/Obras")>
    Public Class ObrasController
        Inherits System.Web.Http.ApiController

        <Route("ConsultarObraPorChave")>
        <Integracao()> _
        <SwaggerResponse(Net.HttpStatusCode.OK, "Obras", Nothing)>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarObraPorChave(<FromBody> request As ObrasRequest) As System.Web.Http.IHttpActionResult
            Try
                Dim _businessGerObras As New Talledex.UAU.Comp.GerObras
                Dim dt As New DataTable
                Dim _resultadoExecusao As New Talledex.UAU.Comp.ResultadoExecucao

                ' A code longer than 5 characters, such as "123456", is answered through
                ' OkResultadoExecusao carrying the message, not through BadRequest. A missing body
                ' or obra raises a NullReferenceException and is returned as a server error.
                If request.obra.Length > 5 Then
                    _resultadoExecusao.Mensagem = "Código da obra deve ter no máximo 5 caracteres."
                    Return ResponseHandler.OkResultadoExecusao(_resultadoExecusao)
                End If

                ' The return value is cast to BusinessEntity and only Tables(0) of its DataSet is
                ' serialized. Any further tables are dropped, and a failed cast becomes a server
                ' error through the catch.
                Return Utilitarios.RetornaDataTableJson(CType(_businessGerObras.ConsultarObraPorChave(request.empresa, request.obra), Talledex.UAU.DAL.BusinessEntity).GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ObterObrasAtivas")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Obras", GetType(List(Of Models.Obra)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterObrasAtivas() As IHttpActionResult
            Dim _obras As New List(Of Models.Obra)
            Dim _businessGerObras As New GerObras()

            Try
                Dim obras As List(Of Talledex.UAU.Comp.Obra) = _businessGerObras.ObterObras()
                ' Copies field by field, so a new field on the source Obra reaches clients only if
                ' it is added to this initializer.
                _obras = obras.Select(Function(obj) New Models.Obra() With {
                        .Cod_obr = obj.Cod_obr,
                        .Descr_obr = obj.Descr_obr,
                        .Empresa_obr = obj.Empresa_obr,
                        .Status_obr = obj.Status_obr,
                        .Ender_obr = obj.Ender_obr,
                        .Fone_obr = obj.Fone_obr,
                        .Fisc_obr = obj.Fisc_obr,
                        .DtIni_obr = obj.DtIni_obr,
                        .Dtfim_obr = obj.Dtfim_obr,
                        .TipoObra_obr = obj.TipoObra_obr,
                        .EnderEntr_obr = obj.EnderEntr_obr,
                        .CEI_obr = obj.CEI_obr,
                        .DataCad_obr = obj.DataCad_obr,
                        .DataAlt_obr = obj.DataAlt_obr,
                        .UsrCad_obr = obj.UsrCad_obr
                    }).ToList()

                Return Ok(_obras)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ObterMesesAbertosPorEmpresaObra")>
        <Integracao()>
        <SwaggerResponse(Net.HttpStatusCode.OK, "mesesAbertos", GetType(List(Of Date)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterMesesAbertosPorEmpresaObra(<FromBody> request As MesesAbertosPorObraRequest) As IHttpActionResult
            Dim _gerObras As New GerObras()
            Try
                ' empresaObra goes to GerObras unchanged, and no length or null check is done
                ' here.
                Return Ok(_gerObras.ConsultarMesesAbertosPorEmpresaObra(request.empresaObra))
            Catch ex As Exception
                ' Unlike the other actions, this one lets a new exception leave the action. Its
                ' message carries the request serialized as JSON followed by the original message
                ' text.
                Throw New Exception("Error. Params: " & Newtonsoft.Json.JsonConvert.SerializeObject(request) & " --- " & ex.Message)
            End Try
        End Function
    End Class
End Namespace
