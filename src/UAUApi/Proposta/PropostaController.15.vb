' Exposes four integration endpoints for card payment-receipt orders: create one from a sale's
' installments, cancel it, refresh its status, and read it back. Each action rejects a missing
' body, then checks the card-integration setting, that the company and site exist, the user's
' access to that site and a VEPEDIDORECEBIMENTO permission before touching any order. Every action
' keeps its state in local variables, with a GerPedidoRecebimentoCartao instance doing validation,
' persistence and lookup. Each successful path ends in ConsultarPedidoRecebimento, so the response
' body is an IntencaoPedido read back from the stored order. Any exception becomes a server-error
' response.
Imports System.Net
Imports System.Web.Http
Imports ComTypes = System.Runtime.InteropServices.ComTypes
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs.PedidoRecebimento
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.DTOs.Cartao
Imports Talledex.UAU.NotasFiscais.AppServices
Imports UAUApi.Models.Proposta
Imports UAUApi.Models.Venda
Imports UAUApi.Localizacao
Imports UAU.ContratosVendas.AppServices
Imports UAU.DocumentosDigitais
Imports Talledex.UAU.Cobranca.Extensoes
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comentario.AppService
Imports Talledex.UAU.Vendas.DTOs
Imports SerEnt = Talledex.UAU.Repositorio.ServiceEntitySuprimentos
Imports Typ = Talledex.UAU.Repositorio.Types
Imports Rep = Talledex.UAU.Repositorio.Repositorios
Imports Comp = Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Helpers.Extensoes
Imports UAU.Utils.Wrappers

Namespace Proposta
    Partial Public Class PropostaController
        Inherits ApiController

#Region "Integração"


