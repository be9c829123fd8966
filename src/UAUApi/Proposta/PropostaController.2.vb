' Serves the Web API routes for the sales proposal flow. Each route builds a business component,
' calls it with fields of the request model, and turns any exception into a server-error result.
' Query routes pass a recordset's default view to MetodosGerais.RetornaDataSet under a table name
' and return it through RetornaDataSetJson, while other routes return a bare value with Ok.
' ValidaPersonalizacao runs several independent checks, using the private
' ValidarRestOcorrenciaVinculo, and gathers them into one ResultadoExecucao. GravarPropostaUAUWeb
' maps each request section into a repository object, including parcels through
' PreencherParcelasUauWeb, then creates or alters the proposal depending on the number sent.
Imports System.Net.Http
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports System.Text
Imports System.Threading.Tasks
Imports System.Collections.Concurrent

Namespace Proposta
    Partial Public Class PropostaController
        Inherits System.Web.Http.ApiController

#Region "ROTAS PARA VENDA"

        ''' <summary>
        ''' Returns product plans filtered by request.empresa, obra, nome_pes and tipo_contrato. The
        ''' view is wrapped in a DataSet table named PlanProd, and the client reads the rows under
        ''' that name.
        ''' </summary>
        <Route("ConsultarPlanProdPorEmpresaObraVendedor")>
        Public Function ConsultarPlanProdPorEmpresaObraVendedor(request As Models.Proposta.ConsultarPlanProdPorEmpresaObraVendedorRequest) As IHttpActionResult
            Dim proposta As New Talledex.UAU.Comp.GerPropostaVenda
            Dim planProd As New Talledex.UAU.Repositorio.PlanProd

            Try

                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(proposta.ConsultarPlanProdPorEmpresaObraVendedor(request.empresa, request.obra, request.nome_pes, request.tipo_contrato).DefaultView, "PlanProd"))

            Catch ex As Exception
                Return ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Passes eight filters to ConsultarPlanProdPerson by position, in the order status_per,
        ''' empresa, obra, nome_pes, numero_proposta, cod_prod, data_prop, tipo_contrato. Reordering
        ''' them changes which filter each value feeds. The rows come back under the table name
        ''' Personalizacoes.
        ''' </summary>
        <Route("ConsultarPlanProdPerson")>
        Public Function ConsultarPlanProdPerson(request As Models.Proposta.ConsultarPlanProdPersonRequest) As IHttpActionResult
            Dim proposta As New Talledex.UAU.Comp.GerPropostaVenda
            Try

                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(proposta.ConsultarPlanProdPerson(request.status_per, request.empresa, request.obra,
                                                                           request.nome_pes, request.numero_proposta, request.cod_prod,
                                                                           request.data_prop, request.tipo_contrato).DefaultView, "Personalizacoes"))


            Catch ex As Exception
                Return ServerError(ex)
            End Try

        End Function

        <Route("ConsultarTipoContratoUnidade")>
        Public Function ConsultarTipoContratoUnidade(request As Models.Proposta.ConsultarTipoContratoUnidadeRequest) As IHttpActionResult
            Dim proposta As New Talledex.UAU.Comp.GerPersonalizacoes
            Dim tipo_contr_unid As Integer = 0

            Try

                ' tipo_contr_unid starts at 0 but is always overwritten here. A failing call goes
                ' to the catch, so a 0 response only appears when the component itself returns 0.
                tipo_contr_unid = proposta.ConsultarTipoContratoUnidade(request.empresa, request.prod, request.num_per_udt)

                Return Ok(tipo_contr_unid)

            Catch ex As Exception
                Return ServerError(ex)
            End Try

        End Function

        <Route("ConsultarDadosEntregaPersonalizacao")>
        Public Function ConsultarDadosEntregaPersonalizacao(request As Models.Proposta.ConsultarDadosEntregaPersonalizacaoRequest) As IHttpActionResult
            Dim Personalizacoes As New Talledex.UAU.Comp.GerPersonalizacoes
            Dim Obra As New Talledex.UAU.Repositorio.ObraBlocoEtapa
            Dim DataEntrega As String = String.Empty

            Try
                Obra = Personalizacoes.ConsultarDadosEntregaPersonalizacao(request.empresa, request.num_prod, request.cod_person)

                ' EOF on the default view means no row matched the company, product and
                ' personalization. The route then returns an empty string, not an error, so
                ' clients must read an empty result as no delivery date.
                If Not Obra.DefaultView.EOF Then
                    ' Only the first row's delivery date is used. It is formatted as two-digit
                    ' day, two-digit month and four-digit year, in that order.
                    DataEntrega = Obra.DataEntrega_obe.ToString("dd/MM/yyyy")
                End If

                Return Ok(DataEntrega)

            Catch ex As Exception
                Return ServerError(ex)
            End Try

        End Function

        <Route("AlterarDatasProposta")>
        Public Function AlterarDatasProposta(request As Models.Proposta.AlterarDatasPropostaRequest) As IHttpActionResult
            Dim proposta As New Talledex.UAU.Comp.GerPropostaVenda

            Try

                ' InicializaDicionario is called on the new component before AlterarDatasProposta,
                ' so the alteration runs on a component whose dictionary has already been set up.
                proposta.InicializaDicionario()
                ' The client's registration date goes with the server's current time from Now. The
                ' six booleans are positional, with only the first True, so keep their order when
                ' editing this call.
                proposta.AlterarDatasProposta(request.numero_proposta, request.data_cadastro, Now, True, False, False, False, False, False)

                Return Ok()

            Catch ex As Exception
                Return ServerError(ex)
            End Try

        End Function

        <Route("BuscaEmpObraUsuario")>
        Public Function BuscaEmpObraUsuario(request As Models.Proposta.BuscaEmpObraUsuarioRequest) As IHttpActionResult
            Dim proposta As New Talledex.UAU.Comp.GerObras
            Dim obras As New Talledex.UAU.Repositorio.Obras
            Try
                ' Looks up works and companies by request.usuario and returns the rows under the
                ' table name Obras.
                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(proposta.ConsultarObrasEmpresasPorUsuario(request.usuario).DefaultView, "Obras"))

            Catch ex As Exception
                Return ServerError(ex)
            End Try
        End Function

        <Route("ValidaPersonalizacao")>
        Public Function ValidaPersonalizacao(request As Models.Proposta.ValidaPersonalizacaoRequest) As IHttpActionResult
            Dim messagemBuilder As New StringBuilder
            Dim proposta As New Talledex.UAU.Comp.GerPropostaVenda
            Dim reserva As New Talledex.UAU.Comp.GerReserva

            Dim personalizacoes As GerPersonalizacoes = New GerPersonalizacoes
            Dim personalizacao As New Talledex.UAU.Repositorio.UnidadePer
            Dim validacoesOk As Boolean = True

            Try
                ' The unit record is loaded once by company, product and personalization, and both
                ' the reservation status and the quantity checks below read it.
                personalizacao = personalizacoes.ConsultarUnidadePerPorChave(CType(request.empresa, Short), request.cod_produto, request.cod_person)
                'Verifica reserva.
                If request.cod_vendedor > 0 Then
                    ' The reservation check runs only when a seller code above zero is sent, and
                    ' only for units whose Vendido_unid is 2; any other status skips it. Such a
                    ' unit is rejected only when this seller holds no reservation row for the same
                    ' company, product and personalization.
                    Select Case personalizacao.Vendido_unid
                        Case 2
                            Dim reservas = reserva.ConsultarReservaVendedor(CType(request.empresa, Short), request.cod_produto, request.cod_person, request.cod_vendedor)
                            If reservas.RowCount = 0 Then
                                messagemBuilder.Append("Esta personalização está reservada para outro vendedor. Por favor escolha outra.")
                                validacoesOk = False
                            End If
                    End Select
                End If

                ' The checks are independent. Each failure appends its message and clears
                ' validacoesOk, so one response can carry several messages in order: reservation,
                ' then lease block, then quantity.
                If Not ValidarRestOcorrenciaVinculo(request.cod_produto, request.cod_person, request.empresa) Then
                    messagemBuilder.Append("A personalização " & request.cod_person & ", do produto " & request.cod_produto & " está com bloqueio de locação ativo." & vbNewLine & vbNewLine & "Escolha outra personalização.")
                    validacoesOk = False
                End If

                ' Only a quantity of exactly zero fails this check, and it runs even when earlier
                ' checks have already failed.
                If personalizacao.Qtde_unid = 0 Then
                    messagemBuilder.Append("A personalização " & request.cod_person & ", do produto " & request.cod_produto & " não possui quantidade." & vbNewLine & vbNewLine & "Escolha outra personalização.")
                    validacoesOk = False
                End If

                ' Failed checks do not produce an HTTP error. Sucesso carries the outcome, and
                ' Mensagem is an empty string when every check passes, because the builder is
                ' appended to only on failure.
                Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao() With {.Mensagem = messagemBuilder.ToString(), .Sucesso = validacoesOk}
                Return ResponseHandler.OkResultadoExecusao(resultado)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Builds the link key from the personalization and product codes. For example,
        ''' personalization 12 and product 3 give "PERSONPRODUTO 12-3". It then asks GerAnexo
        ''' whether the BloqueiaLocacaoVendaObjeto restriction passes for that key in the given
        ''' company. ValidaPersonalizacao treats a False result as an active lease block and adds
        ''' the matching message.
        ''' </summary>
        Private Function ValidarRestOcorrenciaVinculo(codProduto As Integer, codPerson As Integer, empresa As Short) As Boolean
            Dim mensagem As String = String.Empty
            Dim anexo As Talledex.UAU.Comp.GerAnexo = New GerAnexo()
            ValidarRestOcorrenciaVinculo = False

            Try
                ' The personalization code comes before the product code in the key, the reverse
                ' of this function's parameter order.
                Dim vinculo As String = "PERSONPRODUTO " + codPerson.ToString() + "-" + codProduto.ToString()

                ValidarRestOcorrenciaVinculo = anexo.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaLocacaoVendaObjeto, vinculo, empresa, mensagem)

                Return ValidarRestOcorrenciaVinculo

            Catch ex As Exception
                ' The exception is rethrown unchanged, so the calling route's catch builds the
                ' server-error response.
                Throw
            End Try
        End Function

        Private Function PossuiPrecoMinimo(empresa As Integer, codProduto As Integer, codPerson As Integer, usuario As String) As Boolean
            Dim personalizacao As GerPersonalizacoes = New GerPersonalizacoes
            Dim rsPersonalizacao As New UAUADODB.RecordsetClass
            Dim precoMinimoOk As Boolean = True

            Try
                Dim precoMinimo As String = personalizacao.ConsultarPersonalizacoesComPrecos(usuario,
                                                                                             empresa,
                                                                                             codProduto,
                                                                                             Nothing,
                                                                                             codPerson,
                                                                                             False,
                                                                                             GerPersonalizacoes.EnumTipoContratoUnidade.Todos,
                                                                                             DateTime.Now,
                                                                                             Nothing,
                                                                                             Nothing,
                                                                                             0,
                                                                                             GerPersonalizacoes.EnumFiltroGraficoTipoContrato.SemFiltro
                                                                                             ).Fields("PrecoMin").Value & ""

                ' A missing price gives an empty string and the result False. Any non-empty text,
                ' including "0", gives True.
                If String.IsNullOrEmpty(precoMinimo) Then
                    precoMinimoOk = False
                End If

                Return precoMinimoOk
            Catch ex As Exception
                Throw
            End Try
        End Function

        <Route("ConsultarCap")>
        Public Function ConsultarCap() As IHttpActionResult
            Dim CAP As Talledex.UAU.Repositorio.CAP
            Dim dsCap As DataSet

            Try
                Dim categorias As New GerCategorias

                ' The route takes no request and returns whatever ConsultarCAP yields, under the
                ' table name CAP.
                CAP = categorias.ConsultarCAP

                dsCap = MetodosGerais.RetornaDataSet(CAP.DefaultView, "CAP")

                Return RetornaDataSetJson(dsCap)


            Catch ex As Exception
                Return ServerError(ex)
            End Try
        End Function

        <Route("BuscarProprietariosPorPersonalizacaoTipoPes")>
        Public Function BuscarProprietariosPorPersonalizacaoTipoPes(request As Models.Proposta.BuscarProprietariosPorPersonalizacaoTipoPesRequest) As IHttpActionResult
            Try
                Dim personalizacoes As GerPersonalizacoes = New GerPersonalizacoes

                Dim proprietarios As New Talledex.UAU.Repositorio.UnidadeProprietario

                ' The UnidadeProprietario created above is replaced by the call's result. Owners
                ' are filtered by company, product, personalization and person type, and come back
                ' under the table name UnidadeProprietario.
                proprietarios = personalizacoes.BuscarProprietariosPorPersonalizacaoTipoPes(request.empresa, request.produto, request.personalizacao, request.tipo_pessoa)

                Return RetornaDataSetJson(MetodosGerais.RetornaDataSet(proprietarios.DefaultView, "UnidadeProprietario"))


            Catch ex As Exception
                Return ServerError(ex)
            End Try
        End Function

        <Route("BuscarCodigoDeServico")>
        Public Function BuscarCodigoDeServico(request As Models.ProdutoServico.BuscarCodigoDeServicoRequest) As IHttpActionResult
            Dim produtoServico As GerProdutoServico

            Try

                produtoServico = New GerProdutoServico()

                ' Each sale item is added to the component's list in request order before
                ' BuscarCodigoDeServico runs, and that call takes no arguments. An empty
                ' itens_venda still reaches the lookup with nothing added. A null itens_venda
                ' throws in the loop and becomes a server error.
                For Each itemVenda As Models.ProdutoServico.ItemVenda In request.itens_venda
                    produtoServico.AdicionarProdutoSelecionadoNaLista(itemVenda.codigo, itemVenda.quantidade, itemVenda.preco)
                Next

                Dim codigoServico As Integer = produtoServico.BuscarCodigoDeServico()

                Return Ok(codigoServico)

            Catch ex As Exception
                Return ServerError(ex)
            End Try
        End Function

        <Route("GravarPropostaUAUWeb")>
        Public Function GravarPropostaUAUWeb(request As Models.Proposta.GravarPropostaUauWebRequest) As IHttpActionResult
            Dim propostaVenda As New Talledex.UAU.Comp.GerPropostaVenda
            Dim comissao As New Talledex.UAU.Comp.GerComissao
            Dim rpPropostaParcelas As Talledex.UAU.Repositorio.PropostaParcela
            Dim rpPropostaParcelasLogRenegociadas As Talledex.UAU.Repositorio.PropostaLogParc
            Dim rpPropostaParcelasGeradas As Talledex.UAU.Repositorio.PropostaModeloParc
            Dim rpPropostaComissao As Talledex.UAU.Repositorio.PropostaComissao
            Dim rpPropostaItens As Talledex.UAU.Repositorio.PropostaItens
            Dim rpPropostaClientes As Talledex.UAU.Repositorio.PropostaClientes
            Dim rpPropostaVendaInfo As New Talledex.UAU.Repositorio.PropostaVendaInfo
            Dim rpPropostaPlanoIndex As Talledex.UAU.Repositorio.PropostaPlanoIndexador
            Dim rpPropostaSeguro As Talledex.UAU.Repositorio.PropostaVendaSeguro
            Dim rpPropostaComissaoParc As Talledex.UAU.Repositorio.PropostaComissaoParcelamento
            Dim rpPropostaCustasRetencao As Talledex.UAU.Repositorio.PropostaCustasRetencao
            Dim rpPropostaCustasRetencaoParcela As Talledex.UAU.Repositorio.PropostaCustasRetencaoParcela
            Dim rpPropostaCap As Talledex.UAU.Repositorio.PropostaCAP
            Dim rpPropostaShopping As Talledex.UAU.Repositorio.PropostaShopping
            Dim numProp As String = String.Empty

            Try
                ' The authenticated user name is upper-cased and stored in usuarioCadastro before
                ' any fill helper runs, so PreencherDadosPropostaVenda receives the proposal with
                ' the user already set. The same name is used for the receipt check further down.
                Dim usuario As String = AutenticadorHandler.UsuarioAutenticado().ToUpper
                Dim codigoProposta As Integer

                ' A missing proposal number becomes 0, the value that later selects the create
                ' path. Every helper below reads numProposta.Value, which throws on an empty
                ' Nullable without this default.
                If Not request.proposta.numProposta.HasValue Then
                    request.proposta.numProposta = 0
                End If

                request.proposta.usuarioCadastro = usuario

                'Preenchendo o repository de Proposta
                rpPropostaVendaInfo = PreencherDadosPropostaVenda(request.proposta)

                'Preenchendo os dados dos parametros do modelo de parcelamento
                rpPropostaParcelasGeradas = PreencherDadosParamModeloParcelas(request.propostaParamModeloParcelas, request.proposta.numProposta.Value)

                'Preencherdados dos parametros das parcelas geradas
                rpPropostaParcelasLogRenegociadas = PreencherDadosParamParcelas(request.propostaParamParcelas, request.proposta.numProposta.Value)

                'Preenchendo dados das parcelas geradas
                rpPropostaParcelas = PreencherParcelasUauWeb(request.proposta.numProposta.Value, request.propostaPacelasGeradas)

                'Preenchendo dados da comissão
                If Not IsNothing(request.propostaComissao) Then
                    ' Commission, commission instalments, index plans and insurance are filled
                    ' only when their list is present and non-empty. Otherwise the repository
                    ' variable stays Nothing, and Nothing is what GravarProposta or
                    ' AlterarProposta receives for that section.
                    If request.propostaComissao.Count > 0 Then
                        rpPropostaComissao = PreencherDadosComissao(request.propostaComissao, request.proposta.numProposta.Value)
                    End If
                End If

                If Not IsNothing(request.propostaComissaoParc) Then
                    If request.propostaComissaoParc.Count > 0 Then
                        rpPropostaComissaoParc = PreencherDadosComissaoParcelamento(request.propostaComissaoParc, request.proposta.numProposta.Value)
                    End If
                End If

                'Preenchendo dados da Itens
                rpPropostaItens = PreencherDadosPropostaItens(request.propostaItens, request.proposta.numProposta.Value, request.proposta.codigoEmpresa)

                'Preenchendo os dados da proposta cliente
                rpPropostaClientes = PreencherDadosPropostaCliente(request.propostaCliente, request.proposta.numProposta.Value)

                'Preenchendo os dados dos planos indexadores
                If Not IsNothing(request.propostaPlanoIndex) Then
                    If request.propostaPlanoIndex.Count > 0 Then
                        rpPropostaPlanoIndex = PreencerDadosPropostaPlanoIndex(request.propostaPlanoIndex, request.proposta.numProposta.Value)
                    End If
                End If

                'Preenchendo dados do seguro
                If Not IsNothing(request.propostaSeguro) Then
                    If request.propostaSeguro.Count > 0 Then
                        rpPropostaSeguro = PreencherDadosPropostaSeguro(request.propostaSeguro, request.proposta.numProposta.Value)
                    End If
                End If


                ' Retention costs are considered only for TipoVenda_pven 1 or 2. For any other
                ' sale type both retention variables stay Nothing, even if the request sends them.
                ' propostaCustasRetencao is tested only for Nothing, while its parcel list also
                ' needs at least one entry.
                If rpPropostaVendaInfo.TipoVenda_pven = 1 Or rpPropostaVendaInfo.TipoVenda_pven = 2 Then

                    'Preenchendo repositório para custas retenção
                    If Not IsNothing(request.propostaCustasRetencao) Then
                        rpPropostaCustasRetencao = PreencherDadosCustaRetencao(request.propostaCustasRetencao, request.proposta.numProposta.Value)
                    End If

                    If Not IsNothing(request.propostaCustasRetencaoParcela) Then
                        If request.propostaCustasRetencaoParcela.Count > 0 Then
                            rpPropostaCustasRetencaoParcela = PreencherDadosCustaRetencaoParcela(request.propostaCustasRetencaoParcela, request.proposta.numProposta.Value)
                        End If
                    End If
                End If

                'Preenchendo Repositório para CAP
                If Not IsNothing(request.propostaCap) Then
                    ' CAP data is filled whenever it is present, whatever the sale type.
                    rpPropostaCap = PeencherDadosPropostaCap(request.propostaCap, request.proposta.numProposta.Value)
                End If

                ' Shopping data is used only for TipoVenda_pven 5. Like the items, it also
                ' receives the company code.
                If rpPropostaVendaInfo.TipoVenda_pven = 5 Then
                    If Not IsNothing(request.propostaShopping) Then
                        rpPropostaShopping = PreencherDadosPropostaShopping(request.propostaShopping, request.proposta.numProposta.Value, request.proposta.codigoEmpresa)
                    End If
                End If

                ' A number of 0 takes the create path and any other number takes the alter path.
                ' Both calls receive the same fifteen arguments in the same positional order, and
                ' that order must match between them when either is edited.
                If request.proposta.numProposta.Equals(0) OrElse request.proposta.numProposta.Equals(Nothing) Then

                    'Gravando a nova proposta
                    propostaVenda.GravarProposta(rpPropostaVendaInfo, rpPropostaParcelas, rpPropostaParcelasLogRenegociadas,
                                                rpPropostaParcelasGeradas, rpPropostaComissao, rpPropostaItens, rpPropostaClientes,
                                                rpPropostaPlanoIndex, rpPropostaSeguro, request.proposta.usuarioCadastro,
                                                rpPropostaCustasRetencao, rpPropostaCustasRetencaoParcela, rpPropostaComissaoParc, rpPropostaCap, rpPropostaShopping)

                Else


                    ' Alteration is refused with a 400 response when the proposal has active
                    ' receipts or bank slips. The check runs after every repository has been
                    ' filled but before AlterarProposta is called.
                    If propostaVenda.PropostaPossuiRecebimentoOuBoletoAtivo(request.proposta.numProposta.Value, usuario) Then
                        Return BadRequest("A proposta possui recebimentos ou boletos ativos. Não é possível alterá-la.")
                    End If

                    'caso já exista a proposta então será altera..
                    propostaVenda.AlterarProposta(rpPropostaVendaInfo, rpPropostaParcelas, rpPropostaParcelasLogRenegociadas,
                                                rpPropostaParcelasGeradas, rpPropostaComissao, rpPropostaItens, rpPropostaClientes,
                                                rpPropostaPlanoIndex, rpPropostaSeguro, request.proposta.usuarioCadastro,
                                                rpPropostaCustasRetencao, rpPropostaCustasRetencaoParcela, rpPropostaComissaoParc, rpPropostaCap, rpPropostaShopping)

                End If

                ' The returned number is read from rpPropostaVendaInfo after the create or alter
                ' call, not from the request.
                codigoProposta = rpPropostaVendaInfo.NumProp_pven

                Return Ok(codigoProposta)

            Catch ex As Exception
                Return ServerError(ex)
            End Try
        End Function

        Private Function PreencherParcelasUauWeb(numProposta As Integer, listaParcelas As List(Of Models.ModeloVenda.PropostaParcelasGeradas)) As Talledex.UAU.Repositorio.PropostaParcela
            Dim rpPropostaParcelas As New Talledex.UAU.Repositorio.PropostaParcela
            Dim rpPropostaParcelasInfo As New Talledex.UAU.Repositorio.PropostaParcelaInfo

            Try

                ' Builds one PropostaParcelaInfo per generated parcel, in list order. A null list
                ' throws here, and the exception is rethrown to the route.
                For Each item In listaParcelas

                    ' A fresh object per item keeps values set for an earlier parcel, including
                    ' columns set to null, from carrying into the next row.
                    rpPropostaParcelasInfo = New Talledex.UAU.Repositorio.PropostaParcelaInfo

                    With item

                        If numProposta.Equals(0) Then
                            rpPropostaParcelasInfo.NumProp_ppar = 0
                        Else
                            rpPropostaParcelasInfo.NumProp_ppar = numProposta
                        End If
                        ' chaveParcelaGerada fills both the generated-parcel number and the origin
                        ' column.
                        rpPropostaParcelasInfo.NumParcGer_ppar = item.chaveParcelaGerada
                        rpPropostaParcelasInfo.Tipo_pPar = item.tipoParcela
                        rpPropostaParcelasInfo.NumParc_ppar = item.numeroParcela
                        rpPropostaParcelasInfo.Data_ppar = item.dataVencimento
                        ' Each date is assigned, then assigned again from FormatDateTime with
                        ' ShortDate. Only the date part is kept, so a due date with a time of day
                        ' loses that time. The same pattern repeats for the index, interest,
                        ' start, second-interest and rental dates.
                        rpPropostaParcelasInfo.Data_ppar = FormatDateTime(rpPropostaParcelasInfo.Data_ppar, DateFormat.ShortDate)
                        rpPropostaParcelasInfo.Valor_ppar = item.valorParcela
                        rpPropostaParcelasInfo.Origem_ppar = item.chaveParcelaGerada
                        rpPropostaParcelasInfo.JurosParc_ppar = item.jurosParcela
                        rpPropostaParcelasInfo.CodTv_ppar = item.tipoVencimentoParcela
                        rpPropostaParcelasInfo.CodIdx_ppar = item.planoIndexReajuste
                        rpPropostaParcelasInfo.AmortParc_ppar = CType(item.amortizacaoParcela, Byte)
                        rpPropostaParcelasInfo.BeginEndParc_ppar = item.beginEndParcela
                        rpPropostaParcelasInfo.DataIdxParc_ppar = item.dataPlanoIndexParcela
                        rpPropostaParcelasInfo.DataIdxParc_ppar = FormatDateTime(rpPropostaParcelasInfo.DataIdxParc_ppar, DateFormat.ShortDate)
                        rpPropostaParcelasInfo.DataJurParc_ppar = item.dataJurosParcela
                        rpPropostaParcelasInfo.DataJurParc_ppar = FormatDateTime(rpPropostaParcelasInfo.DataJurParc_ppar, DateFormat.ShortDate)
                        rpPropostaParcelasInfo.TotParc_ppar = CType(item.qtdTotalParcela, Short)
                        rpPropostaParcelasInfo.DataParc_ppar = item.dataIncioParcela
                        rpPropostaParcelasInfo.DataParc_ppar = FormatDateTime(rpPropostaParcelasInfo.DataParc_ppar, DateFormat.ShortDate)
                        rpPropostaParcelasInfo.GrupoIdx_ppar = CType(item.planoIndexParcela, Short)
                        rpPropostaParcelasInfo.GrupoParc_ppar = CType(item.grupoParcela, Short)
                        ' Fine and late interest are set to 1, and tax and CPMF to 0, for every
                        ' parcel, whatever the item carries.
                        rpPropostaParcelasInfo.CobrarMulta_ppar = 1
                        rpPropostaParcelasInfo.CobrarJurosAtr_ppar = 1
                        rpPropostaParcelasInfo.CobrarImposto_ppar = 0
                        rpPropostaParcelasInfo.CobrarCPMF_ppar = 0
                        rpPropostaParcelasInfo.TotParcGrupo_ppar = CType(item.qtdTotalGrupo, Short)
                        rpPropostaParcelasInfo.DtJurosComJuros_ppar = item.jurosComJuros

                        ' A zero grace period is stored as a database null, not as 0, and any
                        ' other value is narrowed to Short. For example, 0 gives null and 5 gives
                        ' 5. Correction grace and pro-rata interest below follow the same rule.
                        Select Case item.carenciaAtraso
                            Case 0
                                rpPropostaParcelasInfo.SetColumnNull(rpPropostaParcelasInfo.ColumnNames.CarenciaAtraso_ppar)
                            Case Else
                                rpPropostaParcelasInfo.CarenciaAtraso_ppar = CType(item.carenciaAtraso, Short)
                        End Select

                        Select Case item.carenciaAtrasoCorrecao
                            Case 0
                                rpPropostaParcelasInfo.SetColumnNull(rpPropostaParcelasInfo.ColumnNames.CarenciaAtrasoCorrecao_ppar)
                            Case Else
                                rpPropostaParcelasInfo.CarenciaAtrasoCorrecao_ppar = CType(item.carenciaAtrasoCorrecao, Short)
                        End Select

                        Select Case item.cobrarJurosProRata
                            Case 0
                                rpPropostaParcelasInfo.SetColumnNull(rpPropostaParcelasInfo.ColumnNames.CobrarJurosProRata_ppar)
                            Case Else
                                rpPropostaParcelasInfo.CobrarJurosProRata_ppar = item.cobrarJurosProRata
                        End Select

                        ' The second interest date becomes null when it equals Nothing or
                        ' Date.MinValue. Otherwise it keeps only its date part.
                        If item.dataSegundoJuros.Equals(Nothing) Then
                            rpPropostaParcelasInfo.SetColumnNull(rpPropostaParcelasInfo.ColumnNames.DataSegJuros_ppar)
                        ElseIf item.dataSegundoJuros = Date.MinValue Then
                            rpPropostaParcelasInfo.SetColumnNull(rpPropostaParcelasInfo.ColumnNames.DataSegJuros_ppar)
                        Else
                            rpPropostaParcelasInfo.DataSegJuros_ppar = item.dataSegundoJuros
                            rpPropostaParcelasInfo.DataSegJuros_ppar = FormatDateTime(rpPropostaParcelasInfo.DataSegJuros_ppar, DateFormat.ShortDate)
                        End If

                        ' The percentage is written only when the date test passes and a non-zero
                        ' value is present. For example, a set date with 2.5 stores 2.5, while 2.5
                        ' with no date stores null.
                        If item.dataSegundoJuros.Equals(Nothing) OrElse Not item.percentualSegundoJuros.HasValue OrElse item.percentualSegundoJuros = 0 Then
                            rpPropostaParcelasInfo.SetColumnNull(rpPropostaParcelasInfo.ColumnNames.PorcSegJuros_ppar)
                        Else
                            rpPropostaParcelasInfo.PorcSegJuros_ppar = item.percentualSegundoJuros
                        End If

                        ' This flag is copied as is, with no null-for-zero rule, unlike
                        ' cobrarJurosProRata above.
                        rpPropostaParcelasInfo.CobrarJurosProRataPrimeiroMes_ppar = item.cobrarJurosProRataPrimeiroMes

                        ' The rental period start follows the same null rule as the second
                        ' interest date.
                        If item.dataInicioAluguel.Equals(Nothing) Then
                            rpPropostaParcelasInfo.SetColumnNull(rpPropostaParcelasInfo.ColumnNames.DataIniPeriodoAluguel_ppar)
                        ElseIf item.dataInicioAluguel = Date.MinValue Then
                            rpPropostaParcelasInfo.SetColumnNull(rpPropostaParcelasInfo.ColumnNames.DataIniPeriodoAluguel_ppar)
                        Else
                            rpPropostaParcelasInfo.DataIniPeriodoAluguel_ppar = item.dataInicioAluguel
                            rpPropostaParcelasInfo.DataIniPeriodoAluguel_ppar = FormatDateTime(rpPropostaParcelasInfo.DataIniPeriodoAluguel_ppar, DateFormat.ShortDate)
                        End If

                        rpPropostaParcelasInfo.CobrarTaxaAdm_ppar = item.cobrarTaxaAdministrativa
                    End With
                    ' After each row is appended, the default view's filter is cleared.
                    rpPropostaParcelas.AddNew(rpPropostaParcelasInfo)
                    rpPropostaParcelas.DefaultView.Filter = ""
                Next

                Return rpPropostaParcelas
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps renegotiation parcels onto the given proposal number. TaxaJurosMora fills both
        ''' jurosParcela and TaxaJuros_ppar, and tax and CPMF are always 0.
        ''' </summary>
        Public Function TraduzirRequestParcelasGeradas(proposta As Integer, parcelas As List(Of Models.Proposta.ParcelaRenegociacaoRequest)) As List(Of PropostaParcelasGeradas)
            Try
                ' ConcurrentBag takes the adds from several threads at once, which a plain List
                ' does not support.
                Dim listaParcelas As Concurrent.ConcurrentBag(Of PropostaParcelasGeradas) = New Concurrent.ConcurrentBag(Of PropostaParcelasGeradas)

                ' Parcels are mapped in parallel, so the order of the returned list is not tied to
                ' the request order. An empty list gives an empty result.
                Parallel.ForEach(parcelas, Sub(prc)

                                               ' Both Cobrar_juros and Cobrar_multa come from the
                                               ' request here. The parcel key feeds both
                                               ' chaveParcelaGerada and Origem_ppar. carenciaAtraso
                                               ' takes the mora-interest grace and
                                               ' carenciaAtrasoCorrecao takes the correction grace.
                                               listaParcelas.Add(New PropostaParcelasGeradas With {
                                                                       .Cobrar_juros = prc.JurosAtrasoRenegociacao,
                                                                       .Cobrar_multa = prc.MultaAtrasoRenegociacao,
                                                                       .NumProp_ppar = proposta,
                                                                       .chaveParcelaGerada = prc.ChaveParcela,
                                                                       .tipoParcela = prc.Tipo,
                                                                       .numeroParcela = prc.Numero,
                                                                       .dataVencimento = prc.DataVencimento,
                                                                       .valorParcela = prc.Valor,
                                                                       .Origem_ppar = prc.ChaveParcela,
                                                                       .jurosParcela = prc.TaxaJurosMora,
                                                                       .tipoVencimentoParcela = prc.CodigoTipoVencimentoCorrecao,
                                                                       .amortizacaoParcela = prc.PercentualAmortizacao,
                                                                       .dataPlanoIndexParcela = prc.DataIndexadorCorrecao,
                                                                       .qtdTotalParcela = prc.QtdeParcelas,
                                                                       .planoIndexReajuste = prc.CodigoIndexadorCorrecao,
                                                                       .TaxaJuros_ppar = prc.TaxaJurosMora,
                                                                       .CobrarImposto_ppar = 0,
                                                                       .CobrarCPMF_ppar = 0,
                                                                       .planoIndexParcela = prc.GrupoPlanoIndexador,
                                                                       .dataJurosParcela = prc.DataIndexadorJuros,
                                                                       .grupoParcela = prc.GrupoParcela,
                                                                       .dataIncioParcela = prc.DataIncioPagamento,
                                                                       .qtdTotalGrupo = prc.TotalParcelasEmCadaGrupo,
                                                                        .carenciaAtraso = prc.CarenciaJurosMora,
                                                                        .carenciaAtrasoCorrecao = prc.CarenciaCorrecao
                                                                       })
                                           End Sub)
                ' Parallel.ForEach returns only after every parcel has been processed, so ToList
                ' copies a complete bag.
                Return listaParcelas.ToList

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' ToList runs the Select at once, so the strings are built at call time and keep the order
        ''' of the input list.
        ''' </summary>
        Public Function TraduzirRequestParcelasSelecionadas(numProposta As Integer, parcelas As List(Of Models.Proposta.ParcelaSelRenegociacaoRequest)) As List(Of String)
            ' Each selected parcel becomes "proposal-key", as RenegociarProposta splits it. For
            ' example, proposal 1234 and key 7 give "1234-7". A null list throws.
            Return parcelas.Select(Function(f) $"{numProposta}-{f.ChaveParcela}").ToList
        End Function
#End Region

    End Class
End Namespace
