' Exposes Web API actions under a versioned route prefix that query and approve material and
' service contracts, plus a generic action that builds the approval chain for several kinds of
' approvable documents. Most actions create a fresh manager or integration object per request,
' call one query with fields taken from the request body, and send back the result through Ok or
' the shared JSON helpers RetornaDataSetJson and RetornaDataTableJson. Most actions catch failures
' and turn them into ResponseHandler.ServerError; the rest let exceptions reach the Web API
' pipeline. The approval actions check the user's department and cargo first when a department is
' sent, then hand each contract to AprovacaoContratoServicos. RetornarEstruturaDeAprovacoes works
' out how many approval steps apply and loads the recorded approvals, then
' obterListaEstruturaAprovacoes turns them into one row per step.
Imports System.Text
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models
Imports UAUApi.Models.ContratoMaterialServico

Namespace ContratoMaterialServico
    ''' <summary>
    ''' The route template carries a {version:apiVersion} segment, so every action URL has the form
    ''' api/v{n}/ContratoMaterialServico/&lt;route&gt;. The apiVersion constraint must be known to
    ''' the route resolver for these attribute routes to match.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/ContratoMaterialServico")>
    Public Class ContratoMaterialServicoController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' No action here has an HTTP-method attribute, and the names do not start with a verb
        ''' prefix, so Web API's convention makes them POST actions. Their complex request parameter
        ''' is read from the body. This action returns the contract's items for the given company
        ''' and contract codes.
        ''' </summary>
        <Route("ConsultaItensContratoPendente")>
        Public Function ConsultaItensContratoPendente(request As ConsultaItensContratoPendenteRequest) As IHttpActionResult
            Dim ger As New GerContratos
            ' The manager result is first turned into a DataSet by MetodosGerais.RetornaDataSet
            ' and then serialized. There is no Try here, so a failed query reaches the pipeline as
            ' an unhandled exception rather than as ResponseHandler.ServerError.
            Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(ger.ConsultarItensContratoPorEmpresaEContrato(request.cod_empresa, request.cod_contrato)))
        End Function


        ''' <summary>
        ''' Returns the approvals already recorded on one contract, found by company and contract.
        ''' </summary>
        <Route("ConsultarAprovacoesRealizadasNoContrato")>
        Public Function ConsultarAprovacoesRealizadasNoContrato(request As ConsultarAprovacoesRealizadasNoContratoRequest) As IHttpActionResult
            Dim daoAprovacao = New AprovacaoContrato
            ' The With block scopes a new GerContratos, so the leading-dot call below runs on that
            ' instance, which lives only inside the block.
            With New GerContratos
                Try
                    ' The query result is cast to BusinessEntity so that GetDataSet can be called.
                    ' If the returned object is not a BusinessEntity, the cast throws
                    ' InvalidCastException, and the Catch below turns it into a server error.
                    Return (RetornaDataSetJson(CType(.BuscarAprovacoesDeContratos(request.empresa, request.contrato), BusinessEntity).GetDataSet))
                Catch ex As Exception
                    Return ResponseHandler.ServerError(ex)
                End Try
            End With
        End Function

        ''' <summary>
        ''' Lists the contracts waiting for approval for the given user, department and cargo. The
        ''' second and third arguments are always the fixed -1 and an empty string; the same pair is
        ''' used by QtdeContratosAprovacoesPendentesMob and ContarContratos.
        ''' </summary>
        <Route("ConsultarContratosAprovacoesPendentes")>
        Public Function ConsultarContratosAprovacoesPendentes(request As ConsultarContratosAprovacoesPendentesRequest) As IHttpActionResult
            Return RetornaDataSetJson(New GerContratos().ConsultarContratosAprovacoesPendentes(request.usuario, -1, "", request.departamento, request.cargo))
        End Function

        ''' <summary>
        ''' Returns a single pending contract, identified by company, work (obra) and contract,
        ''' through the manager's Mob variant of the query. It uses the same user, department and
        ''' cargo filters as the list action above.
        ''' </summary>
        <Route("ConsultarContratoAprovacaoPendente")>
        Public Function ConsultarContratoAprovacaoPendente(request As ConsultarContratoAprovacaoPendenteRequest) As IHttpActionResult
            Return RetornaDataSetJson(New GerContratos().ConsultarContratoAprovacaoPendenteMob(request.usuario, request.empresa, request.obra, request.contrato, request.departamento, request.cargo))
        End Function

        ''' <summary>
        ''' Wraps the integer count from the helper below in Ok, so the response body is a bare
        ''' number. Any exception from the count propagates, because there is no Try.
        ''' </summary>
        <Route("QtdeContratosAprovacoesPendentes")>
        Public Function QtdeContratosAprovacoesPendentes(request As QtdeContratosAprovacoesPendentesRequest) As IHttpActionResult
            Return Ok(QtdeContratosAprovacoesPendentesMob(request))
        End Function

        Function QtdeContratosAprovacoesPendentesMob(request As QtdeContratosAprovacoesPendentesRequest) As Integer
            Return CInt(New GerContratos().QtdeContratosAprovacoesPendentes(request.usuario, -1, "", request.departamento, request.cargo))
        End Function


        ''' <summary>
        ''' Returns the discounts registered on a contract, converted to a DataSet and then to JSON;
        ''' query failures become ResponseHandler.ServerError.
        ''' </summary>
        <Route("ConsultarDescontosContrato")>
        Public Function ConsultarDescontosContrato(request As ConsultarDescontosContratoRequest) As IHttpActionResult
            Dim daoContrato As New GerContratos
            Dim rs As New UAUADODB.Recordset
            Try
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(daoContrato.ConsultarDescontosContrato(request.cod_empresa, request.cod_contrato)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Approves one contract for the logged-in user, optionally acting as a specific department
        ''' and cargo. Every outcome that does not throw, including a refused approval, is answered
        ''' with 200 and a message string.
        ''' </summary>
        <Route("AprovarContrato")>
        Public Function AprovarContrato(request As AprovarContratoRequest) As IHttpActionResult
            Try
                Dim ResultadoExecucao As New Comp.ResultadoExecucao
                Dim gerUsuarios = New GerUsuarios

                ' Membership is checked only when a department is sent. With an empty or missing
                ' department, the approval service is called straight away, with no
                ' department/cargo validation here.
                If Not String.IsNullOrEmpty(request.departamento) Then
                    Dim vExisteDep = gerUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(request.usuario_logado, request.departamento, request.cargo)
                    ' A user outside the given department/cargo gets 200 OK with a plain-text
                    ' message, not an error status, so callers must inspect the text to tell this
                    ' refusal from success.
                    If Not vExisteDep.Sucesso Then Return Ok("Usuário não pertence ao departamento/cargo informado.")
                End If

                ' All request fields go to the approval service constructor. The login is passed
                ' upper-cased; a missing usuario_logado makes ToUpper throw
                ' NullReferenceException, which the Catch turns into a server error.
                ResultadoExecucao = (New ContratosServicos.Classes.AprovacaoContratoServicos(request.cod_empresa, request.cod_obra, request.cod_contrato, request.usuario_logado.ToUpper, request.valor_contrato, request.departamento, request.cargo, request.cod_justificativa, request.obs_justificativa).AprovarContrato())
                ' Only the service's Mensagem is returned; its success flag is not sent, so
                ' success and failure look the same apart from the message text.
                Return Ok(ResultadoExecucao.Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the contract's link type (material or service, judging by the variable) exactly
        ''' as the manager gives it, serialized by Ok.
        ''' </summary>
        <Route("ConsultarTipoVinculoContrato")>
        Public Function ConsultarTipoVinculoContrato(request As ConsultarContratoRequest) As IHttpActionResult
            Try
                Dim ger = New GerContratos
                Dim vTIpoServMat = ger.ConsultarTipoVinculoContrato(request.cod_empresa, request.cod_contrato)
                Return Ok(vTIpoServMat)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Only the first table of the returned entity's DataSet is serialized. Any extra tables
        ''' the query might produce are dropped, and a result with no tables makes Tables(0) throw,
        ''' which becomes a server error.
        ''' </summary>
        <Route("ConsultarItensContratoIntegrados")>
        Public Function ConsultarItensContratoIntegrados(request As ConsultarContratoRequest) As IHttpActionResult
            Try
                Return RetornaDataTableJson(CType(New GerContratos().ConsultarItensContratoIntegrados(request.cod_empresa, request.cod_contrato), DAL.BusinessEntity).GetDataSet.Tables(0))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' The Integracao attribute and the three SwaggerResponse attributes document the response
        ''' shapes: a list of Contratos on success, and a ResponseHandler body for bad request and
        ''' server error. This action reads one contract by company and contract number.
        ''' </summary>
        <Route("ConsultarContratoPorChave")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Contratos", GetType(List(Of UAUApi.Models.ContratoMaterialServico.Contratos)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarContratoPorChave(request As ConsultarContratoPorChaveRequest) As IHttpActionResult
            Dim ger As New GerContratos
            Dim contratos As Repositorio.Contratos
            ' The list starts empty, so a key with no matching row returns an empty JSON array
            ' instead of null.
            Dim lista As New List(Of UAUApi.Models.ContratoMaterialServico.Contratos)
            Try
                contratos = ger.ConsultarContrato(request.empresa, request.contrato)
                ' The RowCount guard skips mapping when the query found nothing; RecordToList then
                ' runs only on a view with at least one row.
                If contratos.RowCount > 0 Then
                    ' RecordToList converts the rows of the entity's default view into model
                    ' instances of the requested type.
                    lista = RecordToList(Of UAUApi.Models.ContratoMaterialServico.Contratos)(contratos.DefaultView)
                End If

                Return Ok(lista)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Same shape as ConsultarContratoPorChave, but it selects all contracts of one supplier
        ''' (fornecedor) across companies, since only the supplier is passed.
        ''' </summary>
        <Route("ConsultarContratoPorFornecedor")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Contratos", GetType(List(Of UAUApi.Models.ContratoMaterialServico.Contratos)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarContratoPorFornecedor(request As ConsultarContratoPorFornecedor) As IHttpActionResult
            Dim ger As New GerContratos
            Dim contratos As Repositorio.Contratos
            Dim lista As New List(Of UAUApi.Models.ContratoMaterialServico.Contratos)
            Try
                ' The supplier code alone is the filter; an unknown supplier gives RowCount 0 and
                ' so an empty list.
                contratos = ger.ConsultarContratoPorFornecedor(request.fornecedor)
                If contratos.RowCount > 0 Then
                    lista = RecordToList(Of UAUApi.Models.ContratoMaterialServico.Contratos)(contratos.DefaultView)
                End If

                Return Ok(lista)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the contracts of one company that include a given service or material code, with
        ''' the same empty-list behaviour as the key and supplier lookups.
        ''' </summary>
        <Route("ConsultarContratoPorServicoMaterial")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Itens de contrato", GetType(List(Of UAUApi.Models.ContratoMaterialServico.Contratos)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarContratoPorServicoMaterial(request As ConsultarContratoPorServicoMaterialRequest) As IHttpActionResult

            Dim ger As New GerContratos
            Dim contratos As New Repositorio.Contratos
            Dim lista As New List(Of UAUApi.Models.ContratoMaterialServico.Contratos)
            Try
                ' The company and the service/material code from the request are passed unchanged
                ' to ConsultarContratoPorServico.
                contratos = ger.ConsultarContratoPorServico(request.empresa, request.servicoMaterial)
                If contratos.RowCount > 0 Then
                    lista = RecordToList(Of UAUApi.Models.ContratoMaterialServico.Contratos)(contratos.DefaultView)
                End If

                Return Ok(lista)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Lists the items of one contract with explicit, typed field mapping. Unlike the actions
        ''' that pass DataSets through, it gives clients a fixed JSON shape.
        ''' </summary>
        <Route("ConsultarItensContrato")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Itens de contrato", GetType(List(Of UAUApi.Models.ContratoMaterialServico.ItensContrato)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarItensContrato(request As ConsultarItensContratoRequest) As IHttpActionResult
            Dim ger As New GerContratos
            Dim liste As New List(Of UAUApi.Models.ContratoMaterialServico.ItensContrato)
            Dim itens As New Talledex.UAU.Repositorio.ItensContrato
            Try
                ' Company and contract are converted with CInt and CStr before the query. A value
                ' that cannot be converted throws, which the Catch turns into a server error. Each
                ' row of the first table becomes one ItensContrato model.
                liste = (From item In ger.ConsultarItensContratoPorEmpresaContrato(CInt(request.empresa), CStr(request.contrato)).GetDataSet.Tables(0)
                         Select New UAUApi.Models.ContratoMaterialServico.ItensContrato With {
                             .Empresa_itens = CShort(item("Empresa_itens")),
                             .Contrato_itens = CInt(item("Contrato_itens")),
                             .Item_itens = CShort(item("Item_itens")),
                             .Serv_itens = CStr(item("Serv_itens") & ""),
                             .Descr_itens = CStr(item("Descr_itens") & ""),
                             .Unid_itens = CStr(item("Unid_itens") & ""),
                             .Qtde_itens = CDbl(item("Qtde_itens")),
                             .Preco_itens = CDbl(item("Preco_itens")),
                             .Origem_itens = CByte(item("Origem_itens")),
                             .Reaj_itens = CShort(item("Reaj_itens")),
                             .Cap_itens = CStr(item("Cap_itens") & ""),
                             .Categ_itens = CStr(item("Categ_itens") & ""),
                             .TipoServMat_Itens = item("TipoServMat_Itens"),
                             .SaldoMedicao_Itens = item("SaldoMedicao_Itens")
                         }).ToList()
                ' ToList above has already run the query and the mapping, so any mapping exception
                ' surfaces inside the Try, before this return.
                Return Ok(liste)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the service contracts linked to one planning item, filtered by company, work,
        ''' item, service, product and contract, with the contractor's code and name and the
        ''' contract's object.
        ''' </summary>
        <Route("ConsultarItensVinculoPlanejamentoServico")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "onsultar os itens  do vinculo com o planejamento - SERVIÇOS", GetType(List(Of UAUApi.Models.ContratoVinculoPlanejamentoServico)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ConsultarItensVinculoPlanejamentoServico(req As ConsultarItensVinculoPlanejamentoServicoRequest) As IHttpActionResult
            Dim daoGerContratos = New GerContratos
            ' A DTO is created before the loop and replaced after each Add, so every list entry is
            ' a separate object. Reusing one instance would make all entries show the last row's
            ' values.
            Dim dto = New ContratoVinculoPlanejamentoServico
            Dim listaItens As New List(Of ContratoVinculoPlanejamentoServico)
            Dim rs = New UAUADODB.Recordset
            Try
                rs = daoGerContratos.ConsultarItensVinculoPlanejamentoServico(req.empresa, req.obra,
                                                                              req.item, req.servico,
                                                                              req.produto, req.contrato)

                ' Walks the ADO recordset from its current position until EOF; an empty recordset
                ' returns an empty list.
                While Not rs.EOF
                    ' CType on a DBNull field value throws InvalidCastException, so one null
                    ' contract, person or object column makes the whole request fail as a server
                    ' error.
                    dto.contrato_servico = CType(rs.Fields("ContratoServ_icp").Value, Integer)
                    dto.codigo_pessoa = CType(rs.Fields("cod_pes").Value, String)
                    dto.nome_pessoa = CType(rs.Fields("nome_pes").Value, String)
                    dto.objeto_contrato = CType(rs.Fields("Objeto_cont").Value, String)
                    listaItens.Add(dto)
                    dto = New ContratoVinculoPlanejamentoServico()
                    ' MoveNext is what ends the loop; without it EOF never becomes true and the
                    ' request never finishes.
                    rs.MoveNext()
                End While

                Return Ok(listaItens)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Same mapping as the planning-link action, but the source is the link between contract
        ''' items and a budget (orcamento). The contract number comes from the Contrato_icorc
        ''' column.
        ''' </summary>
        <Route("ConsultarItensVinculoOrcamentoServico")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Consultar os itens  do vinculo com o orçamento - SERVIÇOS", GetType(List(Of UAUApi.Models.ContratoVinculoPlanejamentoServico)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ConsultarItensVinculoOrcamentoServico(req As ConsultarItensVinculoOrcamentoServicoRequest) As IHttpActionResult
            Dim daoGerContratos = New GerContratos
            Dim dto = New ContratoVinculoPlanejamentoServico
            Dim listaItens As New List(Of ContratoVinculoPlanejamentoServico)
            Try
                ' somenteContratosAprovados is passed through unchanged to the query; this action
                ' does no extra filtering on it.
                Dim rs As UAUADODB.Recordset = daoGerContratos.ConsultarItensVinculoOrcamentoServico(req.empresa, req.obra, req.item, req.servico, req.orcamento, req.somenteContratosAprovados)

                While Not rs.EOF
                    ' Each row fills a new DTO; DBNull in any of the four fields throws and aborts
                    ' the request as a server error.
                    dto.contrato_servico = CType(rs.Fields("Contrato_icorc").Value, Integer)
                    dto.codigo_pessoa = CType(rs.Fields("cod_pes").Value, String)
                    dto.nome_pessoa = CType(rs.Fields("nome_pes").Value, String)
                    dto.objeto_contrato = CType(rs.Fields("Objeto_cont").Value, String)

                    listaItens.Add(dto)
                    dto = New ContratoVinculoPlanejamentoServico()
                    rs.MoveNext()
                End While

                Return Ok(listaItens)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Lists every contract item linked to one budget of a work, without the item/service
        ''' filters of the action above. It adds the service code, budget item and contract item to
        ''' each entry.
        ''' </summary>
        <Route("ConsultarContratosItensVinculadoOrcamento")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Consultar os itens  do vinculo com o orçamento", GetType(List(Of UAUApi.Models.ItensVinculoOrcamento)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua ação.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua ação.", GetType(ResponseHandler))>
        Public Function ConsultarContratosItensVinculadoOrcamento(req As ConsultarContratosItensVinculadoOrcamentoRequest) As IHttpActionResult
            Dim daoGerContratos = New GerContratos
            Dim dto = New ItensVinculoOrcamento
            Dim listaItens As New List(Of ItensVinculoOrcamento)
            Try
                Dim rs As UAUADODB.Recordset = daoGerContratos.ConsultarItensVinculoOrcamento(req.empresa, req.obra, req.orcamento, req.somenteContratosAprovados)

                While Not rs.EOF
                    ' Each field read follows the same pattern as the other recordset loops, with
                    ' a fresh DTO per row after Add.
                    dto.contrato_servico = CType(rs.Fields("Contrato_icorc").Value, Integer)
                    dto.codigo_pessoa = CType(rs.Fields("cod_pes").Value, String)
                    dto.nome_pessoa = CType(rs.Fields("nome_pes").Value, String)
                    dto.objeto_contrato = CType(rs.Fields("Objeto_cont").Value, String)
                    ' The service code and both item numbers are converted to String, so numeric
                    ' item columns reach the client as text.
                    dto.codigo_servico = CType(rs.Fields("Serv_icorc").Value, String)
                    dto.item_orcamento = CType(rs.Fields("Item_icorc").Value, String)
                    dto.item_contrato = CType(rs.Fields("Item_itens").Value, String)
                    listaItens.Add(dto)
                    dto = New ItensVinculoOrcamento()
                    rs.MoveNext()
                End While

                Return Ok(listaItens)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Uses GerContratosCOM instead of GerContratos. It returns, per item, the figures the
        ''' manager computes for approved, paid and readjusted balance, for the company, work,
        ''' contract list and status list given in the request.
        ''' </summary>
        <Route("ConsultarSaldoReajustadoPorItemContrato")>
        <Integracao>
        <SwaggerResponse(Net.HttpStatusCode.OK, "Itens de contrato ", GetType(List(Of ContratoDetail)))>
        <SwaggerResponse(Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarSaldoReajustadoPorItemContrato(request As ConsultarItensContratoEmpresaRequest) As IHttpActionResult
            Try
                Dim ger As New GerContratosCOM
                Return Ok(ger.GerarDadosItensAprovadosPagosSaldoReajustadoPorEmpresa(request.empresa, request.obra, request.contratos, request.situacoes))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Gives the same pending-approval count as QtdeContratosAprovacoesPendentes, with the same
        ''' fixed -1 and empty-string arguments. It returns the manager's value without CInt and
        ''' turns failures into ResponseHandler.ServerError.
        ''' </summary>
        <Route("ContarContratos")>
        Public Function ContarContratos(request As QtdeContratosAprovacoesPendentesRequest) As IHttpActionResult
            Try
                Dim ger As New GerContratos
                Dim contratos = ger.QtdeContratosAprovacoesPendentes(request.usuario, -1, "", request.departamento, request.cargo)
                Return Ok(contratos)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns one pending contract through the mobile integration layer rather than the
        ''' manager's DataSet, using the same key and filters as ConsultarContratoAprovacaoPendente.
        ''' </summary>
        <Route("RetornarContratoPendenteAprovacao")>
        Public Function RetornarContratoPendenteAprovacao(request As ConsultarContratoAprovacaoPendenteRequest) As IHttpActionResult
            Try
                Dim contratoMaterialServicoIntegration As New IntegracaoMobileAPI.ContratoMaterialServico.ContratoMaterialServicoIntegration
                Return Ok(contratoMaterialServicoIntegration.GetContratoPendenteAprovacaoEmpresaObra(request.usuario, request.empresa, request.obra, request.contrato, request.departamento, request.cargo))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Lists the pending contracts for the mobile client, filtered by user, department, cargo,
        ''' contract number, status type, number of days and company/work pairs, and records the
        ''' access in the usage log.
        ''' </summary>
        <Route("RetornarContratosPendentesAprovacao")>
        Public Function RetornarContratosPendentesAprovacao(request As ConsultarContratosAprovacoesPendentesRequest) As IHttpActionResult
            Try
                Dim contratoMaterialServicoIntegration As New IntegracaoMobileAPI.ContratoMaterialServico.ContratoMaterialServicoIntegration
                Dim gerLogUsoSistema = New GerLogUsoSistema
                Dim lista = contratoMaterialServicoIntegration.GetContratosPendentesAprovacao(request.usuario, request.departamento, request.cargo, request.numero_contrato, request.tipoStatusContrato, request.numero_dias, request.empresasObras)
                ' The usage log is written only after the query succeeds; if
                ' GetContratosPendentesAprovacao throws, no log row is inserted.
                gerLogUsoSistema.InserirLogUsoMobile(request.usuario, "RetornarContratosPendentesAprovacao", "Lista de contratos pendentes de aprovação")
                Return Ok(lista)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns the contract's items as mobile DTOs instead of the DataSet sent back by
        ''' ConsultaItensContratoPendente, which takes the same request type.
        ''' </summary>
        <Route("RetornarItensContrato")>
        Public Function RetornarItensContrato(request As ConsultaItensContratoPendenteRequest) As IHttpActionResult
            Try
                Dim contratoMaterialServicoIntegration As New IntegracaoMobileAPI.ContratoMaterialServico.ContratoMaterialServicoIntegration
                Return Ok(contratoMaterialServicoIntegration.GetItensContrato(request.cod_empresa, request.cod_contrato))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Mobile-DTO counterpart of ConsultarDescontosContrato, with the same company and contract
        ''' keys.
        ''' </summary>
        <Route("RetornarDescontosContrato")>
        Public Function RetornarDescontosContrato(request As ConsultarDescontosContratoRequest) As IHttpActionResult
            Try
                Dim contratoMaterialServicoIntegration As New IntegracaoMobileAPI.ContratoMaterialServico.ContratoMaterialServicoIntegration
                Return Ok(contratoMaterialServicoIntegration.ConsultarDescontosContrato(request.cod_empresa, request.cod_contrato))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Approves a batch of contracts. It returns one ResultadoExecucaoResponse per contract, in
        ''' request order, with an empty message on success and the service's or the exception's
        ''' message on failure.
        ''' </summary>
        <Route("AprovarContratos")>
        Public Function AprovarContratos(request As AprovarContratosRequest) As IHttpActionResult
            Try
                Dim intip As New Comp.ResultadoExecucao
                Dim gerUsuarios = New GerUsuarios
                Dim contratosComErro As New StringBuilder
                Dim response As New Comp.ResultadoExecucaoResponse
                Dim listaResponse As New List(Of Comp.ResultadoExecucaoResponse)

                ' The department/cargo check runs once for the whole batch. On failure the
                ' response is a one-element list holding the refusal, and no contract in the batch
                ' is attempted.
                If Not String.IsNullOrEmpty(request.departamento) Then
                    Dim vExisteDep = gerUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(request.usuario_logado, request.departamento, request.cargo)
                    If Not vExisteDep.Sucesso Then
                        response.sucesso = False
                        response.mensagem = "Usuário não pertence ao departamento/cargo informado."
                        listaResponse.Add(response)
                        Return Ok(listaResponse)
                    End If
                End If

                ' Each contract has its own Try, so one failing approval does not stop the rest. A
                ' missing contratos list throws here and is caught by the outer handler as a
                ' server error.
                For Each item In request.contratos
                    Try
                        ' A new response object is created before the approval call, so the Catch
                        ' below fills and adds this iteration's object, not the previous one.
                        response = New Comp.ResultadoExecucaoResponse
                        ' Company, work, contract and value come from each item. User, department,
                        ' cargo and justification are shared by all items of the batch.
                        intip = (New ContratosServicos.Classes.AprovacaoContratoServicos(item.cod_empresa, item.cod_obra, item.cod_contrato, request.usuario_logado.ToUpper, item.valor_contrato, request.departamento, request.cargo, request.cod_justificativa, request.obs_justificativa).AprovarContrato())

                        ' A successful approval has its message blanked. Only failures carry text
                        ' back to the client.
                        If intip.Sucesso Then
                            response.sucesso = True
                            response.mensagem = ""
                        Else
                            response.sucesso = False
                            response.mensagem = intip.Mensagem
                        End If

                        listaResponse.Add(response)
                    Catch ex As Exception
                        contratosComErro.AppendLine(item.cod_contrato & ":" & ex.Message)
                        ' An exception from one contract is recorded as a failure entry carrying
                        ' the exception message, and the loop moves on to the next contract.
                        response.sucesso = False
                        response.mensagem = ex.Message
                        listaResponse.Add(response)
                    End Try
                Next

                ' One usage-log row is written after the loop for the whole batch, whatever the
                ' individual outcomes were.
                Dim gerLogUsoSistema = New GerLogUsoSistema
                gerLogUsoSistema.InserirLogUsoMobile(request.usuario_logado, "AprovarContratos", "Aprovar contrato")

                Return Ok(listaResponse)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("RetornarAprovacoesContrato")>
        Public Function RetornarAprovacoesContrato(request As ConsultarAprovacoesRealizadasNoContratoRequest) As IHttpActionResult
            Try
                Dim contratoMaterialServicoIntegration As New IntegracaoMobileAPI.ContratoMaterialServico.ContratoMaterialServicoIntegration
                Return Ok(contratoMaterialServicoIntegration.GetAprovacoesContrato(request.empresa, request.contrato))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Builds the approval chain for the document chosen by tipoAprovacao: 1 subcontracting
        ''' simulation, 2 contract, 3 measurement, 4 planning, 7 quotation simulation, 8 purchase
        ''' requisition item, 9 purchase or service order item. It decides how many approval steps
        ''' apply, loads the approvals already recorded, and lets obterListaEstruturaAprovacoes
        ''' merge the two.
        ''' </summary>
        <Route("RetornarEstruturaDeAprovacoes")>
        Public Function RetornarEstruturaDeAprovacoes(request As ConsultarEstruturaAprovacoesRequest) As IHttpActionResult
            Try
                Dim estruturaAprovacoes As New IntegracaoMobileAPI.ContratoMaterialServico.DTOs.EstruturaDeAprovacoes
                Dim listEstruturaAprovacoes As New List(Of IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO)
                Dim gerAprov As New GerAprovacao
                ' intRegAprovSimulaConf ends up as the number of steps to show and is passed to
                ' obterListaEstruturaAprovacoes as its intNumAprov. intNumAprov here holds only
                ' the result of the range-based lookup.
                Dim intRegAprovSimulaConf, intNumAprov As Integer
                Dim strTabelaAprovacao As String

                Dim aprovSimulacaoConf As New AprovacaoSimulacaoConf
                Dim ApContrato As New AprovacaoContrato
                Dim AprovSimulacao As New AprovacaoSimulacao
                ' Only the type 8 branch assigns resultadoAuxiliar; for every other type it
                ' reaches obterListaEstruturaAprovacoes as Nothing and is not read there.
                Dim resultadoAuxiliar As ADODB.Recordset

                Dim aprovacoesMedicao As New AprovacaoMedicao
                Dim medicao As New Medicoes
                'AprovacaoPlanejamento
                Dim aprovacoesPL As New AprovacaoPlanejamento
                'AprovacaoPedidoCompra
                Dim daoGerAprovacaoMat As New AprovacaoPedMat
                Dim daoGerAprovacaoServ As New AprovacaoPedServ
                Dim gerRequisacao As New GerRequisicaoCompra
                'Aprovação de simulação
                Dim RepConfSimula As SimulacoesConf
                Dim verifSimulConf As String

                ' The table name is an argument of BuscarNumeroAprovacaoCadEmpresaObra. Types with
                ' no case here, including 9, get an empty string; type 8 uses other lookups, and
                ' type 9 uses the order-specific lookups, which take no table name.
                Select Case request.tipoAprovacao
                    Case 1
                        strTabelaAprovacao = "WConfCotacao"
                    Case 2
                        strTabelaAprovacao = "WstrAprovacaoContrato"
                    Case 3
                        strTabelaAprovacao = "WstrAprovacaoMedicao"
                    Case 4
                        strTabelaAprovacao = "WstrAprovacaoPlanejamento"
                    Case 7
                        strTabelaAprovacao = "WAprovacaoSimulacao"
                    Case 8
                        strTabelaAprovacao = "WAprovacaoRequisicaoCompra"
                    Case Else
                        strTabelaAprovacao = String.Empty
                End Select

                If request.tipoAprovacao = 1 Then 'SIMULAÇÕES
                    Dim _ger As New GerSimulacao
                    ' Loads the approvals already recorded for this simulation and quotation. Its
                    ' RowCount becomes both the filled step count and QtdEstruturaAprovada.
                    aprovSimulacaoConf = New DtoDadosAprovacaoSimulacaoConf().ConsultarAprovacaoSimulacaoConf(request.empresa, request.obra, request.numeroSimulacao, request.numeroCotacao, False)

                    RepConfSimula = _ger.ConsultarSimulacoesConf(request.empresa, request.numeroCotacao, request.obra, request.numeroSimulacao)

                    verifSimulConf = ""
                    ' A simulation counts as approved only when a configuration row exists and
                    ' Aprovada_Smlc is positive. In that case the number of steps shown equals the
                    ' number of recorded approvals.
                    If RepConfSimula.RowCount > 0 AndAlso RepConfSimula.Aprovada_Smlc > 0 Then 'ja aprovadado
                        verifSimulConf = "1"
                        intRegAprovSimulaConf = aprovSimulacaoConf.RowCount
                    End If

                    ' For a simulation not yet approved, the value-range lookup decides the step
                    ' count. If it finds none (0), the company/work setting for this table is
                    ' used, floored at 1. Example: range 0 and setting 0 give 1 step; range 3
                    ' gives 3 steps.
                    If verifSimulConf <> "1" Then 'ainda nao aprovado
                        intNumAprov = gerAprov.ConsultarNumeroDeAprovacaoPorFaixa(request.empresa, request.obra, request.valor, EnTipoAprovacaoDepto.SubContratacao)
                        If intNumAprov = 0 Then
                            intRegAprovSimulaConf = gerAprov.BuscarNumeroAprovacaoCadEmpresaObra(request.empresa, request.obra, strTabelaAprovacao, EnTipoAprovacaoDepto.SubContratacao)
                            If intRegAprovSimulaConf <= 0 Then
                                intRegAprovSimulaConf = 1
                            End If
                        Else
                            intRegAprovSimulaConf = intNumAprov
                        End If

                        ' GerarListaEstruturaDeAprovavao loads into gerAprov the department and
                        ' cargo for each step; RetornarDepCargoDaSequencia reads them later. On
                        ' the approved path this call is skipped, and the later lookup's Nothing
                        ' results become empty strings.
                        gerAprov.GerarListaEstruturaDeAprovavao(request.empresa, request.obra, EnTipoAprovacaoDepto.SubContratacao, request.valor)
                    End If

                    ' QtdEstruturaAprovada always reports the recorded approvals, independent of
                    ' how many steps are shown.
                    estruturaAprovacoes.QtdEstruturaAprovada = aprovSimulacaoConf.RowCount

                ElseIf request.tipoAprovacao = 2 Then 'CONTRATOS
                    ' Contracts have no already-approved shortcut. The step count always comes
                    ' from the value range or the company/work setting, and the department/cargo
                    ' structure is always generated.
                    ApContrato = New DtoDadosAprovacaoContrato().ConsultarAprovacaoContratoPorEmpresaEContrato(request.empresa, request.contrato)

                    intNumAprov = gerAprov.ConsultarNumeroDeAprovacaoPorFaixa(request.empresa, request.obra, request.valor, EnTipoAprovacaoDepto.Contratos)

                    If intNumAprov = 0 Then
                        intRegAprovSimulaConf = gerAprov.BuscarNumeroAprovacaoCadEmpresaObra(request.empresa, request.obra, strTabelaAprovacao, EnTipoAprovacaoDepto.Contratos)
                        If intRegAprovSimulaConf <= 0 Then
                            intRegAprovSimulaConf = 1
                        End If
                    Else
                        intRegAprovSimulaConf = intNumAprov
                    End If

                    gerAprov.GerarListaEstruturaDeAprovavao(request.empresa, request.obra, EnTipoAprovacaoDepto.Contratos, request.valor)

                    estruturaAprovacoes.QtdEstruturaAprovada = ApContrato.RowCount

                ElseIf request.tipoAprovacao = 3 Then 'MEDIÇÕES
                    ' Loads the recorded approvals of the measurement, then the measurement
                    ' itself; its status decides which path is taken.
                    aprovacoesMedicao = New GerMedicao().ConsultaAprovacaoMedicao(request.empresa, request.contrato, request.numeroMedicao)
                    medicao.ConsultarMedicaoPorChave(request.empresa, request.contrato, request.numeroMedicao)

                    verifSimulConf = ""
                    If medicao.RowCount > 0 Then
                        ' A non-zero Status_med marks the measurement as approved. When no
                        ' measurement row is found the flag stays empty, and the measurement is
                        ' treated as not approved.
                        verifSimulConf = IIf(medicao.Status_med <> 0, "1", "0")
                    End If

                    If verifSimulConf = "1" Then 'ja aprovadado
                        ' For an approved measurement, the number of steps shown is exactly the
                        ' number of recorded approvals, and no structure is generated.
                        intRegAprovSimulaConf = aprovacoesMedicao.RowCount
                    Else 'ainda nao aprovado
                        ' Same range, then company/work, then floor-at-1 rule as the other types,
                        ' using the Medicoes approval type.
                        intNumAprov = gerAprov.ConsultarNumeroDeAprovacaoPorFaixa(request.empresa, request.obra, request.valor, EnTipoAprovacaoDepto.Medicoes)
                        If intNumAprov = 0 Then
                            intRegAprovSimulaConf = gerAprov.BuscarNumeroAprovacaoCadEmpresaObra(request.empresa, request.obra, strTabelaAprovacao, EnTipoAprovacaoDepto.Medicoes)
                            If intRegAprovSimulaConf <= 0 Then
                                intRegAprovSimulaConf = 1
                            End If
                        Else
                            intRegAprovSimulaConf = intNumAprov
                        End If

                        gerAprov.GerarListaEstruturaDeAprovavao(request.empresa, request.obra, EnTipoAprovacaoDepto.Medicoes, request.valor)
                    End If

                    estruturaAprovacoes.QtdEstruturaAprovada = aprovacoesMedicao.RowCount

                ElseIf request.tipoAprovacao = 4 Then 'Planejamento
                    Dim gerAprovacaoPlanejamento = New GerAprovacaoPlanejamento
                    Dim solicitacaoAprovacao = New SolicitacaoAprovacaoPlanejamento

                    ' Planning approvals are looked up only by the solicitation number; company
                    ' and work are used just for the range and company/work lookups below.
                    aprovacoesPL = gerAprovacaoPlanejamento.ConsultarAprovacaoPlanejamentoPorSolicitacao(request.numSolicitacaoPL)
                    solicitacaoAprovacao = gerAprovacaoPlanejamento.ConsultarSolicitacaoAprovacaoPlanejamentoPorChave(request.numSolicitacaoPL)

                    verifSimulConf = ""
                    If solicitacaoAprovacao.RowCount > 0 Then
                        ' A non-zero StatusAprovacao_sap marks the solicitation approved. With no
                        ' solicitation row, it follows the not-approved path.
                        verifSimulConf = IIf(solicitacaoAprovacao.StatusAprovacao_sap <> 0, "1", "0")
                    End If

                    If verifSimulConf = "1" Then 'ja aprovadado
                        intRegAprovSimulaConf = aprovacoesPL.RowCount
                    Else 'ainda nao aprovado
                        ' Not approved yet: the range count is used when non-zero; otherwise the
                        ' company/work setting for the planning table, floored at 1.
                        intNumAprov = gerAprov.ConsultarNumeroDeAprovacaoPorFaixa(request.empresa, request.obra, request.valor, EnTipoAprovacaoDepto.Planejamento)
                        If intNumAprov = 0 Then
                            intRegAprovSimulaConf = gerAprov.BuscarNumeroAprovacaoCadEmpresaObra(request.empresa, request.obra, strTabelaAprovacao, EnTipoAprovacaoDepto.Planejamento)
                            If intRegAprovSimulaConf <= 0 Then
                                intRegAprovSimulaConf = 1
                            End If
                        Else
                            intRegAprovSimulaConf = intNumAprov
                        End If

                        ' The structure is generated with the Planejamento type and the request
                        ' value, so department and cargo per step follow the same range.
                        gerAprov.GerarListaEstruturaDeAprovavao(request.empresa, request.obra, EnTipoAprovacaoDepto.Planejamento, request.valor)
                    End If

                    estruturaAprovacoes.QtdEstruturaAprovada = aprovacoesPL.RowCount

                ElseIf request.tipoAprovacao = 7 Then 'Aprovacao de simulação a cotação

                    Dim _ger As New GerCotacao
                    Dim repSim As New SimulacoesConf
                    Dim _gerSimulacao As New GerSimulacao

                    ' Loads the recorded approvals of the simulation-to-quotation pair; the
                    ' configuration lookup below passes an empty work code.
                    AprovSimulacao = _ger.ConsultarAprovacaoSimulacaoCot(request.empresa, request.numeroSimulacao, request.numeroCotacao)
                    RepConfSimula = _gerSimulacao.ConsultarSimulacoesConf(request.empresa, request.numeroCotacao, "", request.numeroSimulacao)

                    verifSimulConf = ""

                    ' Unlike type 1, any configuration row here counts as approved, whatever its
                    ' approval flag holds.
                    If RepConfSimula.RowCount > 0 Then
                        verifSimulConf = "1"
                        intRegAprovSimulaConf = AprovSimulacao.RowCount
                    Else
                        ' Not approved: the range lookup here is by company and value only, with
                        ' the Simulacao type. Both the fallback and the generated structure use
                        ' different type values (SubContratacao and GerSimulacao).
                        intNumAprov = gerAprov.ConsultarNumeroDeAprovacaoPorFaixaDeValor(request.empresa, request.valor, enumTipoAprovacao.Simulacao)

                        If intNumAprov = 0 Then
                            intRegAprovSimulaConf = gerAprov.BuscarNumeroAprovacaoCadEmpresaObra(request.empresa, request.obra, strTabelaAprovacao, EnTipoAprovacaoDepto.SubContratacao)
                            If intRegAprovSimulaConf <= 0 Then intRegAprovSimulaConf = 1
                        Else
                            intRegAprovSimulaConf = intNumAprov
                        End If

                        gerAprov.GerarListaEstruturaDeAprovavao(request.empresa, request.obra, EnTipoAprovacaoDepto.GerSimulacao, request.valor)
                    End If

                    estruturaAprovacoes.QtdEstruturaAprovada = AprovSimulacao.RowCount

                ElseIf request.tipoAprovacao = 8 Then 'Aprovação de Requisição de Compra

                    Dim _repItens As New GerItensPedidos
                    Dim ItemRequisicao As New DtoDadosAprovacaoRequisicaoCompra
                    Dim _rstaItens As ADODB.Recordset
                    Dim _Confitens As Boolean
                    Dim _ValorSolicitacao As Double
                    Dim _Val_OrdemTempAux As Double
                    Dim TotalDeAprovacoes As Double

                    ' qtdDeInsumos decides whether the code is treated as a material input;
                    ' otherwise the service variants of the approval and item queries are used.
                    If _repItens.qtdDeInsumos(request.insumo) Then 'Verifica se é insumo ou serviço
                        ' DefaultView gives the ADO recordset of the recorded approvals for this
                        ' requisition item; the step count and QtdEstruturaAprovada read its
                        ' RecordCount.
                        resultadoAuxiliar = ItemRequisicao.ConsultarAprovacaoitemRequisicao(request.empresa, request.obra, request.itemPedido, request.insumo, request.numeroPedido, "").DefaultView

                        _rstaItens = _repItens.ConsultarItemPedidoPorChave(request.empresa, request.insumo, request.itemPedido, request.numeroPedido, request.obra).DefaultView

                        ' The item is read only when the recordset exists and has rows. Otherwise
                        ' the confirmation flag and the value stay unset, and the item follows the
                        ' not-approved path with a zero value.
                        If Not _rstaItens Is Nothing Then
                            If _rstaItens.RecordCount > 0 Then
                                ' A confirmation flag of "1" means the item is already approved.
                                ' Only an unconfirmed item gets a value, quantity × budget price.
                                ' Example: QtdeCot_temp 10 and PrecoOrc_temp 2.5 give 25.
                                verifSimulConf = _rstaItens.Fields("Confirmado_temp").Value
                                _Confitens = (verifSimulConf <> "1")
                                If _Confitens Then
                                    _ValorSolicitacao = CDbl(_rstaItens.Fields("QtdeCot_temp").Value) * CDbl(_rstaItens.Fields("PrecoOrc_temp").Value)
                                End If
                            End If
                        End If
                    Else
                        resultadoAuxiliar = ItemRequisicao.ConsultarAprovacaoitemServicoRequisicao(request.empresa, request.obra, request.insumo, request.numeroPedido, "").DefaultView

                        _rstaItens = _repItens.ConsultarItemPedidoDeServicoPorChave(request.empresa, request.numeroPedido, request.obra, request.insumo).DefaultView

                        If Not _rstaItens Is Nothing Then
                            If _rstaItens.RecordCount > 0 Then
                                verifSimulConf = _rstaItens.Fields("Confirmado_ServTemp").Value
                                _Confitens = (verifSimulConf <> "1")
                                If _Confitens Then
                                    ' Same rule for service items, using the _ServTemp columns of
                                    ' the service order item.
                                    _ValorSolicitacao = CDbl(_rstaItens.Fields("QtdeCot_ServTemp").Value) * CDbl(_rstaItens.Fields("PrecoOrc_ServTemp").Value)
                                End If
                            End If
                        End If
                    End If

                    ' A zero amount (no row, an already confirmed item, or a zero price or
                    ' quantity) is replaced by the string "0,01". Visual Basic converts it to
                    ' Double with the culture-sensitive implicit conversion before it is passed to
                    ' the range and structure lookups.
                    If _ValorSolicitacao = 0 Then
                        _Val_OrdemTempAux = "0,01"
                    Else
                        _Val_OrdemTempAux = _ValorSolicitacao
                    End If

                    ' For a confirmed item, the steps shown equal the recorded approvals. An unset
                    ' flag compares unequal to "1", so it takes the not-approved path.
                    If verifSimulConf = "1" Then
                        intRegAprovSimulaConf = resultadoAuxiliar.RecordCount
                    Else 'Não Aprovado
                        ' The range lookup gets the adjusted amount and the order number; the
                        ' company/work lookup gets TotalDeAprovacoes > 0, which is False because
                        ' the variable keeps its default 0.
                        intNumAprov = gerAprov.ConsultarNumeroDeAprovacaoPorFaixaRequisicao(request.empresa, request.obra, _Val_OrdemTempAux, 0, 0, request.numeroPedido)
                        intRegAprovSimulaConf = gerAprov.ConsultarNumeroDeAprovacaoReqCompraCadEmpresaObra(request.empresa, request.obra, TotalDeAprovacoes > 0, request.numeroPedido)
                        ' The range count wins only when both counts are positive; otherwise the
                        ' company/work count is kept. Example: range 2 and setting 3 give 2; range
                        ' 2 and setting 0 keep 0, which the next line raises to 1.
                        If intNumAprov > 0 And intRegAprovSimulaConf > 0 Then
                            intRegAprovSimulaConf = intNumAprov
                        End If
                        If intRegAprovSimulaConf <= 0 Then intRegAprovSimulaConf = 1

                        ' The structure type depends on the requisition's origin: below 3 it uses
                        ' RequisicaoCompra, otherwise AprovarPedidoCompraServio. The CType cast
                        ' throws if the lookup returns a different entity type.
                        gerAprov.GerarListaEstruturaDeAprovavao(request.empresa, request.obra,
                                                                If(CType(gerRequisacao.ConsultarRequisicaoPorChave(request.empresa, request.numeroPedido, request.obra), _RequisicaoCompra).Origem_ReqComp < 3, EnTipoAprovacaoDepto.RequisicaoCompra, EnTipoAprovacaoDepto.AprovarPedidoCompraServio),
                                                                _Val_OrdemTempAux)
                    End If

                    ' Reports the recorded approvals read from the same recordset that fills the
                    ' step rows for type 8.
                    estruturaAprovacoes.QtdEstruturaAprovada = resultadoAuxiliar.RecordCount

                ElseIf request.tipoAprovacao = 9 Then 'Aprovação de Pedido de compra ou servico
                    ' Purchase and service orders use TipoPedido to choose between material and
                    ' service. Any other value leaves both approval entities unloaded and
                    ' QtdEstruturaAprovada unset.
                    Dim _repItens As New GerItensPedidos

                    If request.TipoPedido = EnTipoPedido.Material Then
                        Dim _PedCompra As New DtoDadosAprovacaoPedidoCompra
                        Dim _CotAprov As ItensCot_temp = New ItensCot_temp
                        Dim _Confitens As String
                        Dim _ValorSolicit As Double
                        Dim _Val_OrdemTempAux As Double
                        Dim TotalDeAprovacoes As Double

                        'Possui aprovações
                        daoGerAprovacaoMat = _PedCompra.ConsultarAprovacaoPedidoMaterial(request.empresa, request.obra, request.NumItemPed, request.CodItem, request.numeroPedido, "")

                        ' Reads the order item by company, code, item number, order and work. Its
                        ' confirmation flag and quantity × budget price drive the branch and the
                        ' amount, as in type 8.
                        _CotAprov = _repItens.ConsultarItemPedidoPorChave(request.empresa, request.CodItem, request.NumItemPed, request.numeroPedido, request.obra)
                        If _CotAprov.RowCount > 0 Then
                            _Confitens = _CotAprov.Confirmado_temp
                            _ValorSolicit = _CotAprov.QtdeCot_temp * _CotAprov.PrecoOrc_temp
                        End If

                        If _ValorSolicit = 0 Then
                            ' Same replacement of a zero amount by the converted "0,01" string as
                            ' in the requisition branch.
                            _Val_OrdemTempAux = "0,01"
                        Else
                            _Val_OrdemTempAux = _ValorSolicit
                        End If

                        ' An unconfirmed or missing item (flag Nothing) takes the not-approved
                        ' path.
                        If _Confitens = "1" Then 'Aprovado
                            intRegAprovSimulaConf = daoGerAprovacaoMat.RowCount
                        Else 'Nao Aprovado
                            ' Here the company/work setting is used only when the range lookup
                            ' returns 0. The floor of 1 still applies, and the setting's flag
                            ' argument is False because TotalDeAprovacoes stays 0.
                            intNumAprov = gerAprov.ConsultarNumeroDeAprovacaoPorFaixaPedido(request.empresa, request.obra, _Val_OrdemTempAux, TotalDeAprovacoes, 0)
                            If intNumAprov = 0 Then
                                intRegAprovSimulaConf = gerAprov.ConsultarNumeroDeAprovacaoPedidoCadEmpresaObra(request.empresa, request.obra, TotalDeAprovacoes > 0)
                                If intRegAprovSimulaConf <= 0 Then
                                    intRegAprovSimulaConf = 1
                                End If
                            Else
                                intRegAprovSimulaConf = intNumAprov
                            End If

                            ' Material orders generate the structure with the AprovarPedidoCompra
                            ' type and the adjusted amount.
                            gerAprov.GerarListaEstruturaDeAprovavao(request.empresa, request.obra,
                                                                    EnTipoAprovacaoDepto.AprovarPedidoCompra,
                                                                    _Val_OrdemTempAux)
                        End If

                        estruturaAprovacoes.QtdEstruturaAprovada = daoGerAprovacaoMat.RowCount

                    ElseIf request.TipoPedido = EnTipoPedido.Servico Then 'SERVIÇO
                        Dim _PedCompra As New DtoDadosAprovacaoServico
                        Dim _CotAprov As ItensCotServ_temp = New ItensCotServ_temp
                        Dim _Confitens As String
                        Dim _ValorSolicit As Double
                        Dim _Val_OrdemTempAux As Double

                        'Possui aprovações
                        daoGerAprovacaoServ = _PedCompra.ConsultarAprovacaoPedidoServico(request.empresa, request.obra, request.CodItem, request.numeroPedido, "")

                        ' Service order items are read by company, order, work and code; no item
                        ' number is used.
                        _CotAprov = _repItens.ConsultarItemPedidoDeServicoPorChave(request.empresa, request.numeroPedido, request.obra, request.CodItem)
                        If _CotAprov.RowCount > 0 Then
                            _Confitens = _CotAprov.Confirmado_ServTemp
                            _ValorSolicit = _CotAprov.QtdeCot_ServTemp * _CotAprov.PrecoOrc_ServTemp
                        End If

                        If _ValorSolicit = 0 Then
                            _Val_OrdemTempAux = "0,01"
                        Else
                            _Val_OrdemTempAux = _ValorSolicit
                        End If

                        If _Confitens = "1" Then 'Aprovado
                            intRegAprovSimulaConf = daoGerAprovacaoServ.RowCount
                        Else 'Nao Aprovado
                            ' Same range, then company/work, then floor-at-1 rule as material
                            ' orders, with literal zeros and False instead of TotalDeAprovacoes.
                            intNumAprov = gerAprov.ConsultarNumeroDeAprovacaoPorFaixaPedido(request.empresa, request.obra, _Val_OrdemTempAux, 0, 0)
                            If intNumAprov = 0 Then
                                intRegAprovSimulaConf = gerAprov.ConsultarNumeroDeAprovacaoPedidoCadEmpresaObra(request.empresa, request.obra, False)
                                If intRegAprovSimulaConf <= 0 Then
                                    intRegAprovSimulaConf = 1
                                End If
                            Else
                                intRegAprovSimulaConf = intNumAprov
                            End If

                            ' Service orders also generate the structure with AprovarPedidoCompra,
                            ' the same type as material orders.
                            gerAprov.GerarListaEstruturaDeAprovavao(request.empresa, request.obra,
                                                                    EnTipoAprovacaoDepto.AprovarPedidoCompra,
                                                                    _Val_OrdemTempAux)
                        End If
                        estruturaAprovacoes.QtdEstruturaAprovada = daoGerAprovacaoServ.RowCount
                    End If
                End If

                ' Every loaded entity is passed along, but obterListaEstruturaAprovacoes reads
                ' only the one that matches tipoAprovacao (and TipoPedido for type 9). The
                ' computed step count goes in as its intNumAprov.
                listEstruturaAprovacoes.AddRange(obterListaEstruturaAprovacoes(gerAprov, intRegAprovSimulaConf, request.tipoAprovacao,
                                                                               aprovSimulacaoConf, ApContrato, aprovacoesMedicao, AprovSimulacao,
                                                                               resultadoAuxiliar, aprovacoesPL, daoGerAprovacaoMat, daoGerAprovacaoServ,
                                                                               request.TipoPedido))

                ' QtdEstrutura is the number of rows actually built, which can be lower than the
                ' step count when a type-9 order has neither material nor service type.
                estruturaAprovacoes.QtdEstrutura = listEstruturaAprovacoes.Count
                estruturaAprovacoes.EstruturaAprovacoes = listEstruturaAprovacoes

                Return Ok(estruturaAprovacoes)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Builds one DTO per approval step, 1 through intNumAprov. It sorts the recorded approvals
        ''' by approval number; the first steps, up to the number of recorded rows, take user, date,
        ''' department and cargo from those rows in order, and later steps show the pending
        ''' department and cargo from gerAprov with no user. Example: 3 steps and 1 recorded
        ''' approval give step 1 from the record and steps 2–3 pending. The entity matching
        ''' tipoAprovacao must not be Nothing.
        ''' </summary>
        Public Function obterListaEstruturaAprovacoes(gerAprov As GerAprovacao,
                                                      intNumAprov As Integer,
                                                      tipoAprovacao As Integer,
                                                      repAprovSimulaConf As AprovacaoSimulacaoConf,
                                                      repAprovCont As AprovacaoContrato,
                                                      repAprovMed As AprovacaoMedicao,
                                                      repAprovSimula As AprovacaoSimulacao,
                                                      rsAprovRequisicaoCompra As ADODB.Recordset,
                                                      repAprovacoesPL As AprovacaoPlanejamento,
                                                      repGerAprovacaoMat As AprovacaoPedMat,
                                                      repGerAprovacaoServ As AprovacaoPedServ,
                                                      Optional tipoPedido As EnTipoPedido = 0) As List(Of IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO)
            Dim listEstruturaAprovacoes As New List(Of IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO)
            ' This local holds the number of recorded approval rows and is separate from the
            ' intNumAprov parameter, which is the number of steps to produce.
            Dim intRegAprovSimulaConf As Integer

            ' Sorting by approval number makes the k-th row read in the loop belong to step k; the
            ' loop walks the view with MoveNext in that order.
            If tipoAprovacao = 1 Then 'SIMULAÇÕES
                intRegAprovSimulaConf = repAprovSimulaConf.RowCount
                repAprovSimulaConf.DefaultView.Sort = "Num_apSC"
            ElseIf tipoAprovacao = 2 Then 'CONTRATOS
                intRegAprovSimulaConf = repAprovCont.RowCount
                repAprovCont.DefaultView.Sort = "Num_ApCont"
            ElseIf tipoAprovacao = 3 Then 'MEDIÇÕES
                intRegAprovSimulaConf = repAprovMed.RowCount
                ' The measurement view is cast to RecordsetClass to reach its Sort property.
                CType(repAprovMed.DefaultView, UAUADODB.RecordsetClass).Sort = "Num_apmed"
            ElseIf tipoAprovacao = 4 Then
                intRegAprovSimulaConf = repAprovacoesPL.RowCount
                repAprovacoesPL.DefaultView.Sort = "Num_ApPlan"
            ElseIf tipoAprovacao = 7 Then
                intRegAprovSimulaConf = repAprovSimula.RowCount
                repAprovSimula.DefaultView.Sort = "Num_apsim"
            ElseIf tipoAprovacao = 8 Then
                ' Type 8 works on a raw ADO recordset, so it uses RecordCount and Sort directly
                ' instead of entity members.
                intRegAprovSimulaConf = rsAprovRequisicaoCompra.RecordCount
                rsAprovRequisicaoCompra.Sort = "Num_Aprov"
            ElseIf tipoAprovacao = 9 Then
                ' For type 9, a TipoPedido that is neither material nor service leaves the
                ' recorded count at 0, and no rows are added in the loop for the steps that would
                ' be filled from records.
                If tipoPedido = EnTipoPedido.Material Then
                    intRegAprovSimulaConf = repGerAprovacaoMat.RowCount
                    CType(repGerAprovacaoMat.DefaultView, UAUADODB.RecordsetClass).Sort = "Num_Aprov"
                ElseIf tipoPedido = EnTipoPedido.Servico Then
                    intRegAprovSimulaConf = repGerAprovacaoServ.RowCount
                    CType(repGerAprovacaoServ.DefaultView, UAUADODB.RecordsetClass).Sort = "Num_Aprov"
                End If
            End If


            ' With a step count of 0 or less the loop does not run, and an empty list is returned.
            For Sequencia = 1 To intNumAprov
                ' Reads the department and cargo that GerarListaEstruturaDeAprovavao loaded for
                ' this step. A Nothing result becomes empty strings in the four values below.
                Dim objetoDepartamento = gerAprov.RetornarDepCargoDaSequencia(Sequencia)

                Dim deptoCod = If(objetoDepartamento Is Nothing, "", objetoDepartamento.CodigoDepartamento)
                Dim deptoDesc = If(objetoDepartamento Is Nothing, "", objetoDepartamento.Departamento)
                Dim cargoCod = If(objetoDepartamento Is Nothing, "", objetoDepartamento.CodigoCargo)
                Dim cargoDesc = If(objetoDepartamento Is Nothing, "", objetoDepartamento.DescricaoCargo)

                If intNumAprov >= Sequencia Then
                    ' Steps covered by recorded approvals are filled from the current row; the
                    ' rest go to the Else branch and show the pending structure.
                    If intRegAprovSimulaConf >= Sequencia Then
                        If tipoAprovacao = 1 Then 'SIMULAÇÕES
                            listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                            .Sequencia = Sequencia,
                                                                                            .UsuarioAprov = If(IsDBNull(repAprovSimulaConf.UsrAprov_apSC), "", repAprovSimulaConf.UsrAprov_apSC),
                                                                                            .DataAprov = If(IsDBNull(repAprovSimulaConf.DataAprov_apSC), Nothing, repAprovSimulaConf.DataAprov_apSC),
                                                                                            .Cod_dep = If(IsDBNull(repAprovSimulaConf.CodDep_ApSC), "", repAprovSimulaConf.CodDep_ApSC),
                                                                                            .Desc_dep = If(IsDBNull(repAprovSimulaConf.GetColumn("DescDepartamento")), "", repAprovSimulaConf.GetColumn("DescDepartamento")),
                                                                                            .Cod_cargo = If(IsDBNull(repAprovSimulaConf.CodCargo_ApSC), "", repAprovSimulaConf.CodCargo_ApSC),
                                                                                            .Desc_cargo = If(IsDBNull(repAprovSimulaConf.GetColumn("DescCargo")), "", repAprovSimulaConf.GetColumn("DescCargo"))})
                            ' Moves to the next recorded approval, so the next step reads the next
                            ' row in approval-number order.
                            repAprovSimulaConf.DefaultView.MoveNext()

                        ElseIf tipoAprovacao = 2 Then 'CONTRATOS
                            listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                            .Sequencia = Sequencia,
                                                                                            .UsuarioAprov = If(IsDBNull(repAprovCont.UsrAprov_ApCont), "", repAprovCont.UsrAprov_ApCont),
                                                                                            .DataAprov = If(IsDBNull(repAprovCont.DataAprov_ApCont), Nothing, repAprovCont.DataAprov_ApCont),
                                                                                            .Cod_dep = If(IsDBNull(repAprovCont.CodDep_ApCont), "", repAprovCont.CodDep_ApCont),
                                                                                            .Desc_dep = If(IsDBNull(repAprovCont.GetColumn("DescDepartamento")), "", repAprovCont.GetColumn("DescDepartamento")),
                                                                                            .Cod_cargo = If(IsDBNull(repAprovCont.CodCargo_ApCont), "", repAprovCont.CodCargo_ApCont),
                                                                                            .Desc_cargo = If(IsDBNull(repAprovCont.GetColumn("DescCargo")), "", repAprovCont.GetColumn("DescCargo"))})
                            repAprovCont.DefaultView.MoveNext()

                        ElseIf tipoAprovacao = 3 Then 'MEDIÇÕES
                            ' Measurements read their descriptions from the Departamento and Cargo
                            ' columns instead of the DescDepartamento and DescCargo columns used
                            ' by the other entities.
                            listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                            .Sequencia = Sequencia,
                                                                                            .UsuarioAprov = If(IsDBNull(repAprovMed.UsrAprov_apmed), "", repAprovMed.UsrAprov_apmed),
                                                                                            .DataAprov = If(IsDBNull(repAprovMed.DataAprov_apmed), Nothing, repAprovMed.DataAprov_apmed),
                                                                                            .Cod_dep = If(IsDBNull(repAprovMed.CodDep_apmed), "", repAprovMed.CodDep_apmed),
                                                                                            .Desc_dep = If(IsDBNull(repAprovMed.GetColumn("Departamento")), "", repAprovMed.GetColumn("Departamento")),
                                                                                            .Cod_cargo = If(IsDBNull(repAprovMed.CodCargo_apmed), "", repAprovMed.CodCargo_apmed),
                                                                                            .Desc_cargo = If(IsDBNull(repAprovMed.GetColumn("Cargo")), "", repAprovMed.GetColumn("Cargo"))})

                            CType(repAprovMed.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                        ElseIf tipoAprovacao = 4 Then
                            listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                            .Sequencia = Sequencia,
                                                                                            .UsuarioAprov = If(IsDBNull(repAprovacoesPL.UsrAprov_ApPlan), "", repAprovacoesPL.UsrAprov_ApPlan),
                                                                                            .DataAprov = If(IsDBNull(repAprovacoesPL.DataAprov_ApPlan), Nothing, repAprovacoesPL.DataAprov_ApPlan),
                                                                                            .Cod_dep = If(IsDBNull(repAprovacoesPL.CodDep_ApPlan), "", repAprovacoesPL.CodDep_ApPlan),
                                                                                            .Desc_dep = If(IsDBNull(repAprovacoesPL.GetColumn("DescDepartamento")), "", repAprovacoesPL.GetColumn("DescDepartamento")),
                                                                                            .Cod_cargo = If(IsDBNull(repAprovacoesPL.CodCargo_ApPlan), "", repAprovacoesPL.CodCargo_ApPlan),
                                                                                            .Desc_cargo = If(IsDBNull(repAprovacoesPL.GetColumn("DescCargo")), "", repAprovacoesPL.GetColumn("DescCargo"))})

                            repAprovacoesPL.DefaultView.MoveNext()
                        ElseIf tipoAprovacao = 7 Then 'SIMULAÇÃO A COTAÇÃO
                            listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                            .Sequencia = Sequencia,
                                                                                            .UsuarioAprov = If(IsDBNull(repAprovSimula.UsrAprov_apsim), "", repAprovSimula.UsrAprov_apsim),
                                                                                            .DataAprov = If(IsDBNull(repAprovSimula.DataAprov_apsim), Nothing, repAprovSimula.DataAprov_apsim),
                                                                                            .Cod_dep = If(IsDBNull(repAprovSimula.CodDep_apsim), "", repAprovSimula.CodDep_apsim),
                                                                                            .Desc_dep = If(IsDBNull(repAprovSimula.GetColumn("DescDepartamento")), "", repAprovSimula.GetColumn("DescDepartamento")),
                                                                                            .Cod_cargo = If(IsDBNull(repAprovSimula.CodCargo_apsim), "", repAprovSimula.CodCargo_apsim),
                                                                                            .Desc_cargo = If(IsDBNull(repAprovSimula.GetColumn("DescCargo")), "", repAprovSimula.GetColumn("DescCargo"))})

                            repAprovSimula.DefaultView.MoveNext()
                        ElseIf tipoAprovacao = 8 Then
                            ' Requisition approvals are read by field name from the ADO recordset:
                            ' Usuario, Data, CodDepartamento, DescDepartamento, CodCargo,
                            ' DescCargo.
                            listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                            .Sequencia = Sequencia,
                                                                                            .UsuarioAprov = If(IsDBNull(rsAprovRequisicaoCompra.Fields("Usuario").Value), "", rsAprovRequisicaoCompra.Fields("Usuario").Value),
                                                                                            .DataAprov = If(IsDBNull(rsAprovRequisicaoCompra.Fields("Data").Value), Nothing, rsAprovRequisicaoCompra.Fields("Data").Value),
                                                                                            .Cod_dep = If(IsDBNull(rsAprovRequisicaoCompra.Fields("CodDepartamento").Value), "", rsAprovRequisicaoCompra.Fields("CodDepartamento").Value),
                                                                                            .Desc_dep = If(IsDBNull(rsAprovRequisicaoCompra.Fields("DescDepartamento").Value), "", rsAprovRequisicaoCompra.Fields("DescDepartamento").Value),
                                                                                            .Cod_cargo = If(IsDBNull(rsAprovRequisicaoCompra.Fields("CodCargo").Value), "", rsAprovRequisicaoCompra.Fields("CodCargo").Value),
                                                                                            .Desc_cargo = If(IsDBNull(rsAprovRequisicaoCompra.Fields("DescCargo").Value), "", rsAprovRequisicaoCompra.Fields("DescCargo").Value)})

                            rsAprovRequisicaoCompra.MoveNext()

                        ElseIf tipoAprovacao = 9 Then
                            If tipoPedido = EnTipoPedido.Material Then
                                ' For orders, a DBNull department or cargo in the recorded row
                                ' falls back to this step's structure values instead of "", unlike
                                ' the other types.
                                listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                            .Sequencia = Sequencia,
                                                                                            .UsuarioAprov = If(IsDBNull(repGerAprovacaoMat.GetColumn("Usuario")), "", repGerAprovacaoMat.GetColumn("Usuario")),
                                                                                            .DataAprov = If(IsDBNull(repGerAprovacaoMat.GetColumn("Data")), Nothing, repGerAprovacaoMat.GetColumn("Data")),
                                                                                            .Cod_dep = If(IsDBNull(repGerAprovacaoMat.GetColumn("CodDepartamento")), deptoCod, repGerAprovacaoMat.GetColumn("CodDepartamento")),
                                                                                            .Desc_dep = If(IsDBNull(repGerAprovacaoMat.GetColumn("DescDepartamento")), deptoDesc, repGerAprovacaoMat.GetColumn("DescDepartamento")),
                                                                                            .Cod_cargo = If(IsDBNull(repGerAprovacaoMat.GetColumn("CodCargo")), cargoCod, repGerAprovacaoMat.GetColumn("CodCargo")),
                                                                                            .Desc_cargo = If(IsDBNull(repGerAprovacaoMat.GetColumn("DescCargo")), cargoDesc, repGerAprovacaoMat.GetColumn("DescCargo"))})

                                CType(repGerAprovacaoMat.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                            ElseIf tipoPedido = EnTipoPedido.Servico Then
                                listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                            .Sequencia = Sequencia,
                                                                                            .UsuarioAprov = If(IsDBNull(repGerAprovacaoServ.GetColumn("Usuario")), "", repGerAprovacaoServ.GetColumn("Usuario")),
                                                                                            .DataAprov = If(IsDBNull(repGerAprovacaoServ.GetColumn("Data")), Nothing, repGerAprovacaoServ.GetColumn("Data")),
                                                                                            .Cod_dep = If(IsDBNull(repGerAprovacaoServ.GetColumn("CodDepartamento")), deptoCod, repGerAprovacaoServ.GetColumn("CodDepartamento")),
                                                                                            .Desc_dep = If(IsDBNull(repGerAprovacaoServ.GetColumn("DescDepartamento")), deptoDesc, repGerAprovacaoServ.GetColumn("DescDepartamento")),
                                                                                            .Cod_cargo = If(IsDBNull(repGerAprovacaoServ.GetColumn("CodCargo")), cargoCod, repGerAprovacaoServ.GetColumn("CodCargo")),
                                                                                            .Desc_cargo = If(IsDBNull(repGerAprovacaoServ.GetColumn("DescCargo")), cargoDesc, repGerAprovacaoServ.GetColumn("DescCargo"))})

                                CType(repGerAprovacaoServ.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                            End If
                        End If

                    Else 'Aprovacao nao encontrada, insere dados de estrutura de aprovação
                        ' Pending step: user and date are empty strings. Note that DataAprov is ""
                        ' here, while a recorded row with a null date gives Nothing.
                        listEstruturaAprovacoes.Add(New Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetEstruturaAprovacoesDTO With {
                                                                                    .Sequencia = Sequencia,
                                                                                    .UsuarioAprov = "",
                                                                                    .DataAprov = "",
                                                                                    .Cod_dep = deptoCod,
                                                                                    .Desc_dep = deptoDesc,
                                                                                    .Cod_cargo = cargoCod,
                                                                                    .Desc_cargo = cargoDesc})
                    End If
                End If
            Next Sequencia
            ' The list comes back in step order, starting at 1, with no gaps.
            Return listEstruturaAprovacoes
        End Function

        ''' <summary>
        ''' Combines the contract's items, recorded approvals, attachment/comment count and
        ''' discounts into one details DTO. There is no Try, so a failure in any of the four calls
        ''' propagates as an unhandled exception.
        ''' </summary>
        <Route("RetornarDetalhesContrato")>
        Public Function RetornarDetalhesContrato(request As ConsultarAprovacoesRealizadasNoContratoRequest) As IHttpActionResult
            Dim contratoMaterialServicoIntegration As New IntegracaoMobileAPI.ContratoMaterialServico.ContratoMaterialServicoIntegration
            Dim itens As New List(Of IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetItensContratoDTO)
            itens = contratoMaterialServicoIntegration.GetItensContrato(request.empresa, request.contrato)

            Dim aprovacoes As New List(Of IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetAprovacoesContratoDTO)
            aprovacoes = contratoMaterialServicoIntegration.GetAprovacoesContrato(request.empresa, request.contrato)

            Dim commonsIntegration As New IntegracaoMobileAPI.Commons.CommonsIntegration
            ' Attachments are counted by an auxiliary key made of the literal prefix and the
            ' contract number. Example: contract 42 gives "CONTRATO 42", scoped by company.
            Dim chavesAuxiliares As String = "CONTRATO " & request.contrato.ToString()
            Dim qntAnexos = commonsIntegration.QuantidadeDeComentariosAquivosAnexos(chavesAuxiliares, request.empresa)

            Dim descontos As New List(Of IntegracaoMobileAPI.ContratoMaterialServico.DTOs.ConsultarDescontosContratoDTO)
            descontos = contratoMaterialServicoIntegration.ConsultarDescontosContrato(request.empresa, request.contrato)

            ' The details DTO only gathers the four results; none of them is filtered or changed
            ' here.
            Dim contrato As New IntegracaoMobileAPI.ContratoMaterialServico.DTOs.GetDetalhesContratoDTO
            contrato.itens = itens
            contrato.aprovacoes = aprovacoes
            contrato.qntAnexos = qntAnexos
            contrato.descontos = descontos


            Return Ok(contrato)
        End Function

        ''' <summary>
        ''' Returns the contract's items through the integration layer's ListarItensContrato, with
        ''' the same company and contract keys as RetornarItensContrato.
        ''' </summary>
        <Route("ListarItensDoContrato")>
        Public Function ListarItensDoContrato(request As ConsultaItensContratoPendenteRequest) As IHttpActionResult
            Try
                Dim contratoMaterialServicoIntegration As New IntegracaoMobileAPI.ContratoMaterialServico.ContratoMaterialServicoIntegration
                Return Ok(contratoMaterialServicoIntegration.ListarItensContrato(request.cod_empresa, request.cod_contrato))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Lists the planned inputs for the chosen contract items and planning month, wrapped with
        ''' the requested page and the page count.
        ''' </summary>
        <Route("ListarInsumosPlanejadosPorItensDoContrato")>
        Public Function ListarInsumosPlanejadosPorItensDoContrato(request As InsumosItensContratoRequest) As IHttpActionResult
            Try
                Dim contratoMaterialServicoIntegration As New IntegracaoMobileAPI.ContratoMaterialServico.ContratoMaterialServicoIntegration
                Dim itens = contratoMaterialServicoIntegration.ListarInsumosPlanejadosPorItensDoContrato(request.Empresa, request.Obra, request.Contrato, request.ItemsContrato, request.MesPL)

                Dim qtdePages As Integer = 1
                If itens.Count > 0 Then
                    ' The page count is taken from the first item's TotalPage divided by PageSize
                    ' and rounded up. Example: TotalPage 45 and PageSize 10 give 4.5, so 5 pages.
                    ' An empty result reports 1 page.
                    qtdePages = Math.Ceiling((itens.First.TotalPage / request.PageSize))
                End If

                ' Page is echoed from the request as sent; the response is an anonymous object
                ' with Page, totalPage and lista.
                Return Ok(New With {.Page = request.Page, .totalPage = qtdePages, .lista = itens})
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Rejects each listed contract with the shared justification, a fixed origin string and
        ''' True. It returns one ResultadoExecucao per contract, in request order.
        ''' </summary>
        <Route("ReprovarContratos")>
        Public Function ReprovarContratos(request As ReprovarContratoRequest) As IHttpActionResult
            Dim DaoGerContratosCom = New GerContratosCOM
            Dim listaReturn As New List(Of Comp.ResultadoExecucao)
            Dim result As New Comp.ResultadoExecucao

            Try
                For Each item In request.contratos
                    ' Rejections run one after another with no per-item Try, so an exception stops
                    ' the loop: earlier contracts are already rejected and no result list is
                    ' returned.
                    result = DaoGerContratosCom.ReprovarContrato(item.empresa, item.contrato, request.justificativa, "UAU MOBILE", True)

                    listaReturn.Add(result)
                Next

                Return Ok(listaReturn)
            Catch ex As Exception
                ' Throw re-raises the exception with its original stack; it is not turned into
                ' ResponseHandler.ServerError.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The route is ConsultaAprovacoesAnteriores while the method is
        ''' ConsultarAprovacoesAnteriores; clients must call the route name. The body is a list of
        ''' company/contract pairs.
        ''' </summary>
        <Route("ConsultaAprovacoesAnteriores")>
        Public Function ConsultarAprovacoesAnteriores(request As List(Of ConsultarAprovacoesRealizadasNoContratoRequest)) As IHttpActionResult
            Try
                Dim aprovacao = New Comp.ResultadoExecucao
                Dim daoGerContratos = New DtoDadosAprovacaoContrato
                Dim aprovacaoItem = New ConsultaUsuariosAprovacoesContratoRequest
                Dim listaItens As New List(Of String)
                Dim listaAprovacao As New List(Of ConsultaUsuariosAprovacoesContratoRequest)
                For Each item In request
                    aprovacaoItem = New ConsultaUsuariosAprovacoesContratoRequest
                    ' Each recorded contract approval contributes its UsrAprov_ApCont value, in
                    ' table order and with duplicates kept. A contract with no approvals gets an
                    ' empty user list.
                    listaItens = daoGerContratos.ConsultarAprovacaoContratoPorEmpresaEContrato(item.empresa, item.contrato).GetDataSet.Tables(0).AsEnumerable().Select(Function(aprov) New String(aprov("UsrAprov_ApCont"))).ToList()
                    ' Each response entry echoes its request pair, so entries line up one-to-one
                    ' with the request, in the same order.
                    aprovacaoItem.contrato = item.contrato
                    aprovacaoItem.empresa = item.empresa
                    aprovacaoItem.usuarios = listaItens
                    listaAprovacao.Add(aprovacaoItem)
                Next

                Return Ok(listaAprovacao)
            Catch ex As Exception
                ' The exception is re-raised as is, so failures reach the pipeline instead of
                ' ResponseHandler.ServerError.
                Throw
            End Try
        End Function

    End Class
End Namespace
