' Web API endpoints that return the correction statement for one installment of a sale, and that
' create, cancel and read card payment orders for installments. Each endpoint upper-cases the
' authenticated user and then runs a chain of guard checks: the company/project exists, the user
' can access it, the user holds a named permission and, for card orders, the card integration
' setting is filled in. The first check that fails ends the request, with a BadRequest for bad
' data or NaoAutorizado for access failures. Only then are the sales managers called, and
' exceptions raised inside each Try become a ServerError response.
Imports Talledex.UAU.Vendas.DTOs.Cartao
Imports Talledex.UAU.Vendas.Enumeradores
Imports UAUApi.Models.Venda.VendaIntegracao
Imports Talledex.UAU
Imports System.Web.Http
Imports UAUApi.Models.Venda
Imports Talledex.UAU.Vendas.DTOs
Imports Dradevio.Utils
Imports Swashbuckle.Swagger.Annotations

Namespace Venda
Partial Public Class VendaController
    Inherits ApiController

    ''' <summary>
    ''' Returns the correction statement of one installment. The checks run from broadest to
    ''' narrowest: project, access, consult permission, sale, then installment. So a missing sale is
    ''' reported before a missing installment, and the statement is only computed once both are
    ''' known to exist.
    ''' </summary>
    <Route("ConsultarDemonstrativoCorrecao")>
    <Integracao>
    <SwaggerResponse(System.Net.HttpStatusCode.OK, Type:=GetType(DemonstrativoCorrecao), Description:="Requisição realizada com sucesso.")>
    <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, Type:=GetType(ResponseHandler), Description:="Não foi possível realizar sua requisição.")>
    <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
    Public Function ConsultarDemonstrativoCorrecao(request As DemonstrativoCorrecaoRequest) As IHttpActionResult
        ' Runs before the Try, so a failure while reading the user is not turned into a
        ' ServerError by the Catch below. The upper-cased name is what every later access and
        ' permission lookup receives.
        Dim usuarioLogado As String = UCase(AutenticadorHandler.UsuarioAutenticado())
        Dim gc As New Comp.GerPermissoes
        Dim vp As New Comp.Seguranca.ValidadePermissao
        Dim go As New Comp.GerObras
        Dim gv As New Comp.GerVenda
        Dim rs As New Comp.ResultadoExecucao
        Dim gvd As New Vendas.Gerenciadores.GerVenda
        Dim oDemonst As New Vendas.DTODemonstrativoCorrecao

        Try
            ' Existence is judged by row count here: zero rows for the company/project key gives a
            ' BadRequest. The card order endpoints test DefaultView.EOF for the same purpose.
            If go.ConsultarObraPorChave(request.empresa, request.obra).RowCount = 0 Then
                Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
            End If

            rs = go.VerificarUsuarioAcessoNaObra(usuarioLogado, request.empresa, request.obra)
            If Not rs.Sucesso Then
                Return ResponseHandler.NaoAutorizado(rs.Mensagem)
            End If

            ' The consult permission on FIRESVENDA is checked without a company or project, unlike
            ' the per-project discount check in GravarPedidoDeRecebimento.
            vp = gc.UsuarioPossuiPermissao(usuarioLogado, "FIRESVENDA", Comp.EnumPermissaoUAU.Consulta)

            If Not vp.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(vp.MensValidacao)
            End If

            ' A failed check returns the manager's own message as BadRequest, so callers see the
            ' reason from the manager.
            rs = gv.VerificaResumoVendaExiste(request.empresa, request.obra, request.venda)

            If Not rs.Sucesso Then
                Return ResponseHandler.BadRequest(rs.Mensagem)
            End If

            ' The installment is identified by four values together within the sale: number,
            ' general number and type.
            rs = gvd.VerificarParcelaExisteNaVenda(request.empresa, request.obra, request.venda, request.numeroParcela, request.numeroParcelaGeral, request.tipoParcela)

            If Not rs.Sucesso Then
                Return ResponseHandler.BadRequest(rs.Mensagem)
            End If

            ' .Date drops the time of day, so a dataCalculo of 14:30 reaches the manager as
            ' midnight of the same day, and so does dataCorrecao. valorAntecipado is passed
            ' unchanged.
            oDemonst = gvd.RetornarDemonstrativoCorrecao(request.empresa, request.obra, request.venda, request.numeroParcela, request.numeroParcelaGeral, request.tipoParcela, request.dataCalculo.Date(), request.dataCorrecao.Date, request.valorAntecipado)

            Return Ok(PreencherDemonstrativoCorrecao(oDemonst))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Copies the manager's DTO field by field into the API response model, building new nested
    ''' objects and new lists so the response shares no instances with the DTO.
    ''' </summary>
    Private Function PreencherDemonstrativoCorrecao(oDemonst As Vendas.DTODemonstrativoCorrecao) As DemonstrativoCorrecao
        Dim oDemonstrativoCorrecao As New DemonstrativoCorrecao

        Try
            With oDemonstrativoCorrecao
                .codigoEmpresa = oDemonst.codigoEmpresa
                .descricaoEmpresa = oDemonst.descricaoEmpresa
                .codigoObra = oDemonst.codigoObra
                .descricaoObra = oDemonst.descricaoObra
                .numeroVenda = oDemonst.numeroVenda
                .codigoCliente = oDemonst.codigoCliente
                .nomeCliente = oDemonst.nomeCliente
                .dataVenda = oDemonst.dataVenda
                .valorMulta = oDemonst.valorMulta
                .valorJurosAtraso = oDemonst.valorJurosAtraso
                .valorCorrecao = oDemonst.valorCorrecao
                .valorCorrecaoAtraso = oDemonst.valorCorrecaoAtraso
                .valorOutros = oDemonst.valorOutros
                .valorDescontoAdiantamento = oDemonst.valorDescontoAdiantamento
                .valorDescontoImposto = oDemonst.valorDescontoImposto
                .valorDescontoCusta = oDemonst.valorDescontoCusta
                .valorResiduo = oDemonst.valorResiduo
                .valorDesconto = oDemonst.valorDesconto
                .parcelaRecebida = oDemonst.parcelaRecebida
                .valorPago = oDemonst.valorPago
                .valorReajustado = oDemonst.valorReajustado
                .valorJuros = oDemonst.valorJuros
                .valorPrincipal = oDemonst.valorPrincipal
                .valorBase = oDemonst.valorBase

                ' Reads every field from oDemonst.parametrosParcela. If that object is Nothing,
                ' this line throws and the exception travels up to the caller's ServerError.
                .parametrosParcela = New ParametrosParcela With
                    {
                        .dataCalculo = oDemonst.parametrosParcela.dataCalculo,
                        .dataCorrecao = oDemonst.parametrosParcela.dataCorrecao,
                        .dataVencimento = oDemonst.parametrosParcela.dataVencimento,
                        .descricaoTipo = oDemonst.parametrosParcela.descricaoTipo,
                        .jurosAtraso = oDemonst.parametrosParcela.jurosAtraso,
                        .multa = oDemonst.parametrosParcela.multa,
                        .primeiraTaxaJuros = oDemonst.parametrosParcela.primeiraTaxaJuros,
                        .segundaTaxaJuros = oDemonst.parametrosParcela.segundaTaxaJuros,
                        .tipo = oDemonst.parametrosParcela.tipo,
                        .valorOriginal = oDemonst.parametrosParcela.valorOriginal
                    }

                ' The list is created before the loop, so an empty source yields an empty list
                ' rather than Nothing. Only five fields are copied for each DTOItemVenda.
                .itens = New List(Of ItemDemonstrativoCorrecao)

                For Each item As Vendas.DTOItemVenda In oDemonst.itens
                    .itens.Add(
                        New ItemDemonstrativoCorrecao With
                        {
                            .codigoProduto = item.codigoProduto,
                            .descricaoProduto = item.descricaoProduto,
                            .identificador = item.identificador,
                            .numeroPersonalizacao = item.numeroPersonalizacao,
                            .quantidade = item.quantidade
                        }
                    )
                Next

                ' Holds the correction options (plan index, prorata, growth, residue, negative
                ' correction) copied as they are. As with parametrosParcela, a Nothing source
                ' throws here.
                .dadosCorrecao = New DadosCorrecao With
                    {
                        .comPlanoIdx = oDemonst.dadosCorrecao.comPlanoIdx,
                        .correcaoCrescente = oDemonst.dadosCorrecao.correcaoCrescente,
                        .correcaoProrata = oDemonst.dadosCorrecao.correcaoProrata,
                        .frequenciaReajuste = oDemonst.dadosCorrecao.frequenciaReajuste,
                        .gerarResiduo = oDemonst.dadosCorrecao.gerarResiduo,
                        .reajusteNaoMensal = oDemonst.dadosCorrecao.reajusteNaoMensal,
                        .reatrocaoIdx = oDemonst.dadosCorrecao.reatrocaoIdx,
                        .zerarCorrecaoNegativa = oDemonst.dadosCorrecao.zerarCorrecaoNegativa
                    }

                ' Same pattern as the items: the list is created first, then filled from the DTO.
                .demonstrativoCorrecao = New List(Of ValoresDemonstrativoCorrecao)

                ' One output row per DTO row, in the DTO's order, so the periods appear in the
                ' sequence the manager produced them.
                For Each oVDC As Vendas.DTOValoresDemonstrativoCorrecao In oDemonst.demonstrativoCorrecao
                    .demonstrativoCorrecao.Add(
                        New ValoresDemonstrativoCorrecao With
                        {
                            .coeficienteIndice = oVDC.coeficienteIndice,
                            .correcaoAtraso = oVDC.correcaoAtraso,
                            .dataCorrecao = oVDC.dataCorrecao,
                            .dataFinal = oVDC.dataFinal,
                            .dataInicial = oVDC.dataInicial,
                            .fator = oVDC.fator,
                            .indice = oVDC.indice,
                            .quantidadeDias = oVDC.quantidadeDias,
                            .valorCorrigido = oVDC.valorCorrigido,
                            .valorDia = oVDC.valorDia,
                            .valorIndice = oVDC.valorIndice
                        }
                    )
                Next
            End With

            Return oDemonstrativoCorrecao
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. ConsultarDemonstrativoCorrecao
            ' catches it and answers ServerError.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates a card payment order for installments of a sale. It validates the request, builds
    ''' the order DTO, fills in the establishment data, recomputes installment values, validates
    ''' them and generates the order. It then reads the stored order back as the response.
    ''' </summary>
    <Route("GravarPedidoDeRecebimento")>
    <Integracao>
    <SwaggerResponse(System.Net.HttpStatusCode.OK, Type:=GetType(IntencaoPedido), Description:="Requisição realizada com sucesso.")>
    <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, Type:=GetType(ResponseHandler), Description:="Não foi possível realizar sua requisição.")>
    <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
    Public Function GravarPedidoDeRecebimento(request As PedidoRecebimentoRequest) As IHttpActionResult
        Dim go As New Comp.GerObras
        Dim gp As New Vendas.Gerenciadores.GerPedidoRecebimentoCartao
        Dim oPedidoProduto As Vendas.DTOs.DTOPedidoProdutoNTK
        Dim gcfg As New Comp.GerConfiguracoesUAU
        Dim usuarioLogado As String = UCase(AutenticadorHandler.UsuarioAutenticado())
        Dim gc As New Comp.GerPermissoes
        Dim vp As New Comp.Seguranca.ValidadePermissao
        Dim rs As New Comp.ResultadoExecucao
        Dim oRec As New UAUADODB.Recordset
        Dim rp As New Repositorio.PedidosRecebimento
        Dim ro As New Repositorio.Obras
        Dim gmp As New Comp.GerMeioPagamento
        Dim pedi As Integer
        Dim msg As String = String.Empty
        Dim oPedidoRecebimento As New IntencaoPedido

        Try
            ' The null check comes first because every later step reads request fields.
            If IsNothing(request) Then
                Return ResponseHandler.BadRequest("Informe os dados do pedido de recebimento.")
            End If

            ' The general Gravar permission on VEPEDIDORECEBIMENTO is checked before anything
            ' touches the database about the project.
            vp = gc.UsuarioPossuiPermissao(usuarioLogado, "VEPEDIDORECEBIMENTO", Comp.EnumPermissaoUAU.Gravar)

            If Not vp.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(vp.MensValidacao)
            End If

            ' The early-payment discount permission is checked at most once, and only if some
            ' installment has ValorDescontoAntecipado above zero. Exit For stops after the first
            ' such installment, so three discounted installments cause one check. With no
            ' discounts, or an empty list, no check runs.
            For Each parc In request.Parcelas
                If parc.ValorDescontoAntecipado > 0 Then
                    ' This overload scopes the permission to the request's company and project.
                    vp = gc.UsuarioPossuiPermissao(usuarioLogado, request.Empresa, request.Obra, "VEDESCONTOANTEC", Comp.EnumPermissaoUAU.Gravar)
                    If Not vp.TemPermissao Then
                        Return ResponseHandler.NaoAutorizado(vp.MensValidacao)
                    End If

                    Exit For
                End If
            Next

            ' An EOF view means no row matched the company/project key.
            If go.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
            End If

            rs = go.VerificarUsuarioAcessoNaObra(usuarioLogado, request.Empresa, request.Obra)
            If Not rs.Sucesso Then
                Return ResponseHandler.NaoAutorizado(rs.Mensagem)
            End If

            ' An empty integration setting rejects the order before any DTO is built.
            If gcfg.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao") = "" Then
                Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória." & vbNewLine &
                                                  "Por favor, verifique se ela está cadastrada em: " &
                                                  "Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.")
            End If

            ' Obra is upper-cased with CustomToUpper, and QtdeParcelas fills both QtdMaxParcela
            ' and quantidadeFixaParcelas. ValorTotal equals ValorLiquido only when TipoRecebimento
            ' is Total, so a Total request with ValorLiquido 1500 gives 1500 and any other type
            ' gives 0. tipoFinanciamento is 4 when FormaPgto is 2 and 1 otherwise.
            oPedidoProduto = New Vendas.DTOs.DTOPedidoProdutoNTK() With {
                  .Empresa = request.Empresa,
                  .Obra = Helpers.Extensoes.StringHelpers.CustomToUpper(request.Obra),
                  .Estabelecimento = request.Estabelecimento,
                  .QtdMaxParcela = request.QtdeParcelas,
                  .Usuario = usuarioLogado,
                  .Modalidade = request.FormaPgto,
                  .ParteParcela = request.TipoRecebimento,
                  .Antecipacao = request.Antecipacao,
                  .ValorTotal = IIf(request.TipoRecebimento = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimentoCartao.Total, request.ValorLiquido, 0),
                  .OrigemPedido = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemRecebimento.Integração,
                  .quantidadeFixaParcelas = request.QtdeParcelas,
                   .tipoFinanciamento = IIf(request.FormaPgto = 2, 4, 1)
                 }

            ' Starts the installment list empty, so each request produces exactly one entry per
            ' request installment.
            oPedidoProduto.Parcelas = New List(Of Vendas.DTOs.DTODadosParcelaPedido)

            ' Each installment takes its company, sale number (NumContrato) and DataCalculo from
            ' the request. TipoParcela is upper-cased, but the installment's Obra keeps the
            ' request's original casing, unlike the order's Obra above.
            For Each parcela As UAUApi.Models.Venda.ParcelasPedido In request.Parcelas
                oPedidoProduto.Parcelas.Add(New Vendas.DTOs.DTODadosParcelaPedido() With {
                                          .Empresa = request.Empresa,
                                          .Obra = request.Obra,
                                          .NumeroDaVenda = request.NumContrato,
                                          .NumeroDaParcela = parcela.NumeroParcela,
                                          .NumeroDaParcelaGeral = parcela.NumeroParcelaGeral,
                                          .TipoDaParcela = Helpers.Extensoes.StringHelpers.CustomToUpper(parcela.TipoParcela),
                                          .DataCalculo = request.DataCalculo,
                                          .ValorDesconto = parcela.ValorDesconto,
                                          .ValorDescontoAntecipacao = parcela.ValorDescontoAntecipado
                                          })
            Next

            ' This validation sees the DTO before the establishment fields and FormaPgto are set.
            rs = gp.ValidarPedidoDeRecebimento(oPedidoProduto)

            If Not rs.Sucesso Then
                Return ResponseHandler.BadRequest(rs.Mensagem)
            End If

            With oPedidoProduto
                ' Three values are copied as strings from the establishment record's current row.
                oRec = gmp.BuscarEstabelecimento(request.Empresa, request.Obra, request.Estabelecimento)
                .CodEstabecimento = oRec.Fields("Num_est").Value.ToString
                .Produto = oRec.Fields("NumProduto_est").Value.ToString
                .Adiquirente = oRec.Fields("NumAdq_est").Value.ToString
                ' A request FormaPgto of 0 becomes 22 on the order, and any other value, such as 1
                ' or 2, becomes 21.
                If request.FormaPgto = 0 Then
                    .FormaPgto = 22
                Else
                    .FormaPgto = 21
                End If
            End With

            ' Runs after the establishment data is set and before the value validation; its return
            ' value is not kept.
            gp.RetornarParcelasPedidosReajustadas(oPedidoProduto)

            ' Unlike the earlier validation, this one also receives the user name.
            rs = gp.ValidarValoresParcelasPedido(oPedidoProduto, usuarioLogado)
            If Not rs.Sucesso Then
                Return ResponseHandler.BadRequest(rs.Mensagem)
            End If

            ' pedi starts at 0, is passed here, and is then used as the key of the new order in
            ' the lookups below.
            rs = gp.GerarPedidoPgtoProduto(oPedidoProduto, pedi)

            If rs.Sucesso Then
                ' The result of this lookup is not kept.
                gp.BuscarPedidoRecebimento(pedi, request.Empresa, request.Obra)
                ' msg works as the error channel: a non-empty msg after the read-back turns into a
                ' BadRequest even though the order was generated.
                oPedidoRecebimento = gp.ConsultarPedidoRecebimento(pedi, request.Empresa, request.Obra, usuarioLogado, msg)
                If Not String.IsNullOrEmpty(msg) Then
                    Return ResponseHandler.BadRequest(msg)
                End If
                Return Ok(oPedidoRecebimento)
            Else
                Return ResponseHandler.BadRequest(rs.Mensagem)
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Cancels a card payment order. It checks the integration setting, project, access and
    ''' Cancelar permission, in that order. Every row of the order must still be open before the
    ''' manager is asked to cancel it.
    ''' </summary>
    <Route("CancelarPedidoDeRecebimento")>
    <Integracao>
    <SwaggerResponse(System.Net.HttpStatusCode.OK, Type:=GetType(IntencaoPedido), Description:="Requisição realizada com sucesso.")>
    <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, Type:=GetType(ResponseHandler), Description:="Não foi possível realizar sua requisição.")>
    <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
    Public Function CancelarPedidoDeRecebimento(request As PedidoRequest) As IHttpActionResult
        Dim gp As New Vendas.Gerenciadores.GerPedidoRecebimentoCartao
        Dim rp As New Repositorio.PedidosRecebimento
        Dim rs As New Comp.ResultadoExecucao
        Dim usuarioLogado As String = UCase(AutenticadorHandler.UsuarioAutenticado())
        Dim gc As New Comp.GerPermissoes
        Dim vp As New Comp.Seguranca.ValidadePermissao
        Dim go As New Comp.GerObras
        Dim gcfg As New Comp.GerConfiguracoesUAU
        Dim msg As String = String.Empty
        Dim ro As New Repositorio.Obras
        Dim oPedidoRecebimento As New IntencaoPedido

        Try
            ' Null is rejected before the configuration read, since later steps read request
            ' fields.
            If IsNothing(request) Then
                Return ResponseHandler.BadRequest("Informe os dados do pedido de recebimento!")
            End If

            If gcfg.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao") = "" Then
                Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória!" & vbNewLine &
                                          "Por favor, verifique o cadastro da mesma em: " &
                                          "Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.")
            End If

            If go.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
            End If

            rs = go.VerificarUsuarioAcessoNaObra(usuarioLogado, request.Empresa, request.Obra)
            If Not rs.Sucesso Then
                Return ResponseHandler.NaoAutorizado(rs.Mensagem)
            End If

            vp = gc.UsuarioPossuiPermissao(usuarioLogado, "VEPEDIDORECEBIMENTO", Comp.EnumPermissaoUAU.Cancelar)
            If Not vp.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(vp.MensValidacao)
            End If

            ' The returned rows are the order's records. An empty view means the order number is
            ' unknown for that company/project.
            rp = gp.BuscarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra)

            If rp.DefaultView.EOF Then
                Return ResponseHandler.BadRequest("O pedido de recebimento: " &
                                                    request.Pedido &
                                                    " não está cadastrado no UAU!")
            End If

            ' Any single row whose Status_pr differs from EmAberto rejects the whole cancellation,
            ' so an order with one processed installment and two open ones is not cancelled.
            While Not rp.DefaultView.EOF
                If rp.DefaultView.Fields("Status_pr").Value <> Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.StatusPedidoRecebimentoCartao.EmAberto Then
                    Return ResponseHandler.BadRequest("O pedido de recebimento: " &
                                                       request.Pedido &
                                                       " não será cancelado porque existem parcelas vinculadas com status diferente de 0 - Em aberto.")
                End If
                rp.MoveNext()
            End While
            ' Rewinds the view after the scan.
            rp.DefaultView.MoveFirst()

            ' The cancellation is recorded with the integration origin and the calling user.
            rs = gp.CancelarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra, usuarioLogado, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.Integração)

            If rs.Sucesso Then
                ' Reads the order back after cancelling, so the response shows its state after the
                ' change. A non-empty msg becomes a BadRequest.
                oPedidoRecebimento = gp.ConsultarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra, usuarioLogado, msg)
                If String.IsNullOrEmpty(msg) Then
                    Return Ok(oPedidoRecebimento)
                Else
                    Return ResponseHandler.BadRequest(msg)
                End If
            Else
                ' The manager's message is appended on a new line after a fixed prefix.
                Return ResponseHandler.BadRequest("O pedido não foi cancelado!" & vbNewLine &
                                                  rs.Mensagem)
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns one card payment order. It runs the same guard sequence as the cancel endpoint but
    ''' checks the Consulta permission, and it applies no status rule.
    ''' </summary>
    <Route("ConsultarPedidoDeRecebimento")>
    <Integracao>
    <SwaggerResponse(System.Net.HttpStatusCode.OK, Type:=GetType(IntencaoPedido), Description:="Requisição realizada com sucesso.")>
    <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, Type:=GetType(ResponseHandler), Description:="Não foi possível realizar sua requisição.")>
    <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
    Public Function ConsultarPedidoDeRecebimento(request As PedidoRequest) As IHttpActionResult
        Dim gp As New Vendas.Gerenciadores.GerPedidoRecebimentoCartao
        Dim rp As New Repositorio.PedidosRecebimento
        Dim rs As New Comp.ResultadoExecucao
        Dim usuarioLogado As String = UCase(AutenticadorHandler.UsuarioAutenticado())
        Dim gc As New Comp.GerPermissoes
        Dim vp As New Comp.Seguranca.ValidadePermissao
        Dim go As New Comp.GerObras
        Dim gcfg As New Comp.GerConfiguracoesUAU
        Dim msg As String = String.Empty
        Dim oPedidoRecebimento As New IntencaoPedido
        Dim ro As New Repositorio.Obras

        Try
            ' Uses Is Nothing where the other endpoints call IsNothing; both reject a missing body
            ' first.
            If request Is Nothing Then
                Return ResponseHandler.BadRequest("Informe os dados do pedido de recebimento!")
            End If

            ' The integration setting is required even for a read.
            If gcfg.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao") = "" Then
                Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória!" & vbNewLine &
                                          "Por favor, verifique o cadastro da mesma em: " &
                                          "Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.")
            End If

            If go.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.")
            End If

            rs = go.VerificarUsuarioAcessoNaObra(usuarioLogado, request.Empresa, request.Obra)
            If Not rs.Sucesso Then
                Return ResponseHandler.NaoAutorizado(rs.Mensagem)
            End If

            vp = gc.UsuarioPossuiPermissao(usuarioLogado, "VEPEDIDORECEBIMENTO", Comp.EnumPermissaoUAU.Consulta)
            If Not vp.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(vp.MensValidacao)
            End If

            ' The lookup only confirms that the order exists; the response itself comes from
            ' ConsultarPedidoRecebimento below.
            rp = gp.BuscarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra)

            If rp.DefaultView.EOF Then
                Return ResponseHandler.BadRequest("O pedido de recebimento: " &
                                                    request.Pedido &
                                                    " não está cadastrado no UAU")
            End If

            ' As in the other endpoints, a message set in msg turns the result into a BadRequest
            ' instead of returning the object.
            oPedidoRecebimento = gp.ConsultarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra, usuarioLogado, msg)
            If Not String.IsNullOrEmpty(msg) Then
                Return ResponseHandler.BadRequest(msg)
            End If

            Return Ok(oPedidoRecebimento)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function
End Class
End Namespace
