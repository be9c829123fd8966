' Exposes supplier-evaluation operations as Web API actions: each action builds a
' GerAvaliacaoFornecedor manager, passes it fields from the request body and returns the result
' either as 200 OK or, for the two queries, as the JSON form of the returned DataSet made by
' Utilitarios.RetornaDataSetJson. Any exception in an action becomes ResponseHandler.ServerError.
' Only the delete-with-dependencies action wraps its work in a transaction, taken from
' TransactionMgr.ThreadTransactionMgr. The insert action turns each row of a request DataTable
' into an AvalFornecedorInfo and saves it on its own.
Imports System.Web.Http
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAUApi.Models.AvaliacaoFornecedor
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Infraestrutura._ApiController
Imports UAUApi.Infraestrutura
Imports UAU.Suprimentos
Imports System.Web.Http.Description

Namespace AvaliacaoFornecedor
''' <summary>
''' Every action below is reached under api/v{version}/AvaliacaoFornecedor plus its own Route
''' segment, with the version taken from the URL.
''' </summary>
<RoutePrefix("api/v{version:apiVersion}/AvaliacaoFornecedor")>
Public Class AvaliacaoFornecedorController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Consultar Avaliação de Fornecedor por material não entregue ou serviço não executado
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <Route("ConsultarAvalFornecedorPorOrigem")>
    Public Function ConsultarAvalFornecedorPorOrigem(request As ConsultarAvalFornecedorPorOrigemRequest) As IHttpActionResult
        Dim ger As New GerAvaliacaoFornecedor
        Dim Repositorio_AvalFornecedor As New AvalFornecedor
        Try
            ' cod_fornecedor and cod_empresa go through CInt, so a value that cannot convert
            ' throws and the caller gets a server error rather than an empty result.
            Return Utilitarios.RetornaDataSetJson(ger.ConsultarAvalFornMaterialNaoEntregue(CInt(request.cod_fornecedor), request.origem, CInt(request.cod_empresa)).GetDataSet)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Consulta pedidos solicitados em um processo de compra avaliados
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <Route("ConsultarProcessosAvalFornecedor")>
    Public Function ConsultarProcessosAvalFornecedor(request As ConsultarProcessosAvalFornecedorRequest) As IHttpActionResult
        Dim Repositorio_DadosProc As New Dados_Proc
        Dim ger_pedido As New GerAvaliacaoFornecedor
        Try
            ' The request fields, including the date range, are passed through unconverted, and
            ' filtering by them is left entirely to the manager.
            Return Utilitarios.RetornaDataSetJson(ger_pedido.ConsultarProcessosAvalFornecedor(request.cod_empresa, request.cod_obra, request.cod_fornecedor, request.data_inicial, request.data_final).GetDataSet)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("GerarProximoNumero")>
    Function GerarProximoNumero(request As GerarProximoNumeroRequest) As IHttpActionResult
        Dim ger_avalfor As New GerAvaliacaoFornecedor
        Try
            ' Whatever number the manager produces for the company is returned as the 200 body;
            ' nothing is reserved or saved here.
            Return Ok(ger_avalfor.GerarProximoNumero(request.cod_empresa))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ExcluirAvaliacaoFornecedorEDependencias")>
    Public Function ExcluirAvaliacaoFornecedorEDependencias(request As ExcluirAvaliacaoFornecedorEDependenciasRequest) As IHttpActionResult
        Dim ger As New GerAvaliacaoFornecedor
        Dim resultadooperacao As New ResultadoExecucao
        ' The same manager object is begun, committed and rolled back below, so every path out of
        ' the Try ends the transaction it opened.
        Dim tran As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try
            ' The transaction is opened before the delete so that the evaluation and its dependent
            ' rows are kept or discarded together, decided by the Sucesso flag of the result.
            tran.BeginTransaction()
            resultadooperacao = ger.ExcluirAvaliacaoFornecedorEDependencias(request.cod_empresa, request.cod_fornecedor, request.numaval_for)

            If resultadooperacao.Sucesso Then
                tran.CommitTransaction()
            Else
                tran.RollbackTransaction()
            End If

            ' A failed delete still answers 200, with body false, after rolling back; only an
            ' exception produces a server-error response.
            Return Ok(resultadooperacao.Sucesso)
        Catch ex As Exception
            ' Rolls back before answering so an exception thrown mid-delete leaves nothing half
            ' removed inside this transaction.
            tran.RollbackTransaction()
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Excluir uma avaliação de fornecedor que não esteja vinculada a um questionário
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <Route("ExcluirQuestionarioSemAvalForn")>
    Function ExcluirQuestionarioSemAvalForn(request As ExcluirQuestionarioSemAvalFornRequest) As IHttpActionResult
        Dim ger As New GerAvaliacaoFornecedor
        Dim resultadooperacao As New ResultadoExecucao
        Try
            ' Unlike the delete above, no transaction is opened here and only the supplier code is
            ' passed.
            resultadooperacao = ger.ExcluirQuestionarioSemAvalForn(request.fornecedor)
            Return Ok(resultadooperacao.Sucesso)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Grava uma avaliação de fornecedor sem vínculo com questionário
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <Route("InserirAvaliacaoFornecedor")>
    Public Function InserirAvaliacaoFornecedor(request As InserirAvaliacaoFornecedorRequest) As IHttpActionResult
        Dim ger As New GerAvaliacaoFornecedor
        Dim ger_questionario As New GerQuestionario
        Dim avalforinfo As AvalFornecedorInfo
        Dim sucesso As Boolean = True
        Try
            ' Columns are read by name, so every row must carry each column used below or dr(...)
            ' throws and the whole request becomes a server error.
            For Each dr As DataRow In request.dadosaval_forn.Rows
                avalforinfo = New AvalFornecedorInfo
                avalforinfo.Num_AvalFor = dr("Num_AvalFor")
                avalforinfo.CodPes_AvalFor = dr("CodPes_AvalFor")

                ' Supply date and registration date come from the server clock in the short-date
                ' pattern of the current culture, not from the row.
                avalforinfo.DtFornec_AvalFor = Now.ToString("d")
                avalforinfo.Doc_AvalFor = dr("Doc_AvalFor")
                avalforinfo.Obs_AvalFor = dr("Obs_AvalFor")
                avalforinfo.Resp_AvalFor = dr("Resp_AvalFor")
                ' Average grade, delivered flag, installment flag and installment measure are
                ' fixed to zero/False for every inserted evaluation.
                avalforinfo.NOtaMedia_AvalFor = 0
                avalforinfo.DtCad_AvalFor = Now.ToString("d")
                avalforinfo.CodResp_AvalFor = dr("CodResp_AvalFor")
                avalforinfo.Emp_AvalFor = dr("Emp_AvalFor")
                avalforinfo.CodObr_AvalFor = dr("CodObr_AvalFor")
                avalforinfo.Anexos_AvalFor = dr("Anexos_AvalFor")
                avalforinfo.Origem_AvalFor = dr("Origem_AvalFor")
                avalforinfo.ProcCont_AvalFor = dr("ProcCont_AvalFor")
                avalforinfo.Entregue_AvalFor = False
                avalforinfo.Parcela_AvalFor = False
                avalforinfo.ParcMed_AvalFor = 0
                avalforinfo.TipoAval_AvalFor = 2 ' Tipo Avaliação = Questionário
                avalforinfo.LocalOrigem_AvalFor = 3 ' Local Origem (Módulo) = AvalPrecosFornecedor 

                ' GravarDados sits left of AndAlso, so it still runs for every row after a
                ' failure; sucesso just stays False. Example: rows saving True, False, True give
                ' True, False, False. No transaction is opened here.
                sucesso = ger.GravarDados(avalforinfo, AutenticadorHandler.UsuarioAutenticado, dr("novoRegistro")).Sucesso AndAlso sucesso
            Next
            Return Ok(sucesso)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Verificar se existe avaliação de fornecedor vinculada a um questionário.
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <Route("AvaliacaoComQuestionarioVinculado")>
    Public Function AvaliacaoComQuestionarioVinculado(request As AvaliacaoComQuestionarioVinculadoRequest) As IHttpActionResult
        Dim ger As New GerAvaliacaoFornecedor
        Try
            ' Returns the manager's answer for the given form code and questionnaire identifier
            ' directly as the 200 body.
            Return Ok(ger.AvaliacaoComQuestionarioVinculado(request.codigo_form, request.ident_quest))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class


End Namespace
