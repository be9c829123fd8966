' Serves queries over contract measurements. Three endpoints fetch measurement items through
' GerMedicao and copy each row of the first returned table into Models.Medicao.ItensMedicao by
' column name. One endpoint fetches typed item DTOs through MedicaoIntegration, and one lists
' measurements by status into MedicaoPorStatus. Each action builds its own business objects per
' request, so no state is shared between actions or between calls. Each action follows the same
' path: query, map inside a Try, return Ok with the list, and turn any exception into
' ResponseHandler.ServerError.
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.Medicao
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports Microsoft.AspNet.WebApi.Versioning
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.DTOs
Namespace Medicao
Partial Public Class MedicaoController
    Inherits System.Web.Http.ApiController

#Region "Consultas"

    ''' <summary>
    ''' Web API allows only POST on this action because it has no verb attribute and its name starts
    ''' with no HTTP verb. The complex request type is therefore read from the body.
    ''' </summary>
    <Integracao>
    <Route("ConsultarItensMedicaoPorContrato")>
    <SwaggerResponse(HttpStatusCode.OK, "Itens de medição de contrato", GetType(List(Of Models.Medicao.ItensMedicao)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarItensMedicaoPorContrato(ByVal request As ConsultarItensMedicaoPorContratoRequest) As IHttpActionResult
        ' A new GerMedicao is created per request, so nothing carries over from one call to the
        ' next.
        Dim _bll As New GerMedicao()
        Dim _rep As New Talledex.UAU.Repositorio.ItensMedicao()


        ' Holds the mapped rows. It is reassigned from the query's ToList, so the list sent by Ok
        ' is the one built from the first table.
        Dim retorno As New List(Of Models.Medicao.ItensMedicao)

        ' ToList runs the query inside this Try, so a missing column or a failed fetch is caught
        ' here rather than surfacing later while the response is serialized.
        Try


            ' Passes 0 as the measurement, while ConsultarItensMedicaoPorMedicao calls this same
            ' method with request.medicao. The two endpoints differ only in that argument.
            retorno = (From item In _bll.ConsultarItensMedicaoPorContrato(request.empresa, request.contrato, 0).GetDataSet().Tables(0)
                       Select New Models.Medicao.ItensMedicao() With {
                           .Empresa_Item = item("Empresa_item"),
                           .CodMed_Item = item("CodMed_Item"),
                           .Contrato_Item = item("Contrato_Item"),
                           .DescrCont_item = item("DescrCont_item"),
                           .Desc_Item = item("Desc_Item"),
                           .Ins_Item = item("Ins_Item"),
                           .DescrIns_Item = item("DescrIns_Item"),
                           .ItensCont_Item = item("ItensCont_Item"),
                           .PrecoUnit_Item = item("PrecoUnit_Item"),
                           .Qtde_Item = item("Qtde_Item"),
                           .Reaj_item = item("Reaj_item"),
                           .Unid_Item = item("Unid_Item"),
                           .ValDiferenca_Item = item("ValDiferenca_Item"),
                           .Total_Item = item("Total_Item")
                       }).ToList()

            ' Only the first table of the data set is read. When it has no rows, the caller gets
            ' an empty list with 200.
            Return Ok(retorno)

        Catch ex As Exception
            ' Every failure, including a missing column, becomes the server-error response with an
            ' empty message. None of these paths returns the BadRequest documented above.
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function


    ''' <summary>
    ''' Bound from the POST body to ConsultarItensMedicaoPorMedicaoRequest, the same request type
    ''' ConsultarItensMedicao uses. This action answers with Models.Medicao.ItensMedicao rows rather
    ''' than ItensMedicaoDTO.
    ''' </summary>
    <Integracao>
    <Route("ConsultarItensMedicaoPorMedicao")>
    <SwaggerResponse(HttpStatusCode.OK, "Itens de medição de contrato", GetType(List(Of Models.Medicao.ItensMedicao)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarItensMedicaoPorMedicao(ByVal request As ConsultarItensMedicaoPorMedicaoRequest) As IHttpActionResult
        Dim _bll As New GerMedicao()
        Dim _rep As New Talledex.UAU.Repositorio.ItensMedicao()


        Dim retorno As New List(Of Models.Medicao.ItensMedicao)

        ' The fetch and the mapping share this Try. ToList forces every row's column reads before
        ' Ok is built.
        Try


            ' Same call as ConsultarItensMedicaoPorContrato with the measurement filled in. Keep
            ' the column mapping in step with that method.
            retorno = (From item In _bll.ConsultarItensMedicaoPorContrato(request.empresa, request.contrato, request.medicao).GetDataSet().Tables(0)
                       Select New Models.Medicao.ItensMedicao() With {
                           .Empresa_Item = item("Empresa_item"),
                           .CodMed_Item = item("CodMed_Item"),
                           .Contrato_Item = item("Contrato_Item"),
                           .DescrCont_item = item("DescrCont_item"),
                           .Desc_Item = item("Desc_Item"),
                           .Ins_Item = item("Ins_Item"),
                           .DescrIns_Item = item("DescrIns_item"),
                           .ItensCont_Item = item("ItensCont_Item"),
                           .PrecoUnit_Item = item("PrecoUnit_Item"),
                           .Qtde_Item = item("Qtde_Item"),
                           .Reaj_item = item("Reaj_item"),
                           .Unid_Item = item("Unid_Item"),
                           .ValDiferenca_Item = item("ValDiferenca_Item"),
                           .Total_Item = item("Total_Item")
                       }).ToList()

            ' The list is sent in the row order of the first table, with no sorting or filtering
            ' added here.
            Return Ok(retorno)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function


    ''' <summary>
    ''' Bound to ConsultarItensMedicaoPorItemContratoRequest. It calls
    ''' ConsultarItensMedicaoPorItemCont instead of ConsultarItensMedicaoPorContrato, but maps the
    ''' same fourteen columns as the two endpoints above, so a column change must be made in all
    ''' three.
    ''' </summary>
    <Integracao>
    <Route("ConsultarItensMedicaoPorItemContrato")>
    <SwaggerResponse(HttpStatusCode.OK, "Itens de medição de contrato", GetType(List(Of Models.Medicao.ItensMedicao)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarItensMedicaoPorItemContrato(ByVal request As ConsultarItensMedicaoPorItemContratoRequest) As IHttpActionResult
        ' A new GerMedicao is created per request, as in the other item queries.
        Dim _bll As New GerMedicao()
        Dim _rep As New Talledex.UAU.Repositorio.ItensMedicao()


        ' Replaced by the mapped list inside the Try, so the response never mixes rows from
        ' different calls.
        Dim retorno As New List(Of Models.Medicao.ItensMedicao)

        Try


            ' Narrows the result by contract item as well as by measurement.
            retorno = (From item In _bll.ConsultarItensMedicaoPorItemCont(request.empresa, request.contrato, request.medicao, request.itemContrato).GetDataSet().Tables(0)
                       Select New Models.Medicao.ItensMedicao() With {
                           .Empresa_Item = item("Empresa_item"),
                           .CodMed_Item = item("CodMed_Item"),
                           .Contrato_Item = item("Contrato_Item"),
                           .DescrCont_item = item("DescrCont_item"),
                           .Desc_Item = item("Desc_Item"),
                           .Ins_Item = item("Ins_Item"),
                           .DescrIns_Item = item("DescrIns_Item"),
                           .ItensCont_Item = item("ItensCont_Item"),
                           .PrecoUnit_Item = item("PrecoUnit_Item"),
                           .Qtde_Item = item("Qtde_Item"),
                           .Reaj_item = item("Reaj_item"),
                           .Unid_Item = item("Unid_Item"),
                           .ValDiferenca_Item = item("ValDiferenca_Item"),
                           .Total_Item = item("Total_Item")
                       }).ToList()

            ' As in the other item queries, a table with no rows gives 200 with an empty list.
            Return Ok(retorno)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function


    ''' <summary>
    ''' Takes the same request type as ConsultarItensMedicaoPorMedicao, but the items come from
    ''' MedicaoIntegration.GetItensMedicao instead of a DataTable.
    ''' </summary>
    <Integracao>
    <Route("ConsultarItensMedicao")>
    <SwaggerResponse(HttpStatusCode.OK, "Itens de medição de contrato", GetType(List(Of ItensMedicaoDTO)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarItensMedicao(ByVal request As ConsultarItensMedicaoPorMedicaoRequest) As IHttpActionResult
        ' Uses a separate integration layer that returns typed DTOs, so no DataTable column
        ' mapping is needed here.
        Dim _bll As New MedicaoIntegration()

        Try
            ' CInt throws for values it cannot convert or that overflow Int32. The Catch below
            ' reports that as a server error, not a bad request.
            Dim itens As List(Of GetItensMedicaoDTO) = _bll.GetItensMedicao(CInt(request.empresa), CStr(request.contrato), CStr(request.medicao))
            ' The GetItensMedicaoDTO list is converted to ItensMedicaoDTO elements by
            ' Utilitarios.ConvertListModelOrInfo before Ok wraps it.
            Return Ok(Utilitarios.ConvertListModelOrInfo(Of ItensMedicaoDTO, GetItensMedicaoDTO)(itens, Nothing))

        Catch ex As Exception
            ' Errors raised inside GetItensMedicao or during the list conversion also end here as
            ' a server error.
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function


    ''' <summary>
    ''' Lists measurements for the status and login taken from the request body, one
    ''' MedicaoPorStatus per row.
    ''' </summary>
    <Integracao>
    <Route("ConsultarMedicoesPorStatus")>
    <SwaggerResponse(HttpStatusCode.OK, "Medições por status", GetType(List(Of MedicaoPorStatus)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarMedicoesPorStatus(ByVal request As ConsultarMedicoesGeradasPorStatusRequest) As IHttpActionResult
        ' The status and login are passed through unchanged.
        Try
        ' The fetch sits inside the Try, so a database failure is reported as a server error. Only
        ' Tables(0) of the data set is mapped.
        Dim retorno = (New GerMedicao()).ConsultarMedicoesGeradasPorStatus(request.status_med, request.login_usu).GetDataSet.Tables(0)

        ' Starts empty and is replaced by the mapped list. Because ToList runs inside the Try, a
        ' missing column is caught below rather than after the response is built.
        Dim retorno2 As New List(Of MedicaoPorStatus)


            ' Only the columns wrapped in IsDBNull have a fallback. Observations, city name and UF
            ' become "", Ultima_med becomes 0, and the reajuste date and city code become Nothing.
            ' Every other column is assigned as read.
            retorno2 = (From item In retorno
                        Select New MedicaoPorStatus() With {
                            .CodigoEmpresa = item("Codigo_emp"),
                            .DescricaoEmpresa = item("Desc_emp"),
                            .CodigoObra = item("Cod_obr"),
                            .DescricaoObra = item("Descr_obr"),
                            .CodigoContrato = item("Cod_cont"),
                            .ObjetoContrato = item("Objeto_cont"),
                            .ObservacaoMedicao = If(IsDBNull(item("Obs_med")), "", item("Obs_med")),
                            .TipoControle = item("TipoServMat_Cont"),
                            .StatusMedicao = item("Status_med"),
                            .UltimaMedicao = If(IsDBNull(item("Ultima_med")), 0, item("Ultima_med")),
                            .DataReajuste = If(IsDBNull(item("DataReajuste_med")), Nothing, item("DataReajuste_med")),
                            .CodigoCidade = If(IsDBNull(item("NumCid_med")), Nothing, item("NumCid_med")),
                            .NomeCidade = If(IsDBNull(item("Desc_cid")), "", item("Desc_cid")),
                            .ValorExcedenteMedicao = item("ValorExcedente_med"),
                            .CodigoFornecedor = item("CodPes_cont"),
                            .NomeFornecedor = item("Nome_pes"),
                            .CodigoMedicao = item("Cod_med"),
                            .UF = If(IsDBNull(item("DescUF_cid")), "", item("DescUF_cid"))
                       }).ToList()

            ' Returns one MedicaoPorStatus per row of the first table. No rows gives an empty list
            ' with 200.
            Return Ok(retorno2)
        Catch ex As Exception
            ' Any exception in the fetch or the mapping is returned as a server error with an
            ' empty message.
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function
#End Region

End Class
End Namespace
