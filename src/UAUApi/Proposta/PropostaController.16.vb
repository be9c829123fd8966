' Web API actions that look up card receipt orders and sales proposals, plus a helper that checks
' commission installment plans. Most actions follow the same path: check the user's permission
' through GerPermissoes, fetch rows through a manager or repository, map them to models, and
' return Ok. Any exception becomes ResponseHandler.ServerError. Receipt-order and proposal rows
' are typed record sets read through a DefaultView cursor (EOF/MoveFirst/MoveNext), and the typed
' properties read whichever row the cursor is on. ValidaComissaoParcelamento changes the
' installment rows in place while it checks them.
Imports System.Net
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.PropostaDeVenda.Model
Imports Talledex.UAU.Comp.PropostaVenda.Client
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Gerenciadores
Imports System.Web.Http.Results
Imports System.Web.Http.Description
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.WUI.Comp.Vendas
Imports Talledex.UAU.Vendas
Imports UAUApi.Models.Proposta
Imports UAUApi.Models.Venda
Imports UAUApi.Models.Clientes
Imports Microsoft.AspNet.WebApi.Versioning
Imports Talledex.UAU.Geral.AppService
Imports Talledex.UAU.NotasFiscais.AppServices

Namespace Proposta
Partial Public Class PropostaController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Looks up receipt orders by NTK number or by UAU order number. The lookup runs before the
    ''' permission check, so "not registered" messages are returned before authorization is
    ''' evaluated.
    ''' </summary>
    <Route("ConsultarPedidoDeRecebimentoUAU")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of DTOPedidoRecebimento)))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarPedidoDeRecebimentoUAU(ByVal request As UAUApi.Models.Venda.PedidoRequestUAU) As System.Web.Http.IHttpActionResult
        Dim vendas As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
        Dim gerPedidoRecebimento As New GerPedidoRecebimentoCartao
        ' Collects one DTO per receipt-order row and is returned as the response body.
        Dim pedidosRecebimentos = New List(Of DTOPedidoRecebimento)()
        Dim permissoes As New GerPermissoes
        Try
            ' A missing body gives a 400 instead of a null reference later.
            If request Is Nothing Then
                Return ResponseHandler.BadRequest("Preencher número do NTK ou número do pedido!", "")
            End If

            Dim listPedidosRecebimento As PedidosRecebimento
            ' NumeroNTK takes priority: with NumeroNTK=5 and NumeroPedido=10, only the NTK search
            ' runs. When both are zero or negative, the request ends at the mandatory-option 400
            ' below.
            If request.NumeroNTK > 0 Then
                listPedidosRecebimento = gerPedidoRecebimento.BuscarPedidoRecebimentoPorNumeroDaNTK(request.NumeroNTK)
                ' An empty result gives a 400 that names the number searched.
                If listPedidosRecebimento.RowCount = 0 Then
                    Return ResponseHandler.BadRequest("O pedido de recebimento referente ao número de pedido da NTK: " & request.NumeroNTK & " não está cadastrado no UAU", "")
                End If
            ElseIf request.NumeroPedido > 0 Then
                listPedidosRecebimento = gerPedidoRecebimento.BuscarPedidoRecebimentoPorNumeroPedido(request.NumeroPedido)
                If listPedidosRecebimento.RowCount = 0 Then
                    Return ResponseHandler.BadRequest("O pedido de recebimento referente ao número de pedido do UAU: " & request.NumeroPedido & " não está cadastrado no UAU", "")
                End If
            Else
                Return ResponseHandler.BadRequest("É Obrigatório informar pelo menos uma das opções para consulta.", "")
            End If

            Dim validadePermissao As Talledex.UAU.Comp.Seguranca.ValidadePermissao
            ' The authenticated user name is upper-cased and must have read permission on
            ' VEPEDIDORECEBIMENTO.
            validadePermissao = permissoes.UsuarioPossuiPermissao(UCase(AutenticadorHandler.UsuarioAutenticado()), "VEPEDIDORECEBIMENTO", EnumPermissaoUAU.Leitura)

            If Not validadePermissao.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao, "")
            End If
            ' Walks the view cursor. Each property read on listPedidosRecebimento inside the loop
            ' comes from the row under the cursor.
            With listPedidosRecebimento.DefaultView
                While Not .EOF

                    ' Obra is upper-cased and the other fields are copied as they are.
                    ' DataCancelamento is handled separately because that column may be null.
                    Dim cx As New DTOPedidoRecebimento() With {
                        .NumeroPedidoRecebimento = listPedidosRecebimento.Num_pr,
                        .Empresa = listPedidosRecebimento.Empresa_pr,
                        .Obra = listPedidosRecebimento.Obra_pr.ToUpper(),
                        .NumeroVenda = listPedidosRecebimento.NumVend_pr,
                        .NumeroParcela = listPedidosRecebimento.NumParc_pr,
                        .TipoParcela = listPedidosRecebimento.Tipo_pr,
                        .NumeroParcelaGerada = listPedidosRecebimento.NumParcGer_pr,
                        .DataCalculo = listPedidosRecebimento.DataCalculo_pr,
                        .ValorReajustado = listPedidosRecebimento.ValorReajustado_pr,
                        .DataVecimento = listPedidosRecebimento.DataVenc_pr,
                        .NumeroPedido = listPedidosRecebimento.NumPedido_pr,
                        .ValorTot = listPedidosRecebimento.ValorTot_pr,
                        .Status = listPedidosRecebimento.Status_pr,
                        .NumeroProduto = listPedidosRecebimento.NumProduto_pr,
                        .Referencia = listPedidosRecebimento.Referencia_pr,
                        .Modalidade = listPedidosRecebimento.Modalidade_pr,
                        .QtdMaxParcela = listPedidosRecebimento.MaxParcelamento_pr,
                        .Adquirente = listPedidosRecebimento.Adquirente_pr,
                        .DataCadastro = listPedidosRecebimento.DataCad_pr,
                        .UsuarioCadastro = listPedidosRecebimento.UsrCad_pr,
                        .UsuarioCancelamento = listPedidosRecebimento.UsrCancel_pr,
                        .Estabelecimento = listPedidosRecebimento.NumEst_pr,
                        .ValorDesconto = listPedidosRecebimento.ValorDesc_pr,
                        .PartePac = listPedidosRecebimento.PartePac_pr,
                        .Antecipacao = listPedidosRecebimento.Antecipacao_pr,
                        .Origem = listPedidosRecebimento.Origem_pr
                    }
                    ' Reading a null column through the typed property is avoided. A row without a
                    ' cancellation date leaves DataCancelamento at its default.
                    If Not listPedidosRecebimento.IsColumnNull("DataCancel_pr") Then
                        cx.DataCancelamento = listPedidosRecebimento.DataCancel_pr
                    End If
                    pedidosRecebimentos.Add(cx)

                    ' Advancing is what lets the loop reach EOF and end.
                    .MoveNext()
                End While

                ' Runs once the cursor reaches EOF and returns every mapped row, even though it
                ' sits inside the With block.
                Return Ok(pedidosRecebimentos)

            End With
        Catch ex As Exception
            ' Any failure, including a null result from a lookup, is reported as a 500.
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' For each commission row, scans every installment row with the same commission number, sums
    ''' PorcentParcCom_pcp and normalizes the release fields. Returns the first error message found,
    ''' or an empty string when all commissions pass. Exceptions are rethrown unchanged.
    ''' </summary>
    Public Function ValidaComissaoParcelamento(comissao As PropostaComissao, parcelamento As PropostaComissaoParcelamento) As String
        Dim mensagem As String = String.Empty
        Try
            With comissao.DefaultView()
                .MoveFirst()
                With parcelamento.DefaultView()
                    .MoveFirst()

                    ' The outer loop names comissao.DefaultView explicitly because the inner With
                    ' block points at the installment view.
                    While Not comissao.DefaultView.EOF

                        ' The counter and the percentage total restart for each commission.
                        Dim count As Integer = 0
                        Dim porcent As Double = 0
                        While Not .EOF
                            If comissao.Num_pcs = parcelamento.NumPcs_pcp Then
                                porcent += parcelamento.PorcentParcCom_pcp
                                ' Rule 0 ("Garantido") always forces FormaLiberacao_pcp to 0,
                                ' zeroes PorcentRec_pcp and nulls the three dependent columns,
                                ' whatever the input sent.
                                If comissao.RegraLiberacao_pcs = 0 Then 'Garantido
                                    parcelamento.PorcentRec_pcp = 0
                                    parcelamento.FormaLiberacao_pcp = 0
                                    parcelamento.SetColumnNull("NumParcelaProposta_pcp")
                                    parcelamento.SetColumnNull("TipoPar_pcp")
                                    parcelamento.SetColumnNull("CodigoStatusEscritura_pcp")
                                Else
                                    ' For any other rule, the installment's own release form
                                    ' decides which columns stay. A value outside 0 to 3 leaves
                                    ' the row untouched, but the row still counts toward count and
                                    ' porcent.
                                    Select Case parcelamento.FormaLiberacao_pcp
                                        Case 1 'Carência
                                            parcelamento.FormaLiberacao_pcp = 1
                                            parcelamento.SetColumnNull("NumParcelaProposta_pcp")
                                            parcelamento.SetColumnNull("TipoPar_pcp")
                                            parcelamento.SetColumnNull("CodigoStatusEscritura_pcp")
                                        Case 0 'Se for Nothing ou não for informado, assume Garantido
                                            parcelamento.PorcentRec_pcp = 0
                                            parcelamento.FormaLiberacao_pcp = 0
                                            parcelamento.SetColumnNull("NumParcelaProposta_pcp")
                                            parcelamento.SetColumnNull("TipoPar_pcp")
                                            parcelamento.SetColumnNull("CodigoStatusEscritura_pcp")
                                        ' Form 3 is the only non-guaranteed case that keeps
                                        ' CodigoStatusEscritura_pcp.
                                        Case 3 'Carência emitido
                                            parcelamento.PorcentRec_pcp = 0
                                            parcelamento.FormaLiberacao_pcp = 3
                                            parcelamento.SetColumnNull("NumParcelaProposta_pcp")
                                            parcelamento.SetColumnNull("TipoPar_pcp")
                                        ' Form 2 keeps the proposal installment number and type
                                        ' when they are given. It nulls them only when they are 0
                                        ' or empty, for example NumParcelaProposta_pcp=0 becomes
                                        ' null.
                                        Case 2 'Recebimento
                                            parcelamento.PorcentRec_pcp = 0
                                            parcelamento.FormaLiberacao_pcp = 2
                                            If parcelamento.NumParcelaProposta_pcp = 0 Then
                                                parcelamento.SetColumnNull("NumParcelaProposta_pcp")
                                            End If
                                            If String.IsNullOrEmpty(parcelamento.TipoPar_pcp) Then
                                                parcelamento.SetColumnNull("TipoPar_pcp")
                                            End If
                                            parcelamento.SetColumnNull("CodigoStatusEscritura_pcp")
                                    End Select
                                End If
                                count += 1
                            End If
                            .MoveNext()
                        End While

                        ' A commission with no matching installment rows fails at once, and later
                        ' commissions are not checked.
                        If count = 0 Then
                            mensagem = $"Deve ser informado pelo menos 1 parcelamento para a comissão de código {comissao.Num_pcs}. 'propostaComissaoParc'"
                            Return mensagem
                        ElseIf (Math.Round(porcent, 6) <> 100) Then
                            mensagem = $"A porcentagem de comissão informada em propostaComissaoParc deve totalizar 100%. NumComissaoParc: {comissao.Num_pcs}, valor atual: {porcent}"
                            Return mensagem
                        End If

                        ' Rewinds the installment view so the next commission scans all rows
                        ' again. Without it, the inner loop would already be at EOF and count
                        ' would be 0.
                        .MoveFirst()
                        comissao.DefaultView.MoveNext()
                    End While

                    ' Empty when every commission passes, and also when there are no commission
                    ' rows.
                    Return mensagem

                End With

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns proposals grouped by company and project. Without read-write permission on
    ''' CRPROPOSTAVENDA, the result is a 200 with an empty list instead of an unauthorized response.
    ''' </summary>
    <Route("ConsultarSolicitacaoPropostaVendaAgrupada")>
    Public Function ConsultarSolicitacaoPropostaVendaAgrupada(params As UAUApi.Models.Proposta.SolicitacaoPropostaVendaAgrupadaRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim listProposta As New List(Of SolicitacaoPropostaVendaModel)
            Dim propostaVendaClient = New Talledex.UAU.Repositorio.PropostaVenda()
            Dim gerenciadorVendas = New Talledex.UAU.Comp.GerVenda()
            Dim permissoes As New GerPermissoes
            Dim validadePermissao As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
            Dim listaPropostas = New List(Of SolicitacaoPropostaVendaModel)
            ' Reservations are expired for params.UsuarioAprovacao before the permission check,
            ' and that same request-supplied user is the one checked, not the authenticated user.
            Call New GerReserva().ExpirarReservas(params.UsuarioAprovacao)
            validadePermissao = permissoes.UsuarioPossuiPermissao(params.UsuarioAprovacao, "CRPROPOSTAVENDA", EnumPermissaoUAU.LeituraComEscrita)
            If validadePermissao.TemPermissao Then
                listaPropostas = propostaVendaClient.ToList(Of SolicitacaoPropostaVendaModel)(gerenciadorVendas.ConsultaPropostaVenda(params.EmpObra, params.NumeroProposta))
                ' Key fields make the anonymous type compare by Empresa and Obra together.
                ' Descriptions come from the group's first row. For example, three rows for
                ' company 1, project A with values 100, 200 and 300 become one item with
                ' Quantidade 3 and ValorProposta 600.
                Dim propostas = listaPropostas.GroupBy(Function(item) New With {Key item.Empresa, Key item.Obra}).Select(Function(x) New SolicitacaoPropostaVendaModel() With {
                                                                                                .Empresa = x.Key.Empresa,
                                                                                                .DescEmpresa = x.First.DescEmpresa,
                                                                                                .Obra = x.Key.Obra,
                                                                                                .DescObra = x.First.DescObra,
                                                                                                .Quantidade = x.Count,
                                                                                                .ValorProposta = x.Sum(Function(y) y.ValorProposta)
                                                                                                }).ToList()

                listProposta = propostas
            End If

            Return Ok(listProposta)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Returns the ungrouped proposal rows for one company and project, for users with read
    ''' permission on CRPROPOSTAVENDA.
    ''' </summary>
    <Route("ConsultarSolicitacaoPropostaVendaDetalhada")>
    Public Function ConsultarSolicitacaoPropostaVendaDetalhada(params As UAUApi.Models.Proposta.SolicitacaoPropostaVendaDetalhadoRequest) As System.Web.Http.IHttpActionResult
        Dim listSolicitacao As New List(Of SolicitacaoPropostaVendaModel)
        Dim propostaVendaClient = New Talledex.UAU.Repositorio.PropostaVenda()
        Dim gerenciadorVendas = New Talledex.UAU.Comp.GerVenda()
        Try
            Dim validadePermissao As Seguranca.ValidadePermissao = New GerPermissoes().UsuarioPossuiPermissao(UCase(AutenticadorHandler.UsuarioAutenticado()), "CRPROPOSTAVENDA", EnumPermissaoUAU.Leitura)
            If Not validadePermissao.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao, "")
            End If
            ' Builds the combined "Empresa|Obra" key that ConsultaPropostaVenda receives, for
            ' example company 1 and project ABC give "1|ABC". The grouped action passes this key
            ' ready-made in EmpObra.
            listSolicitacao = propostaVendaClient.ToList(Of SolicitacaoPropostaVendaModel)(gerenciadorVendas.ConsultaPropostaVenda(params.Empresa.ToString() & "|" & params.Obra, params.NumeroProposta))
            Return Ok(listSolicitacao)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Returns the parameter rows for a proposal number, behind the same read permission check on
    ''' CRPROPOSTAVENDA.
    ''' </summary>
    <Route("RetornarParametrosProposta")>
    Public Function RetornarParametrosProposta(params As UAUApi.Models.Proposta.SoicitacaoParametroPropostaVenda) As System.Web.Http.IHttpActionResult
        Dim listReturn As New List(Of SolicitacaoParametro)
        Dim propostaVendaClient = New Talledex.UAU.Repositorio.PropostaVenda()
        Dim gerenciadorVendas = New Talledex.UAU.Comp.GerVenda()
        Try
            Dim validadePermissao As Seguranca.ValidadePermissao = New GerPermissoes().UsuarioPossuiPermissao(UCase(AutenticadorHandler.UsuarioAutenticado()), "CRPROPOSTAVENDA", EnumPermissaoUAU.Leitura)
            If Not validadePermissao.TemPermissao Then
                Return ResponseHandler.NaoAutorizado(validadePermissao.MensValidacao, "")
            End If
            ' The DataSet-like result of ConsultaParametrosPropostaVenda is mapped into
            ' SolicitacaoParametro items by the repository's generic ToList.
            listReturn = propostaVendaClient.ToList(Of SolicitacaoParametro)(gerenciadorVendas.ConsultaParametrosPropostaVenda(params.NumeroProposta))
            Return Ok(listReturn)

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try

    End Function

End Class
End Namespace
