' Exposes Web API endpoints for sales work: looking up card payment-request records, recording a
' financing contract number, querying and approving rights-transfer (cessão de direito) requests,
' approving or rejecting renegotiations, deleting cost installments, and cancelling boletos. Each
' endpoint creates its own manager or application-service objects per call. It then validates the
' request, often checks the authenticated user's permission, delegates the work, and maps the
' outcome to an HTTP result through ResponseHandler or Ok. The only state shared between actions
' is the cessão de direito manager field used by four of the endpoints. Most handlers turn
' exceptions into a server-error response, while the approval endpoints and boleto deletion let
' exceptions escape.
Imports Talledex.UAU.ContratosVendas.AppServices.Manutencao.Renegociacao
Imports Talledex.UAU.ContratosVendas.AppServices.Manutencao.Renegociacao.Interfaces
Imports Talledex.UAU.ContratosVendas.AppServices.Interfaces.Renegociacao.Reajuste
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Extensoes
Imports UAUApi.Models
Imports Talledex.UAU.Repositorio

Namespace Venda
    Partial Public Class VendaController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Class-level manager shared by the four cessão de direito endpoints below; they call it
        ''' directly and add no logic of their own beyond passing parameters and returning its
        ''' result.
        ''' </summary>
        Dim _CessaoDireitoManager As Talledex.UAU.Comp.IntegracaoMobileAPI.CessaoDeDireito.CessaoDireitoIntegration

#Region "Pedidos de Recebimento"

        ''' <summary>
        ''' Métod que busca o pedido de recebimento no UAU
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("ConsultarPedidoDeRecebimentoUAU")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of Talledex.UAU.Vendas.DTOPedidoRecebimento)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPedidoDeRecebimentoUAU(request As Models.Venda.PedidoRequestUAU) As System.Web.Http.IHttpActionResult
            Dim gerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
            Dim gerPedidoRecebimentoCartao As New Talledex.UAU.Vendas.Gerenciadores.GerPedidoRecebimentoCartao()
            Dim pedidosRecebimentoCartao As PedidosRecebimento
            ' Collects one DTO per row of the lookup result; the list is never returned empty,
            ' because a zero-row lookup exits earlier with BadRequest.
            Dim _listaPedidoRecebimento As New List(Of Talledex.UAU.Vendas.DTOPedidoRecebimento)
            Dim _GerPermissoes As New Talledex.UAU.Comp.GerPermissoes()

            Try
                ' A missing body, or a body with neither number above zero, yields BadRequest;
                ' when both numbers are positive the NTK number wins and NumeroPedido is ignored.
                If request Is Nothing Then
                    Return ResponseHandler.BadRequest("Preencher número do NTK ou número do pedido!")
                ElseIf request.NumeroNTK > 0 Then
                    ' A RowCount of zero means no record matches, reported as BadRequest naming
                    ' the searched number, e.g. NumeroNTK 123 gives a message containing 123.
                    pedidosRecebimentoCartao = gerPedidoRecebimentoCartao.BuscarPedidoRecebimentoPorNumeroDaNTK(request.NumeroNTK)
                    If pedidosRecebimentoCartao.RowCount = 0 Then
                        Return ResponseHandler.BadRequest("O pedido de recebimento referente ao número de pedido da NTK: " & request.NumeroNTK & " não está cadastrado no UAU")
                    End If
                ElseIf request.NumeroPedido > 0 Then
                    pedidosRecebimentoCartao = gerPedidoRecebimentoCartao.BuscarPedidoRecebimentoPorNumeroPedido(request.NumeroPedido)
                    If pedidosRecebimentoCartao.RowCount = 0 Then
                        Return ResponseHandler.BadRequest("O pedido de recebimento referente ao número de pedido do UAU: " & request.NumeroPedido & " não está cadastrado no UAU")
                    End If
                Else
                    Return ResponseHandler.BadRequest("É Obrigatório informar pelo menos uma das opções para consulta.")
                End If

                ' Authorization runs only after a record was found. It checks the upper-cased
                ' authenticated login against the VEPEDIDORECEBIMENTO program with query rights,
                ' and a denial returns NaoAutorizado carrying the validator's own message.
                Dim _ValidadePermissao As Talledex.UAU.Comp.Seguranca.ValidadePermissao = _GerPermissoes.UsuarioPossuiPermissao(UCase(AutenticadorHandler.UsuarioAutenticado()), "VEPEDIDORECEBIMENTO", EnumPermissaoUAU.Consulta)
                If Not _ValidadePermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(_ValidadePermissao.MensValidacao)
                End If

                ' Walks the result set through its DefaultView cursor: each pass copies the
                ' current row into a new DTO, with Obra upper-cased. The MoveNext at the end
                ' advances toward EOF; without it the loop would repeat the first row forever.
                While Not pedidosRecebimentoCartao.DefaultView.EOF
                    Dim pedidoRecebimento As New Talledex.UAU.Vendas.DTOPedidoRecebimento() With {
                        .NumeroPedidoRecebimento = pedidosRecebimentoCartao.Num_pr,
                        .Empresa = pedidosRecebimentoCartao.Empresa_pr,
                        .Obra = pedidosRecebimentoCartao.Obra_pr.CustomToUpper,
                        .NumeroVenda = pedidosRecebimentoCartao.NumVend_pr,
                        .NumeroParcela = pedidosRecebimentoCartao.NumParc_pr,
                        .TipoParcela = pedidosRecebimentoCartao.Tipo_pr,
                        .NumeroParcelaGerada = pedidosRecebimentoCartao.NumParcGer_pr,
                        .DataCalculo = pedidosRecebimentoCartao.DataCalculo_pr,
                        .ValorReajustado = pedidosRecebimentoCartao.ValorReajustado_pr,
                        .DataVecimento = pedidosRecebimentoCartao.DataVenc_pr,
                        .NumeroPedido = pedidosRecebimentoCartao.NumPedido_pr,
                        .ValorTot = pedidosRecebimentoCartao.ValorTot_pr,
                        .Status = pedidosRecebimentoCartao.Status_pr,
                        .NumeroProduto = pedidosRecebimentoCartao.NumProduto_pr,
                        .Referencia = pedidosRecebimentoCartao.Referencia_pr,
                        .Modalidade = pedidosRecebimentoCartao.Modalidade_pr,
                        .QtdMaxParcela = pedidosRecebimentoCartao.MaxParcelamento_pr,
                        .Adquirente = pedidosRecebimentoCartao.Adquirente_pr,
                        .DataCadastro = pedidosRecebimentoCartao.DataCad_pr,
                        .UsuarioCadastro = pedidosRecebimentoCartao.UsrCad_pr,
                        .UsuarioCancelamento = pedidosRecebimentoCartao.UsrCancel_pr,
                        .Estabelecimento = pedidosRecebimentoCartao.NumEst_pr,
                        .ValorDesconto = pedidosRecebimentoCartao.ValorDesc_pr,
                        .PartePac = pedidosRecebimentoCartao.PartePac_pr,
                        .Antecipacao = pedidosRecebimentoCartao.Antecipacao_pr,
                        .Origem = pedidosRecebimentoCartao.Origem_pr
                    }

                    ' DataCancel_pr is read only when the column is not null, so requests that
                    ' were never cancelled leave DataCancelamento at its default instead of
                    ' failing on a null read.
                    If Not pedidosRecebimentoCartao.IsColumnNull("DataCancel_pr") Then
                        pedidoRecebimento.DataCancelamento = pedidosRecebimentoCartao.DataCancel_pr
                    End If

                    _listaPedidoRecebimento.Add(pedidoRecebimento)
                    pedidosRecebimentoCartao.DefaultView.MoveNext()
                End While
                Return Ok(_listaPedidoRecebimento)
            Catch ex As Exception
                ' Any failure, including one from the lookup or permission services, becomes a
                ' server-error response rather than propagating.
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#Region " Métodos para cessão de direitos "

        <Route("GravarNumContratoFinanciamento")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Número de contrato atualizado com sucesso.", GetType(Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarNumContratoFinanciamento(request As Models.Venda.VendasGravarNumContratoFinanciamentoRequest) As System.Web.Http.IHttpActionResult
            Dim _GerVenda As New Comp.GerVenda

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                End If

                ' Writes the contract number for the sale identified by company, project and sale
                ' number on behalf of codgUsuario. The remaining positional arguments are fixed
                ' values and the origin is tagged as cessão de direito, so callers of this
                ' endpoint cannot set them.
                Dim retornoExec = _GerVenda.GravarParametrosVendaFinancImobiliario(request.codgEmpresa,
                                                                                   request.codgObra,
                                                                                   request.numVenda,
                                                                                   request.codgUsuario,
                                                                                   request.numContrato,
                                                                                   Nothing, -1, -1,
                                                                                   Comp.GerVenda.EnumOrigemGravaContrato.CessaoDireito)

                ' The manager reports failure through Sucesso rather than an exception; that case
                ' becomes BadRequest with its message, while success returns the whole
                ' ResultadoExecucao as OK.
                If retornoExec.Sucesso.Equals(False) Then Return ResponseHandler.BadRequest(retornoExec.Mensagem)

                Return Ok(retornoExec)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Route("ConsultarSolicitacaoCessaoDireitoAgrupado")>
        Public Function ConsultarSolicitacaoCessaoDireitoAgrupado(params As Models.CessaoDireito.SolicitacaoCessaoDireitoAgrupadaRequest) As IHttpActionResult

            Try
                Dim _libRetorno As List(Of Comp.IntegracaoMobileAPI.CessaoDeDireito.Model.SolicitacaoCessaoDireitoModel) = Nothing
                ' EmpObra, the approving user and the sale number pass straight through to the
                ' manager, and the returned list is sent as is; a Nothing body makes the property
                ' access throw, which the catch turns into a server error.
                _libRetorno = Me._CessaoDireitoManager.ConsultaSolicitacaoCessaoDireitoAgrupado(params.EmpObra, params.usuarioAprovacao, params.numeroVenda)

                Return Ok(_libRetorno)
            Catch ex As Exception

                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("ConsultarSolicitacaoCessaoDireitoDetalhado")>
        Public Function ConsultarSolicitacaoCessaoDireitoDetalhado(params As Models.CessaoDireito.SolicitacaoCessaoDireitoDetalhadoRequest) As IHttpActionResult

            Try
                ' The manager receives company and project joined into one key separated by a
                ' pipe, so Empresa 1 with Obra "OB01" becomes "1|OB01", and a Nothing Obra yields
                ' "1|".
                Dim _libRetorno = Me._CessaoDireitoManager.ConsultaSolicitacaoCessaoDireitoDetalhado(
                    params.Empresa.ToString & "|" & params.Obra, params.numeroVenda)
                Return Ok(_libRetorno)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("AprovarSolicitacaoCessaoDireito")>
        Public Function AprovarSolicitacaoCessaoDireito(params As Models.CessaoDireito.AprovacaoCessaoDireitoRequest.AprovarSolicitacaoCessaoDireitoRequest) As IHttpActionResult

            Try

                ' Approves one request and returns the manager's result as OK whatever its Sucesso
                ' value, so callers must inspect it; exceptions are rethrown unchanged instead of
                ' being mapped to a server-error response.
                Dim result = _CessaoDireitoManager.aprovarCessaoDireito(
                                       params.usuarioLogin,
                                       params.Empresa,
                                       params.Obra,
                                       params.numeroVenda,
                                       params.numeroNovaVenda,
                                       params.numeroHistorico,
                                       params.usuarioAprovacao)

                Return Me.Ok(result)

            Catch ex As Exception
                Throw
            End Try

        End Function

        <Route("AprovarSolicitacoes")>
        Public Function AprovarSolicitacoes(params As Models.CessaoDireito.AprovacaoCessaoDireitoRequest.AprovarSolicitacoesRequest) As IHttpActionResult

            Try

                Dim _libResultadoResponse As New List(Of Comp.ResultadoExecucaoResponse)

                ' Approves each item in the order given, one manager call per item. A failed
                ' approval is recorded and the loop continues, so the response holds exactly one
                ' sucesso/mensagem entry per input, in input order; an exception instead stops the
                ' loop and propagates, and the entries built so far are not returned.
                For Each x In params.solicitacoes

                    Dim _libRetorno As New Comp.ResultadoExecucao
                    _libRetorno = _CessaoDireitoManager.aprovarCessaoDireito(
                                       x.usuarioLogin,
                                       x.Empresa,
                                       x.Obra,
                                       x.numeroVenda,
                                       x.numeroNovaVenda,
                                       x.numeroHistorico,
                                       x.usuarioAprovacao)

                    Dim _libRetornoResponse As New Comp.ResultadoExecucaoResponse With {
                            .sucesso = _libRetorno.Sucesso,
                            .mensagem = _libRetorno.Mensagem}
                    _libResultadoResponse.Add(_libRetornoResponse)
                Next

                Return Ok(_libResultadoResponse)

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Loads active StatusCobranca rows (Status_stc = 0) whose Codigo_stc appears in the
        ''' caller's list, returning the loaded object rather than an HTTP result.
        ''' </summary>
        Public Function ConsultarStatusCobrancaAtiva(codigo As String) As StatusCobranca
            Dim _statusCobranca As New StatusCobranca()
            Try
                ' Because codigo is inserted verbatim into the IN clause, it must be a
                ' comma-separated list of integers, optionally negative, or single-quoted texts
                ' without inner quotes, with spaces allowed around items. For example "1, -2,'AB'"
                ' passes, while "1;2", an empty string or a trailing comma raise
                ' ArgumentException.
                If codigo Is Nothing OrElse Not Regex.IsMatch(codigo, "^\s*(-?\d+|'[^']*')(\s*,\s*(-?\d+|'[^']*'))*\s*$") Then
                    Throw New ArgumentException("Lista de códigos inválida.", NameOf(codigo))
                End If
                _statusCobranca.loadDefaultView($"SELECT * FROM StatusCobranca WHERE Codigo_stc IN ({codigo}) AND Status_stc = 0")
                Return _statusCobranca
            Catch ex As Exception
                ' Both the ArgumentException and any load error are rethrown to the caller.
                Throw ex
            End Try
        End Function
#End Region

#Region "Alteração de Obra"

        ''' <summary>
        ''' Método genérico, usado para aprovação e desaproção da renegociação
        ''' </summary>
        ''' <param name="request"></param>
        ''' <returns></returns>
        <Route("AprovDesaprovReneg")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AprovDesaprovReneg(request As Models.Venda.AprovDesaprovReneg) As System.Web.Http.IHttpActionResult
            Dim _GerVenda As New Comp.GerVenda
            Dim _IAprovDesaprovRenegAppService As IAprovDesaprovRenegAppService
            Dim _DadosRenegociacaoModel As IDadosRenegociacaoModel

            Dim mensagem As String = String.Empty

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                End If
                ' The renegotiation service is created through the injector's factory on every
                ' request. CreateDadosRenegociacao turns the approve-or-reject flag plus company,
                ' project and sale into the model that the later calls share.
                _IAprovDesaprovRenegAppService = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of IAprovDesaprovRenegAppService)()
                _DadosRenegociacaoModel = _IAprovDesaprovRenegAppService.CreateDadosRenegociacao(request.aprovDesaprov, request.codEmpresa, request.codObra, request.numVenda)

                ' Permission is checked against the model's Empresa and Obra before any change is
                ' made; mensagem is filled by reference and, on denial, returned as NaoAutorizado.
                If Not _IAprovDesaprovRenegAppService.ValidarPermissaoParaAprovacao(_DadosRenegociacaoModel.Empresa,
                                                                             _DadosRenegociacaoModel.Obra,
                                                                             mensagem) Then
                    Return ResponseHandler.NaoAutorizado(mensagem)
                End If

                ' The same mensagem variable is reused, so on success the OK body is whatever text
                ' AprovaDesaprovaRenegociacao left in it, and on failure that text becomes the
                ' BadRequest message.
                If Not _IAprovDesaprovRenegAppService.AprovaDesaprovaRenegociacao(_DadosRenegociacaoModel,
                                                                                  mensagem) Then
                    Return ResponseHandler.BadRequest(mensagem)
                End If

                Return Ok(mensagem)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

