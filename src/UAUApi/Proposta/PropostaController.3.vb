' Exposes three Web API endpoints for sales proposals: a retired commission-structure calculation,
' attaching a file to a proposal, and saving a proposal as a new record or an update. Each
' endpoint copies request models into business-layer objects and hands the work to the UAU
' managers. Success comes back through Ok, and exceptions go through ResponseHandler.ServerError.
' GravarProposta runs a fixed chain of checks and returns BadRequest at the first failure before
' anything is written. Only then does it insert or alter the proposal, depending on numProposta,
' and update the short- and long-term provision values.
Imports UAUApi.Models.Proposta
Imports UAUApi.Models
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas
Imports Dradevio.Utils
Imports System.Web.Http
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Repositorio
Imports System.Net
Imports Swashbuckle.Swagger.Annotations

Namespace Proposta

    Partial Public Class PropostaController
        Inherits ApiController

        ''' <summary>
        ''' Setting the Obsolete error flag to True makes any compiled reference to this method fail
        ''' to build, but the attribute does not stop attribute routing from mapping the endpoint at
        ''' runtime.
        ''' </summary>
        <Route("RetornarValoresEstruturaComissao"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of IntegranteEstruturaComissao)))>
        <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Obsolete("Este método tornou-se obsoleto com a nova forma de cálculo de comissão. Por favor utilize o método /Comissao/ConsultarEstruturaComissao", True)>
        Public Function RetornarValoresEstruturaComissao(request As RetornaComissaoRequest) As IHttpActionResult
            Dim oCalculadora As New CalculoDeducaoComissao
            Dim itensProp As New List(Of ItensPropostaDTO)
            Dim parcelasGeradas As New List(Of PropostaParcelasGerDeducao)
            Dim proposta As New GerComissao

            Try
                ' Copies each requested installment into the deduction installment type field by
                ' field. If request.parcelas is Nothing, ForEach throws inside the Try, so the
                ' caller gets a server error rather than a validation message.
                request.parcelas.ForEach(Sub(p)
                                             parcelasGeradas.Add(New PropostaParcelasGerDeducao With {
                                                                 .codigoPessoa = p.codigoPessoa,
                                                                 .codigoTabContrato = p.codigoTabContrato,
                                                                 .datParcela = p.datParcela,
                                                                 .numParcela = p.numParcela,
                                                                 .valParcela = p.valParcela}
                                                                 )
                                         End Sub)
                ' Builds one ItensPropostaDTO per product. Note that the request's
                ' valComissaoDireta is mapped onto ValorComissaoDireta.
                request.produtos.ForEach(Sub(p)
                                             itensProp.Add(New ItensPropostaDTO With {
                                                           .numcli = p.numcli,
                                                           .numFilial = p.numFilial,
                                                           .numlot = p.numlot,
                                                           .numQuadra = p.numQuadra,
                                                           .ValorComissaoDireta = p.valComissaoDireta,
                                                           .valVendaItem = p.valVendaItem}
                                                           )
                                         End Sub)


                ' The calculator receives company, obra, seller, hierarchy and commission codes
                ' together with the mapped items, and returns one row per member of the commission
                ' structure.
                Dim retorno = oCalculadora.RetornaValoresEstruturaComissaoDistribuido(request.codigoEmpresa, request.codigoObra, request.codigoVendedor, itensProp, request.codigoHierarquia, request.codigoComissao)
                ' The projection keeps the calculator's order. ToList runs it immediately, inside
                ' the Try, so an error raised while projecting is still caught below.
                Dim resp = (From j In retorno
                            Select New IntegranteEstruturaComissao(j.CodigoPessoa, j.NomePessoa, j.DescricaoCargo, j.PercentualComissao, j.ValorComissao, j.TipoPagamento, j.TipoLancamento, j.CodigoCargo, j.Recebimento, j.ProcessaPagamento, j.Estrutura, j.Captador, j.GerarComissao)).ToList

                Return Ok(resp)
            Catch ex As Exception
                ' Any failure during mapping or calculation is reported as a server error with an
                ' empty extra message.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("VincularArquivoProposta"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function VincularArquivoProposta(request As VincularArquivoPropostaRequest) As IHttpActionResult
            Dim rule As New GerConfiguracoesUAU
            Dim oProposta As New GerPropostaVenda

            Try
                Dim retorno As String
                ' The file content, its name, the proposal and the user are passed straight to the
                ' proposal manager, and its string result is returned unchanged as the response
                ' body.
                retorno = oProposta.VincularArquivos(request.arquivo, request.nome_arquivo, request.proposta, request.usuario)
                Return Ok(retorno)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                oProposta = Nothing
            End Try
        End Function

        <Route("GravarProposta"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GravarProposta(request As GravarPropostaRequest) As IHttpActionResult

            Dim usuario As String
            Dim ControleGravar As GerPropostaVenda = New Talledex.UAU.Comp.GerPropostaVenda
            Dim oComissoes As New GerComissao
            Dim customization As GerPersonalizacoes = New GerPersonalizacoes()
            Dim propostaVenda As New PropostaVendaInfo
            ' The proposal section tables below start as Nothing and stay Nothing when the request
            ' omits a section, so the validator and the save calls receive Nothing for absent
            ' sections.
            Dim propostaParcela As PropostaParcela
            Dim propostaLogParcela As PropostaLogParc
            Dim propostaModeloParcela As PropostaModeloParc
            Dim propostaComissao As PropostaComissao
            Dim propostaItens As PropostaItens
            Dim propostaClientes As PropostaClientes
            Dim propostaPlanoIndexador As PropostaPlanoIndexador
            Dim propostaSeguro As PropostaVendaSeguro
            Dim PropostaCustasRetencao As PropostaCustasRetencao
            Dim PropostaCustasRetencaoParcela As PropostaCustasRetencaoParcela
            Dim propostaComissaoParc As PropostaComissaoParcelamento
            Dim propostaCap As PropostaCAP
            Dim propostaShopping As PropostaShopping

            Dim numPropostaInserida As Integer
            Dim resultado As String
            Dim mensagemResultado As String = String.Empty
            Dim resultadoExec As New Talledex.UAU.Comp.ResultadoExecucao

            Try

                ' The upper-cased authenticated user is what validation and the active-receipt
                ' check use. The insert and alter calls instead record
                ' request.proposta.usuarioCadastro.
                usuario = AutenticadorHandler.UsuarioAutenticado.ToUpper

                ' A missing number is normalised to 0. This lets every later .Value read succeed,
                ' and 0 is what selects the insert path further down.
                If Not request.proposta.numProposta.HasValue Then
                    request.proposta.numProposta = 0
                End If

                propostaVenda = PreencherDadosPropostaVenda(request.proposta)
                propostaModeloParcela = PreencherDadosParamModeloParcelas(request.propostaParamModeloParcelas, request.proposta.numProposta.Value)
                propostaLogParcela = PreencherDadosParamParcelas(request.propostaParamParcelas, request.proposta.numProposta.Value)

                'validação para gerar parcelas
                Dim oGerModeloVenda As New GerModeloVenda
                Dim oGerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
                Dim ListaPropostaParamModeloVenda As New List(Of PropostaParamModeloVenda)
                ' The same request parameter list feeds both the validation table and installment
                ' generation, so it is converted to PropostaParamModeloVenda once here.
                ListaPropostaParamModeloVenda = Utilitarios.ConvertListModelOrInfo(Of PropostaParamModeloVenda, propostaParametroParcelas)(request.propostaParamParcelas, Nothing)

                Dim dtTable As New DataTable("TabelaParamProposta")
                dtTable = oGerModeloVenda.PreencherDatatableParamProposta(ListaPropostaParamModeloVenda)

                ' A non-empty message means the parameters cannot generate installments for this
                ' company, obra and proposal date. The False flag is passed the same way to
                ' GerarParcelasProposta below.
                mensagemResultado = oGerModeloVenda.ValidarDadosGerarParcelas(request.proposta.codigoEmpresa, request.proposta.codigoObra, dtTable, False, request.proposta.dataProposta)

                If Not String.IsNullOrEmpty(mensagemResultado) Then
                    Return BadRequest(mensagemResultado)
                End If

                'gerar parcelas
                Dim listaParcelasGeradas As New List(Of PropostaParcelasGeradas)
                ' Installments are always generated on the server from the parameters and contract
                ' type; the request carries no ready-made installment list for this step.
                listaParcelasGeradas = oGerVenda.GerarParcelasProposta(ListaPropostaParamModeloVenda, request.proposta.codigoEmpresa, request.proposta.codigoObra, request.proposta.tipoContrato, False)

                propostaParcela = PreencherDadosParcelasGeradas(listaParcelasGeradas, request.proposta.numProposta.Value)

                ' The table is filled only when the list is present and has at least one entry. An
                ' empty list leaves propostaComissao as Nothing, exactly like an omitted one.
                If Not IsNothing(request.propostaComissao) Then
                    If request.propostaComissao.Count > 0 Then
                        propostaComissao = PreencherDadosComissao(request.propostaComissao, request.proposta.numProposta.Value)
                    End If
                End If

                If Not IsNothing(request.propostaComissaoParc) Then
                    If request.propostaComissaoParc.Count > 0 Then
                        propostaComissaoParc = PreencherDadosComissaoParcelamento(request.propostaComissaoParc, request.proposta.numProposta.Value)
                    End If
                End If

                ' Any commission list, even an empty one, requires the parcelamento list to be
                ' present. For example, propostaComissao = [] together with propostaComissaoParc =
                ' [] passes this check, and the ValidaComissaoParcelamento step is skipped.
                If Not IsNothing(request.propostaComissao) Then
                    If IsNothing(request.propostaComissaoParc) Then
                        Return BadRequest("Deve ser informado o parcelamento para comissão. 'propostaComissaoParc'")
                    End If

                    If Not IsNothing(propostaComissao) Then mensagemResultado = ValidaComissaoParcelamento(propostaComissao, propostaComissaoParc)
                    ' When the validation call above is skipped, mensagemResultado still holds the
                    ' empty result from the installment check, so this test passes.
                    If Not String.IsNullOrEmpty(mensagemResultado) Then
                        Return BadRequest(mensagemResultado)
                    End If
                End If

                propostaItens = PreencherDadosPropostaItens(request.propostaItens, request.proposta.numProposta.Value, request.proposta.codigoEmpresa)
                ' The multi-property customisation check runs on the filled item table and rejects
                ' the request with its own message when Sucesso is False.
                resultadoExec = customization.ValidarItensPropostaMultiPropriedade(propostaItens)

                If Not resultadoExec.Sucesso Then
                    Return BadRequest(resultadoExec.Mensagem)
                End If

                propostaClientes = PreencherDadosPropostaCliente(request.propostaCliente, request.proposta.numProposta.Value)

                If Not IsNothing(request.propostaPlanoIndex) Then
                    If request.propostaPlanoIndex.Count > 0 Then
                        propostaPlanoIndexador = PreencerDadosPropostaPlanoIndex(request.propostaPlanoIndex, request.proposta.numProposta.Value)
                    End If
                End If

                If Not IsNothing(request.propostaSeguro) Then
                    If request.propostaSeguro.Count > 0 Then
                        propostaSeguro = PreencherDadosPropostaSeguro(request.propostaSeguro, request.proposta.numProposta.Value)
                    End If
                End If

                'custas de retenção
                If propostaVenda.TipoVenda_pven = 1 Or propostaVenda.TipoVenda_pven = 2 Then ' 1 - Imóveis planta Lançamento e 2 - Imóvel planta Na Planta
                    If Not IsNothing(request.propostaCustasRetencao) Then
                        PropostaCustasRetencao = PreencherDadosCustaRetencao(request.propostaCustasRetencao, request.proposta.numProposta.Value)
                    End If

                    If Not IsNothing(request.propostaCustasRetencaoParcela) Then
                        If request.propostaCustasRetencaoParcela.Count > 0 Then
                            PropostaCustasRetencaoParcela = PreencherDadosCustaRetencaoParcela(request.propostaCustasRetencaoParcela, request.proposta.numProposta.Value)
                        End If
                    End If
                End If

                If Not IsNothing(request.propostaCap) Then
                    propostaCap = PeencherDadosPropostaCap(request.propostaCap, request.proposta.numProposta.Value)
                End If

                ' The shopping section is used only for sale type 5, and it also receives the
                ' company code.
                If propostaVenda.TipoVenda_pven = 5 Then 'Shopping
                    If Not IsNothing(request.propostaShopping) Then
                        propostaShopping = PreencherDadosPropostaShopping(request.propostaShopping, request.proposta.numProposta.Value, request.proposta.codigoEmpresa)
                    End If
                End If


                ' If any item has a positive direct commission, the request must include
                ' commission details with at least one entry of tipoPagamento 0. For example, an
                ' item with valComissaoDireta 500 and commissions that have only tipoPagamento 1
                ' is rejected.
                If (request.propostaItens.Any(Function(x) x.valComissaoDireta > 0)) Then
                    If IsNothing(request.propostaComissao) Then
                        Return BadRequest("Identificamos que existe valor de comissão direta na proposta e não foi informado os detalhes da comissão, na propriedade 'propostaComissao' ")
                    Else
                        If Not request.propostaComissao.Any(Function(x) x.tipoPagamento = 0) Then
                            Return BadRequest("Identificamos que existe valor de comissão direta na proposta e nos detalhes da comissão 'propostaComissao' não existe comissão do tipo 0 - Direta")
                        End If
                    End If
                End If

                ' This is the full cross-section validation, run on a separate GerPropostaVenda
                ' instance with every section, including those left as Nothing.
                mensagemResultado = New GerPropostaVenda().ValidarGravarPropostaVenda(usuario, propostaVenda, propostaClientes, propostaItens, propostaComissao, propostaComissaoParc, propostaModeloParcela, propostaLogParcela, PropostaPlanoIndexador, PropostaCustasRetencao, PropostaCustasRetencaoParcela, propostaCap, propostaSeguro, propostaParcela, propostaShopping)

                If Not String.IsNullOrEmpty(mensagemResultado) Then
                    Return BadRequest(mensagemResultado)
                End If

                ' Commission generation is validated only when the filled commission table
                ' actually has rows. The Using block disposes the GerComissoes manager even when
                ' it returns early with BadRequest.
                If Not IsNothing(request.propostaComissao) Then
                    If Not IsNothing(propostaComissao) AndAlso propostaComissao.DefaultView.RecordCount > 0 Then
                        Using oComissao As New GerComissoes
                            mensagemResultado = oComissao.ValidarGeracaoComissoesProposta(propostaVenda, propostaComissao, propostaComissaoParc, propostaParcela)
                            If Not String.IsNullOrEmpty(mensagemResultado) Then
                                Return BadRequest(mensagemResultado)
                            End If
                        End Using
                    End If
                End If


                'Inserir proposta
                If request.proposta.numProposta.Equals(0) OrElse request.proposta.numProposta.Equals(Nothing) Then
                    ' Insert path for number 0. All tables, including Nothing ones, go to the
                    ' manager in one call.
                    ControleGravar.GravarProposta(propostaVenda, propostaParcela, propostaLogParcela, propostaModeloParcela, propostaComissao, propostaItens, propostaClientes, PropostaPlanoIndexador, PropostaSeguro, request.proposta.usuarioCadastro, propostaCustasRetencao, propostaCustasRetencaoParcela, propostaComissaoParc, propostaCap, propostaShopping)
                Else

                    ' An existing proposal with receipts or active bank slips cannot be altered,
                    ' so this check must run before AlterarProposta.
                    If ControleGravar.PropostaPossuiRecebimentoOuBoletoAtivo(request.proposta.numProposta, usuario) Then
                        Return BadRequest("A proposta possui recebimentos ou boletos ativos. Não é possível alterá-la.")
                    End If

                    ControleGravar.AlterarProposta(propostaVenda, propostaParcela, propostaLogParcela, propostaModeloParcela, propostaComissao, propostaItens, propostaClientes, PropostaPlanoIndexador, PropostaSeguro, request.proposta.usuarioCadastro, propostaCustasRetencao, propostaCustasRetencaoParcela, propostaComissaoParc, propostaCap, propostaShopping)
                End If

                ' The provision calculation is requested only when the client sent neither the
                ' short-term nor the long-term value. If either one is sent, the calculation is
                ' skipped.
                If (IsNothing(request.proposta.valorProvisaoCurtoPrazo) And IsNothing(request.proposta.valorProvisaoLongoPrazo)) Then
                    ControleGravar.CalculaValorProvisaoProposta(propostaVenda.NumProp_pven, propostaVenda.DataProposta_pven, request.proposta.valorProvisaoCurtoPrazo, request.proposta.valorProvisaoLongoPrazo)
                End If

                ' Runs on every successful save and stores the short- and long-term values held in
                ' the same request properties for the proposal number.
                ControleGravar.AtualizaCurtoLongoPrazo(propostaVenda.NumProp_pven, request.proposta.valorProvisaoCurtoPrazo, request.proposta.valorProvisaoLongoPrazo)

                ' The number returned is read from propostaVenda after the save, not from the
                ' request.
                numPropostaInserida = propostaVenda.NumProp_pven
                Return Ok(numPropostaInserida)
            Catch CustomEx As Exception
                ' Exceptions carrying this specific HResult are treated as business-rule failures
                ' and returned as 400 with their message. Every other exception becomes a server
                ' error.
                If CustomEx.HResult = -2147221503 Then
                    Return BadRequest(CustomEx.Message)
                Else
                    Return ResponseHandler.ServerError(CustomEx, "")
                End If
            End Try
        End Function

    End Class

End Namespace
