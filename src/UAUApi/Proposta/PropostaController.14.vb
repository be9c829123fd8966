' Web API actions on the proposal controller that post installment receipts and read commission
' deduction data. ProcessarRecebimentoParcelas maps the request models into receipt DTOs and
' splits each card payment into per-installment entries. It rejects receipts that span proposals
' and partial receipts of several installments. It then drives GerRecebimento through a fixed
' sequence: simplified validation, value adjustment, filling the assistant DTO, distributing
' values, optional discount, percentage update, full validation and posting.
' ConsultarHierarquiaParcelas turns the recordset from
' GerComissao.ConsultaParcelasADeduzirComissao into a list of DTOs.
' RetornaValorComissaoDeducaoParcelas loads the generated installments into CalculoDeducaoComissao
' and then asks it for the deducted commission value.
Imports System.Web.Http
Imports System.Web.Http.Results
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Gerenciadores
Imports UAUApi.Models.Venda
Imports UAUApi.Models.Comissao
Imports System.ComponentModel.DataAnnotations
Imports System.Web.Http.Description
Imports System.Web.Routing
Imports FluentValidation.WebApi
Imports Swashbuckle.Swagger.Annotations
Imports UAU.Negocio.Vendas
Imports UAUApi.Models.Vendas
Imports UAUApi.UAService
Imports UAU.Negocio.Fiscal
Imports TalleDex.UAU.Helper
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports UAU.Negocio.ContratoCobrancaEventual
Imports UAUApi.Uau.Utils
Imports Talledex.UAU.Comp.CalculoParcelas
Imports Talledex.UAU.Comp.CalculoParcelas.Interfaces
Imports UAUApi.Models.ContratoCobrancaEventual
Imports UAUApi.Models.ContratoCobrancaEventual.CCE
Imports UAUApi.Models.Venda.Agendamento
Imports UAUApi.Models.Venda.Vistoria
Imports UAUApi.Proposta.Request
Imports UAUApi.Models.ComissaoHierarquia
Imports UAUApi.Models.Proposta
Imports Dradevio.Utils

