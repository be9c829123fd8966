' Web API actions for accounting queries. Two patterns are used. In the first, GerContabil returns
' a cursor-style object (PlanoContas or LancFiscal) that is walked with DefaultView.EOF and
' MoveNext, and each row is copied into a model list. In the second, integration classes return
' lists that are either projected into anonymous objects or returned unchanged. Actions taking a
' body answer BadRequest when it is Nothing, and exceptions become ResponseHandler.ServerError.
Imports System.Net
Imports System.Text
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUApi.Models.Contabil
Imports UAUADODB
Imports System.Web.Http.Results
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Contabil
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.DTOs
Imports Swashbuckle.Swagger.Annotations

Namespace Contabil
    <RoutePrefix("api/v{version:apiVersion}/Contabil")>
    Public Class ContabilController
        Inherits ApiController

        ''' <summary>
        ''' Consulta as contas contábeis cadastradas para a empresa e ano informados.
        ''' </summary>
        ''' <remarks>Changelog:
        ''' 20210316 - #80896 - Adicionado parâmetro LimitarRetornoEm.
        ''' </remarks>
        <Route("ConsultarContasContabeis")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.Contabil.ContasContabeis))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarContasContabeis(request As ConsultarContasContabeisRequest) As IHttpActionResult
            Dim contabilidade As New GerContabil
            ' This instance is replaced by the query result before it is read.
            Dim contas As New PlanoContas
            Dim retorno As New List(Of Models.Contabil.ContasContabeis)

            Try
                ' Web API binds a missing or empty body as Nothing, which is rejected here before
                ' any query runs.
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("A requisição não possui dados.")
                End If

                ' LimitarRetornoEm and the other filters are passed unchanged to GerContabil.
                contas = contabilidade.ConsultarContasContabeis(request.Empresa, request.Ano, request.Conta, request.DescricaoConta, request.LimitarRetornoEm)

                ' Each pass copies the current row, then MoveNext advances; without MoveNext the
                ' loop would never reach EOF. An empty result yields Ok with an empty list.
                While Not contas.DefaultView.EOF
                    Dim contasPorEmpresa As New Models.Contabil.ContasContabeis

                    ' Columns not exposed as typed properties (Empresa_mge, DataCad_mge,
                    ' ResCnt_plc) are read by name through GetColumn.
                    contasPorEmpresa.Empresa = contas.GetColumn("Empresa_mge")
                    contasPorEmpresa.Ano = contas.Ano_plc
                    contasPorEmpresa.DescricaoConta = contas.Desc_plc
                    contasPorEmpresa.Conta = contas.Conta_plc
                    contasPorEmpresa.DataCadastro = contas.GetColumn("DataCad_mge")
                    contasPorEmpresa.ResumoFiscal = contas.GetColumn("ResCnt_plc")

                    retorno.Add(contasPorEmpresa)

                    contas.DefaultView.MoveNext()
                End While

                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                ' This only clears the local reference; nothing is disposed here.
                If contabilidade IsNot Nothing Then contabilidade = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Consulta o saldo de contas de uma empresa ou de todas empresas do grupo se o código da empresa estiver zerado.
        ''' </summary>
        <Route("ConsultarSaldoDeContas")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.Contabil.SaldoDeContas))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarSaldoDeContas(request As ConsultarSaldoDeContasRequest) As IHttpActionResult
            Dim saldoArtigo As New LancFiscal
            Dim contabilidade As New GerContabil
            Dim retorno As New List(Of Models.Contabil.SaldoDeContas)
            Dim SQL As New StringBuilder

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("A requisição não possui dados.")
                End If
                ' Tipo is a comma-separated list, and every piece must pass IsNumeric. For
                ' example, "1,2" is accepted, while "1,a" or "1,,2" returns 400. A missing or
                ' empty Tipo splits into one empty piece, which also fails.
                Dim arrayTipo = Split(request.Tipo, ",")
                For Each tipoConta In arrayTipo
                    If Not IsNumeric(tipoConta) Then
                        Return ResponseHandler.BadRequest("Valor no parâmetro -tipo- está incorreto ou inconsistente!")
                    End If
                Next

                ' The original comma-separated Tipo text, not the split array, is what reaches the
                ' query.
                saldoArtigo = contabilidade.ConsultarSaldoDeContas(request.Empresa, request.MesAno, request.Tipo)

                While Not saldoArtigo.DefaultView.EOF
                    Dim saldoArtigoPorEmpresa As New Models.Contabil.SaldoDeContas

                    ' The result columns are read by lowercase name, and Mes is filled from the
                    ' "data" column.
                    saldoArtigoPorEmpresa.Empresa = saldoArtigo.GetColumn("empresa")
                    saldoArtigoPorEmpresa.Valor = saldoArtigo.GetColumn("valor")
                    saldoArtigoPorEmpresa.CreditoDebito = saldoArtigo.GetColumn("creditodebito")
                    saldoArtigoPorEmpresa.Conta = saldoArtigo.GetColumn("conta")
                    saldoArtigoPorEmpresa.Mes = saldoArtigo.GetColumn("data")

                    retorno.Add(saldoArtigoPorEmpresa)

                    saldoArtigo.DefaultView.MoveNext()
                End While

                Return Ok(retorno)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                ' This only clears the local reference; nothing is disposed here.
                If contabilidade IsNot Nothing Then contabilidade = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Retorna a listagem do histórico contábil padrão exigido pelo novo mobile
        ''' </summary>
        ''' <remarks>Changelog:
        ''' 20210417 Tarefa #85026 - Alterado retorno e implementação do método ConsultarHistoricoPadrao
        ''' </remarks>
        <Route("ConsultarHistoricoPadrao")>
        Public Function ConsultarHistoricoPadrao() As IHttpActionResult
            Try
                ' Only Codigo_cger and Desc_cger are projected, so the JSON items carry just
                ' Codigo and Descricao.
                Dim listaHistPadrao As List(Of HistoricoPadraoInfo) = New ContabilIntegration().ConsultarHistoricoContabilPadrao()

                Dim retorno = listaHistPadrao.Select(Function(x) New With {.Codigo = x.Codigo_cger, .Descricao = x.Desc_cger}).ToList()

                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Retorna a listagem das categorias de movimentações financeira para o novo mobile
        ''' </summary>
        ''' <remarks>Changelog:
        ''' 20210417 Tarefa #85027 - Alterado retorno e implementação do método ConsultarCategMovFinan
        ''' </remarks>
        <Route("ConsultarCategMovFinan")>
        Public Function ConsultarCategMovFinan() As IHttpActionResult

            Try
                Dim listaCategorias As List(Of CategoriasDeMovFinInfo) = New ContabilIntegration().ConsultarCategoriaMovimentacaoFinanceira()

                ' Same projection as the history list, plus Status taken from AtInat_cmf.
                Dim retorno = listaCategorias.Select(Function(x) New With {.Codigo = x.Codigo_cmf, .Descricao = x.Desc_cmf, .Status = x.AtInat_cmf}).ToList()

                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Lista as categorias de movimentação financeira
        ''' </summary>
        ''' <param name="request">Array de string com os status desejados</param>
        ''' <returns>Lita contendo as Categorias de Movimentações Financeiras</returns>
        ''' <remarks>
        ''' 20210816 - Tarefa #92157 - Inclusão do endpoint ListarCategoriasMovFinanceirPorStatus
        ''' </remarks>
        <Route("ListarCategMovFinanPorStatus")>
        Public Function ListarCategoriasMovFinanceirPorStatus(request As CategMovFinPorStatusRequest) As IHttpActionResult

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("A requisição não possui dados.")
                End If

                Dim integraContabil As New CommonsIntegration

                ' The Status array is passed straight through, and the DTO list is returned
                ' without projection, so its own property names appear in the JSON.
                Dim listaCategMovFin As List(Of CategoriaMovimentacaoFinanceiraDTO) =
                    integraContabil.ListarCategoriasMovFinanceira(request.Status)

                Return Ok(listaCategMovFin)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

    End Class

End Namespace