#Region "Recebimentos"

        ''' <summary>
        ''' Creates a receipt order from the posted installments. Checks run in a fixed order: null
        ''' body, inclusion permission, early-payment discount permission, site existence, site
        ''' access, integration setting, business validation, single-contract rule and
        ''' open-installment lookup. Only then are the terminal data, adjusted values and value
        ''' validation applied before the order is generated. The first failing step returns at
        ''' once, so later checks never see bad input.
        ''' </summary>
        <Integracao()>
        <Route("GravarPedidoDeRecebimento")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Type:=GetType(IntencaoPedido))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", Type:=GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", Type:=GetType(ResponseHandler))>
        Public Function GravarPedidoDeRecebimento(ByVal request As PedidoRecebimentoRequest) As IHttpActionResult

            Dim GerObra As Comp.GerObras = New Comp.GerObras

            Dim pedido As GerPedidoRecebimentoCartao = New GerPedidoRecebimentoCartao
            Dim DTOPedidoRecebimento As DTOPedidoProdutoNTK
            Dim coConfigUAU As New Comp.GerConfiguracoesUAU
            ' The authenticated user name is upper-cased once here and reused for every permission
            ' check, for the DTO's Usuario field and for the final lookup.
            Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado)
            Dim GerPermissao As New Comp.GerPermissoes
            Dim Validador As New Comp.Seguranca.ValidadePermissao
            Dim objResultados As New Comp.ResultadoExecucao
            Dim rsProdutoPedidoRecebimento As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim rspedidoRecebimento As PedidosRecebimento = New PedidosRecebimento
            Dim recObras As New Obras
            Dim GerMeioPag As New Comp.GerMeioPagamento
            Dim MensErr As String = String.Empty
            Dim NumPedido As Integer
            Dim IntencaoPedido As New IntencaoPedido
            Dim recPropostaRecebAuto As New PropostaRecebAuto
            Dim rsParcelas As ADODB.Recordset = New ADODB.Recordset
            Dim GerPropostaVen As New Comp.GerPropostaVenda
            Dim StrErr As String = String.Empty
            Dim recBoleto As UAUADODB.Recordset = New UAUADODB.RecordsetClass
            Dim BolParcelas As New Boleto
            Dim listaParcelasPedido As String = String.Empty

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Informe os dados do pedido de recebimento!", )
                End If


                ' Inclusion permission is checked here without company and site. The discount
                ' check below passes the request's company and site as well.
                Validador = GerPermissao.UsuarioPossuiPermissao(usuario, "VEPEDIDORECEBIMENTO", Comp.EnumPermissaoUAU.Inclusao)

                If Validador.TemPermissao = False Then
                    Return ResponseHandler.NaoAutorizado(Validador.MensValidacao, )
                End If

                ' The extra VEDESCONTOANTEC permission is needed only if some installment carries
                ' an early-payment discount above zero. One check covers the whole request, so the
                ' loop stops at the first such installment once it passes. If no installment has a
                ' discount, the check is skipped.
                For Each parcela In request.Parcelas
                    If parcela.ValorDescontoAntecipado > 0 Then
                        Validador = GerPermissao.UsuarioPossuiPermissao(usuario,
                                                                          request.Empresa,
                                                                          request.Obra,
                                                                          "VEDESCONTOANTEC",
                                                                          Comp.EnumPermissaoUAU.Inclusao)

                        If Validador.TemPermissao = False Then
                            Return ResponseHandler.NaoAutorizado(Validador.MensValidacao, )
                        Else
                            Exit For
                        End If
                    End If
                Next

                ' An empty result for the company and site key means the pair does not exist. This
                ' is tested before the access check so an unknown site is reported as a bad
                ' request rather than as unauthorized.
                If GerObra.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.", )
                End If

                objResultados = GerObra.VerificarUsuarioAcessoNaObra(usuario, request.Empresa, request.Obra)
                If objResultados.Sucesso = False Then
                    Return ResponseHandler.NaoAutorizado(objResultados.Mensagem, )
                End If

                ' An empty value for this general setting blocks every card-receipt action, so
                ' each endpoint repeats this check.
                If coConfigUAU.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "") = "" Then
                    Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória!" & vbCrLf & "Por favor, verifique o cadastro da mesma em: Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.", )
                End If


                ' Builds the order header from the request. With TipoRecebimento 1, ValorTotal
                ' takes ValorLiquido; any other value sends 0. With FormaPgto 2, tipoFinanciamento
                ' becomes 4; any other value gives 1. QtdeParcelas fills both QtdMaxParcela and
                ' quantidadeFixaParcelas.
                DTOPedidoRecebimento = New DTOPedidoProdutoNTK With {
                    .Empresa = request.Empresa,
                    .Obra = request.Obra.ToUpper(),
                    .Estabelecimento = request.Estabelecimento,
                    .QtdMaxParcela = request.QtdeParcelas,
                    .Usuario = usuario,
                    .Modalidade = request.FormaPgto,
                    .ParteParcela = request.TipoRecebimento,
                    .Antecipacao = request.Antecipacao,
                    .ValorTotal = IIf(request.TipoRecebimento = 1, request.ValorLiquido, 0),
                    .OrigemPedido = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemRecebimento.Integracao,
                    .quantidadeFixaParcelas = request.QtdeParcelas,
                    .tipoFinanciamento = IIf(request.FormaPgto = 2, 4, 1)
                }

                ' Each posted installment is copied with the request's company, site, contract
                ' number and calculation date. Every line therefore belongs to the same contract
                ' unless the DTO is changed later.
                DTOPedidoRecebimento.Parcelas = New List(Of Talledex.UAU.Vendas.DTOs.DTODadosParcelaPedido)

                For Each parc In request.Parcelas
                    DTOPedidoRecebimento.Parcelas.Add(New DTODadosParcelaPedido With {
                                                          .Empresa = request.Empresa,
                                                          .Obra = request.Obra,
                                                          .NumeroDaVenda = request.NumContrato,
                                                          .NumeroDaParcela = parc.NumeroParcela,
                                                          .NumeroDaParcelaGeral = parc.NumeroParcelaGeral,
                                                          .TipoDaParcela = parc.TipoParcela.CustomToUpper,
                                                          .DataCalculo = request.DataCalculo,
                                                          .ValorDesconto = parc.ValorDesconto,
                                                          .ValorDescontoAntecipacao = parc.ValorDescontoAntecipado})
                    ' Builds a comma-separated list of general installment numbers for the
                    ' open-installment query. For example, 3, 5 and 7 give "3,5,7," and the trim
                    ' below makes it "3,5,7".
                    listaParcelasPedido &= parc.NumeroParcelaGeral & ","
                Next parc

                ' Drops the trailing comma, which assumes at least one installment was posted.
                listaParcelasPedido = listaParcelasPedido.Remove(listaParcelasPedido.Length - 1)

                ' Business validation runs on the DTO before any lookup of installments or
                ' terminal data, and its message is returned as is.
                objResultados = pedido.ValidarPedidoDeRecebimento(DTOPedidoRecebimento)

                If objResultados.Sucesso = False Then
                    Return ResponseHandler.BadRequest(objResultados.Mensagem)
                End If

                ' Groups the installments by contract number. More than one group means the
                ' request mixes contracts, which is rejected.
                Dim ParcelasAgrupadasPorSaida = (From propostaParc In DTOPedidoRecebimento.Parcelas
                                                 Group By propostaParc.NumeroDaVenda
                                              Into Count()).ToList()

                If ParcelasAgrupadasPorSaida.Count > 1 Then
                    Return BadRequest("Só é possível realizar recebimento para parcelas da mesma proposta.")
                End If

                ' After the check above, this loop runs at most once. It asks for the listed
                ' installments of that contract that are still open and have no bank slip.
                For i As Integer = 0 To ParcelasAgrupadasPorSaida.Count - 1

                    rsParcelas = GerPropostaVen.ConsultarParcelasAReceberPropostaSemBoleto(ParcelasAgrupadasPorSaida.Item(i).NumeroDaVenda, listaParcelasPedido)

                    ' No matching row means none of the requested installments can be received, so
                    ' the whole request is refused.
                    If rsParcelas.EOF Then
                        StrErr = "Não é possível realizar o recebimento para todas as parcelas da proposta " & ParcelasAgrupadasPorSaida.Item(i).NumeroDaVenda & "."
                        Return BadRequest(StrErr)
                    End If

                Next

                ' Fills the terminal, product and acquirer codes from the first row returned for
                ' the company, site and establishment. The payment form is then mapped: FormaPgto
                ' 0 becomes 22 and any other value becomes 21. This mapping differs from the one
                ' used for Modalidade and tipoFinanciamento above.
                With DTOPedidoRecebimento
                    rsProdutoPedidoRecebimento = GerMeioPag.BuscarEstabelecimento(request.Empresa, request.Obra, request.Estabelecimento)
                    .CodEstabecimento = rsProdutoPedidoRecebimento.Fields("Num_est").Value
                    .Produto = rsProdutoPedidoRecebimento.Fields("NumProduto_est").Value
                    .Adiquirente = rsProdutoPedidoRecebimento.Fields("NumAdq_est").Value
                    .FormaPgto = If(request.FormaPgto = 0, 22, 21)
                End With

                ' Adjusts the installment values on the DTO before the value check. The method's
                ' return value is not used, so only its effect on the DTO matters, and the
                ' validation below must run after it.
                pedido.RetornarParcelasPedidosReajustadas(DTOPedidoRecebimento)
                objResultados = pedido.ValidarValoresParcelasPedido(DTOPedidoRecebimento, usuario)

                If objResultados.Sucesso = False Then
                    Return ResponseHandler.BadRequest(objResultados.Mensagem)
                End If

                ' NumPedido is passed here and then used as the key to read the order back,
                ' together with the request's company and site.
                objResultados = pedido.GerarPedidoPgtoProduto(DTOPedidoRecebimento, NumPedido)

                If objResultados.Sucesso = True Then
                    rspedidoRecebimento = pedido.BuscarPedidoRecebimento(NumPedido, request.Empresa, request.Obra)

                    ' Even after the order is generated, any error text left in MensErr turns the
                    ' response into a bad request instead of returning the order.
                    IntencaoPedido = pedido.ConsultarPedidoRecebimento(NumPedido, request.Empresa, request.Obra, usuario, MensErr)

                    If Not String.IsNullOrEmpty(MensErr) Then
                        Return ResponseHandler.BadRequest(MensErr)
                    End If
                    Return Ok(IntencaoPedido)

                End If

                ' Reached only when generation reports failure; its message is passed back to the
                ' caller.
                Return ResponseHandler.BadRequest(objResultados.Mensagem)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, )
            End Try

        End Function

        ''' <summary>
        ''' Cancels an existing receipt order. It requires the exclusion permission and refuses
        ''' unless every stored row of the order has status EmAberto. After cancelling, it returns
        ''' the order as read back.
        ''' </summary>
        <Integracao()>
        <Route("CancelarPedidoDeRecebimento")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Type:=GetType(IntencaoPedido))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", Type:=GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", Type:=GetType(ResponseHandler))>
        Public Function CancelarPedidoDeRecebimento(request As PedidoRequest) As IHttpActionResult

            Dim pedido As New GerPedidoRecebimentoCartao
            Dim Repositorio As New PedidosRecebimento
            Dim objResultados As New Comp.ResultadoExecucao
            Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado)
            Dim GerPermissao As New Comp.GerPermissoes
            Dim Validador As New Comp.Seguranca.ValidadePermissao
            Dim GerObra As New Comp.GerObras
            Dim coConfigUAU As New Comp.GerConfiguracoesUAU
            Dim MensErr As String = String.Empty
            Dim recObras As New Obras
            Dim IntencaoPedido As New IntencaoPedido

            Try

                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Informe os dados do pedido de recebimento!", )
                End If

                If coConfigUAU.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "") = "" Then
                    Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória!" & vbCrLf & "Por favor, verifique o cadastro da mesma em: Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.")
                End If

                If GerObra.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.", )
                End If

                objResultados = GerObra.VerificarUsuarioAcessoNaObra(usuario, request.Empresa, request.Obra)
                If objResultados.Sucesso = False Then
                    Return ResponseHandler.NaoAutorizado(objResultados.Mensagem, )
                End If

                Validador = GerPermissao.UsuarioPossuiPermissao(usuario, "VEPEDIDORECEBIMENTO", Comp.EnumPermissaoUAU.Exclusao)
                If Validador.TemPermissao = False Then
                    Return ResponseHandler.NaoAutorizado(Validador.MensValidacao, )
                End If

                ' The lookup may return several rows for one order. No row means the number is
                ' unknown for that company and site.
                Repositorio = pedido.BuscarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra)

                If Repositorio.DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("O pedido de recebimento: " & request.Pedido & " não está cadastrado no UAU!")
                Else

                    ' Walks every row and refuses the cancellation if any row's Status_pr is not
                    ' EmAberto. For example, rows with statuses EmAberto and one other value are
                    ' rejected. The cursor is then rewound to the first row.
                    While Not Repositorio.DefaultView.EOF
                        If Repositorio.DefaultView.Fields("Status_pr").Value <> Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.StatusPedidoRecebimentoCartao.EmAberto Then
                            Return ResponseHandler.BadRequest("O pedido de recebimento: " & request.Pedido & " não será cancelado porque existem parcelas vinculadas com status diferente de 0 - Em aberto.")
                        End If
                        Repositorio.MoveNext()
                    End While
                    Repositorio.DefaultView.MoveFirst()

                End If

                ' The cancellation is tagged with the integration origin, and its result message
                ' is appended to the failure text shown to the caller.
                objResultados = pedido.CancelarPedidoRecebimento(request.Pedido,
                                                         request.Empresa,
                                                         request.Obra,
                                                         usuario, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemCancelamentoPedido.Integracao)

                If objResultados.Sucesso Then
                    ' A successful cancellation still becomes a bad request if reading the order
                    ' back leaves an error message.
                    IntencaoPedido = pedido.ConsultarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra, usuario, MensErr)

                    If String.IsNullOrEmpty(MensErr) Then
                        Return Ok(IntencaoPedido)
                    End If

                    Return ResponseHandler.BadRequest(MensErr)
                End If

                Return ResponseHandler.BadRequest("O pedido não foi cancelado!" & vbCrLf & objResultados.Mensagem)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, )
            End Try

        End Function

        ''' <summary>
        ''' Refreshes the status of an existing receipt order. It requires the same exclusion
        ''' permission as cancellation. Unlike cancellation, it needs only one row with status
        ''' EmAberto, not all of them.
        ''' </summary>
        <Integracao()>
        <Route("AtualizarPedidoDeRecebimento")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Type:=GetType(IntencaoPedido))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", Type:=GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", Type:=GetType(ResponseHandler))>
        Public Function AtualizarPedidoDeRecebimento(request As PedidoRequest) As IHttpActionResult

            Dim pedido As New GerPedidoRecebimentoCartao
            Dim Repositorio As New PedidosRecebimento
            Dim objResultados As New Comp.ResultadoExecucao
            Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado)
            Dim GerPermissao As New Comp.GerPermissoes
            Dim Validador As New Comp.Seguranca.ValidadePermissao
            Dim GerObra As New Comp.GerObras
            Dim coConfigUAU As New Comp.GerConfiguracoesUAU
            Dim MensErr As String = String.Empty
            Dim recObras As New Obras
            ' Set when at least one row is EmAberto; it decides between running the status query
            ' and reporting that no row is open.
            Dim condicaoSatisfeita As Boolean = False
            Dim IntencaoPedido As New IntencaoPedido

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Informe os dados do pedido de recebimento!", )
                End If

                If coConfigUAU.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "") = "" Then
                    Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória!" & vbCrLf & "Por favor, verifique o cadastro da mesma em: Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.")
                End If


                If GerObra.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.", )
                End If

                objResultados = GerObra.VerificarUsuarioAcessoNaObra(usuario, request.Empresa, request.Obra)
                If objResultados.Sucesso = False Then
                    Return ResponseHandler.NaoAutorizado(objResultados.Mensagem, )
                End If

                Validador = GerPermissao.UsuarioPossuiPermissao(usuario, "VEPEDIDORECEBIMENTO", Comp.EnumPermissaoUAU.Exclusao)

                If Validador.TemPermissao = False Then
                    Return ResponseHandler.NaoAutorizado(Validador.MensValidacao, )
                End If

                Repositorio = pedido.BuscarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra)

                If Repositorio.DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("O pedido de recebimento: " & request.Pedido & " não está cadastrado no UAU!")
                Else

                    ' Stops at the first row whose Status_pr equals EmAberto. If the loop reaches
                    ' the end with no match, the flag stays False and the final message says all
                    ' rows have other statuses.
                    While Not Repositorio.DefaultView.EOF

                        If Repositorio.Status_pr = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.StatusPedidoRecebimentoCartao.EmAberto Then
                            condicaoSatisfeita = True
                            Exit While
                        End If

                        Repositorio.DefaultView.MoveNext()
                    End While
                End If

                If condicaoSatisfeita Then

                    objResultados = New Comp.ResultadoExecucao

                    ' Rewinds the cursor moved by the scan above before the status query is run.
                    Repositorio.DefaultView.MoveFirst()

                    ' The status query works from the order number, company, site and user. Its
                    ' failure message follows the "not updated" text in the response.
                    objResultados = pedido.ConsultaStatusPedidoRecebimento(request.Pedido,
                                                     request.Empresa,
                                                     request.Obra,
                                                     usuario)

                    If objResultados.Sucesso Then
                        IntencaoPedido = pedido.ConsultarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra, usuario, MensErr)

                        If String.IsNullOrEmpty(MensErr) Then
                            Return Ok(IntencaoPedido)
                        End If

                        Return ResponseHandler.BadRequest(MensErr)
                    End If

                    Return ResponseHandler.BadRequest(
                        "O pedido não foi atualizado!" & vbCrLf & objResultados.Mensagem, )
                End If

                Return ResponseHandler.BadRequest(
                    "Todas as parcelas do pedido de nº " & request.Pedido & " estão com status diferente de 0 - Em aberto", )
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, )
            End Try

        End Function


        ''' <summary>
        ''' Returns a stored receipt order as an IntencaoPedido and changes nothing. It requires the
        ''' query permission and checks that the order exists before building the response.
        ''' </summary>
        <Integracao()>
        <Route("ConsultarPedidoDeRecebimento")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", Type:=GetType(IntencaoPedido))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", Type:=GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", Type:=GetType(ResponseHandler))>
        Public Function ConsultarPedidoDeRecebimento(request As PedidoRequest) As IHttpActionResult

            Dim pedido As New GerPedidoRecebimentoCartao
            Dim Repositorio As New PedidosRecebimento
            Dim objResultados As New Comp.ResultadoExecucao
            Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado)
            Dim GerPermissao As New Comp.GerPermissoes
            Dim Validador As New Comp.Seguranca.ValidadePermissao
            Dim GerObra As New Comp.GerObras
            Dim coConfigUAU As New Comp.GerConfiguracoesUAU
            Dim MensErr As String = String.Empty
            Dim IntencaoPedido As New IntencaoPedido
            Dim recObras As New Obras

            Try
                If request Is Nothing Then
                    Return ResponseHandler.BadRequest("Informe os dados do pedido de recebimento!", )
                End If

                If coConfigUAU.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "") = "" Then
                    Return ResponseHandler.BadRequest("A URL de integração para recebimentos via cartão de crédito é obrigatória!" & vbCrLf & "Por favor, verifique o cadastro da mesma em: Menu Vendas/Shopping - Meios de pagamento com cartão - Config. integração.")
                End If

                If GerObra.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.", )
                End If

                objResultados = GerObra.VerificarUsuarioAcessoNaObra(usuario, request.Empresa, request.Obra)
                If objResultados.Sucesso = False Then
                    Return ResponseHandler.NaoAutorizado(objResultados.Mensagem, )
                End If

                Validador = GerPermissao.UsuarioPossuiPermissao(usuario, "VEPEDIDORECEBIMENTO", Comp.EnumPermissaoUAU.Consulta)

                If Validador.TemPermissao = False Then
                    Return ResponseHandler.NaoAutorizado(Validador.MensValidacao, )
                End If

                Repositorio = pedido.BuscarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra)


                ' A missing order is reported here with the order number, before the heavier read,
                ' so the caller gets a clearer message than an empty result.
                If Repositorio.DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("O pedido de recebimento: " & request.Pedido & " não está cadastrado no UAU")
                End If

                IntencaoPedido = pedido.ConsultarPedidoRecebimento(request.Pedido, request.Empresa, request.Obra, usuario, MensErr)

                ' The read-back reports problems through MensErr rather than by throwing, so a
                ' non-empty message makes the response a bad request.
                If Not String.IsNullOrEmpty(MensErr) Then
                    Return ResponseHandler.BadRequest(MensErr)
                End If

                Return Ok(IntencaoPedido)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

#End Region

#End Region


    End Class

End Namespace
