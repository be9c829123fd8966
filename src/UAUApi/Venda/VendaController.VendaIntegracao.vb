' Exposes three integration endpoints on the sales controller: posting receipts against
' installments, exporting sales as XML, and querying calculated receivables.
' ProcessarRecebimentoParcelas builds a simplified receipt DTO from the request and validates the
' installments and history creation for each company/work/contract. It then builds the
' payment-form DTO, runs the GerRecebimento validate, adjust, distribute and discount steps, and
' performs the receipt. Each failed stage returns early through OkResultadoExecusao carrying its
' messages. ExportarVendasXml gathers sale identifiers into one string before querying and
' serializing them, and ConsultarContasReceberCalc checks its filters before querying. Every
' endpoint turns an uncaught exception into ResponseHandler.ServerError.
Imports System.Net
Imports System.Web.Http
Imports System.Xml
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores
Imports UAUADODB
Imports UAUApi.Models.Venda
Imports System.Text

Namespace Venda
Partial Public Class VendaController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Posts a receipt for a set of installments in ordered stages, each gated by a
    ''' ResultadoExecucao check. Validation failures come back through OkResultadoExecusao with the
    ''' collected messages, not as BadRequest.
    ''' </summary>
    <Integracao>
    <Route("ProcessarRecebimentoParcelas")>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(XmlNode))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ProcessarRecebimentoParcelas(request As ProcessarRecebimentoParcelasRequest) As IHttpActionResult
        Try
            ' Runs before any DTO is built, so if it throws, the catch below answers with a server
            ' error and nothing is processed.
            AutenticadorHandler.UsuarioAutenticado()

            Dim resultado As New Comp.ResultadoExecucao
            Dim GerRecebimento As New Vendas.Gerenciadores.GerRecebimento
            Dim validacoesRecebimentos As New Comp.Validacoes.Recebimentos

            'Preenche informações do recebimento
            Dim recebimentoSimplificado = Utilitarios.ConvertModelOrInfo(Of DTOs.Recebimento.DTORecebimentoSimplificado)(request.recebimento, New String() {"parcelas", "tiporecebimento", "origemrecebimento"})
            ' The origin is fixed here regardless of what the request carries.
            recebimentoSimplificado.OrigemRecebimento = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemRecebimento.ManutencaoDeVendas
            ' Rewrites the calculation date as day/month/year text before it reaches the receipt
            ' managers.
            recebimentoSimplificado.DataCalculo = Format(recebimentoSimplificado.DataCalculo, "dd/MM/yyyy")
            recebimentoSimplificado.TipoRecebimento = request.recebimento.TipoRecebimento
            ' Parcelas is always a list, possibly empty, so the loops below never see Nothing.
            recebimentoSimplificado.Parcelas = New List(Of DTOs.Recebimento.DTORecebimentoParcelaSimplificada)
            If request.recebimento.Parcelas IsNot Nothing Then
                For Each parcela In request.recebimento.Parcelas
                    recebimentoSimplificado.Parcelas.Add(Utilitarios.ConvertModelOrInfo(Of DTOs.Recebimento.DTORecebimentoParcelaSimplificada)(parcela, Nothing))
                Next
            End If

            ' One "empresa-OBRA-contrato" key per installment, with the work code upper-cased;
            ' duplicates are kept here and removed by Distinct below.
            Dim listaObras As New List(Of String)
            For Each parcela In recebimentoSimplificado.Parcelas
                ' Registers every installment with the validator; the two empty strings are passed
                ' as blanks for fields this endpoint does not supply.
                validacoesRecebimentos.AdicionarRecebimentos(recebimentoSimplificado.Empresa, parcela.Obra, parcela.NumeroContrato, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc, "", recebimentoSimplificado.DataRecebimento, "")
                listaObras.Add($"{recebimentoSimplificado.Empresa}-{Extensoes.StringHelpers.CustomToUpper(parcela.Obra)}-{parcela.NumeroContrato}")

            Next

            ' Validates all registered installments at once and appends any messages to the
            ' result.
            resultado.AddMensagem(validacoesRecebimentos.ValidarRecebimentos(0))



            ' Success is derived purely from whether any message text accumulated.
            resultado.Sucesso = String.IsNullOrWhiteSpace(resultado.Mensagem)
            If Not resultado.Sucesso Then
                Return ResponseHandler.OkResultadoExecusao(resultado, "")
            End If

            ' Clearing messages keeps this stage's text out of the next stage's success check,
            ' which also reads Mensagem.
            resultado.LimparMensagem()

            Dim gerenciadorobra As New Comp.GerVenda
            Dim mensagemerro As New StringBuilder
            Dim empresa As Short = 0
            ' Distinct runs the history check once per contract even when several installments
            ' share it; e.g. "1-OBRA1-25" splits into empresa 1, codObra "OBRA1", contrato 25.
            For Each obra In listaObras.Distinct()
                empresa = CShort(MetodosGerais.Dbl(obra.Split("-"c)(0)))
                Dim codObra As String = obra.Split("-"c)(1)
                Dim contrato As Integer = CInt(obra.Split("-"c)(2))
                mensagemerro.Append(gerenciadorobra.ValidarCriacaoHistorico(empresa, codObra, contrato, recebimentoSimplificado.DataRecebimento))
            Next

            ' Messages from all contracts are joined, so one failing contract fails the whole
            ' request.
            resultado.AddMensagem(mensagemerro.ToString)
            resultado.Sucesso = String.IsNullOrWhiteSpace(resultado.Mensagem)

            If Not resultado.Sucesso Then
                Return ResponseHandler.OkResultadoExecusao(resultado, "")
            End If

            resultado.LimparMensagem()

            'Preenche informações da forma de pagamento
            Dim formaPagto As New DTOs.Recebimento.DTOFormaPagamento
            ' Each payment list starts empty so every list in formaPagto is non-null even when the
            ' request omits that payment kind.
            formaPagto.Bens = New List(Of DTOs.Recebimento.DTOBens)
            If request.formaPagamento.Bens IsNot Nothing Then
                For Each bens In request.formaPagamento.Bens
                    ' The request item's date is reformatted in place before conversion.
                    bens.DataRecebeu = Format(bens.DataRecebeu, "dd/MM/yyyy")
                    formaPagto.Bens.Add(Utilitarios.ConvertModelOrInfo(Of DTOs.Recebimento.DTOBens)(bens, Nothing))
                Next
            End If

            formaPagto.Cartao = New List(Of DTOs.Recebimento.DTOCartao)
            If request.formaPagamento.Cartao IsNot Nothing Then
                For Each cartao In request.formaPagamento.Cartao
                    Dim ValorRecebido As Double = cartao.Valor
                    ' One control number is drawn per card entry and shared by all the
                    ' installments generated from it.
                    Dim referencia As Double = New GerNumControl().GeraNumControl("NSUREFCARTAO", 0)
                    ' Each card entry is expanded into TotalParcelas DTOs; a TotalParcelas below 1
                    ' adds none.
                    For parcCartao As Integer = 1 To cartao.TotalParcelas
                        cartao.DataRecebimento = Format(cartao.DataRecebimento, "dd/MM/yyyy")
                        ' Splits the original amount evenly at two decimals; the rounding
                        ' remainder goes to the first installment. E.g. 100.00 over 3 gives 33.33
                        ' each, difference 0.01, so the first becomes 33.34.
                        cartao.Valor = Math.Round((Math.Round(ValorRecebido, 2) / cartao.TotalParcelas), 2)
                        If parcCartao = 1 Then
                            Dim DiferencaValorTotal As Double = (Math.Round(ValorRecebido, 2)) - cartao.Valor * cartao.TotalParcelas
                            If DiferencaValorTotal <> 0 Then
                                cartao.Valor += DiferencaValorTotal
                            End If
                        End If
                        ' Valor is overwritten on the same request object each pass, which is why
                        ' the original amount was saved in ValorRecebido.
                        cartao.NumReferencia = referencia
                        formaPagto.Cartao.Add(Utilitarios.ConvertModelOrInfo(Of DTOs.Recebimento.DTOCartao)(cartao, Nothing))

                    Next

                Next
            End If

            formaPagto.Cheques = New List(Of DTOs.Recebimento.DTOCheque)
            If request.formaPagamento.Cheques IsNot Nothing Then
                For Each cheque In request.formaPagamento.Cheques
                    cheque.DataCadastro = Format(cheque.DataCadastro, "dd/MM/yyyy")
                    cheque.Predatado = Format(cheque.Predatado, "dd/MM/yyyy")
                    formaPagto.Cheques.Add(Utilitarios.ConvertModelOrInfo(Of DTOs.Recebimento.DTOCheque)(cheque, Nothing))
                Next
            End If

            formaPagto.CredEletro = New List(Of DTOs.Recebimento.DTOCreditoEletronico)
            If request.formaPagamento.CredEletro IsNot Nothing Then
                For Each credEletronico In request.formaPagamento.CredEletro
                    credEletronico.DataRecebimento = Format(credEletronico.DataRecebimento, "dd/MM/yyyy")
                    credEletronico.DataConciliacao = Format(credEletronico.DataConciliacao, "dd/MM/yyyy")
                    credEletronico.DataDeposito = Format(credEletronico.DataDeposito, "dd/MM/yyyy")
                    formaPagto.CredEletro.Add(Utilitarios.ConvertModelOrInfo(Of DTOs.Recebimento.DTOCreditoEletronico)(credEletronico, Nothing))
                Next
            End If

            formaPagto.Dinheiro = New List(Of DTOs.Recebimento.DTODinheiro)
            If request.formaPagamento.Dinheiro IsNot Nothing Then
                For Each dinheiro In request.formaPagamento.Dinheiro
                    dinheiro.DataRecebeu = Format(dinheiro.DataRecebeu, "dd/MM/yyyy")
                    formaPagto.Dinheiro.Add(Utilitarios.ConvertModelOrInfo(Of DTOs.Recebimento.DTODinheiro)(dinheiro, Nothing))
                Next
            End If

            ' Replaces the earlier result, so only this validation's outcome decides the next
            ' return.
            resultado = GerRecebimento.ValidarRecebimentoSimplificado(recebimentoSimplificado)
            If Not resultado.Sucesso Then
                Return ResponseHandler.OkResultadoExecusao(resultado, "")
            End If

            ' Values are adjusted against the payment form after validation and before the
            ' assistant DTO is filled from the receipt.
            GerRecebimento.AjustaValoresRecebimentoWebservice(recebimentoSimplificado, formaPagto)

            Dim assistenteRecebimento As New DTOAssistenteRecebimento
            assistenteRecebimento = GerRecebimento.PreencheDTOAssistenteRecebimento(recebimentoSimplificado)
            ' Marks the sale comment so receipts created through this endpoint are tagged.
            assistenteRecebimento.GerarComentarioDaVenda = "[Manutenção de vendas automática-API]"

            ' Chooses how the net received value is spread over installments. TotalParc fills full
            ' values; ParcialParc orders by receipt date, then distributes. ResiduoParc sorts by
            ' ascending residue, fills totals without residue, then distributes residue.
            ' ParcelaUnica fills with the single-installment flag. Any other type leaves the
            ' installments as filled.
            Select Case assistenteRecebimento.TipoRecebimento
                Case Enumeradores.EnumeradoresVenda.TipoRecebimento.TotalParc
                    GerRecebimento.PreencheValoresRecebimentoTotalParc(assistenteRecebimento.Parcelas, False, recebimentoSimplificado.ReceberResiduo)

                Case Enumeradores.EnumeradoresVenda.TipoRecebimento.ParcialParc
                    GerRecebimento.OrdenaParcelasRecebimentoParcial(assistenteRecebimento.Parcelas, recebimentoSimplificado.DataRecebimento)
                    GerRecebimento.DistribuirParteParcela(assistenteRecebimento.Parcelas, recebimentoSimplificado.ValorLiquidoRecebido)
                Case Enumeradores.EnumeradoresVenda.TipoRecebimento.ResiduoParc
                    assistenteRecebimento.Parcelas = assistenteRecebimento.Parcelas.OrderBy(Function(f) f.ValorResiduo).ToList()
                    GerRecebimento.PreencheValoresRecebimentoTotalParc(assistenteRecebimento.Parcelas, False, False)
                    GerRecebimento.DistribuirResiduo(assistenteRecebimento.Parcelas, recebimentoSimplificado.ValorLiquidoRecebido)
                Case Enumeradores.EnumeradoresVenda.TipoRecebimento.ParcelaUnica
                    GerRecebimento.PreencheValoresRecebimentoTotalParc(assistenteRecebimento.Parcelas, True, False)
            End Select

            ' Discount and surcharge are applied only when either is positive; otherwise resultado
            ' still holds the earlier successful validation.
            If recebimentoSimplificado.ValorDesconto > 0 Or recebimentoSimplificado.ValorAcrescimo > 0 Then
                ' The outcome of AplicarDesconto is checked only after the installment updates and
                ' AtualizaPorcRecParcela have run.
                resultado = GerRecebimento.AplicarDesconto(assistenteRecebimento, recebimentoSimplificado.ValorDesconto, True, recebimentoSimplificado.ValorAcrescimo, True)
                GerRecebimento.AtualizarParcelasComDescontoAcrescimo(assistenteRecebimento.Parcelas, assistenteRecebimento.TipoRecebimento, assistenteRecebimento.DataRecebimento, recebimentoSimplificado.ValorLiquidoRecebido)
            End If

            ' Recomputes each installment's received percentage from the type and net value for
            ' every receipt, whether or not discount was applied.
            GerRecebimento.AtualizaPorcRecParcela(assistenteRecebimento.Parcelas, assistenteRecebimento.TipoRecebimento, recebimentoSimplificado.ValorLiquidoRecebido)

            If Not resultado.Sucesso Then
                Return ResponseHandler.OkResultadoExecusao(resultado, "")
            End If

            ' Final check of the assistant's installments against the payment form and net value
            ' before anything is recorded.
            resultado = GerRecebimento.ValidarRecebimento(assistenteRecebimento, formaPagto, recebimentoSimplificado.ValorLiquidoRecebido, True)
            If Not resultado.Sucesso Then
                Return ResponseHandler.OkResultadoExecusao(resultado, "")
            End If

            ' RealizarRecebimento's result is returned as is, whether it succeeded or not.
            resultado = GerRecebimento.RealizarRecebimento(assistenteRecebimento, formaPagto)
            Return ResponseHandler.OkResultadoExecusao(resultado, "")

        Catch ex As Exception

            ' Any exception from any stage, including authentication, becomes a server-error
            ' response.
            Return ResponseHandler.ServerError(ex, "")

        End Try
    End Function

    ''' <summary>
    ''' Exports sales as XML, selected by an explicit list, a date period, or both.
    ''' </summary>
    <Integracao>
    <Route("ExportarVendasXml")>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(XmlNode))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ExportarVendasXml(request As ExportarVendasXmlRequest) As IHttpActionResult
        Dim gerenciador As New Vendas.Gerenciadores.GerVenda
        Dim exportacao As New Vendas.Exportacao.ExportacaoVenda
        Dim lista As New List(Of Recordset)
        Dim arrayVendas As String
        Dim listaVendas As New List(Of ObjetosDeNegocio.Venda.Venda)
        Dim xml As New XmlDocument

        Try

            ' Date.MinValue stands for an unset date, so the request needs either a non-empty list
            ' or both dates.
            If request.dados_vendas.listaVendas.Count = 0 And (request.dados_vendas.dataInicio = Date.MinValue Or request.dados_vendas.dataFim = Date.MinValue) Then
                Return ResponseHandler.BadRequest("Dados incompletos para realizar a exportação", "")
            End If

            arrayVendas = ""
            If request.dados_vendas.listaVendas.Count <> 0 Then
                ' The explicit list is turned into the identifier string used by ConsultarVendas.
                arrayVendas = gerenciador.VerificaVendasInformadas(request.dados_vendas.listaVendas.ToArray())
            End If

            If Not (request.dados_vendas.dataInicio = Date.MinValue Or request.dados_vendas.dataFim = Date.MinValue) Then

                ' Period results are appended after a comma, so when no explicit list was given
                ' the string begins with a comma.
                arrayVendas &= "," & gerenciador.BuscarVendasPorPeriodo(request.dados_vendas.dataInicio.ToShortDateString, request.dados_vendas.dataFim.ToShortDateString, "", 0, "")
                If request.dados_vendas.statusEscrituracao Then
                    ' Runs only when statusEscrituracao is set and uses the same period as the
                    ' search above.
                    arrayVendas &= gerenciador.BuscarVendasComAlteracaoEscritura(request.dados_vendas.dataInicio, request.dados_vendas.dataFim, "", 0, "")
                End If

            End If

            ' Only reachable as empty when no period was given and the list check returned
            ' nothing.
            If arrayVendas = "" Then
                Return ResponseHandler.BadRequest("Dados incompletos para realizar a exportação", "")
            End If

            ' A missing InformarNovaVendaCessao is treated as False.
            lista = gerenciador.ConsultarVendas(arrayVendas, IIf(Not request.dados_vendas.InformarNovaVendaCessao.HasValue, False, request.dados_vendas.InformarNovaVendaCessao))

            ' The recordsets are translated into sale objects, which GerarXmlVendas then
            ' serializes into the returned document.
            listaVendas = exportacao.TraduzListaRecordSetVendasEmObjeto(lista)

            xml = gerenciador.GerarXmlVendas(listaVendas)

            Return Ok(xml)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Returns calculated receivables filtered by sales, installment types and an optional date
    ''' range, after validating each filter.
    ''' </summary>
    <Integracao>
    <Route("ConsultarContasReceberCalc")>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(VendaIntegracao.ContasReceberCalc))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarContasReceberCalc(request As ConsultarContasReceberCalcRequest) As IHttpActionResult
        Dim gerobra As New GerObras

        Dim gerenciadorVenda As New Vendas.Gerenciadores.GerVenda
        Dim dtsContasReceberCalc As New DataSet

        Try

            ' A missing body is rejected before any property is read.
            If IsNothing(request) Then
                Return ResponseHandler.BadRequest("Dados incompletos, é obrigatório pelo menos um tipo de filtro para consultar os dados", "")
            End If

            If Not IsNothing(request.Vendas) AndAlso request.Vendas.Count > 0 Then
                For Each itemVendaRequest As VendasContasReceberCalcRequest In request.Vendas
                    ' Only items with a work code are checked; the first company/work pair not
                    ' found ends the request with its own message.
                    If Not IsNothing(itemVendaRequest.Obra) AndAlso gerobra.ConsultarObraPorChave(itemVendaRequest.Empresa, itemVendaRequest.Obra).RowCount = 0 Then
                        Return ResponseHandler.BadRequest($"A empresa {itemVendaRequest.Empresa} e/ou obra {itemVendaRequest.Obra} informada não existe.", "")
                    End If
                Next
            End If

            ' When neither date is given both stay at the default Date value and are passed that
            ' way to the query.
            Dim datainicio As Date
            Dim datafim As Date
            ' Start and end dates must come together; either one alone is rejected by the checks
            ' below.
            If Not IsNothing(request.DataInicio) Then
                If IsNothing(request.DataFim) Then
                    Return ResponseHandler.BadRequest("Quando for informada uma data de inicio do filtro, a data fim torna-se obrigatória, por favor preencha-a e tente novamente.", "")
                End If

                datainicio = request.DataInicio.Value
            End If

            If Not IsNothing(request.DataFim) Then
                If IsNothing(request.DataInicio) Then
                    Return ResponseHandler.BadRequest("Quando for informada uma data fim do filtro, a data inicio torna-se obrigatória, por favor preencha-a e tente novamente.", "")
                End If

                datafim = request.DataFim.Value
            End If

            ' A True from BloquearInjection rejects the installment-type text before it reaches
            ' the query.
            If Not IsNothing(request.TiposParcela) AndAlso Utilitarios.BloquearInjection(request.TiposParcela) Then
                Return ResponseHandler.BadRequest("A informação contida no parâmetro TiposParcela é inválida, verifique-a. Todos tipos informados devem estar com aspas simples e separados por virgula", "")
            End If

            ' Query failures are reported as a bad request pointing at TiposParcela rather than
            ' falling through to the outer server-error handler.
            Try
                dtsContasReceberCalc = MetodosGerais.RetornaDataSet(gerenciadorVenda.ConsultarContasReceberCalc(request.Vendas, request.TiposParcela, datainicio, datafim), "ContasReceberCalc")
            Catch ex As Exception
                Return BadRequest("Não foi possível executar a consulta para retornar os dados por favor, verifique o parâmetro TiposParcela. " & vbCrLf & "                                       Todos tipos informados devem estar com aspas simples e separados por virgula")
            End Try


            ' The DataSet table "ContasReceberCalc" is mapped into the response list by
            ' PreencherListaDeContasReceberCalc.
            Return Ok(PreencherListaDeContasReceberCalc(dtsContasReceberCalc))

        Catch ex As Exception

            Return ResponseHandler.ServerError(ex, "")

        End Try
    End Function

End Class
End Namespace
