' An ASP.NET Web API controller under a versioned Recebiveis route that serves receivables data.
' One action lists a client's open sales with their items, installments, boletos and Pix charges,
' loading each kind of data once for all sales and joining them in memory on the company, obra and
' sale keys. Other actions list active receiving methods, change the preferred receiving method of
' one installment, and read billing patterns. All actions except ParcelasECobrancasDoCliente wrap
' their work in Try and turn exceptions into ResponseHandler.ServerError; exceptions from
' ParcelasECobrancasDoCliente reach the framework unhandled.
Imports System.Net
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.Recebiveis
Imports Venda = UAUApi.Models.Recebiveis.Venda

Namespace Recebiveis
    <RoutePrefix("api/v{version:apiVersion}/Recebiveis")>
    Public Class RecebiveisController
        Inherits ApiController

        ''' <summary>
        ''' Web API treats this action as POST because it has no verb attribute and its name starts
        ''' with no HTTP verb. The filters in the request (Cpf, PesquisaPorNaoTitulares,
        ''' ValorReajustado, QtdeParcelas and the due-date window) decide which sales and
        ''' installments come back.
        ''' </summary>
        <Route("ParcelasECobrancasDoCliente")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(RecebiveisResponse))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ParcelasECobrancasDoCliente(request As ParcelasECobrancasDoClienteRequest) As IHttpActionResult
            Dim obj As New GerVenda
            Dim response As IHttpActionResult
            Dim vendas As New List(Of VendasInfo)
            Dim itensVenda As New List(Of ItensComDescricao)
            Dim res As New RecebiveisResponse
            Dim lista As New List(Of Models.Recebiveis.Venda)
            Dim parcelas As New List(Of ContasReceberInfo)
            Dim boletos As New List(Of BoletoComVenda)
            Dim pix As New List(Of PixComVenda)
            ' Every later query takes this list of sales as its input, so nothing else is read
            ' when the client has no open sales.
            vendas = obj.ConsultarVendasEmAberto(request.Cpf, request.PesquisaPorNaoTitulares)
            ' With no sales the body is an empty RecebiveisResponse object. Otherwise it is a
            ' plain list of Venda at the end, so callers get two different JSON shapes.
            If vendas.Count < 1 Then
                response = Ok(res)
            Else
                ' Items for all sales come back in one call and are split per sale in the loop
                ' below.
                itensVenda = obj.ConsultarItensVenda(vendas)
                'Caso seja passado a opção de campo reajustado para true, será consultado as parcelas com valor personalizado
                If request.ValorReajustado = True Then
                    '* ______ BUSCA PARCELAS REAJUSTADAS _______*
                    parcelas = ConsultarParcelasReajustadas(vendas)
                Else
                    '* _______________ BUSCA PARCELAS DA VENDA __________* '
                    parcelas = obj.ConsultarParcelasVenda(vendas)
                End If
                ' A zero or negative limit becomes the total installment count across all sales.
                ' The cap at the end of the installment loop counts per sale, so it then never
                ' drops rows. For example, sales with 4, 5 and 2 installments give 11, and no sale
                ' reaches 11.
                If request.QtdeParcelas <= 0 Then
                    request.QtdeParcelas = parcelas.Count 'setando a qtde de parcelas total
                End If
                ' Only an unset start date triggers this, and a supplied end date is kept.
                ' Min and Max throw on an empty sequence, so this runs only when parcelas holds
                ' at least one row.
                If (request.DataInicioVencimento <= DateTime.MinValue) AndAlso parcelas.Count > 0 Then
                    request.DataInicioVencimento = parcelas.Min(Function(d) d.Data_Prc).Date 'o date retira as horas, para conseguir buscar as parcelas
                    If request.DataFimVencimento <= DateTime.MinValue Then request.DataFimVencimento = parcelas.Max(Function(d) d.Data_Prc).Date
                End If
                ' Boletos and Pix charges are also loaded once for every sale. The Agrupado flags
                ' below count matches across these whole lists.
                boletos = obj.ConsultarBoletosParcelaVenda(vendas)
                pix = obj.ConsultarPixParcelaVenda(vendas)
                ' Each sale is added to the result even when no installment falls inside the
                ' due-date window, so a sale can appear with an empty ParcelasVenda.
                For Each v In vendas.ToList
                    Dim novaVenda As New Models.Recebiveis.Venda
                    novaVenda.Empresa = v.Empresa_ven
                    novaVenda.Obra = v.Obra_Ven
                    novaVenda.Venda = v.Num_Ven
                    '* _____ PESQUISA ITENS ____ *'
                    For Each i In itensVenda.Where(Function(f) f.Empresa_Itv = v.Empresa_ven AndAlso f.Obra_Itv = v.Obra_Ven AndAlso f.NumVend_Itv = v.Num_Ven).ToList
                        Dim itens As New Models.Recebiveis.ItensVenda
                        itens.CodigoProduto = i.Produto_Itv
                        itens.DescProduto = i.Descricao_psc
                        itens.CodigoPersonalizacao = i.CodPerson_Itv
                        itens.Identificador = i.Identificador_unid
                        novaVenda.ItensVenda.Add(itens)
                    Next

                    '* ________ PESQUISA PARCELAS _______* '
                    For Each p In parcelas.Where(Function(f) f.Empresa_prc = v.Empresa_ven AndAlso f.Obra_Prc = v.Obra_Ven AndAlso f.NumVend_prc = v.Num_Ven AndAlso
                                                     f.Data_Prc >= request.DataInicioVencimento AndAlso f.Data_Prc <= request.DataFimVencimento).OrderBy(Function(d) d.Data_Prc).ToList
                        ' Installments are matched to the sale by company, obra and sale number,
                        ' restricted to the inclusive due-date window, and sorted by due date. The
                        ' per-sale cap therefore keeps the earliest ones.
                        Dim parcela As New ParcelasVenda
                        parcela.NumParcela = p.NumParc_Prc
                        parcela.TipoParcela = p.Tipo_Prc
                        parcela.NumGeralParcela = p.NumParcGer_Prc
                        parcela.ValorParcela = p.Valor_Prc
                        parcela.DataVencimento = p.Data_Prc

                        '* ____ PESQUISA BOLETOS ___* '
                        For Each b In boletos.Where(Function(f) f.Empresa_rea = p.Empresa_prc AndAlso f.ObraPrc_Rea = p.Obra_Prc AndAlso
                        f.NumVendPrc_Rea = p.NumVend_prc AndAlso f.NumParcPrc_Rea = p.NumParc_Prc AndAlso
                        f.NumParcGerPrc_Rea = p.NumParcGer_Prc AndAlso f.TipoPrc_Rea = p.Tipo_Prc AndAlso f.SeuNum_Bol <> 0).OrderBy(Function(o) o.Banco_Bol).ToList
                            ' A boleto belongs to this installment only when all six keys match
                            ' (company, obra, sale, installment number, general number and type)
                            ' and SeuNum_Bol is nonzero. Matches are sorted by bank code.
                            Dim bole As New BoletosVenda
                            bole.SeuNumero = b.SeuNum_Bol
                            bole.DataVencimento = b.DataVenc_bol
                            bole.CodBanco = b.Banco_Bol
                            bole.ValorBoleto = b.ValDoc_Bol
                            bole.Bolecode = b.EhBoletoHibrido
                            ' Agrupado is True when the same bank and SeuNum_Bol pair appears in
                            ' more than one row of the full boleto list. For example, boleto 1234
                            ' at bank 1 linked to installments 3 and 4 counts 2, so both
                            ' installments show Agrupado = True.
                            bole.Agrupado = (boletos.Where(Function(g) g.Banco_Bol = b.Banco_Bol AndAlso g.SeuNum_Bol = b.SeuNum_Bol).Count > 1)
                            If (bole.SeuNumero <> 0) Then parcela.BoletoParcela.Add(bole)
                        Next

                        '* ___ PESQUISA PIX ___* '
                        For Each pi In pix.Where(Function(f) f.Empresa_Ptcp = p.Empresa_prc AndAlso f.Obra_Ptcp = p.Obra_Prc AndAlso
                                                 f.NumVend_Ptcp = p.NumVend_prc AndAlso f.NumParc_Ptcp = p.NumParc_Prc AndAlso
                                                 f.NumParcGer_Ptcp = p.NumParcGer_Prc AndAlso f.Tipo_Ptcp = p.Tipo_Prc).OrderBy(Function(o) o.BancoPixEmissor_ptc).ToList
                            ' Pix charges match on the same six installment keys as boletos and
                            ' are sorted by the issuing bank.
                            Dim p_x As New PixVenda
                            p_x.Banco = pi.BancoPixEmissor_ptc
                            p_x.Txid = pi.Txid_Ptc
                            p_x.DataVencimento = pi.DataVencimento_Ptc
                            p_x.ValorPix = pi.ValorTotalCob_Ptc
                            ' As with boletos, Agrupado is True when the Txid occurs more than
                            ' once in the full Pix list, meaning one charge covers several
                            ' installments.
                            p_x.Agrupado = (pix.Where(Function(g) g.Txid_Ptc = pi.Txid_Ptc).Count > 1)
                            If p_x.Txid <> "" Then parcela.PixParcela.Add(p_x)
                        Next
                        novaVenda.ParcelasVenda.Add(parcela)
                        ' The cap applies to each sale separately. With QtdeParcelas = 2, every
                        ' sale returns at most its two earliest installments in the window, not
                        ' two in total.
                        If novaVenda.ParcelasVenda.Count >= request.QtdeParcelas Then
                            Exit For
                        End If
                    Next
                    lista.Add(novaVenda)
                Next
                response = Ok(lista)

            End If
            Return response
        End Function
        ''' <summary>
        ''' Builds the same ContasReceberInfo rows that ConsultarParcelasVenda returns, so the
        ''' caller can filter and join both sources alike. It makes one
        ''' RetornarParcelasReajustadasVenda call per sale and orders each result by due date and
        ''' then general installment number.
        ''' </summary>
        Private Function ConsultarParcelasReajustadas(listaVenda As List(Of VendasInfo)) As List(Of ContasReceberInfo)
            Dim parcelas As New List(Of ContasReceberInfo)
            Dim tabela As DataTable
            Dim ger As New GerVenda
            For Each v In listaVenda
                tabela = ger.RetornarParcelasReajustadasVenda(v.Empresa_ven, v.Obra_Ven, v.Num_Ven,
                                                          False, False,
                                                          False, True,
                                                          Date.Now, Date.Now,
                                                          False, "",
                                                          False, Date.MinValue,
                                                          False, "ROOT", False,
                                                          "ContasReceber.Data_Prc, ContasReceber.NumParcGer_Prc")
                ' The company, obra and sale keys come from the sale being read, not from the row.
                ' The value comes from the ValorReaj column instead of the stored installment
                ' value.
                For Each row As DataRow In tabela.Rows
                    Dim parc As New ContasReceberInfo
                    parc.Empresa_prc = v.Empresa_ven
                    parc.Obra_Prc = v.Obra_Ven
                    parc.NumVend_prc = v.Num_Ven
                    ' CInt, CDbl and CDate throw on DBNull, so a null in any of these columns
                    ' fails the whole request through the calling action.
                    parc.NumParc_Prc = CInt(row("NumParc_Prc"))
                    parc.NumParcGer_Prc = CInt(row("NumParcGer_Prc"))
                    ' The type is stored uppercased. The boleto and Pix matching in the caller
                    ' compares Tipo_Prc with their own type fields.
                    parc.Tipo_Prc = row("Tipo_Prc").ToString.ToUpper
                    parc.Valor_Prc = CDbl(row("ValorReaj"))
                    parc.Data_Prc = CDate(row("Data_Prc"))
                    parcelas.Add(parc)
                Next
            Next
            Return parcelas
        End Function

        <Route("ConsultarMeiosPreferenciaisRecebimento")>
        <Integracao>
        <HttpGet>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(MeiosRecebimentoResponse))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarMeiosPreferenciaisRecebimento() As IHttpActionResult
            Dim response As IHttpActionResult
            Try
                ' AtInat_Mdr = 0 marks a method as active, the same test the change-method action
                ' uses. Only the number and description of each active method are returned.
                Dim meios As List(Of MeiosDeRecebimentoInfo) = (New GerMeiosRecebimento).ConsultaMeiosRecebimentoLista
                Dim meiosAtivos = meios.Where(Function(f) f.AtInat_Mdr = 0).Select(Function(Meio) New MeiosRecebimentoResponse(Meio.Num_Mdr, Meio.Descricao_Mdr)).ToList
                response = Ok(meiosAtivos)

            Catch ex As Exception
                response = ResponseHandler.ServerError(ex)
            End Try


            Return response
        End Function

        <Route("AlterarMeioPreferencialDeRecebimentoDaParcela")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(MeioPreferencialRecebimentoResponse))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function AlterarMeioPreferencialDeRecebimentoDaParcela(request As AlterarMeioPreferencialRequest) As IHttpActionResult
            Dim response As IHttpActionResult
            Try
                Dim parcelasr As New List(Of ContasReceberInfo)
                Dim dadosResponse As New MeioPreferencialRecebimentoResponse
                Dim meiosDeRecebimentos As New List(Of MeiosDeRecebimentoInfo)

                Dim cls As New GerMeiosRecebimento
                meiosDeRecebimentos = cls.ConsultaMeiosRecebimentoLista()
                ' The requested method must exist and be active before the installment is touched.
                ' This also guarantees that the description lookup for the new method further down
                ' finds a row.
                If meiosDeRecebimentos.Where(Function(f) f.AtInat_Mdr = 0 AndAlso f.Num_Mdr = request.MeioPreferencialRecebimento).Count <= 0 Then
                    Return BadRequest("O meio de preferencial de recebimento informado não está ativo ou não existe.")
                End If

                ' Only the first returned row is used as the installment being changed.
                parcelasr = cls.ConsultaParcelaContasReceberResponse(request.Empresa, request.Obra, request.Venda, request.NumeroParcela, request.TipoParcela, request.NumeroParcelaGeral)
                If parcelasr.Count <= 0 Then
                    Return BadRequest("Não existe parcela em contas a receber com os parâmetros informados.")
                End If
                ' The default is set on the loaded object before it is read, so the
                ' previous-method fields in the response report 1 for installments with no stored
                ' preference.
                If (parcelasr(0).IsColumnNull("NumMdrPreferencial_prc") OrElse parcelasr(0).NumMdrPreferencial_prc = 0) _
                    Then parcelasr(0).NumMdrPreferencial_prc = 1 ' Meio de recebimento 1 = BOLETO (Meio preferencial antes da existênca da coluna)

                dadosResponse.Empresa = request.Empresa
                dadosResponse.Obra = request.Obra
                dadosResponse.Venda = request.Venda
                dadosResponse.NumeroParcela = request.NumeroParcela
                dadosResponse.NumeroParcelaGeral = request.NumeroParcelaGeral
                dadosResponse.TipoParcela = request.TipoParcela

                dadosResponse.MeioPreferencialRecebido = request.MeioPreferencialRecebimento
                dadosResponse.MeioPreferencialRecebidoAnterior = parcelasr(0).NumMdrPreferencial_prc
                ' This lookup does not require the method to be active, so an inactive previous
                ' method still gets its description. If the previous number has no row at all,
                ' FirstOrDefault returns Nothing, and reading Descricao_Mdr throws into the Catch,
                ' giving a server error.
                dadosResponse.DescricaoMeioPreferencialRecebidoAnterior = _
                    meiosDeRecebimentos.Where(Function(f) f.Num_Mdr = parcelasr(0).NumMdrPreferencial_prc).FirstOrDefault.Descricao_Mdr.ToString

                ' The previous-method fields are already filled before the update runs. A False
                ' result therefore still returns a BadRequest, and the prepared response is
                ' discarded.
                Dim result As Boolean = cls.AtualizarMeioPreferencialRecebimento(request.MeioPreferencialRecebimento, request.Empresa, request.Obra, request.Venda, request.NumeroParcela, request.TipoParcela, request.NumeroParcelaGeral)
                If Not result Then
                    Return BadRequest("Não foi possível alterar o meio preferencial de recebimento.")
                End If
                dadosResponse.MeioPreferencialRecebidoAtual = request.MeioPreferencialRecebimento
                dadosResponse.DescricaoMeioPreferencialRecebidoAtual = _
                        meiosDeRecebimentos.Where(Function(f) f.Num_Mdr = request.MeioPreferencialRecebimento).FirstOrDefault.Descricao_Mdr.ToString

                response = Ok(dadosResponse)
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex)
            End Try

            Return response
        End Function
        <HttpGet>
        <Route("PadraoDeCobranca/{IdEmpresa}/{NumPadraoCobranca}")>
        <Integracao>
        <SwaggerResponse(System.Net.HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of PadraoCobranca)))>
        <SwaggerResponse(System.Net.HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(System.Net.HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterPadraoCobranca(IdEmpresa As Int16, NumPadraoCobranca As Int32) As IHttpActionResult
            Dim response As IHttpActionResult

            Try
                Dim serv As New Talledex.UAU.ContratosVendas.AppServices.Recebiveis.PadraoCobranca.PadraoCobrancaService
                Dim Msg = String.Empty

                ' Request here is the controller's own HttpRequestMessage property, since this
                ' action has no request parameter. VB name lookup is case-insensitive.
                If IsNothing(Request) Then
                    Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
                End If

                ' Viewing billing patterns needs the VisualizarTipoCobranca permission. On
                ' refusal, Msg is passed to NaoAutorizado as the reply text.
                If Not serv.ValidarPermissaoParaAprovacao(PermissaoAcesso.VisualizarTipoCobranca, Msg) Then
                    response = ResponseHandler.NaoAutorizado(Msg)
                    Return response
                End If

                ' The route values IdEmpresa and NumPadraoCobranca go straight to the service,
                ' which is asked to map its result into PadraoCobranca items.
                Dim lista As List(Of PadraoCobranca) = serv.ObterPadroesCobranca(Of PadraoCobranca)(IdEmpresa, NumPadraoCobranca)

                response = Ok(lista)
            Catch ex As Exception
                response = ResponseHandler.ServerError(ex)
            End Try

            Return response
        End Function
    End Class

End Namespace