Namespace Proposta
    Partial Public Class PropostaController
        Inherits ApiController

        ''' <summary>
        ''' Posts a receipt for one or more installments of a single proposal. Shape errors come
        ''' back as BadRequest. Business failures from GerRecebimento go out through
        ''' OkResultadoExecusao carrying the ResultadoExecucao, and only unexpected exceptions
        ''' become a server error.
        ''' </summary>
        <Route("ProcessarRecebimentoParcelas")>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(System.Net.HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao()>
        Public Function ProcessarRecebimentoParcelas(ByVal request As ProcessarRecebimentoParcelasRequest)
            ' Every step below runs inside this Try, so an exception from the managers or from a
            ' conversion is turned into ResponseHandler.ServerError and is never thrown to the
            ' caller.
            Try

                Dim resultadoExecRecebimento As New Talledex.UAU.Comp.ResultadoExecucao
                Dim gerRecebimento As New Talledex.UAU.Vendas.Gerenciadores.GerRecebimento
                Dim rs As New ADODB.Recordset
                Dim gerPropostaVenda As New GerPropostaVenda
                Dim msgErro As String = String.Empty
                Dim rsAux As UAUADODB.Recordset = New UAUADODB.RecordsetClass
                Dim boleto As New Boleto
                Dim numParcGers As String = String.Empty
                Dim PedidoRecebimento As New Talledex.UAU.Repositorio.PedidosRecebimento
                Dim gerPedidoRecebimentoCartao As New Talledex.UAU.Vendas.Gerenciadores.GerPedidoRecebimentoCartao

                'CONVERTE DTO - PEDIDORECEBIMENTO
                Dim dtoRecebimento As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoSimplificado = Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoSimplificado)(request.recebimento, {"parcelas", "tiporecebimento", "origemrecebimento"})
                ' The conversion above skips the installments, the receipt type and the origin, so
                ' they are set here by hand. The origin is always VendasGeral, whatever the
                ' request sends.
                dtoRecebimento.OrigemRecebimento = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemRecebimento.VendasGeral
                ' The calculation date is rewritten as day/month/year text and assigned back to
                ' the same property, in the same way as every payment-form date below.
                dtoRecebimento.DataCalculo = Format(dtoRecebimento.DataCalculo, "dd/MM/yyyy")
                dtoRecebimento.TipoRecebimento = request.recebimento.TipoRecebimento

                ' Only partial receipts take the net received value from the total of the payment
                ' forms. For total receipts ValorLiquidoRecebido keeps whatever the conversion
                ' produced.
                If dtoRecebimento.TipoRecebimento = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimento.Parcial Then
                    dtoRecebimento.ValorLiquidoRecebido = request.formaPagamento.ValorRecebido()
                    ' Date.MinValue is the default of an unset date, so a new due date is copied
                    ' only when the caller supplied one.
                    If request.recebimento.NovaDataVenc <> Date.MinValue Then
                        dtoRecebimento.NovaDataVenc = Format(request.recebimento.NovaDataVenc, "dd/MM/yyyy")
                    End If
                End If

                ' Antecipacao is always False here, so the later rule on partial receipts rejects
                ' every partial receipt with more than one installment.
                dtoRecebimento.Antecipacao = False
                ' The list is created even when the request has no installments, so the grouping
                ' and the loops below work on an empty list instead of Nothing.
                dtoRecebimento.Parcelas = New List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcelaSimplificada)

                'converte o dto
                If request.recebimento.Parcelas IsNot Nothing Then
                    For Each item In request.recebimento.Parcelas
                        dtoRecebimento.Parcelas.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentoParcelaSimplificada)(item))
                    Next
                End If

                ''**************CONVERTE DTO - FORMAPAGAMENTO******************##
                Dim dtoFormaPagamento As New Talledex.UAU.Vendas.DTOs.Recebimento.DTOFormaPagamento
                ' Each payment-form list is created empty before it is filled, so GerRecebimento
                ' always gets non-null lists even for forms the request left out.
                dtoFormaPagamento.Bens = New List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTOBens)

                If request.formaPagamento.Bens IsNot Nothing Then
                    For Each bem In request.formaPagamento.Bens
                        bem.DataRecebeu = Format(bem.DataRecebeu, "dd/MM/yyyy")
                        dtoFormaPagamento.Bens.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTOBens)(bem))
                    Next
                End If

                dtoFormaPagamento.Cartao = New List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTOCartao)

                If request.formaPagamento.Cartao IsNot Nothing Then
                    For Each cartao In request.formaPagamento.Cartao
                        ' The original card total is kept aside because cartao.Valor is
                        ' overwritten on each pass of the inner loop.
                        Dim cartao_valor = cartao.Valor
                        ' One control number is drawn per card, and every installment entry of
                        ' that card carries the same NumReferencia.
                        Dim nsu = New Talledex.UAU.Comp.GerNumControl().GeraNumControl("NSUREFCARTAO", 0)
                        ' One DTOCartao is added per installment. If TotalParcelas is 0 or less,
                        ' the loop does not run and the card adds no entries.
                        For parcela = 1 To cartao.TotalParcelas
                            cartao.DataRecebimento = Format(cartao.DataRecebimento, "dd/MM/yyyy")

                            ' Each installment gets the total rounded to cents and divided evenly.
                            ' Math.Round with no mode uses banker's rounding at midpoints.
                            cartao.Valor = Math.Round(Math.Round(cartao_valor, 2) / cartao.TotalParcelas, 2)

                            ' The rounding residue goes only to the first installment. For
                            ' example, 100.00 over 3 gives 33.33 each, so the difference is 100.00
                            ' − 99.99 = 0.01 and the entries are 33.34, 33.33 and 33.33.
                            If parcela = 1 Then
                                'arredondamento de residuo
                                Dim diferenca = Math.Round(cartao_valor, 2) - (cartao.Valor * cartao.TotalParcelas)
                                If diferenca <> 0 Then
                                    cartao.Valor = cartao.Valor + diferenca
                                End If
                            End If
                            cartao.NumReferencia = nsu

                            dtoFormaPagamento.Cartao.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTOCartao)(cartao))
                        Next
                    Next
                End If

                dtoFormaPagamento.Cheques = New List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTOCheque)

                If request.formaPagamento.Cheques IsNot Nothing Then
                    For Each cheque In request.formaPagamento.Cheques
                        ' Both the registration date and the post-dated date of each cheque are
                        ' rewritten in day/month/year form before conversion.
                        cheque.DataCadastro = Format(cheque.DataCadastro, "dd/MM/yyyy")
                        cheque.Predatado = Format(cheque.Predatado, "dd/MM/yyyy")
                        dtoFormaPagamento.Cheques.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTOCheque)(cheque))
                    Next
                End If

                dtoFormaPagamento.CredEletro = New List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTOCreditoEletronico)

                If request.formaPagamento.CredEletro IsNot Nothing Then
                    For Each credEletro In request.formaPagamento.CredEletro
                        credEletro.DataRecebimento = Format(credEletro.DataRecebimento, "dd/MM/yyyy")
                        dtoFormaPagamento.CredEletro.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTOCreditoEletronico)(credEletro))
                    Next
                End If

                dtoFormaPagamento.Dinheiro = New List(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTODinheiro)

                If request.formaPagamento.Dinheiro IsNot Nothing Then
                    For Each dinheiro In request.formaPagamento.Dinheiro
                        dinheiro.DataRecebeu = Format(dinheiro.DataRecebeu, "dd/MM/yyyy")
                        dtoFormaPagamento.Dinheiro.Add(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Vendas.DTOs.Recebimento.DTODinheiro)(dinheiro))
                    Next
                End If

                ' Builds a comma-separated list of the installment numbers. For example,
                ' installments 1, 2 and 3 give "1,2,3,", and the trailing comma is then removed.
                For Each parcela In dtoRecebimento.Parcelas
                    numParcGers += parcela.NumParcGer & ","
                Next
                ' The length guard keeps Remove from being called on an empty string when there
                ' are no installments.
                If numParcGers.Length > 0 Then numParcGers = numParcGers.Remove(numParcGers.Length - 1)

                ' Groups the installments by NumeroContrato. More than one distinct contract means
                ' the installments come from different proposals and the request is rejected. An
                ' empty list makes zero groups and passes.
                If (dtoRecebimento.Parcelas.GroupBy(Function(propostaParc) propostaParc.NumeroContrato, Function(NumeroContrato, parcs) New With {NumeroContrato, parcs.Count()})).ToList.Count() > 1 Then
                    msgErro = "Só é possível realizar recebimento para parcelas da mesma proposta."
                    Return BadRequest(msgErro)
                End If

                If dtoRecebimento.TipoRecebimento = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimento.Parcial Then
                    If dtoRecebimento.Parcelas.Count > 1 Then
                        rsAux.MoveFirst()

                        Dim valorParcela As Double = 0
                        Dim valorDesconto As Double = 0
                        For Each parcela In dtoRecebimento.Parcelas
                            Do While Not rsAux.EOF
                                If parcela.NumParc = rsAux.Fields("NumParc_ppar").Value Then
                                    valorParcela = rsAux.Fields("Valor_ppar").Value
                                    valorDesconto = parcela.ValorDesconto
                                    Exit Do
                                End If
                                rsAux.MoveNext()
                            Loop
                            If valorParcela > 0 Then Exit For
                        Next

                        If (valorParcela - valorDesconto) >= request.formaPagamento.ValorRecebido() Then
                            msgErro = "O somatório das parcelas selecionadas é maior que o valor recebido."
                            Return BadRequest(msgErro)
                        End If
                    End If

                    ' Because Antecipacao was forced to False, any partial receipt with two or
                    ' more installments ends here with BadRequest.
                    If Not dtoRecebimento.Antecipacao AndAlso dtoRecebimento.Parcelas.Count > 1 Then
                        msgErro = "Não é possível realizar recebimento parcial para mais de uma parcela da proposta!"
                        Return BadRequest(msgErro)
                    End If
                End If

                ' The first validation runs on the simplified DTO before any values are adjusted
                ' or the assistant DTO is built. A failure is returned as a ResultadoExecucao, not
                ' as BadRequest.
                resultadoExecRecebimento = gerRecebimento.ValidarRecebimentoSimplificado(dtoRecebimento)

                If Not resultadoExecRecebimento.Sucesso Then
                    Return ResponseHandler.OkResultadoExecusao(resultadoExecRecebimento, "")
                End If

                ' Adjusts the receipt against the converted payment forms. This has to happen
                ' before PreencheDTOAssistenteRecebimento, which reads the adjusted
                ' dtoRecebimento.
                gerRecebimento.AjustaValoresRecebimentoWebservice(dtoRecebimento, dtoFormaPagamento)
                ''**************FIM - CONVERTE DTO - FORMAPAGAMENTO******************##

                '**************CONVERTE DTO - ASSISTENTES******************## 
                Dim dtoAssistenteRecebimento As New Talledex.UAU.Vendas.DTOs.Recebimento.DTOAssistenteRecebimento

                ' The assistant DTO returned by the manager replaces the empty instance created
                ' above. All later steps work on its Parcelas.
                dtoAssistenteRecebimento = gerRecebimento.PreencheDTOAssistenteRecebimento(dtoRecebimento)

                'Preenche valores de recebimentos com posterioridade à conversão do DTO.
                Select Case dtoAssistenteRecebimento.TipoRecebimento
                    Case Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimento.Total
                        ' For a total receipt, the full values of the installments are filled in,
                        ' with ReceberResiduo passed on from the request.
                        gerRecebimento.PreencheValoresRecebimentoTotalParc(dtoAssistenteRecebimento.Parcelas, False, dtoRecebimento.ReceberResiduo)
                    Case Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoRecebimento.Parcial
                        'Ordena parcelas: maior vencimento para o menor
                        gerRecebimento.OrdenaParcelasRecebimentoParcial(dtoAssistenteRecebimento.Parcelas, dtoRecebimento.DataRecebimento)
                        ' For a partial receipt, the net received value is spread over the
                        ' installments only after they have been sorted, so the order decides
                        ' which installments are covered first.
                        gerRecebimento.DistribuirParteParcela(dtoAssistenteRecebimento.Parcelas, dtoRecebimento.ValorLiquidoRecebido)
                End Select

                ' A discount is applied only when it is positive. Its result replaces the success
                ' result of the earlier validation.
                If dtoRecebimento.ValorDesconto > 0.00 Then

                    resultadoExecRecebimento = gerRecebimento.AplicarDesconto(dtoAssistenteRecebimento, dtoRecebimento.ValorDesconto, True, 0.0, False)

                    ' After the discount, the installments are recalculated with the receipt type,
                    ' the receipt date and the net received value.
                    gerRecebimento.AtualizarParcelasComDescontoAcrescimo(dtoAssistenteRecebimento.Parcelas, dtoAssistenteRecebimento.TipoRecebimento, dtoAssistenteRecebimento.DataRecebimento, dtoRecebimento.ValorLiquidoRecebido)

                End If

                ' The received percentage is updated whether or not a discount was applied, and
                ' before the discount result is checked.
                gerRecebimento.AtualizaPorcRecParcela(dtoAssistenteRecebimento.Parcelas, dtoAssistenteRecebimento.TipoRecebimento, dtoRecebimento.ValorLiquidoRecebido)

                ' When no discount was applied, this checks the simplified validation's result
                ' again, which already succeeded. Otherwise it checks the result of
                ' AplicarDesconto.
                If Not resultadoExecRecebimento.Sucesso Then
                    Return ResponseHandler.OkResultadoExecusao(resultadoExecRecebimento, "")
                End If

                ' A second, full validation runs on the assistant DTO together with the payment
                ' forms and the net value, with the last flag set to True.
                resultadoExecRecebimento = gerRecebimento.ValidarRecebimento(dtoAssistenteRecebimento, dtoFormaPagamento, dtoRecebimento.ValorLiquidoRecebido, True)

                If Not resultadoExecRecebimento.Sucesso Then
                    Return ResponseHandler.OkResultadoExecusao(resultadoExecRecebimento, "")
                End If

                ' Posts the receipt. Its result, success or failure, is returned unchanged.
                resultadoExecRecebimento = gerRecebimento.RealizarRecebimentoProposta(dtoAssistenteRecebimento, dtoFormaPagamento)

                Return ResponseHandler.OkResultadoExecusao(resultadoExecRecebimento, "")
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Lists the rows returned for the given code as HierarquiaParcelaDTO items. This action
        ''' has no Try, so exceptions go to the Web API pipeline.
        ''' </summary>
        <Route("ConsultarHierarquiaParcelas")>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.ComissaoHierarquia.HierarquiaParcelaDTO))>
        <SwaggerResponse(System.Net.HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao()>
        Public Function ConsultarHierarquiaParcelas(ByVal request As ParcelasHierarquiaRequest) As IHttpActionResult

            Dim gerComissao As New Talledex.UAU.Comp.GerComissao()
            Dim rs As UAUADODB.Recordset = New UAUADODB.RecordsetClass()
            Dim oLista As New List(Of Models.ComissaoHierarquia.HierarquiaParcelaDTO)

            ' The recordset returned by GerComissao replaces the empty one created above.
            rs = gerComissao.ConsultaParcelasADeduzirComissao(request.codigo)

            ' ADO reports a RecordCount of -1 when it cannot work out the count. In that case, as
            ' with zero rows, the loop is skipped and an empty list is returned.
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                While Not rs.EOF
                    ' Each row maps Num_cpd, CodHrq_cob, TipoPar_cpd, Descricao_par and AtInat_par
                    ' onto the DTO fields, in that order.
                    oLista.Add(
                        New Models.ComissaoHierarquia.HierarquiaParcelaDTO With {
                            .Codigo = rs.Fields("Num_cpd").Value,
                            .CodigoHierarquia = rs.Fields("CodHrq_cob").Value,
                            .TipoParcela = rs.Fields("TipoPar_cpd").Value,
                            .DescricaoParcela = rs.Fields("Descricao_par").Value,
                            .Situacao = rs.Fields("AtInat_par").Value
                            }
                        )
                    rs.MoveNext()
                End While
            End If

            ' When there are no rows, the result is Ok with an empty list, never a not-found
            ' status.
            Return Ok(oLista)

        End Function

        ''' <summary>
        ''' Returns the commission value after deduction, computed by CalculoDeducaoComissao from
        ''' the generated installments and the proposal values in the request.
        ''' </summary>
        <Route("RetornaValorComissaoDeducaoParcelas")>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.")>
        <SwaggerResponse(System.Net.HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao()>
        Public Function RetornaValorComissaoDeducaoParcelas(request As ComissaoParcelasRequest) As IHttpActionResult

            Dim repositorio As New CalculoDeducaoComissao

            ' Every generated installment is registered by its integral code and value before the
            ' calculation runs. ParcelasGeradas must not be Nothing, because ForEach is called on
            ' it directly.
            request.ParcelasGeradas.ForEach(Sub(item)
                                                repositorio.AdicionaRegistroParc(item.CodigoIntegral, item.Valor)
                                            End Sub)

            ' The hierarchy code, the commission percentage, the item value and the product total
            ' are passed as received, and the last argument is always 0.0.
            Dim RetornoValorDeducao = repositorio.RetornaValorComissaoDeduzido(request.CodigoHierarquia, request.PorcentagemComissao, request.ValorItemProposta, request.ValorTotalProduto, 0.0)

            Return Ok(RetornoValorDeducao)
        End Function

    End Class

End Namespace
