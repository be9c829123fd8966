' Exposes the Web API endpoints the mobile app uses for stock requisitions: listing stock items,
' customisations, locations, requisitions and their items, and creating, approving, separating,
' delivering and deleting requisitions. Most actions follow the same path: check the user's
' permission on a program code through GerPermissoes, call the shared RequisicaoEstoqueIntegration
' field, write a mobile usage log entry, and return the result through Ok. Several actions first
' join the company and work pairs into one "Empresa|Obra, ..." string for the integration layer.
' Private converters at the end map API models to business DTOs, and callers attach the converted
' items to the requisition DTO afterwards. Only delivery confirmation wraps its calls in an
' explicit transaction.
Imports System.Web.Http
Imports UAUApi.Models.RequisicaoEstoque
Imports Talledex.UAU
Imports Talledex.UAU.Comp.IntegracaoMobileAPI
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque


Namespace RequisicaoEstoque
''' <summary>
''' The {version:apiVersion} segment makes the API version part of every route declared below.
''' </summary>
<RoutePrefix("api/v{version:apiVersion}/RequisicaoEstoque")>
Public Class RequisicaoEstoqueController
    Inherits ApiController

    ''' <summary>
    ''' Every action of a controller instance shares this integration object. Web API creates a
    ''' controller per request by default, so the object normally serves a single request.
    ''' </summary>
    Private _EstoqueManager As RequisicaoEstoqueIntegration = New RequisicaoEstoqueIntegration

    ''' <summary>
    ''' Returns one page of stock items available for the requested company/work pairs, wrapped with
    ''' the requested page number and a computed page count.
    ''' </summary>
    <Route("ListarInsumosDisponivelEstoque")>
    Public Function ListarInsumosDisponivelEstoque(request As InsumosEstoqueRequest) As IHttpActionResult
        Dim gerLog As New Comp.GerLogUsoSistema
        ' Joins each pair as "Empresa|Obra" with ", " between pairs. For example, companies 1 and
        ' 2 with works A01 and B02 give "1|A01, 2|B02".
        Dim dadosEmpresaObra = String.Join(", ", request.EmpresaObras.Select(Function(x As EmpresaObra) $"{x.Empresa}|{x.Obra}").ToArray())
        Try
            ' The item filter is stripped of special characters before it reaches the query, so
            ' the error text below also shows the cleaned value.
            request.Insumo = Comp.MetodosGerais.TrocarCaracteresEspeciais(request.Insumo)
            Dim result = _EstoqueManager.ListarInsumosDisponivelEstoque(dadosEmpresaObra, request.Insumo, request.Categoria, request.Page, request.PageSize)
            Dim pageCount As Integer = 1
            ' The page count stays 1 when nothing is returned or PageSize is 0, which also keeps
            ' the division below from running with a zero divisor.
            If result.Count > 0 AndAlso request.PageSize > 0 Then
                ' TotalPage on the first row is divided by the page size and rounded up. For
                ' example, 45 with a page size of 20 gives 2.25, which becomes 3.
                pageCount = Math.Ceiling(result.First().TotalPage / request.PageSize)
            End If
            gerLog.InserirLogUsoMobile(request.Usuario, "ListarInsumosDisponivelEstoque", "Lista de insumos disponíveis em estoque")
            Return Ok(New With {
                .Page = request.Page,
                .totalPage = pageCount,
                .lista = result
                })
        Catch ex As Exception
            ' Rethrows a new exception whose message carries the request parameters, so the log
            ' shows which filters failed. The inner exception survives only as message text.
            Throw New Exception("Erro. Params: EmpresaObras: " + String.Join(", ", request.EmpresaObras.Select(Function(x As EmpresaObra) $"{x.Empresa}|{x.Obra}").ToArray()) + " Insumo: " + request.Insumo + " Categoria: " + request.Categoria + " --- " + ex.Message)
        End Try
    End Function

    <Route("ListarPersonalizacoesEstoque")>
    Function ListarPersonalizacoesEstoque(request As PersonalizacaoRequest) As IHttpActionResult
        Try
            Dim gerLog As New Comp.GerLogUsoSistema
            Dim personalizacoes = _EstoqueManager.ListarPersonalizacoesEstoque(request.Empresa, request.Obra)
            gerLog.InserirLogUsoMobile(request.Usuario, "ListarPersonalizacoesEstoque", "Lista personalizações do produto que será gravada na Requisição de Estoque")
            Return Ok(personalizacoes)
        Catch ex As Exception
            ' ServerError receives the exception with an empty extra message and builds the error
            ' response.
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarRequisicoesEstoque")>
    Function ListarRequisicoesEstoque(request As ConsultaRequisicaoRequest) As IHttpActionResult
        Try
            Dim gerLog As New Comp.GerLogUsoSistema
            Dim seguranca As New Comp.GerPermissoes
            Dim permissao As New Comp.Seguranca.ValidadePermissao
            ' This overload checks the Listar right on GEREQUISICAOESTOQUE without scoping it to a
            ' company or work.
            permissao = seguranca.UsuarioPossuiPermissao(request.Usuario, "GEREQUISICAOESTOQUE", Comp.EnumPermissaoUAU.Listar)
            If (permissao.TemPermissao = False) Then
                ' A missing permission is returned as HTTP 400 carrying the validation message.
                Return BadRequest(permissao.MensValidacao)
            End If

            Dim dadosEmpresaObra = String.Join(", ", request.EmpresasObras.Select(Function(x As EmpresaObra) $"{x.Empresa}|{x.Obra}").ToArray())
            Dim result = _EstoqueManager.ListarRequisicoesEstoques(dadosEmpresaObra, request.Responsavel, request.PeriodoInicial, request.PeriodoFinal, request.Insumo, request.TextoPesquisa, request.StatusRequisicao, request.SomenteAprovadas)
            gerLog.InserirLogUsoMobile(request.Usuario, "ListarRequisicoesEstoque", "Lista  Requisições de Estoque")

            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarRequisicoesEstAprovacaoPendentes")>
    Function ListarRequisicoesEstAprovacaoPendentes(request As ConsultaRequisicaoRequest) As IHttpActionResult
        Try
            ' Starts as an empty list so it can be returned unchanged when the user lacks approval
            ' rights.
            Dim registros As New List(Of DTOs.RequisicaoEstoqueDTO)

            Dim gerLog As New Comp.GerLogUsoSistema
            Dim seguranca As New Comp.GerPermissoes
            Dim permissao As New Comp.Seguranca.ValidadePermissao
            ' Pending approvals depend on the Autorizacao_Aprovacao right on ALWIZREQ, not on
            ' GEREQUISICAOESTOQUE.
            permissao = seguranca.UsuarioPossuiPermissao(request.Usuario, "ALWIZREQ", Comp.EnumPermissaoUAU.Autorizacao_Aprovacao)
            If (permissao.TemPermissao = False) Then
                ' Users without approval rights get an empty list with HTTP 200 instead of an
                ' error, so the app just shows nothing pending.
                Return Ok(registros)
            End If

            Dim dadosEmpresaObra = String.Join(", ", request.EmpresasObras.Select(Function(x As EmpresaObra) $"{x.Empresa}|{x.Obra}").ToArray())
            ' The status is fixed to Enviada. The request's StatusRequisicao and SomenteAprovadas
            ' values are not passed on here.
            registros = _EstoqueManager.ListarRequisicoesEstoquesPendentes(dadosEmpresaObra, request.Responsavel, request.PeriodoInicial, request.PeriodoFinal, request.Insumo, request.TextoPesquisa, StatusRequisicaoEstoque.Enviada)
            gerLog.InserirLogUsoMobile(request.Usuario, "ListarRequisicoesEstAprovacaoPendentes", "Lista requisições de Estoque pendentes de aprovação")

            Return Ok(registros)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarItensRequisicoesEstoque")>
    Function ListarItensRequisicoesEstoque(request As ConsultaItensRequisicaoRequest) As IHttpActionResult
        Try
            Dim gerLog As New Comp.GerLogUsoSistema
            Dim seguranca As New Comp.GerPermissoes
            Dim permissao As New Comp.Seguranca.ValidadePermissao
            ' This overload scopes the Listar check to the request's company and work.
            permissao = seguranca.UsuarioPossuiPermissao(request.Usuario, request.Empresa, request.Obra, "GEREQUISICAOESTOQUE", Comp.EnumPermissaoUAU.Listar)
            If (permissao.TemPermissao = False) Then
                Return BadRequest(permissao.MensValidacao)
            End If

            ' Returns the items of the single requisition identified by number, company and work.
            Dim result = _EstoqueManager.ListarItensRequisicao(request.NumeroRequisicao, request.Empresa, request.Obra)
            gerLog.InserirLogUsoMobile(request.Usuario, "ListarItensRequisicoesEstoque", "Lista itens da Requisição de Estoque")

            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarSaidaItensRequisicao")>
    Function ListarSaidaItensRequisicao(request As ConsultaItensRequisicaoRequest) As IHttpActionResult
        Try
            Dim gerLog As New Comp.GerLogUsoSistema
            Dim seguranca As New Comp.GerPermissoes
            Dim permissao As New Comp.Seguranca.ValidadePermissao
            permissao = seguranca.UsuarioPossuiPermissao(request.Usuario, request.Empresa, request.Obra, "GEREQUISICAOESTOQUE", Comp.EnumPermissaoUAU.Listar)
            If (permissao.TemPermissao = False) Then
                Return BadRequest(permissao.MensValidacao)
            End If

            ' Returns the stock outputs already recorded against the items of the given
            ' requisition.
            Dim result = _EstoqueManager.ListarSaidaItensRequisicao(request.NumeroRequisicao, request.Empresa, request.Obra)
            gerLog.InserirLogUsoMobile(request.Usuario, "ListarSaidaItensRequisicao", "Lista saida itens da Requisição de Estoque")

            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarRequisicoesEstoquesPorCodigo")>
    Function ListarRequisicoesEstoquesPorCodigo(request As ListarRequisicoesEstoquesPorCodigoRequest) As IHttpActionResult
        Try
            Dim gerLog As New Comp.GerLogUsoSistema
            Dim seguranca As New Comp.GerPermissoes
            Dim permissao As New Comp.Seguranca.ValidadePermissao
            ' This request model names its properties in lowercase, unlike the other request
            ' models.
            permissao = seguranca.UsuarioPossuiPermissao(request.usuario, request.empresa, request.obra, "GEREQUISICAOESTOQUE", Comp.EnumPermissaoUAU.Listar)
            If (permissao.TemPermissao = False) Then
                Return BadRequest(permissao.MensValidacao)
            End If

            ' Looks up one requisition by its code within the company and work. No usage log is
            ' written for this action.
            Dim result = _EstoqueManager.ListarRequisicaoPorChave(request.codigo, request.empresa, request.obra)

            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("GerarRequisicaoEstoque")>
    Public Function GerarRequisicaoEstoque(request As RequisicaoEstoqueRequest) As IHttpActionResult
        Try
            Dim mensagem = String.Empty
            Dim insuficiente = False
            Dim result As New Comp.ResultadoExecucao()
            Dim gerLog As New Comp.GerLogUsoSistema

            Dim dto = ConverteRequisicaoModel(request.Requisicao)
            ' The requisition converter leaves the items unset, so they are converted and attached
            ' here before validation.
            dto.ItensRequisicao = request.Requisicao.ItensRequisicao.Select(Function(item) ConverteItemRequisicaoModel(item)).ToList()

            For Each itemRequisicao In dto.ItensRequisicao
                ' Each item queries availability for its own company/work pair with its insumo as
                ' filter, no category, and 0 for page and page size.
                Dim insumos = _EstoqueManager.ListarInsumosDisponivelEstoque($"{itemRequisicao.CodigoEmpresa}|{itemRequisicao.CodigoObra}", itemRequisicao.Insumo, Nothing, 0, 0)
                ' A row matches only on both insumo code and unit, and only the first match's
                ' balance is used.
                Dim insumosFiltrados = insumos.Where(Function(i) i.Codigo = itemRequisicao.Insumo And i.Unidade = itemRequisicao.Unidade).ToList()
                ' No matching row counts as a zero balance, so the item is reported with "Saldo
                ' disponível: 0".
                If (insumosFiltrados.Count = 0) Then
                    ' The insuficiente flag makes the header sentence appear once, however many
                    ' items fail.
                    If insuficiente = False Then
                        mensagem = mensagem + $"A quantidade solicitada não pode ser maior que o saldo. {vbNewLine} {vbNewLine}"
                        insuficiente = True
                    End If
                    mensagem = mensagem + $"Código Insumo: {itemRequisicao.Insumo} {vbNewLine}Descrição: {itemRequisicao.DescricaoInsumo} {vbNewLine}Quantidade: {itemRequisicao.Quantidade} {vbNewLine}Saldo disponível: {0} {vbNewLine} {vbNewLine}"
                ElseIf (itemRequisicao.Quantidade > insumosFiltrados.Item(0).Saldo) Then
                    If insuficiente = False Then
                        mensagem = mensagem + $"A quantidade solicitada não pode ser maior que o saldo. {vbNewLine} {vbNewLine}"
                        insuficiente = True
                    End If
                    mensagem = mensagem + $"Código Insumo: {itemRequisicao.Insumo} {vbNewLine}Descrição: {itemRequisicao.DescricaoInsumo} {vbNewLine}Quantidade: {itemRequisicao.Quantidade} {vbNewLine}Saldo disponível: {insumosFiltrados.Item(0).Saldo} {vbNewLine} {vbNewLine}"
                End If
            Next

            ' Any failed item stops the save. The combined message goes back with Sucesso False
            ' and HTTP 200.
            If (mensagem <> String.Empty) Then
                result.AddMensagem(mensagem)
                result.Sucesso = False
                Return Ok(result)
            End If

            ' Only requests that pass every balance check reach this save, which takes the
            ' converted attachments and the user.
            result = _EstoqueManager.GravarRequisicaoEstoque(dto, ConverteAnexoModel(request.Anexos), request.Usuario)
            gerLog.InserirLogUsoMobile(request.Usuario, "GerarRequisicaoEstoque", "Grava a Requisição de Estoque")

            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ConfirmarRequisicaoEstoqueSeparada")>
    Public Function ConfirmarRequisicaoEstoqueSeparada(request As RequisicaoEstoqueRequest) As IHttpActionResult
        Try
            Dim result As New Comp.ResultadoExecucao()
            Dim gerLog As New Comp.GerLogUsoSistema
            Dim seguranca As New Comp.GerPermissoes
            Dim permissao As New Comp.Seguranca.ValidadePermissao

            permissao = seguranca.UsuarioPossuiPermissao(request.Usuario, request.Requisicao.CodigoEmpresa, request.Requisicao.CodigoObra, "GEREQUISICAOESTOQUE", Comp.EnumPermissaoUAU.Autorizacao_Aprovacao)
            If (permissao.TemPermissao = False) Then
                result.AddMensagem(permissao.MensValidacao)
                result.Sucesso = False
                ' A denied permission comes back as a failed ResultadoExecucao with HTTP 200, not
                ' as BadRequest.
                Return Ok(result)
            End If

            Dim dto = ConverteRequisicaoModel(request.Requisicao)
            dto.ItensRequisicao = request.Requisicao.ItensRequisicao.Select(Function(item) ConverteItemRequisicaoModel(item)).ToList()
            ' Stock output is written from the requisition DTO including its items, with the
            ' attachments and the user.
            result = _EstoqueManager.GravarSaidaEstoque(dto, ConverteAnexoModel(request.Anexos), request.Usuario)
            gerLog.InserirLogUsoMobile(request.Usuario, "ConfirmarRequisicaoEstoqueSeparada", "Grava confirmação saída da Requisição de Estoque")

            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ConfirmarRequisicaoEstoqueEntregue")>
    Public Function ConfirmarRequisicaoEstoqueEntregue(request As ConfirmarEntregaEstoqueRequest) As IHttpActionResult
        Dim result As New Comp.ResultadoExecucao()
        ' The thread's transaction manager is taken before Try so the Catch block can roll it
        ' back.
        Dim transacao As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Try
            Dim integracaoAplicacao As Suprimentos.MobileIntegration.AplicacaoMaterial.AplicacaoMaterialIntegration = New Suprimentos.MobileIntegration.AplicacaoMaterial.AplicacaoMaterialIntegration()
            Dim itensSaidaEstoque As New List(Of DTOs.SaidaItemEstoqueDTO)()

            Dim gerLog As New Comp.GerLogUsoSistema
            Dim seguranca As New Comp.GerPermissoes
            Dim permissao As New Comp.Seguranca.ValidadePermissao

            ' Permission, the Confirmar right on ALWIZREQ, is checked before the transaction
            ' begins, so this early return leaves no transaction open.
            permissao = seguranca.UsuarioPossuiPermissao(request.Usuario, request.Requisicao.CodigoEmpresa, request.Requisicao.CodigoObra, "ALWIZREQ", Comp.EnumPermissaoUAU.Confirmar)
            If (permissao.TemPermissao = False) Then
                result.AddMensagem(permissao.MensValidacao)
                result.Sucesso = False
                Return Ok(result)
            End If

            ' Inicia transação
            transacao.BeginTransaction()

            ' Convert para DTO's da camada de business
            Dim anexos = ConverteAnexoModel(request.Anexos)
            Dim requisicao = ConverteRequisicaoModel(request.Requisicao)
            requisicao.ItensRequisicao = request.Requisicao.ItensRequisicao.Select(Function(item) ConverteItemRequisicaoModel(item)).ToList()
            ' The delivered output lines travel separately from the requisition items and are
            ' converted with their own converter.
            itensSaidaEstoque = request.ItensSaidaRequisicao.Select(Function(x) ConverteItemSaidaModel(x)).ToList

            result = _EstoqueManager.ConfirmarRequisicaoEstoqueEntregue(requisicao, itensSaidaEstoque, anexos, request.Usuario)

            ' Whether the company/work is set up for SI apontamento is read inside the transaction
            ' and passed on to the material application.
            Dim empresaObraConfiguradaApontamentoSI = _EstoqueManager.SeEmpresaObraConfiguradaApontamentoSI(requisicao.CodigoEmpresa, requisicao.CodigoObra)

            ' The material application runs only after delivery succeeded, and its result replaces
            ' the delivery result returned to the caller.
            If (result.Sucesso) Then
                result = integracaoAplicacao.GerarAplicacaoMaterial(requisicao, request.Usuario, empresaObraConfiguradaApontamentoSI)
                If (result.Sucesso) Then
                    ' Commit happens only when both the delivery and the material application
                    ' report Sucesso.
                    transacao.CommitTransaction()
                Else
                    transacao.RollbackTransaction()
                End If
            Else
                transacao.RollbackTransaction()
            End If

            ' The serialized request is logged whether the transaction was committed or rolled
            ' back.
            Helpers.Sistema.UAUInfra.UAULogger.LogInformation(Newtonsoft.Json.JsonConvert.SerializeObject(request))

            gerLog.InserirLogUsoMobile(request.Usuario, "ConfirmarRequisicaoEstoqueEntregue", "Lista saida itens da Requisição de Estoque")

            Return Ok(result)
        Catch ex As Exception
            ' Any exception rolls back, logs the serialized request with the full exception text,
            ' and then rethrows it wrapped with the same text.
            transacao.RollbackTransaction()
            Helpers.Sistema.UAUInfra.UAULogger.LogError("Error. Params: " + Newtonsoft.Json.JsonConvert.SerializeObject(request) + " --- " + ex.ToString())
            Throw New Exception("Error. Params: " + Newtonsoft.Json.JsonConvert.SerializeObject(request) + " --- " + ex.ToString())
        End Try
    End Function

    <Route("RegistrarAprovacaoRequisicaoEstoque")>
    Public Function RegistrarAprovacaoRequisicaoEstoque(request As AprovacaoRequisicaoRequest) As IHttpActionResult
        Try

            Dim gerLog As New Comp.GerLogUsoSistema
            Dim seguranca As New Comp.GerPermissoes
            Dim permissao As New Comp.Seguranca.ValidadePermissao

            ' Approval needs Autorizacao_Aprovacao on ALWIZREQ for the request's company and work.
            permissao = seguranca.UsuarioPossuiPermissao(request.Usuario, request.Empresa, request.Obra, "ALWIZREQ", Comp.EnumPermissaoUAU.Autorizacao_Aprovacao)
            If (permissao.TemPermissao = False) Then
                Dim semPermissao As New Comp.ResultadoExecucao()
                semPermissao.AddMensagem(permissao.MensValidacao)
                semPermissao.Sucesso = False
                Return Ok(semPermissao)
            End If

            Dim anexos = ConverteAnexoModel(request.Anexos)

            ' Only the observation is stripped of special characters. The Aprovacao flag is passed
            ' through unchanged.
            Dim result As Comp.ResultadoExecucao = _EstoqueManager.RegistrarAprovacaoReqEstoque(request.Empresa, request.Obra,
                                                                                                request.NumeroRequisicao, request.Usuario, Comp.MetodosGerais.TrocarCaracteresEspeciais(request.Observacao), request.Aprovacao,
                                                                                                anexos)
            gerLog.InserirLogUsoMobile(request.Usuario, "RegistrarAprovacaoRequisicaoEstoque", "Grava aprovação da Requisição de Estoque")

            Return Ok(result)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarLocalizaoEstoque")>
    Function ListarLocalizaoEstoque(request As PersonalizacaoRequest) As IHttpActionResult
        Try
            Dim gerLog As New Comp.GerLogUsoSistema
            Dim localizacaoEstoque = _EstoqueManager.ListarLocalizacaoEstoque(request.Empresa, request.Obra)
            gerLog.InserirLogUsoMobile(request.Usuario, "ListarLocalizaoEstoque", "Lista localização utilzida na aplicação do estoque")

            Return Ok(localizacaoEstoque)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarResponsavelEstoque")>
    Function ListarResponsavelEstoque() As IHttpActionResult
        Try
            Dim gerLog As New Comp.GerLogUsoSistema
            Dim responsavelEstoque = _EstoqueManager.ListarResponsavelEstoque()

            Return Ok(responsavelEstoque)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarInsumoVinculoSI")>
    Public Function ListarInsumoVinculoSI(request As VinculoEstoqueSIRequest) As IHttpActionResult
        Dim geraApEstoque As New Suprimentos.GerAplicacaoEstoque
        ' This query runs outside Try, so its exceptions do not go through
        ' ResponseHandler.ServerError.
        Dim result = geraApEstoque.RetornaSIsEstoque(request.Empresa, request.Obra, request.Insumo, request.Saldo, request.Unidade, request.Categoria, request.Locais, request.CasasDecimais, request.TextoPesquisa, request.Page, request.PageSize)

        Try
            Dim pageCount As Integer = 1
            ' Page count uses the same rounding-up as the stock item listing: the first row's
            ' TotalPage divided by PageSize.
            If result.Count > 0 AndAlso request.PageSize > 0 Then
                pageCount = Math.Ceiling(result.First().TotalPage / request.PageSize)
            End If

            Return Ok(New With {
                .Page = request.Page,
                .totalPage = pageCount,
                .lista = result
            })
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ListarInsumoVinculoSIPorItemEstoque")>
    Public Function ListarInsumoVinculoSIPorItemEstoque(request As VinculoEstoqueSIPorItemRequest) As IHttpActionResult
        Try
            ' Returns the SI links of one requisition item. No permission check or usage log is
            ' made.
            Return Ok(_EstoqueManager.RetornaSIsEstoquPorItem(request.Empresa, request.Obra, request.NumeroRequisicao, request.NumeroItem, request.Insumo))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("SeEmpresaObraConfiguradaApontamentoSI")>
    Public Function SeEmpresaObraConfiguradaApontamentoSI(request As EmpresaObra) As IHttpActionResult
        Try
            ' Returns the configuration answer for the given company and work as is.
            Return Ok(_EstoqueManager.SeEmpresaObraConfiguradaApontamentoSI(request.Empresa, request.Obra))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <Route("ExcluirRequisicaoPeloIdentificador")>
    Public Function ExcluirRequisicaoPeloIdentificador(request As IdentificadorEstoqueRequest) As IHttpActionResult
        Try
            Dim validadePermissao As New Comp.Seguranca.ValidadePermissao
            Dim permissao_Exclusao As New Comp.Seguranca.ValidadePermissao
            Dim seguranca As New Comp.GerPermissoes
            Dim resultado As New Comp.ResultadoExecucao
            ' Deletion needs both the Listar and the Exclusao rights on GEREQUISICAOESTOQUE,
            ' checked without company or work scope.
            validadePermissao = seguranca.UsuarioPossuiPermissao(request.Usuario, "GEREQUISICAOESTOQUE", Comp.EnumPermissaoUAU.Listar)
            permissao_Exclusao = seguranca.UsuarioPossuiPermissao(request.Usuario, "GEREQUISICAOESTOQUE", Comp.EnumPermissaoUAU.Exclusao)

            ' Both permission lookups run before this test, and both must grant access for the
            ' delete to happen.
            If (validadePermissao.TemPermissao And permissao_Exclusao.TemPermissao) Then

                Return Ok(_EstoqueManager.ExcluirRequisicaoEstoquePorIdentificador(request.IdEstoque))
            Else
                ' This path sets Mensagem directly instead of calling AddMensagem as the other
                ' denials do.
                resultado.Mensagem = "Não possui permissão para exclusão no programa ''GEREQUISICAOESTOQUE''."
                resultado.Sucesso = False
                Return Ok(resultado)
            End If

        Catch ex As Exception
            ' Rethrows with the identifier, the user, the message and the stack trace folded into
            ' a single message.
            Throw New Exception("IdEstoque: " + CStr(request.IdEstoque) + " - - Usuario: " + request.Usuario + " Exception: " + ex.Message + "---" + ex.StackTrace)
        End Try
    End Function

#Region " Métodos de Conversão Model -> DTO "

    ''' <summary>
    ''' Maps the header fields only. ItensRequisicao is left for the caller to fill in, and the
    ''' observation is stripped of special characters.
    ''' </summary>
    Private Function ConverteRequisicaoModel(model As Models.RequisicaoEstoque.RequisicaoEstoqueReq) As DTOs.RequisicaoEstoqueDTO
        Return New DTOs.RequisicaoEstoqueDTO With
        {
            .CodigoEmpresa = model.CodigoEmpresa,
            .CodigoObra = model.CodigoObra,
            .CodigoResponsavel = model.CodigoResponsavel,
            .Emergencial = model.Emergencial,
            .MesAplicacao = model.MesAplicacao,
            .NumeroRequisicao = model.NumeroRequisicao,
            .Observacao = Comp.MetodosGerais.TrocarCaracteresEspeciais(model.Observacao),
            .Personalizacao = model.Personalizacao,
            .Responsavel = model.Responsavel,
            .Status = model.Status,
            .DataCadastro = model.DataCadastro,
            .UsuarioCadastro = model.UsuarioCadastro,
            .Aprovada = model.Aprovada
        }
    End Function

    ''' <summary>
    ''' Copies the item fields, then adds output data and SI links only when the model supplies
    ''' them.
    ''' </summary>
    Private Function ConverteItemRequisicaoModel(model As Models.RequisicaoEstoque.ItemRequisicaoEstoqueReq) As DTOs.ItemRequisicaoEstoqueDTO
        Dim dto = New DTOs.ItemRequisicaoEstoqueDTO With
                {
                    .CodigoEmpresa = model.CodigoEmpresa,
                    .CodigoObra = model.CodigoObra,
                    .CasaDecimal = model.CasaDecimal,
                    .Insumo = model.Insumo,
                    .NumeroItem = model.NumeroItem,
                    .NumeroRequisicao = model.NumeroRequisicao,
                    .PrecoUnitario = model.PrecoUnitario,
                    .Quantidade = model.Quantidade,
                    .Saldo = model.Saldo,
                    .DescricaoInsumo = model.DescricaoInsumo,
                    .Unidade = model.Unidade
                }

        ' Output quantity and observation are set through SetSaidaInfo, and only when the model
        ' carries InfoSaida.
        If (model.InfoSaida IsNot Nothing) Then
            dto.SetSaidaInfo(model.InfoSaida.Quantidade, Comp.MetodosGerais.TrocarCaracteresEspeciais(model.InfoSaida.Observacao))
        End If

        ' Without InsumosPL the item keeps whatever Vinculos the DTO starts with, and nothing is
        ' added.
        If model.InsumosPL IsNot Nothing Then
            For Each si In model.InsumosPL
                dto.Vinculos.Add(ConvertModelVinculo(si))
            Next
        End If


        Return dto
    End Function

    ''' <summary>
    ''' Copies every link field one to one, with no conversion.
    ''' </summary>
    Private Function ConvertModelVinculo(si As Models.RequisicaoEstoque.VinculoEstoqueReq) As DTOs.VinculoEstoqueDTO
        Return New DTOs.VinculoEstoqueDTO With {
            .CasaDecimal = si.CasaDecimal,
            .CategoriaInsumo = si.CategoriaInsumo,
            .CodigoInsumoVinculado = si.CodigoInsumoVinculado,
            .CodigoItem = si.CodigoItem,
            .CodigoRequisicao = si.CodigoRequisicao,
            .CodigoVinculo = si.CodigoVinculo,
            .Contrato = si.Contrato,
            .Descricao = si.Descricao,
            .DescricaoCategoria = si.DescricaoCategoria,
            .DescricaoInsumo = si.DescricaoInsumo,
            .DescricaoProduto = si.DescricaoProduto,
            .DescricaoServico = si.DescricaoServico,
            .Empresa = si.Empresa,
            .Insumo = si.Insumo,
            .Item = si.Item,
            .MesReferencia = si.MesReferencia,
            .NumeroItemContrato = si.NumeroItemContrato,
            .Obra = si.Obra,
            .percent = si.percent,
            .Preco = si.Preco,
            .Produto = si.Produto,
            .Quantidade = si.Quantidade,
            .Saldo = si.Saldo,
            .Servico = si.Servico,
            .Tipo = si.Tipo,
            .Total = si.Total,
            .Unidade = si.Unidade
        }
    End Function

    ''' <summary>
    ''' Maps one delivered output line, with its observation stripped of special characters.
    ''' </summary>
    Private Function ConverteItemSaidaModel(model As Models.RequisicaoEstoque.SaidaItemRequisicaoEstoque) As DTOs.SaidaItemEstoqueDTO
        Return New DTOs.SaidaItemEstoqueDTO With
        {
            .NumeroRequisicao = model.NumeroRequisicao,
            .NumeroItem = model.NumeroItem,
            .CodigoEmpresa = model.CodigoEmpresa,
            .CodigoObra = model.CodigoObra,
            .NumeroSaida = model.NumeroSaida,
            .Observacao = Comp.MetodosGerais.TrocarCaracteresEspeciais(model.Observacao),
            .Quantidade = model.Quantidade,
            .DataCadastro = model.DataCadastro,
            .Status = model.Status,
            .UsuarioCadastro = model.UsuarioCadastro
        }
    End Function

    ''' <summary>
    ''' Copies each attachment's path, Base64 content, extension, identifier and name. An empty list
    ''' gives an empty list, and a Nothing list makes Select throw.
    ''' </summary>
    Private Function ConverteAnexoModel(anexos As List(Of Models.Anexo.EstruturaAnexoBase64)) As List(Of Comp.GerAnexo.EstruturaAnexoBase64)
        Return anexos.Select(Function(a) New Comp.GerAnexo.EstruturaAnexoBase64() With
                                                {
                                                    .CaminhoArquivo = a.CaminhoArquivo,
                                                    .ConteudoArquivo = a.ConteudoArquivo,
                                                    .Extension = a.Extension,
                                                    .Identificador = a.Identificador,
                                                    .NomeArquivo = a.NomeArquivo
                                                }).ToList()
    End Function

#End Region

End Class
End Namespace