#End Region

#Region "Cobrança"

#Region "Custas"
        ''' <summary>
        ''' Exclui parcela de uma custas
        ''' </summary>
        ''' <param name="request">Filtros para busca do custo das parcelas de custas.</param>
        ''' <returns></returns>
        <Route("ExcluirParcelaCusta")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ExcluirParcelaCusta(request As Models.Venda.ExcluirPracelaCusta) As System.Web.Http.IHttpActionResult
            ' The costs service is resolved before the Try block, so a failure to create it
            ' escapes this method instead of becoming a server-error response.
            Dim _IGerenciamentoCustasAppService = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.ContratosVendas.AppServices.Interfaces.VendasCustas.IGerenciamentoCustasAppService)()
            Dim _mens As String = String.Empty

            Dim _GerPermissoes As New Talledex.UAU.Comp.GerPermissoes()

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                End If

                ' Caps the batch at 50 items, so 51 installments are rejected before any
                ' permission or data check; a Nothing Lista throws here and ends as a server
                ' error.
                If request.Lista.Count > 50 Then
                    Return ResponseHandler.BadRequest("A lista não deve conter mais de 50 parcelas de custas por requisição.")
                End If

                ' Three service calls run in a fixed order (permission, request data with the
                ' ExcluirParcelaNoBanco flag, then deletion), all sharing _mens. The first one to
                ' return False stops the chain with BadRequest carrying its message, and after a
                ' successful deletion its message becomes the OK body.
                If Not _IGerenciamentoCustasAppService.ValidarPermissaoParaExclusao(request.Lista, _mens) Then
                    Return ResponseHandler.BadRequest(_mens)
                End If

                If Not _IGerenciamentoCustasAppService.ValidarDadosRequest(request.ExcluirParcelaNoBanco, request.Lista, _mens) Then
                    Return ResponseHandler.BadRequest(_mens)
                End If

                If Not _IGerenciamentoCustasAppService.ExcluirParcelaCusta(request.Lista, _mens) Then
                    Return ResponseHandler.BadRequest(_mens)
                End If

                Return Ok(_mens)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
#End Region

#End Region

#Region "Boleto"

        ''' <summary>
        ''' Método para cancelar boletos
        ''' </summary>
        ''' <param name="request">Lista de boletos a acerem cancelados. </param>
        ''' <returns></returns>
        <Route("ExclusaoDeBoletos")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.Venda.ListaBoletosExclusaoRequest))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(Comp.ResultadoExecucao))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ExclusaoDeBoletos(request As Models.Venda.ListaBoletosExclusaoRequest) As System.Web.Http.IHttpActionResult

            Dim _GerPermissoes As New Talledex.UAU.Comp.GerPermissoes()
            Dim _ResultadoParcial As Comp.ResultadoExecucao
            Dim _ResultadoExecucao As New Comp.ResultadoExecucao
            Dim _GerBoleto As New Comp.Boletos.GerBoleto
            Dim _GerBoletoIntermediario As New Talledex.UAU.Vendas.Gerenciadores.GerBoleto

            Try

                ' Every rejection here goes through OkResultadoExecusao with Sucesso set to False
                ' and a message, the same channel used for success, so clients tell the cases
                ' apart by Sucesso.
                If IsNothing(request) Then
                    _ResultadoExecucao.Mensagem = "Os dados estão inconsistentes. Favor conferir os parâmetros da requisição."
                    _ResultadoExecucao.Sucesso = False
                    Return ResponseHandler.OkResultadoExecusao(_ResultadoExecucao)
                End If

                ' Deletion permission on FIBOLETO is checked for the upper-cased authenticated
                ' login before the list is examined, so an unauthorized caller gets this message
                ' even for an empty list.
                If Not _GerPermissoes.PossuiPermissao(AutenticadorHandler.UsuarioAutenticado().CustomToUpper, "FIBOLETO ", Comp.EnumPermissaoUAU.Exclusao) Then
                    _ResultadoExecucao.Mensagem = "O usuário, " & AutenticadorHandler.UsuarioAutenticado().CustomToUpper & ", não possui permissão de EXCLUSÂO no programa FIBOLETO!"
                    _ResultadoExecucao.Sucesso = False
                    Return ResponseHandler.OkResultadoExecusao(_ResultadoExecucao)
                End If

                If request.listaBoletosExcluir.Count = 0 Then
                    _ResultadoExecucao.Mensagem = "Favor informar ao menos um boleto para a requisição."
                    _ResultadoExecucao.Sucesso = False
                    Return ResponseHandler.OkResultadoExecusao(_ResultadoExecucao)
                End If

                ' Accepts 1 to 20 boletos; a request with 21 items is rejected with a message
                ' stating the count received.
                If request.listaBoletosExcluir.Count > 20 Then
                    _ResultadoExecucao.Mensagem = $"Serão permitidos a exclusão de 20 boletos por requisição.{vbCrLf}Número de boletos na requisição atual: {request.listaBoletosExcluir.Count}"
                    _ResultadoExecucao.Sucesso = False
                    Return ResponseHandler.OkResultadoExecusao(_ResultadoExecucao)
                End If

                'valida duplicidades dentro da requisição.
                Dim combinacaoJaExistem As New HashSet(Of Tuple(Of Long, Integer))()

                ' Each boleto is identified by its seuNumero plus bank number, so the same
                ' seuNumero under two banks is allowed. A repeated pair, e.g. (1050, 7) twice,
                ' rejects the whole request before anything is deleted.
                For Each x In request.listaBoletosExcluir
                    Dim combinacao = Tuple.Create(x.seuNumero, x.numeroBanco)

                    If combinacaoJaExistem.Contains(combinacao) Then
                        _ResultadoExecucao.Mensagem = $"Existem boletos duplicados na requisição.{vbCrLf}SeuNumero: {x.seuNumero} - Banco: {x.numeroBanco}"
                        _ResultadoExecucao.Sucesso = False
                        Return ResponseHandler.OkResultadoExecusao(_ResultadoExecucao)
                    End If

                    combinacaoJaExistem.Add(combinacao)
                Next

                'Deleta os boletos selecionado.
                Dim retornoValidadorDeCamadas As Boolean = True
                ' Deletes each boleto in turn without stopping on failure: any unsuccessful item
                ' clears the overall success flag, and every item's message is appended so the
                ' caller sees all outcomes.
                For Each x In request.listaBoletosExcluir
                    _ResultadoParcial = ExcluirBoletoSelecionado(x.seuNumero, x.numeroBanco)

                    If Not _ResultadoParcial.Sucesso Then
                        retornoValidadorDeCamadas = _ResultadoParcial.Sucesso
                    End If

                    _ResultadoExecucao.AddMensagem(_ResultadoParcial.Mensagem)
                Next

                'Atualizar todos os statusCobrança, exceto o bloqueio.
                _GerBoleto.ExcluiBoleto(AutenticadorHandler.UsuarioAutenticado().CustomToUpper, Comp.EnumeradoresBoleto.TipoBoleto.Normal)
                ' Together with the call above, runs the follow-up step for both normal and avulso
                ' boletos under the current login; neither call adds a message or affects the
                ' success flag of the result.
                _GerBoleto.ExcluiBoleto(AutenticadorHandler.UsuarioAutenticado().CustomToUpper, Comp.EnumeradoresBoleto.TipoBoleto.Avulso)

                'Atualiza o boleto intermediario.
                _ResultadoParcial = _GerBoletoIntermediario.CancelarBoletoIntermediario()

                ' The intermediate-boleto cancellation counts toward overall success like each
                ' deletion, and its message is appended after theirs.
                If Not _ResultadoParcial.Sucesso Then
                    retornoValidadorDeCamadas = _ResultadoParcial.Sucesso
                End If

                _ResultadoExecucao.AddMensagem(_ResultadoParcial.Mensagem)

                ' Sucesso ends True only if every deletion and the intermediate cancellation
                ' succeeded.
                _ResultadoExecucao.Sucesso = retornoValidadorDeCamadas

                Return ResponseHandler.OkResultadoExecusao(_ResultadoExecucao)
            Catch ex As Exception
                ' Any exception is rethrown as a new Exception whose message embeds the serialized
                ' request and the original message, so the original exception type is not kept.
                Throw New Exception($"Error. Params: {Newtonsoft.Json.JsonConvert.SerializeObject(request)} --- {ex.Message}")
            End Try
        End Function

#End Region

    End Class

End Namespace
