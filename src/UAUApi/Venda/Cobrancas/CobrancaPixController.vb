' Exposes PIX charge endpoints: creating charges for sale or proposal installments, checking
' charge status by TxId, reprinting a charge, and listing the charges tied to given installments.
' Both creation endpoints copy the request into a DTOPedidoCobrancaPix. One GerCobrancaPix
' instance then works on that DTO in a fixed order: validate, adjust, validate values, fill
' extension dates and charge pattern, validate the pattern, and fill installment info. The DTO is
' then grouped by AgruparCobrancasPix and registered through PixCobranca. The query endpoints read
' stored transactions from TransacaoPixRepository and ask CobrancaPixService for each TxId's
' current result. Every action answers BadRequest on a null body and turns any exception into
' ResponseHandler.ServerError.
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Cobranca.Services.Modelos
Imports Talledex.UAU.Cobranca.Services.Servicos
Imports Talledex.UAU.Cobrancas.Services.Data
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.Vendas.DTOs.Cobrancas
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Integracoes.Cobrancas
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports System.Web.Http
Imports UAUApi.Models.Venda

Namespace Venda.Cobrancas

    <RoutePrefix("api/v{version:apiVersion}/Pix")>
    Partial Public Class CobrancaPixController
        Inherits ApiController

        <Route("GerarCobrancaVenda"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Registros realizados com sucesso.", GetType(IResultado))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar suas requisições.", GetType(IResultado))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarCobrancaVenda(request As CobrancaPixRequest) As IHttpActionResult

            Dim servico As New CobrancaPixService()

            Dim ret As New ResultadoExecucao()
            Dim respostas As List(Of IResultado)
            ' The authenticated user is upper-cased once here and passed to both user-aware
            ' validations.
            Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado)

            Dim gerParc As New GerContasReceber()
            Dim getPixVenda As New GerCobrancaPix()
            Dim dtoPedCobrancaPix As New DTOPedidoCobrancaPix()
            Dim pixAgrupados As List(Of DTOPixGenerico) = New List(Of DTOPixGenerico)
            Dim servicoPix As New PixCobranca()

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                Else

                    dtoPedCobrancaPix = PreencherDTOPedidoCobrancaPix(request)

                    ' Runs before any adjustment, so the request is checked as sent before
                    ' installment values are recalculated.
                    ret = getPixVenda.ValidarCobrancaPix(dtoPedCobrancaPix, usuario)

                    If Not ret.Sucesso Then
                        Return ResponseHandler.BadRequest(ret.Mensagem)
                    End If

                    ' Comes before ValidarValoresParcelas, so the value check runs on the DTO as
                    ' this call leaves it.
                    getPixVenda.RetornarParcelasReajustadas(dtoPedCobrancaPix)

                    ret = getPixVenda.ValidarValoresParcelas(dtoPedCobrancaPix, usuario)

                    If Not ret.Sucesso Then
                        Return ResponseHandler.BadRequest(ret.Mensagem)
                    End If

                    ' Extension dates and the charge pattern are both filled before
                    ' ValidarPadraoDeCobrancaParcelas, which checks the pattern this step set.
                    getPixVenda.ObterDataDeProrrogacaoParcelas(dtoPedCobrancaPix)
                    getPixVenda.ObterPadraoDeCobrancaParcelas(dtoPedCobrancaPix)

                    ret = getPixVenda.ValidarPadraoDeCobrancaParcelas(dtoPedCobrancaPix)

                    If Not ret.Sucesso Then
                        Return ResponseHandler.BadRequest(ret.Mensagem)
                    End If

                    getPixVenda.PreencherInfoParcelas(dtoPedCobrancaPix)

                    pixAgrupados = AgruparCobrancasPix(dtoPedCobrancaPix)

                    ' Returns one IResultado per registration attempt. It may be fewer than the
                    ' installments when AgruparParcelas causes grouping.
                    respostas = servicoPix.RegistrarCobrancasPixAPI(pixAgrupados)

                    ' All is True on an empty list, so a registration that yields no results still
                    ' answers Ok.
                    If respostas.OfType(Of IResultado).All(Function(item) item.Sucesso) Then
                        Return Ok(Of List(Of IResultado))(respostas)
                    End If

                    ' Only the Mensagens of the first failed result are sent back. The successful
                    ' results in the same batch are not returned in this case.
                    Return ResponseHandler.BadRequest((respostas.OfType(Of IResultado).FirstOrDefault(Function(item) item.Sucesso = False)?.Mensagens).ToString(), "")

                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("GerarCobrancaProposta"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Registros realizados com sucesso.", GetType(IResultado))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar suas requisições.", GetType(IResultado))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarCobrancaProposta(request As CobrancaPixPropostaRequest) As IHttpActionResult


            Dim servico As New CobrancaPixService()

            Dim ret As New ResultadoExecucao()
            Dim respostas As List(Of IResultado)
            Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado)


            Dim gerParc As New GerContasReceber()
            Dim getPixVenda As New GerCobrancaPix()
            Dim dtoPedCobrancaPix As New DTOPedidoCobrancaPix()
            Dim pixAgrupados As List(Of DTOPixGenerico) = New List(Of DTOPixGenerico)
            Dim servicoPix As New PixCobranca()
            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                Else

                    dtoPedCobrancaPix = PreencherDTOPedidoCobrancaPixProposta(request)

                    ret = getPixVenda.ValidarCobrancaPix(dtoPedCobrancaPix, usuario)

                    If Not ret.Sucesso Then
                        Return ResponseHandler.BadRequest(ret.Mensagem)
                    End If

                    ' Proposal counterpart of the adjustment step. It must likewise precede
                    ' ValidarValoresParcelas.
                    getPixVenda.RetornarParcelasReajustadasProposta(dtoPedCobrancaPix)

                    ret = getPixVenda.ValidarValoresParcelas(dtoPedCobrancaPix, usuario)

                    If Not ret.Sucesso Then
                        Return ResponseHandler.BadRequest(ret.Mensagem)
                    End If

                    getPixVenda.ObterDataDeProrrogacaoParcelas(dtoPedCobrancaPix)
                    getPixVenda.ObterPadraoDeCobrancaParcelas(dtoPedCobrancaPix)

                    ret = getPixVenda.ValidarPadraoDeCobrancaParcelas(dtoPedCobrancaPix)

                    If Not ret.Sucesso Then
                        Return ResponseHandler.BadRequest(ret.Mensagem)
                    End If

                    getPixVenda.PreencherInfoParcelas(dtoPedCobrancaPix)

                    pixAgrupados = AgruparCobrancasPix(dtoPedCobrancaPix)

                    respostas = servicoPix.RegistrarCobrancasPixAPI(pixAgrupados)

                    ' Individual registration failures stay inside respostas instead of becoming a
                    ' BadRequest.
                    Return Ok(Of List(Of IResultado))(respostas)

                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        ''' <summary>
        ''' Copies the sale request into the DTO and tags it with OrigemRecebimento.Venda so later
        ''' steps know the installments belong to a sale. If request.Parcelas is Nothing, the For
        ''' Each throws, and the calling action reports a server error.
        ''' </summary>
        Private Function PreencherDTOPedidoCobrancaPix(request As CobrancaPixRequest) As DTOPedidoCobrancaPix
            Dim res As New DTOPedidoCobrancaPix()

            res.DataDeCalculo = request.DataDeCalculo
            res.Antecipar = request.Antecipar
            res.UsarPadraoPixAvulso = request.UsarPadraoPixAvulso
            res.AgruparParcelas = request.AgruparParcelas
            res.PadraoCobranca = request.PadraoCobranca
            res.OrigemCobranca = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemRecebimento.Venda
            res.Parcelas = New List(Of DTOPedidoParcelaCobrancaPix)
            For Each par As ParcelaPixVendaRequest In request.Parcelas
                Dim pp As New DTOPedidoParcelaCobrancaPix()
                pp.Empresa = par.Empresa
                pp.Obra = par.Obra
                pp.NumeroVenda = par.NumeroVenda
                pp.NumeroParcela = par.NumeroParcela
                pp.TipoParcela = par.TipoParcela
                pp.NumeroParcelaGeral = par.NumeroParcelaGeral
                pp.ValorDesconto = par.ValorDesconto
                res.Parcelas.Add(pp)
            Next

            Return res

        End Function

        ''' <summary>
        ''' Mirrors the sale mapper but tags the DTO with OrigemRecebimento.Proposta. The two
        ''' mappers differ only in that tag and the key field.
        ''' </summary>
        Private Function PreencherDTOPedidoCobrancaPixProposta(request As CobrancaPixPropostaRequest) As DTOPedidoCobrancaPix
            Dim res As New DTOPedidoCobrancaPix()

            res.DataDeCalculo = request.DataDeCalculo
            res.Antecipar = request.Antecipar
            res.UsarPadraoPixAvulso = request.UsarPadraoPixAvulso
            res.AgruparParcelas = request.AgruparParcelas
            res.PadraoCobranca = request.PadraoCobranca
            res.OrigemCobranca = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemRecebimento.Proposta
            res.Parcelas = New List(Of DTOPedidoParcelaCobrancaPix)
            For Each par As ParcelaPixPropostaRequest In request.Parcelas
                Dim pp As New DTOPedidoParcelaCobrancaPix()
                pp.Empresa = par.Empresa
                pp.Obra = par.Obra
                ' The proposal number goes into the same NumeroVenda field; OrigemCobranca is what
                ' tells the two kinds of number apart.
                pp.NumeroVenda = par.NumeroProposta
                pp.NumeroParcela = par.NumeroParcela
                pp.TipoParcela = par.TipoParcela
                pp.NumeroParcelaGeral = par.NumeroParcelaGeral
                pp.ValorDesconto = par.ValorDesconto
                res.Parcelas.Add(pp)
            Next

            Return res

        End Function

        <Route("ConsultarPixStatus"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consulta realizada com sucesso.", GetType(IResultado))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar suas requisições.", GetType(IResultado))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarPixStatus(request As List(Of ConsultaPixRequest)) As IHttpActionResult

            Dim servico As New CobrancaPixService()
            Dim ret As New List(Of IResultado)
            Dim repositorio As New TransacaoPixRepository()

            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                Else

                    ' Builds a quoted, comma-separated list with embedded single quotes doubled.
                    ' For example, TxIds abc and d'e become 'abc', 'd''e'. A null TxId becomes ''
                    ' because String.Join writes Nothing as empty, and an empty request list also
                    ' yields ''.
                    Dim dados As List(Of Talledex.UAU.Cobranca.Services.Modelos.DTOConsulta) = repositorio.ObterDtoConsulta(Of Talledex.UAU.Cobranca.Services.Modelos.DTOConsulta)($"'{String.Join("', '", request.Select(Function(x) x.TxId?.Replace("'", "''")))}'")
                    For Each dado As Talledex.UAU.Cobranca.Services.Modelos.DTOConsulta In dados
                        Dim resultado As IResultado = servico.ConsultarCobrancaTxId(dado)
                        ret.Add(resultado)
                    Next

                    Return Ok(Of List(Of IResultado))(ret)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

        <Route("ReimpressaoPix"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Reimpressão do pix realizada com sucesso.", GetType(IReimpressao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar suas requisições.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ReimpressaoPix(request As ConsultaPixRequest) As IHttpActionResult

            Dim servico As New CobrancaPixService()
            Dim repositorio As New TransacaoPixRepository()
            Dim retorno As New Reimpressao()
            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                Else

                    ' Uses the same quoted, quote-doubled list as the status query, here with a
                    ' single TxId.
                    Dim dados As List(Of Talledex.UAU.Cobranca.Services.Modelos.DTOConsulta) = repositorio.ObterDtoConsulta(Of Talledex.UAU.Cobranca.Services.Modelos.DTOConsulta)($"'{request.TxId?.Replace("'", "''")}'")
                    For Each dado As Talledex.UAU.Cobranca.Services.Modelos.DTOConsulta In dados
                        ' Statuses outside both Case lists are skipped silently. If no row matches
                        ' CRIADA, the action still returns Ok with the empty Reimpressao created
                        ' above.
                        Select Case dado.Status
                            Case StatusPix.CRIADA
                                'PERMITIDO A IMPRESSAO

                                retorno = servico.ReimprimirCobrancaPix(dado.TxId)
                            Case StatusPix.PAGA, StatusPix.PROCESSADA, StatusPix.CANCELADA, StatusPix.DEVOLVIDA
                                'BLOQUEAR REIMPRESSAO
                                Return ResponseHandler.BadRequest($"A cobrança PIX com Txid {request.TxId} foi recebida e não pode ser mais visualizada para impressão.", "")

                        End Select
                    Next

                    Return Ok(Of Reimpressao)(retorno)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try


        End Function


        <Route("PixPorParcelas"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Consulta realizada com sucesso.", GetType(IResultado))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar suas requisições.", GetType(IResultado))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function PixPorParcelas(request As List(Of PixParcelaVendaRequest)) As IHttpActionResult

            Dim servico As New CobrancaPixService()
            Dim repositorio As New TransacaoPixRepository()

            Dim chs As New List(Of DTOChaveParcela)
            Dim lstRes As New List(Of PixParcelaVendaResponse)


            Try
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")

                ElseIf request.Count > 50 Then
                    Return ResponseHandler.BadRequest("Limite de 50 parcelas excedido.")
                Else
                    For Each itm In request
                        Dim res As New PixParcelaVendaResponse()
                        Dim ch As New DTOChaveParcela()
                        ch.Empresa = itm.Empresa
                        ch.Obra = itm.Obra
                        ch.NumeroVenda = itm.NumeroVenda
                        ch.NumeroParcela = itm.NumeroParcela
                        ch.NumeroParcelaGeral = itm.NumeroParcelaGeral
                        ch.TipoParcela = itm.TipoParcela
                        chs.Add(ch)

                        res.Empresa = itm.Empresa
                        res.Obra = itm.Obra
                        res.Venda = itm.NumeroVenda
                        res.NumeroParcela = itm.NumeroParcela
                        res.NumeroParcelaGeral = itm.NumeroParcelaGeral
                        res.TipoParcela = itm.TipoParcela
                        lstRes.Add(res)

                    Next

                    ' One query for all keys. The matching to each requested installment happens
                    ' in memory below.
                    Dim pixs As List(Of DTOPixPorParcelas) = repositorio.ConsultarPixPorParcela(Of DTOPixPorParcelas)(chs)

                    For Each par In lstRes
                        ' Obra and TipoParcela are compared after upper-casing and trimming, and
                        ' the other key fields must be equal. For example, obra " ob01" from the
                        ' database matches "OB01" in the request. Duplicate request items each
                        ' receive the same charges.
                        For Each px In pixs.Where(Function(f) f.CodigoEmpresa = par.Empresa AndAlso f.Obra.ToUpper.Trim = par.Obra.ToUpper.Trim AndAlso f.NumeroVenda = par.Venda AndAlso f.NumeroParcela = par.NumeroParcela AndAlso f.NumeroParcelaGeral = par.NumeroParcelaGeral AndAlso f.TipoParcela.ToUpper.Trim = par.TipoParcela.CustomToUpper.Trim).ToList()
                            ' Calls the service once per matching charge, so the number of calls
                            ' grows with the charges found, not with the number of installments
                            ' requested.
                            par.RetornoBancario.Add(servico.ConsultarCobrancaTxId(px))
                        Next
                    Next

                    Return Ok(Of List(Of PixParcelaVendaResponse))(lstRes)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try

        End Function

    End Class

End Namespace
