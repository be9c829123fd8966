' Exposes budget operations as Web API endpoints under a versioned route. Read endpoints build a
' GerOrcamento, call one of its Consultar methods and return either the first data table of the
' result or a mapped list. Write endpoints build an Orcamento keyed by company, site, budget
' number and, where needed, item, service and the authenticated user. Write calls that report
' errors as text treat an empty string as success and turn any other text into a BadRequest, while
' exceptions become ServerError responses. Batch inserts of services and inputs, and the structure
' deletion, run all their rows between one BeginTransaction and a single commit or rollback.
Imports Talledex.UAU.Repositorio.OrcamentoInfo

Imports System.Linq
Imports System.Net
Imports System.Net.Http
Imports System.Web.Http

Imports Swashbuckle.Swagger.Annotations

Imports System.Web.SessionState

Imports System.Web.Http.Results

Imports UAUApi.Models.Orcamento
Imports Talledex.UAU.Repositorio
Imports Talledex


Namespace Orcamento


    ''' <summary>
    ''' Every route below is appended to this prefix, and its version segment is filled from the
    ''' request path; with version 1, the export endpoint is reached at
    ''' api/v1/Orcamento/ExportarOrcamentoEstrutura.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Orcamento")>
    Public Class OrcamentoController
        Inherits ApiController

        Public Enum eAcao As Integer
            enInserir = 0
            enAlterar = 1
            enExcluir = 2
            enConsultar = 3
        End Enum


        ''' <summary>
        ''' Deletes a batch of structure rows. It first checks approval once per distinct budget,
        ''' then deletes every row inside one transaction and collects the non-blank messages
        ''' returned for each row. It commits only when no message was collected; otherwise it rolls
        ''' back and returns a result carrying all the messages. Exceptions roll back and are
        ''' rethrown to ExcluirEstruturaServicoDeOrcamento, which turns them into a server error.
        ''' </summary>
        Public Function ExcluirEstruturasDeServicoDeOrcamento(req As ExcluirEstruturasDeServicoDeOrcamentoRequest) As Talledex.UAU.Comp.ResultadoExecucao

            ' Begin, Commit and Rollback are all called on this one manager object. The check loop
            ' must therefore finish before BeginTransaction, and every exit after it must end in
            ' either a commit or a rollback.
            Dim oTransactionMgr As Talledex.UAU.DAL.TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr
            ' A single info object is reused for every row. Each pass overwrites the key fields
            ' and the user before the delete call, and no other field is set here.
            Dim estruturaOrcaInfo As New Talledex.UAU.Repositorio.EstruturaOrcaInfo()
            Dim resultadoAux As New Talledex.UAU.Comp.ResultadoExecucao()
            ' Read once per request; the name is upper-cased for each row before it is stored in
            ' Usuario_eo.
            Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado()
            Dim result As New Text.StringBuilder()

            Dim orc As New Talledex.UAU.Obras.Classes.Orcamento

            Try

                ' Collapses the rows to one entry per company, site and budget number, so each
                ' budget is checked once. Example: rows for (1, A, 5), (1, A, 5) and (1, B, 5)
                ' yield two checks, one for site A and one for site B. Only the three key fields
                ' of the new request objects are filled.
                For Each estruturaReq In (From x As ExcluirEstruturaServicoDeOrcamentoRequest
                                          In req.EstruturasDeServicoDeOrcamento
                                          Group By x.empresa,
                                                    x.obra,
                                                    x.numOrcamento
                                          Into var = Group
                                          Select New ExcluirEstruturaServicoDeOrcamentoRequest With {
                             .empresa = var.First.empresa,
                             .obra = var.First.obra,
                             .numOrcamento = var.First.numOrcamento
                          }).ToList()

                    resultadoAux = orc.VerificarOrcamentoAprovado(estruturaReq.empresa, estruturaReq.obra, estruturaReq.numOrcamento)

                    ' A failed check returns that check's result as is, before the transaction
                    ' opens, so no row of the batch is deleted. With an empty list there is
                    ' nothing to check, and the method goes on to an empty transaction that ends
                    ' in success.
                    If Not resultadoAux.Sucesso Then Return resultadoAux

                Next


                ' Opened only after all budgets passed the check, so the early returns above need
                ' no rollback.
                oTransactionMgr.BeginTransaction()

                ' Iterates the original, ungrouped rows, so every requested row is sent to the
                ' delete, duplicates included.
                For Each estruturaReq In req.EstruturasDeServicoDeOrcamento

                    estruturaOrcaInfo.Empresa_eo = estruturaReq.empresa
                    estruturaOrcaInfo.Obra_eo = estruturaReq.obra
                    estruturaOrcaInfo.NumOrca_eo = estruturaReq.numOrcamento
                    estruturaOrcaInfo.Item_eo = estruturaReq.item
                    estruturaOrcaInfo.Serv_eo = estruturaReq.servico
                    estruturaOrcaInfo.Sequencia_eo = estruturaReq.sequencia
                    estruturaOrcaInfo.Usuario_eo = usuarioAutenticado.ToUpper

                    resultadoAux = orc.ExcluirEstruturaServicoDeOrcamento(estruturaOrcaInfo)
                    ' Failure is judged by message text alone: a row whose call returns a
                    ' non-blank message counts as an error. Each message is followed by a blank
                    ' line to separate it from the next.
                    If resultadoAux.Mensagem.Trim <> "" Then
                        result.AppendLine(resultadoAux.Mensagem)
                        result.AppendLine("")
                    End If

                Next

                ' resultadoAux is the object returned for the last row, or the last check result
                ' when the list is empty. Its message is cleared and replaced by all collected
                ' messages joined together, and Trim removes the trailing blank line.
                resultadoAux.LimparMensagem()
                resultadoAux.Mensagem = result.ToString.Trim
                ' Sucesso is rebuilt from the joined text, overriding the flag of the last call.
                ' Example: three rows where only the second returns the text X give Mensagem X and
                ' Sucesso False, which rolls back all three deletes.
                resultadoAux.Sucesso = (resultadoAux.Mensagem = "")

                If Not resultadoAux.Sucesso Then
                    oTransactionMgr.RollbackTransaction()
                    Return resultadoAux
                End If

                oTransactionMgr.CommitTransaction()

                Return resultadoAux

            Catch ex As Exception
                ' An exception rolls back the deletes made so far and is rethrown unchanged, so
                ' the caller's catch produces the server-error response.
                oTransactionMgr.RollbackTransaction()
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Inserts a batch of structure rows after the same per-budget approval check that the
        ''' delete helper uses. Each row is inserted in turn and its non-blank message is collected,
        ''' and the returned Sucesso is True only when no message was collected. No transaction is
        ''' begun, committed or rolled back in this method.
        ''' </summary>
        Public Function InserirEstruturasDeServicoDeOrcamento(req As EstruturasDeServicoDeOrcamentoRequest) As Talledex.UAU.Comp.ResultadoExecucao

            ' Reused across rows. Every field the insert needs, including type, code, quantity and
            ' value, is overwritten on each pass.
            Dim estruturaOrcaInfo As New Talledex.UAU.Repositorio.EstruturaOrcaInfo()
            Dim resultadoAux As New Talledex.UAU.Comp.ResultadoExecucao()
            Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado()
            Dim result As New Text.StringBuilder()

            Dim orc As New Talledex.UAU.Obras.Classes.Orcamento

            Try

                ' Groups rows by company, site and budget so each distinct budget is checked once;
                ' a failed check returns before any insert runs.
                For Each estruturaReq In (From x As InserirEstruturaServicoDeOrcamentoRequest
                                          In req.EstruturasDeServicoDeOrcamento
                                          Group By x.empresa,
                                                    x.obra,
                                                    x.numOrcamento
                                          Into var = Group
                                          Select New InserirEstruturaServicoDeOrcamentoRequest With {
                             .empresa = var.First.empresa,
                             .obra = var.First.obra,
                             .numOrcamento = var.First.numOrcamento
                          }).ToList()

                    resultadoAux = orc.VerificarOrcamentoAprovado(estruturaReq.empresa, estruturaReq.obra, estruturaReq.numOrcamento)

                    If Not resultadoAux.Sucesso Then Return resultadoAux

                Next

                ' Rows go to InserirEstruturaServicoDeOrcamento in request order, and a failed row
                ' does not stop the later ones.
                For Each estruturaReq In req.EstruturasDeServicoDeOrcamento

                    estruturaOrcaInfo.Empresa_eo = estruturaReq.empresa
                    estruturaOrcaInfo.Obra_eo = estruturaReq.obra
                    estruturaOrcaInfo.NumOrca_eo = estruturaReq.numOrcamento
                    estruturaOrcaInfo.Item_eo = estruturaReq.item
                    estruturaOrcaInfo.Serv_eo = estruturaReq.servico
                    estruturaOrcaInfo.Sequencia_eo = estruturaReq.sequencia
                    estruturaOrcaInfo.Tipo_eo = estruturaReq.tipoEstrutura
                    estruturaOrcaInfo.CodItem_eo = estruturaReq.codigo
                    estruturaOrcaInfo.Qtde_eo = estruturaReq.qtde
                    estruturaOrcaInfo.Valor_eo = estruturaReq.valor
                    estruturaOrcaInfo.Usuario_eo = usuarioAutenticado.ToUpper

                    resultadoAux = orc.InserirEstruturaServicoDeOrcamento(estruturaOrcaInfo)

                    If resultadoAux.Mensagem.Trim <> "" Then

                        result.AppendLine(resultadoAux.Mensagem)
                        result.AppendLine("")

                    End If

                Next

                ' The result object from the last insert is reused: its message becomes all
                ' collected messages joined and trimmed, and Sucesso is set from whether that text
                ' is empty. An empty request list skips both loops and returns Sucesso True with
                ' an empty message.
                resultadoAux.LimparMensagem()
                resultadoAux.Mensagem = result.ToString.Trim
                resultadoAux.Sucesso = (resultadoAux.Mensagem = "")

                Return resultadoAux

            Catch ex As Exception

                ' Rethrows the exception unchanged; InserirEstruturaServicoDeOrcamento catches it
                ' and answers with a server error.
                Throw

            End Try

        End Function


        ''' <summary>
        ''' Updates a batch of structure rows with the same flow as the insert helper: one approval
        ''' check per distinct budget, then one update call per row, with the messages joined into
        ''' the returned result. Besides the key fields and the user, only quantity and value are
        ''' copied into the info object, and no transaction is managed here.
        ''' </summary>
        Public Function AtualizarEstruturasDeServicoDeOrcamento(req As EstruturasDeServicoDeOrcamentoRequest) As Talledex.UAU.Comp.ResultadoExecucao

            Dim estruturaOrcaInfo As New Talledex.UAU.Repositorio.EstruturaOrcaInfo()
            Dim resultadoAux As New Talledex.UAU.Comp.ResultadoExecucao()
            Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado()
            Dim result As New Text.StringBuilder()

            Dim orc As New Talledex.UAU.Obras.Classes.Orcamento()

            Try

                ' The grouping reads the rows as InserirEstruturaServicoDeOrcamentoRequest, the
                ' same element type the insert helper uses, since both helpers take
                ' EstruturasDeServicoDeOrcamentoRequest.
                For Each estruturaReq In (From x As InserirEstruturaServicoDeOrcamentoRequest
                                          In req.EstruturasDeServicoDeOrcamento
                                          Group By x.empresa,
                                                    x.obra,
                                                    x.numOrcamento
                                          Into var = Group
                                          Select New InserirEstruturaServicoDeOrcamentoRequest With {
                             .empresa = var.First.empresa,
                             .obra = var.First.obra,
                             .numOrcamento = var.First.numOrcamento
                          }).ToList()

                    resultadoAux = orc.VerificarOrcamentoAprovado(estruturaReq.empresa, estruturaReq.obra, estruturaReq.numOrcamento)

                    If Not resultadoAux.Sucesso Then Return resultadoAux

                Next

                ' Each row overwrites the key fields, quantity, value and user on the shared info
                ' object; Tipo_eo and CodItem_eo are never set in this loop.
                For Each estruturaReq In req.EstruturasDeServicoDeOrcamento

                    estruturaOrcaInfo.Empresa_eo = estruturaReq.empresa
                    estruturaOrcaInfo.Obra_eo = estruturaReq.obra
                    estruturaOrcaInfo.NumOrca_eo = estruturaReq.numOrcamento
                    estruturaOrcaInfo.Item_eo = estruturaReq.item
                    estruturaOrcaInfo.Serv_eo = estruturaReq.servico
                    estruturaOrcaInfo.Sequencia_eo = estruturaReq.sequencia
                    estruturaOrcaInfo.Qtde_eo = estruturaReq.qtde
                    estruturaOrcaInfo.Valor_eo = estruturaReq.valor
                    estruturaOrcaInfo.Usuario_eo = usuarioAutenticado.ToUpper

                    resultadoAux = orc.AtualizarEstruturaServicoDeOrcamento(estruturaOrcaInfo)

                    If resultadoAux.Mensagem.Trim <> "" Then
                        result.AppendLine(resultadoAux.Mensagem)
                        result.AppendLine("")
                    End If

                Next

                ' Sucesso depends only on whether any row returned message text, so an empty
                ' request list returns Sucesso True.
                resultadoAux.LimparMensagem()
                resultadoAux.Mensagem = result.ToString.Trim
                resultadoAux.Sucesso = (resultadoAux.Mensagem = "")

                Return resultadoAux

            Catch ex As Exception

                ' Rethrown unchanged; AtualizarEstruturaServicoDeOrcamento turns it into a
                ' server-error response.
                Throw

            End Try

        End Function

        ''' <summary>
        ''' Returns every item of one budget in a single response; the paginated route below reads
        ''' the same data a page at a time.
        ''' </summary>
        <Route("ExportarOrcamentoEstrutura")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exportar itens de um orçamento.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExportarOrcamentoEstrutura(req As ExportarOrcamentoEstruturaRequest) As IHttpActionResult

            Dim gerOrc As New Talledex.UAU.Obras.GerOrcamento

            Try

                ' Queries the items through GerOrcamento and converts the returned records into a
                ' list of ItensPlan with Utilitarios.RecordToList. The budget number is converted
                ' with CShort, so a value outside -32768 to 32767 throws, and the catch answers
                ' with a server error.
                Return Ok(Utilitarios.RecordToList(Of UAUApi.Models.ItensPlan)(gerOrc.ConsultarItensOrcamento(req.empresa, req.obra, CShort(req.orcamento))))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ExportarOrcamentoEstruturaPaginada")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exportar itens de um orçamento com paginação.", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExportarOrcamentoEstruturaPaginada(req As ExportarOrcamentoEstruturaRequestPaginada) As IHttpActionResult

            Dim gerOrc As New Talledex.UAU.Obras.GerOrcamento

            Try

                ' Page and PageSize go straight to ConsultarItensOrcamentoPaginado with the budget
                ' number unconverted. Its result is returned without the RecordToList mapping that
                ' the unpaged route uses.
                Return Ok(gerOrc.ConsultarItensOrcamentoPaginado(req.empresa, req.obra, req.orcamento, req.Page, req.PageSize))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

#Region "Planilha Cronograma"

        ''' <summary>
        ''' Looks up schedule rows by company, item, budget, site, period and service, and returns
        ''' the first table of the query's data set.
        ''' </summary>
        <Route("ConsultarPlanilhaCronogramaPorChave")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "PlanilhaCronograma", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPlanilhaCronogramaPorChave(request As ConsultarPlanilhaCronogramaPorChaveRequest) As IHttpActionResult

            Try

                Dim gerOrc As New Talledex.UAU.Obras.GerOrcamento
                Dim dt As New DataTable

                ' The argument order is company, item, budget number, site, period, service; keep
                ' that order when editing this call.
                Dim resultado = gerOrc.ConsultarPlanilhaCronogramaPorChave(request.empresa,
                                                           request.item,
                                                           request.numOrcamento,
                                                           request.obra,
                                                           request.periodo,
                                                           request.servico)

                ' Only Tables(0) of the returned data set is used, and
                ' Utilitarios.RetornaDataTableJson builds the HTTP result from it.
                dt = resultado.GetDataSet().Tables(0)
                Return Utilitarios.RetornaDataTableJson(dt)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Adds a quantity for one period to the schedule of a budgeted service, identified by
        ''' company, site, budget, item and service.
        ''' </summary>
        <Route("InserirPlanilhaCronograma")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserção de cronograma no orçamento", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function InserirPlanilhaCronograma(req As ManterPlanilhaCronogramaPorChaveRequest) As IHttpActionResult

            Try

                ' The Orcamento object carries the full key and the authenticated user, so
                ' ManterPlanilhaCronograma only needs the quantity, the period and the action.
                Dim orc = New Talledex.UAU.Obras.Classes.Orcamento(req.empresa, req.obra,
                                      req.numOrcamento, req.item, req.servico, AutenticadorHandler.UsuarioAutenticado())

                Dim ret As String = ""

                ' Starts at DateTime.MinValue, reached through the variable's own type. It stays
                ' at that value whenever periodo is missing or not a valid date, and that value is
                ' what gets passed on.
                Dim dtPeriodo As DateTime = dtPeriodo.MinValue
                ' IsDate returns False for Nothing or for unparseable text, so those cases keep
                ' MinValue instead of throwing.
                If IsDate(req.periodo) Then dtPeriodo = req.periodo

                ' Passes the Orcamento class's own eAcao.enInserir to select insertion; the change
                ' and delete endpoints call the same method with a different action value.
                ret = orc.ManterPlanilhaCronograma(req.quantidade,
                                          dtPeriodo,
                                          Talledex.UAU.Obras.Classes.Orcamento.eAcao.enInserir)

                ' An empty or Nothing return means the schedule was written. Any other text is an
                ' error message from Orcamento and is returned to the caller as a BadRequest.
                If String.IsNullOrEmpty(ret) Then
                    Return Ok()
                End If

                Return ResponseHandler.BadRequest(ret, "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Same request shape and flow as InserirPlanilhaCronograma, differing only in passing
        ''' eAcao.enAlterar.
        ''' </summary>
        <Route("AlterarPlanilhaCronograma")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Alterar cronograma no orçamento", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AlterarPlanilhaCronograma(req As ManterPlanilhaCronogramaPorChaveRequest) As IHttpActionResult

            Try

                Dim orc = New Talledex.UAU.Obras.Classes.Orcamento(req.empresa, req.obra,
                                      req.numOrcamento, req.item, req.servico, AutenticadorHandler.UsuarioAutenticado())

                Dim ret As String = ""

                Dim dtPeriodo As DateTime = dtPeriodo.MinValue
                If IsDate(req.periodo) Then dtPeriodo = req.periodo

                ret = orc.ManterPlanilhaCronograma(req.quantidade,
                                          dtPeriodo,
                                          Talledex.UAU.Obras.Classes.Orcamento.eAcao.enAlterar)

                If String.IsNullOrEmpty(ret) Then
                    Return Ok()
                End If

                Return ResponseHandler.BadRequest(ret, "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Same flow as the insert and change endpoints, but with eAcao.enExcluir; quantidade is
        ''' still sent along with the period.
        ''' </summary>
        <Route("ExcluirPlanilhaCronograma")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de cronograma no orçamento", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirPlanilhaCronograma(req As ManterPlanilhaCronogramaPorChaveRequest) As IHttpActionResult

            Try

                Dim orc = New Talledex.UAU.Obras.Classes.Orcamento(req.empresa, req.obra,
                                      req.numOrcamento, req.item, req.servico, AutenticadorHandler.UsuarioAutenticado())

                Dim ret As String = ""

                Dim dtPeriodo As DateTime = dtPeriodo.MinValue
                If IsDate(req.periodo) Then dtPeriodo = req.periodo

                ret = orc.ManterPlanilhaCronograma(req.quantidade,
                                          dtPeriodo,
                                          Talledex.UAU.Obras.Classes.Orcamento.eAcao.enExcluir)

                If String.IsNullOrEmpty(ret) Then
                    Return Ok()
                End If

                Return ResponseHandler.BadRequest(ret, "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

#End Region

#Region "Serviço Orçado"

        ''' <summary>
        ''' Reads one budgeted service either by its composite key or, when codExternoIntegracao is
        ''' filled, by that external integration code alone.
        ''' </summary>
        <Route("ConsultarServicoOrcamentoPorChave")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Serviço orçado", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarServicoOrcamentoPorChave(request As ConsultarServicoOrcamentoPorChaveRequest) As IHttpActionResult

            Try

                Dim gerOrc As New Talledex.UAU.Obras.GerOrcamento
                Dim dt As New DataTable

                ' An empty or Nothing external code selects the key lookup. A filled code takes
                ' priority, and the request's company, site, budget, item and service fields are
                ' then ignored.
                If String.IsNullOrEmpty(request.codExternoIntegracao) Then
                    Dim resultado = gerOrc.ConsultarPlanilhaPorChave(request.empresa,
                                                           request.item,
                                                           request.numOrcamento,
                                                           request.obra,
                                                           request.servico)

                    dt = resultado.GetDataSet().Tables(0)
                Else
                    Dim resultado = gerOrc.ConsultarPlanilhaPorChaveIntegracao(request.codExternoIntegracao)

                    dt = resultado.GetDataSet().Tables(0)
                End If

                Return Utilitarios.RetornaDataTableJson(dt)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Lists the services of one budget together with follow-up data, filtered by item type.
        ''' </summary>
        <Route("ConsultarServicoOrcamentoPorOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Serviço orçado", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarServicoOrcamentoPorOrcamento(request As ConsultarServicoOrcamentoPorOrcamentoRequest) As IHttpActionResult

            Try

                Dim gerOrc As New Talledex.UAU.Obras.GerOrcamento
                Dim dt As New DataTable

                ' numOrcamento is narrowed with CShort and tipoItem is cast to
                ' GerOrcamento.enTpItem. A budget number outside the Short range throws and
                ' becomes a server-error response.
                Dim resultado = gerOrc.ConsultarPlanilhaPorOrcamentoComAcompanhamento(request.empresa,
                                                                                               request.obra,
                                                                                               CShort(request.numOrcamento),
                                                                                               CType(request.tipoItem, Talledex.UAU.Obras.GerOrcamento.enTpItem))
                dt = resultado.GetDataSet().Tables(0)
                Return Utilitarios.RetornaDataTableJson(dt)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Deletes a service or item of a budget and reports the outcome through the
        ''' ResultadoExecucao that Orcamento returns.
        ''' </summary>
        <Route("ExcluirServicoOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de serviço orçado", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirServicoOrcamento(req As ExcluirServicoOrcamentoRequest) As IHttpActionResult

            Try

                ' The user name is upper-cased here, unlike the other Orcamento constructions in
                ' the service endpoints.
                Dim orc As New Talledex.UAU.Obras.Classes.Orcamento(req.empresa, req.obra, req.numOrcamento,
                                                                     req.item, req.servico, AutenticadorHandler.UsuarioAutenticado().ToUpper())

                ' The external code is assigned only when filled; otherwise the object's own value
                ' is left in place.
                If Not String.IsNullOrEmpty(req.codExternoIntegracao) Then orc.codExternoIntegracao = req.codExternoIntegracao

                ' Both success and failure results go through OkResultadoExecusao; only exceptions
                ' reach the ServerError branch.
                Return ResponseHandler.OkResultadoExecusao(orc.ExcluirServicoOuItemOrcamento(), "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Inserts a list of budgeted services as one unit. Every service is attempted inside one
        ''' transaction, errors are collected per service code, and the whole batch is committed
        ''' only if no service returned an error.
        ''' </summary>
        <Route("InserirServicoOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserção de serviço orçado", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function InserirServicoOrcamento(req As ServicosOrcamentoRequest) As IHttpActionResult

            ' Collects one block per failing service: a line with the service code, the error text
            ' and a blank line.
            Dim retErro As New Text.StringBuilder
            Dim ret As String

            Dim dtInico As DateTime
            Dim dtfim As DateTime

            ' Begin, Commit and Rollback below are all called on this one manager object, so every
            ' exit after BeginTransaction ends in a commit or a rollback.
            Dim oTransactionMgr As Talledex.UAU.DAL.TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr

            Try

                oTransactionMgr.BeginTransaction()

                'Percorrer lista de serviços
                For Each servOrc As InserirServicoOrcamentoRequest In req.ServicosOrcamento
                    ' The dates are declared outside the loop, so they are reset to MinValue for
                    ' each service. Without this reset, a date parsed for one service would be
                    ' reused by a later service that sent none.
                    dtInico = dtInico.MinValue
                    dtfim = dtfim.MinValue
                    ' A new Orcamento is built per service, because each row may name a different
                    ' company, site, budget, item and service.
                    Dim orc = New Talledex.UAU.Obras.Classes.Orcamento(servOrc.empresa, servOrc.obra,
                                                        servOrc.numOrcamento, servOrc.item, servOrc.servico,
                                                        AutenticadorHandler.UsuarioAutenticado())

                    ' The description and the external code are assigned only when filled, so
                    ' empty values never overwrite what the Orcamento object already holds.
                    If Not String.IsNullOrEmpty(servOrc.descricaoServico) Then orc.DescricaoServico = servOrc.descricaoServico

                    ' Dates that are missing or invalid stay at MinValue and are passed on that
                    ' way.
                    If IsDate(servOrc.dataInicio) Then dtInico = servOrc.dataInicio
                    If IsDate(servOrc.dataFim) Then dtfim = servOrc.dataFim
                    If Not String.IsNullOrEmpty(servOrc.codExternoIntegracao) Then orc.codExternoIntegracao = servOrc.codExternoIntegracao

                    ' An empty or Nothing return means the service was inserted. The loop carries
                    ' on after a failure, so every service's error appears in the response.
                    ret = orc.InserirServicoOrcamento(servOrc.quantidade, dtInico, dtfim)
                    If Not String.IsNullOrEmpty(ret) Then
                        retErro.AppendLine(String.Format("Código do serviço: {0}", servOrc.servico))
                        retErro.AppendLine(ret)
                        retErro.AppendLine("")
                    End If
                Next

                'Caso não tenha erro, faz o commit
                If (retErro.ToString().Replace(vbCrLf, "").Length = 0) Then
                    oTransactionMgr.CommitTransaction()
                    Return Ok()
                Else
                    ' The rollback comes before the BadRequest, so none of the batch's inserts
                    ' remain after an error response.
                    oTransactionMgr.RollbackTransaction()
                    Return ResponseHandler.BadRequest(retErro.ToString(), "")
                End If

            Catch ex As Exception
                ' An exception from any service also rolls back the whole batch before the
                ' server-error response is built.
                oTransactionMgr.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Changes the quantity and dates of one budgeted service without beginning a transaction
        ''' here, and returns the Orcamento error text as a BadRequest.
        ''' </summary>
        <Route("AlterarServicoOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Alteração de serviço orçado", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AlterarServicoOrcamento(req As AlterarServicoOrcamentoRequest) As IHttpActionResult

            Try
                Dim orc As New Talledex.UAU.Obras.Classes.Orcamento(req.empresa, req.obra, req.numOrcamento,
                                                                     req.item, req.servico, AutenticadorHandler.UsuarioAutenticado())

                ' Both dates default to DateTime.MinValue and are replaced only by values that
                ' IsDate accepts.
                Dim dtInico As DateTime = dtInico.MinValue
                Dim dtfim As DateTime = dtfim.MinValue
                Dim ret As String = ""

                If IsDate(req.dataInicio) Then dtInico = req.dataInicio
                If IsDate(req.dataFim) Then dtfim = req.dataFim
                If Not String.IsNullOrEmpty(req.codExternoIntegracao) Then orc.codExternoIntegracao = req.codExternoIntegracao
                ' An empty or Nothing return means the change was applied; any other text is sent
                ' back unchanged in the BadRequest.
                ret = orc.AlterarServicoOrcamento(req.quantidade, dtInico, dtfim)
                If String.IsNullOrEmpty(ret) Then
                    Return Ok()
                End If

                Return ResponseHandler.BadRequest(ret, "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Lists the rows that Orcamento.ConsultarServicoOrcadoDesintegrado returns for one budget,
        ''' mapping each row into the Planilha model with null columns replaced by defaults.
        ''' </summary>
        <Route("ConsultarServicoOrcadoDesintegrado")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Serviço orçado desintegrado", GetType(List(Of Models.Orcamento.Planilha)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarServicoOrcadoDesintegrado(request As ConsultarServicoOrcadoDesintegrado) As IHttpActionResult

            ' Built before the Try, so an exception from the CShort conversion or from the
            ' constructor is not turned into a ServerError by this method's catch.
            Dim orcamento As New Talledex.UAU.Obras.Classes.Orcamento(request.empresa, request.obra, CShort(request.numOrcamento))
            Dim lista = New List(Of Models.Orcamento.Planilha)

            Try

                ' Each column is checked with IsColumnNull before it is read. Text columns,
                ' including Dini_pla and Dfim_pla, fall back to an empty string; numeric columns
                ' fall back to 0, the ItemQtdeUnid_pla and Agrupador_pla flags to False, and
                ' CivilPes_pla to -1. Integrado_pla and the key columns are copied without a null
                ' check.
                lista = (From p As PlanilhaInfo In orcamento.ConsultarServicoOrcadoDesintegrado
                         Select New Models.Orcamento.Planilha With {.Empresa_pla = p.Empresa_pla,
                                                  .Obra_pla = p.Obra_pla,
                                                  .NumOrca_pla = p.NumOrca_pla,
                                                  .Serv_pla = p.Serv_pla,
                                                  .Item_pla = p.Item_pla,
                                                  .Descr_pla = If(p.IsColumnNull("Descr_pla"), "", p.Descr_pla),
                                                  .Unid_pla = If(p.IsColumnNull("Unid_pla"), "", p.Unid_pla),
                                                  .Prodeq_pla = If(p.IsColumnNull("Prodeq_pla"), 0, p.Prodeq_pla),
                                                  .Custo_pla = If(p.IsColumnNull("Custo_pla"), 0, p.Custo_pla),
                                                  .Qdade_pla = If(p.IsColumnNull("Qdade_pla"), 0, p.Qdade_pla),
                                                  .Dini_pla = If(p.IsColumnNull("Dini_pla"), "", p.Dini_pla),
                                                  .Dfim_pla = If(p.IsColumnNull("Dfim_pla"), "", p.Dfim_pla),
                                                  .BDI_pla = If(p.IsColumnNull("BDI_pla"), 0, p.BDI_pla),
                                                  .CustoPorcent_pla = If(p.IsColumnNull("CustoPorcent_pla"), 0, p.CustoPorcent_pla),
                                                  .CustoUnitMao_pla = If(p.IsColumnNull("CustoUnitMao_pla"), 0, p.CustoUnitMao_pla),
                                                  .CustoUnitEquip_pla = If(p.IsColumnNull("CustoUnitEquip_pla"), 0, p.CustoUnitEquip_pla),
                                                  .CustoUnitMat_pla = If(p.IsColumnNull("CustoUnitMat_pla"), 0, p.CustoUnitMat_pla),
                                                  .CustoUnitServ_pla = If(p.IsColumnNull("CustoUnitServ_pla"), 0, p.CustoUnitServ_pla),
                                                  .CustoUnit_pla = If(p.IsColumnNull("CustoUnit_pla"), 0, p.CustoUnit_pla),
                                                  .CustoTot_pla = If(p.IsColumnNull("CustoTot_pla"), 0, p.CustoTot_pla),
                                                  .CustoUnitTrans_pla = If(p.IsColumnNull("CustoUnitTrans_pla"), 0, p.CustoUnitTrans_pla),
                                                  .CivilPes_pla = If(Not p.IsColumnNull("CivilPes_pla"), p.CivilPes_pla, -1),
                                                  .ItemQtdeUnid_pla = If(p.IsColumnNull("ItemQtdeUnid_pla"), False, p.ItemQtdeUnid_pla),
                                                  .ItemPai_pla = If(p.IsColumnNull("ItemPai_pla"), "", p.ItemPai_pla),
                                                  .CodCateg_Pla = If(p.IsColumnNull("CodCateg_Pla"), "", p.CodCateg_Pla),
                                                  .DescrDetalhe_Pla = If(p.IsColumnNull("DescrDetalhe_Pla"), "", p.DescrDetalhe_Pla),
                                                  .Agrupador_pla = If(p.IsColumnNull("Agrupador_pla"), False, p.Agrupador_pla),
                                                  .Totalizador_pla = If(p.IsColumnNull("Totalizador_pla"), 0, p.Totalizador_pla),
                                                  .Integrado_pla = p.Integrado_pla,
                                                  .CodExternoInteg_pla = If(p.IsColumnNull("CodExternoInteg_pla"), "", p.CodExternoInteg_pla)
                                    }).ToList()

                ' An empty query result gives an empty list in the OK response.
                Return Ok(lista)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

#End Region

#Region "Estrutura do Orçamento"

        ''' <summary>
        ''' Reads structure rows by company, item, budget, site, sequence and service, and returns
        ''' the first table of the result.
        ''' </summary>
        <Route("ConsultarEstruturaOrcaPorChave")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Estrutura do orçamento", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarEstruturaOrcaPorChave(request As ConsultarEstruturaOrcaPorChaveRequest) As IHttpActionResult

            Try

                Dim gerOrc As New Talledex.UAU.Obras.GerOrcamento
                Dim dt As New DataTable

                ' The argument order is company, item, budget number, site, sequence, service;
                ' keep that order when editing this call.
                Dim resultado = gerOrc.ConsultarEstruturaOrcaPorChave(request.empresa,
                                                           request.item,
                                                           request.numOrcamento,
                                                           request.obra,
                                                           request.sequencia,
                                                           request.servico)

                dt = resultado.GetDataSet().Tables(0)
                Return Utilitarios.RetornaDataTableJson(dt)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Lists a service's structure rows with follow-up data. It takes the service-lookup
        ''' request type, but only company, site, budget, item and service are used, so
        ''' codExternoIntegracao has no effect here.
        ''' </summary>
        <Route("ConsultarEstruturaOrcaPorServico")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Estrutura do orçamento", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarEstruturaOrcaPorServico(request As ConsultarServicoOrcamentoPorChaveRequest) As IHttpActionResult

            Try

                Dim gerOrc As New Talledex.UAU.Obras.GerOrcamento
                Dim dt As New DataTable

                Dim resultado = gerOrc.ConsultarEstruturaOrcaComAcompanhamento(request.empresa,
                                                           request.obra,
                                                           request.numOrcamento,
                                                           request.item,
                                                           request.servico)

                dt = resultado.GetDataSet().Tables(0)
                Return Utilitarios.RetornaDataTableJson(dt)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Deletes structure rows through ExcluirEstruturasDeServicoDeOrcamento, which checks the
        ''' budgets, runs the deletes in one transaction and returns the joined messages.
        ''' </summary>
        <Route("ExcluirEstruturaServicoDeOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de estrutura do orçamento", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirEstruturaServicoDeOrcamento(req As ExcluirEstruturasDeServicoDeOrcamentoRequest) As IHttpActionResult

            Try

                ' A failed check or any row message comes back as a ResultadoExecucao with Sucesso
                ' False and still passes through OkResultadoExecusao; only rethrown exceptions end
                ' up in the catch.
                Return ResponseHandler.OkResultadoExecusao(ExcluirEstruturasDeServicoDeOrcamento(req), "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("InserirEstruturaServicoDeOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserção de estrutura do orçamento", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function InserirEstruturaServicoDeOrcamento(req As EstruturasDeServicoDeOrcamentoRequest) As IHttpActionResult

            Try

                ' Same delegation for inserts. The helper returns the collected messages for
                ' per-row failures instead of throwing.
                Return ResponseHandler.OkResultadoExecusao(InserirEstruturasDeServicoDeOrcamento(req), "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("AtualizarEstruturaServicoDeOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Alteração de estrutura do orçamento", GetType(Talledex.UAU.Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AtualizarEstruturaServicoDeOrcamento(req As EstruturasDeServicoDeOrcamentoRequest) As IHttpActionResult

            Try

                ' Same delegation for updates. A failed approval check or row messages arrive in
                ' the returned ResultadoExecucao, not as exceptions.
                Return ResponseHandler.OkResultadoExecusao(AtualizarEstruturasDeServicoDeOrcamento(req), "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

#End Region

#Region "Insumos do Orçamento"

        ''' <summary>
        ''' Reads the inputs of one composition within a budget and returns the first table of the
        ''' result.
        ''' </summary>
        <Route("ConsultarInsumosPorChave")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Insumos Orçamento", GetType(DataTable))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarInsumosPorChave(request As ConsultarInsumosPorChaveRequest) As IHttpActionResult

            Try

                Dim gerOrc As New Talledex.UAU.Obras.GerOrcamento
                Dim dt As New DataTable

                ' Company and site are joined with a pipe into one key argument; for company 1 and
                ' site A01, the first argument is 1|A01. The False argument is passed unchanged
                ' for every request.
                Dim resultado = gerOrc.ConsultarInsumosOrcamento(request.empresa & "|" & request.obra, request.orcamento, False, request.composicao)

                dt = resultado.GetDataSet().Tables(0)
                Return Utilitarios.RetornaDataTableJson(dt)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Inserts a list of inputs into budget compositions as one unit, committing only when
        ''' every input succeeded.
        ''' </summary>
        <Route("InserirInsumoOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Inserção de insumo na composição do orçamento", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function InserirInsumoOrcamento(req As InsumosOrcamentoRequest) As IHttpActionResult

            Dim retErro As New Text.StringBuilder
            Dim ret As String

            Dim oTransactionMgr As Talledex.UAU.DAL.TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr

            Try

                oTransactionMgr.BeginTransaction()

                'Percorrer lista de insumos
                For Each insumoOrc As ManterInsumoOrcamentoRequest In req.InsumosOrcamento

                    ' A new Orcamento is built per input, keyed by company, site and budget
                    ' number, with the user set through the object initializer. CShort throws for
                    ' a budget number outside the Short range, and the catch then rolls back the
                    ' batch.
                    Dim orc As New Talledex.UAU.Obras.Classes.Orcamento(insumoOrc.empresa, insumoOrc.obra, CShort(insumoOrc.orcamento)) With {.UsuarioLogado = AutenticadorHandler.UsuarioAutenticado()}

                    ' Every input in this batch uses eAcao.enInserir; composition, input code,
                    ' quantity, price, type and charge go straight from the request.
                    ret = orc.ManterInsumoOrcamento(Talledex.UAU.Obras.Classes.Orcamento.eAcao.enInserir,
                                                    insumoOrc.composicao, insumoOrc.insumo,
                                                    insumoOrc.quantidade,
                                                    insumoOrc.preco,
                                                    insumoOrc.tipoInsumo,
                                                    insumoOrc.encargo)

                    ' Each failing input adds a block with its code, the error text and a blank
                    ' line, and the loop continues to the next input.
                    If Not String.IsNullOrEmpty(ret) Then
                        retErro.AppendLine(String.Format("Código do insumo: {0}", insumoOrc.insumo))
                        retErro.AppendLine(ret)
                        retErro.AppendLine("")
                    End If
                Next

                ' Commits only when the builder holds nothing but line breaks, that is, when no
                ' input returned text. A single error rolls back every input of the batch.
                If (retErro.ToString().Replace(vbCrLf, "").Length = 0) Then
                    oTransactionMgr.CommitTransaction()
                    Return Ok()
                Else
                    oTransactionMgr.RollbackTransaction()
                    Return ResponseHandler.BadRequest(retErro.ToString(), "")
                End If

            Catch ex As Exception
                ' An exception rolls back the whole batch before the server-error response is
                ' built.
                oTransactionMgr.RollbackTransaction()
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Changes one input through ManterInsumoOrcamento with eAcao.enAlterar. An empty or
        ''' Nothing return means success, and any other text becomes a BadRequest.
        ''' </summary>
        <Route("AlterarInsumoOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Alterar insumo da composição do orçamento", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function AlterarInsumoOrcamento(req As ManterInsumoOrcamentoRequest) As IHttpActionResult

            Try
                ' Unlike the insert endpoint, this handles a single request object and begins no
                ' transaction here.
                Dim orc As New Talledex.UAU.Obras.Classes.Orcamento(req.empresa, req.obra, CShort(req.orcamento)) With {.UsuarioLogado = AutenticadorHandler.UsuarioAutenticado()}
                Dim ret As String = ""

                ret = orc.ManterInsumoOrcamento(Talledex.UAU.Obras.Classes.Orcamento.eAcao.enAlterar,
                                              req.composicao, req.insumo,
                                              req.quantidade,
                                              req.preco,
                                              req.tipoInsumo,
                                              req.encargo)

                If String.IsNullOrEmpty(ret) Then
                    Return Ok()
                End If

                Return ResponseHandler.BadRequest(ret, "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        ''' <summary>
        ''' Deletes one input with the same request type and call as the change endpoint, but with
        ''' eAcao.enExcluir; quantity, price, type and charge are still passed.
        ''' </summary>
        <Route("ExcluirInsumoOrcamento")> _
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Exclusão de insumo do orçamento", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ExcluirInsumoOrcamento(req As ManterInsumoOrcamentoRequest) As IHttpActionResult

            Try
                Dim orc As New Talledex.UAU.Obras.Classes.Orcamento(req.empresa, req.obra, CShort(req.orcamento)) With {.UsuarioLogado = AutenticadorHandler.UsuarioAutenticado()}
                Dim ret As String = ""


                ret = orc.ManterInsumoOrcamento(Talledex.UAU.Obras.Classes.Orcamento.eAcao.enExcluir,
                                              req.composicao, req.insumo,
                                              req.quantidade,
                                              req.preco,
                                              req.tipoInsumo,
                                              req.encargo)

                ' An empty or Nothing return means the input was removed; any other text is
                ' returned as a BadRequest.
                If String.IsNullOrEmpty(ret) Then
                    Return Ok()
                End If

                Return ResponseHandler.BadRequest(ret, "")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

#End Region

    End Class
End Namespace
