' Web API actions of the sale controller that turn a sale proposal into a sale, list and finalize
' installment renegotiations, check whether a sale can be maintained, and compute the
' early-payment discount of one installment, plus a helper that maps calculated receivable rows
' into API models. Each action creates its own manager and repository objects, validates the
' request, hands the business work to those managers and converts the outcome into an HTTP result.
' Business failures come back through ResponseHandler.BadRequest with the manager's message, and
' exceptions are caught and returned through ResponseHandler.ServerError. No state is kept between
' calls; everything lives in the locals of each action.
Imports System.Web.Http
Imports Swashbuckle.Swagger.Annotations
Imports System.Net
Imports UAUApi.Models
Imports System.Net.Http
Imports Microsoft.AspNet.WebApi.Versioning
Imports FluentValidation.WebApi
Imports System.ComponentModel.DataAnnotations
Imports UAU.VendasProxy.Helpers
Imports Talledex.UAU.Geral
Imports Talledex.UAU.Vendas
Imports Talledex.UAU.Comp
Imports UAU.Obras
Imports UAU.Comp.Wcf.GerAprovacoes
Imports UAU.Suprimentos
Imports UAU.Vendas.IntegracaoServices
Imports Talledex.UAU.Helpers
Imports UAU.AppService.Core
Imports UAU.Vendas.ParcelasServices
Imports UAU.Interface.Cobranca.Services
Imports UAU.Cobranca
Imports UAU.Comp.DTO
Imports UAU.Geral.AppService
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Results
Imports UAU.Cobranca.Services
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.Interface.ContratosVendas
Imports UAU.AppServices.Models
Imports Talledex.UAU.Interface
Imports UAU.ContratoVenda.DTOs
Imports Talledex.UAU.Vendas.ContratoVenda.DTO
Imports UAU.Geral.DTOs
Imports System.Web
Imports System.Web.Http.Description
Imports UAUApi.Client
Imports System.Web.Http.Filters
Imports Newtonsoft.Json
Imports UAU.VendasProxy

Namespace Venda
Partial Public Class VendaController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Maps each row of the first table of the data set into a ContasReceberCalc, reading every
    ''' column by name and keeping row order. An empty table gives an empty list, and other tables
    ''' in the data set are ignored. A missing column, or a DBNull in any column, makes the matching
    ''' CInt, CStr, CDate or CDbl conversion throw, so the query feeding this method must return
    ''' every one of these columns non-null.
    ''' </summary>
    Private Function PreencherListaDeContasReceberCalc(rsRepositorio As DataSet) As List(Of UAUApi.Models.Venda.VendaIntegracao.ContasReceberCalc)
        Dim listaContasReceberCalc As New List(Of UAUApi.Models.Venda.VendaIntegracao.ContasReceberCalc)

        For Each linha As DataRow In rsRepositorio.Tables(0).Rows
            Dim contaReceber As New UAUApi.Models.Venda.VendaIntegracao.ContasReceberCalc()
            contaReceber.empresa = CInt(linha("empresa"))
            contaReceber.descrEmpresa = CStr(linha("descrEmpresa"))
            contaReceber.obra = CStr(linha("obra"))
            contaReceber.descrObra = CStr(linha("descrObra"))
            contaReceber.numeroVenda = CInt(linha("numeroVenda"))
            contaReceber.numeroParcela = CInt(linha("numeroParcela"))
            contaReceber.numeroParcelaGeral = CInt(linha("numeroParcelaGeral"))
            contaReceber.tipoParcela = CStr(linha("tipoParcela"))
            contaReceber.descrTipoParcela = CStr(linha("descrTipoParcela"))
            contaReceber.cliente = CInt(linha("cliente"))
            contaReceber.nomeCliente = CStr(linha("nomeCliente"))
            contaReceber.dataCalculo = CDate(linha("dataCalculo"))
            contaReceber.dataVencimento = CDate(linha("dataVencimento"))
            ' Monetary columns go through CDbl, so database decimal values reach the API model as
            ' Double.
            contaReceber.valorReajustado = CDbl(linha("valorReajustado"))
            contaReceber.valorPrincipal = CDbl(linha("valorPrincipal"))
            contaReceber.valorPrincipalPrice = CDbl(linha("valorPrincipalPrice"))
            contaReceber.valorJuros = CDbl(linha("valorJuros"))
            contaReceber.valorJurosPrice = CDbl(linha("valorJurosPrice"))
            contaReceber.valorCorrecao = CDbl(linha("valorCorrecao"))
            contaReceber.valorJurosAtraso = CDbl(linha("valorJurosAtraso"))
            contaReceber.valorMulta = CDbl(linha("valorMulta"))
            contaReceber.valorCorrecaoAtraso = CDbl(linha("valorCorrecaoAtraso"))
            contaReceber.valorDescontoCusta = CDbl(linha("valorDescontoCusta"))
            contaReceber.valorDescontoImposto = CDbl(linha("valorDescontoImposto"))
            contaReceber.valorTaxaBoleto = CDbl(linha("valorTaxaBoleto"))
            contaReceber.valorRejustadoAntecipado = CDbl(linha("valorRejustadoAntecipado"))
            contaReceber.valorJurosAntecipado = CDbl(linha("valorJurosAntecipado"))
            contaReceber.valorJurosPriceAntecipado = CDbl(linha("valorJurosPriceAntecipado"))
            contaReceber.valorCorrecaoAntecipado = CDbl(linha("valorCorrecaoAntecipado"))
            contaReceber.valorDescontoAvpPorFaixa = CDbl(linha("valorDescontoAvpPorFaixa"))
            listaContasReceberCalc.Add(contaReceber)
        Next

        Return listaContasReceberCalc
    End Function

    ''' <summary>
    ''' Realiza a venda de uma proposta selecionada desconsiderando a aprovação.
    ''' </summary>
    '''<param name="request">Objeto do tipo GerarVendaDeProposta contendo os campos obrigatórios:</param> 
    <Route("GerarVendaDeProposta"), Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.Venda.RetornoImportacaoVenda))>
    <SwaggerResponse(HttpStatusCode.Unauthorized, "Usuário não está logado!", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function GerarVendaDeProposta(request As Models.Venda.GerarVendaDePropostaRequest) As System.Web.Http.IHttpActionResult

        ' The action resolves the acting user, validates the proposal, turns the request's update
        ' options into flags and dates, collects any extra non-titular or guarantor clients, then
        ' calls RealizarVenda once and, on success, reloads the created sale to return it.
        Dim gerPropostaVenda As New Talledex.UAU.Comp.GerPropostaVenda()
        Dim reposPropostaVenda As New Talledex.UAU.Repositorio.PropostaVenda()
        Dim gerPermissoes As New Talledex.UAU.Comp.GerPermissoes()
        Dim resultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao()
        Dim gerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda()

        Dim usuario As String
        ' Starts False. It becomes True when the proposal already has a received installment, and
        ' with atualizaDatasDaVenda it is recomputed from the month comparison further down.
        Dim parcelaRecebida As Boolean
        ' Holds the request's atualizaInicioPrimeiroJuros option; it travels to RealizarVenda
        ' together with geraDataPrimeiro.
        Dim geraVencContasRec As Boolean
        ' Holds the request's atualizaInicioReajuste option; it travels to RealizarVenda together
        ' with geraDataReajuste.
        Dim numeroParcelasRenegociadasEmParcelasNaoGeradas As Boolean
        ' Holds the request's atualizaInicioSegundoJuros option; it travels to RealizarVenda
        ' together with geraDataSegundo.
        Dim ConsRenegVendasEmParcelasGeradas As Boolean
        Dim geraListaIndexador As Boolean
        ' Holds the request's atualizaBaseResiduo option; it travels to RealizarVenda together
        ' with geraDataResiduo.
        Dim atualizaNaoTitular As Boolean

        ' These dates stay at DateTime.MinValue when their option is off or the request leaves
        ' them unset, and are still passed to RealizarVenda in that state.
        Dim geraDataPrimeiro As DateTime
        Dim geraDataSegundo As DateTime
        Dim geraDataReajuste As DateTime
        Dim geraDataResiduo As DateTime

        Dim novoArray() As String
        Dim listaRsVendas As New List(Of UAUADODB.Recordset)
        Dim exportacaoVenda As New Talledex.UAU.Vendas.Exportacao.ExportacaoVenda()
        Dim retorno As New Talledex.UAU.Vendas.Importacao.RetornoImportacaoVenda()

        Dim gerUsuarios As New Talledex.UAU.Comp.GerUsuarios()
        Dim repositorioUsuario As New Talledex.UAU.Repositorio.Usuarios()
        Dim assistentevenda As New Talledex.UAU.Vendas.DTOs.DTOAssistenteVenda()
        Dim dtovendaCliente As Talledex.UAU.Vendas.DTOs.DTOAssistenteVendaCliente

        Dim gerPessoas As New Talledex.UAU.Comp.GerPessoas()
        Dim reposFisicaJuridica As New Talledex.UAU.Repositorio.Pessoas()

        Try
            ' A null body is rejected before any lookup or permission check.
            If IsNothing(request) Then
                Return ResponseHandler.BadRequest("A requisição não possui dados.")
            End If

            ' A non-blank usuarioCadVenda registers the sale under that user, who must exist and
            ' have Status_usr equal to 0. Trim and Len accept Nothing, giving an empty string and
            ' 0, so a null value also reaches the Else branch and the authenticated caller is
            ' used.
            If Not IsNothing(request.usuarioCadVenda) And Len(Trim(request.usuarioCadVenda)) > 0 Then
                usuario = request.usuarioCadVenda
                repositorioUsuario = gerUsuarios.ConsultarUsuarioPorChave(usuario)

                If repositorioUsuario.DefaultView.EOF Then
                    Return ResponseHandler.BadRequest("O usuário informado não está cadastrado no uau.")
                ElseIf repositorioUsuario.Status_usr <> 0 Then
                    Return ResponseHandler.BadRequest("O usuário informado não está ativo no uau.")
                End If
            Else
                usuario = AutenticadorHandler.UsuarioAutenticado()
            End If

            ' The proposal must exist and the user must hold permission 8 on FIASSIVEND before any
            ' other check runs.
            reposPropostaVenda = gerPropostaVenda.ConsultarPropostaVendaPorChave(request.numeroProposta)
            If reposPropostaVenda.DefaultView.EOF Then
                Return ResponseHandler.BadRequest("Não foi possível gerar a venda, pois a proposta informada não foi encontrada!")
            ElseIf Not gerPermissoes.PossuiPermissao(usuario, "FIASSIVEND", 8) Then
                Return ResponseHandler.BadRequest("O usuário " & usuario & ", não possui permissão para alterar propostas!")
            ElseIf reposPropostaVenda.Status_pven <> 6 Then
                If gerPropostaVenda.ValidaControleSaida(request.numeroProposta) Then
                    Return ResponseHandler.BadRequest("Não é possível realizar a venda, pois a proposta possui recebimento com controle de saída, primeiro exclua o recebimento.")
                ElseIf (request.dataVenda < reposPropostaVenda.DataProposta_pven) Then
                    Return ResponseHandler.BadRequest("A data da venda deve ser maior do que a data da proposta! (yyyy-MM-dd)")
                End If
                If Not gerPropostaVenda.ConsultarPropostaParcelaRecebida(request.numeroProposta, usuario).DefaultView.EOF Then
                    parcelaRecebida = True
                End If
            End If

            ' Prepares the plan-indexer list on this gerVenda instance, which is the same one that
            ' runs RealizarVenda. It has to come before the loop further down adds entries through
            ' PreencheListaPlanoIdx.
            gerVenda.InstanciaListaPlanoIdx()

            ' With atualizaDatasDaVenda set, parcelaRecebida is recomputed from the number of
            ' months between the proposal date and the sale date, overriding the earlier lookup. A
            ' proposal in month M and a sale in month M or later give 0 or more, so True; a sale
            ' in an earlier month gives a negative count, so False.
            If request.atualizaDatasDaVenda = True And reposPropostaVenda.Status_pven <> 6 Then
                If IsNothing(request.dataVenda) Then
                    request.dataVenda = Date.Now
                End If

                If DateDiff(DateInterval.Month, reposPropostaVenda.DataProposta_pven, request.dataVenda) >= 0 Then
                    parcelaRecebida = True
                Else
                    parcelaRecebida = False
                End If
            End If

            ' Each update option below is honored only when the proposal status is not 6. An
            ' option that is on without its date still sends the flag, with the date left at
            ' DateTime.MinValue.
            If request.atualizaInicioPrimeiroJuros = True And reposPropostaVenda.Status_pven <> 6 Then
                geraVencContasRec = True
                If Not IsNothing(request.dataPrimeiroJuros) Then
                    geraDataPrimeiro = request.dataPrimeiroJuros
                End If
            End If

            If request.atualizaInicioReajuste = True And reposPropostaVenda.Status_pven <> 6 Then
                numeroParcelasRenegociadasEmParcelasNaoGeradas = True
                If Not IsNothing(request.dataReajuste) Then
                    geraDataReajuste = request.dataReajuste
                End If
            End If

            If request.atualizaInicioSegundoJuros = True And reposPropostaVenda.Status_pven <> 6 Then
                ConsRenegVendasEmParcelasGeradas = True
                If request.dataSegundoJuros <> Nothing Then
                    geraDataSegundo = request.dataSegundoJuros
                End If
            End If

            If request.atualizaBaseResiduo = True And reposPropostaVenda.Status_pven <> 6 Then
                atualizaNaoTitular = True
                If Not IsNothing(request.dataBaseResiduo) Then
                    geraDataResiduo = request.dataBaseResiduo
                End If
            End If

            ' geraListaIndexador takes the option value itself, which is True inside this block.
            ' Plan entries without novaData are skipped; each remaining entry adds its group,
            ' index, current date and new date to gerVenda's list.
            If request.atualizaPlanoIndexador = True And reposPropostaVenda.Status_pven <> 6 Then
                geraListaIndexador = request.atualizaPlanoIndexador

                If request.listaPlanoIndexador IsNot Nothing Then
                    If request.listaPlanoIndexador.Count > 0 Then
                        ' Preenchendo a trbCodPlanoIdx com valores a serem gerados. 
                        For Each plano As Models.Venda.PlanoIndexadorRequest In request.listaPlanoIndexador
                            If Not IsNothing(plano.novaData) Then
                                gerVenda.PreencheListaPlanoIdx(plano.codGrupoPlanoIdx, plano.indice, plano.data, plano.novaData)
                            End If
                        Next
                    End If
                End If

            End If

            ' Extra non-titular or guarantor persons to set on the sale. Entries with codPessoa of
            ' zero or less are treated as blank rows and ignored. Any other person who is not
            ' active rejects the whole request before the sale is made, and clients already added
            ' to assistentevenda are discarded with it.
            If Not request.listaNaoTitularAvalista Is Nothing AndAlso request.listaNaoTitularAvalista.Count > 0 Then
                ' Preenchendo a trbNaoTitularAvalista com os NT/Avs a serem alterados.
                For Each nt As Models.Venda.NaoTitularAvalistaRequest In request.listaNaoTitularAvalista
                    If nt.codPessoa > 0 Then ' não editar linha em branco
                        If gerPessoas.ConsultarPessoasAtivaPorChave(nt.codPessoa).DefaultView.RecordCount > 0 Then
                            ' Each added person has no share of the titular percentage, issues no
                            ' boleto and is not principal.
                            dtovendaCliente = New Talledex.UAU.Vendas.DTOs.DTOAssistenteVendaCliente()
                            dtovendaCliente.CodigoCliente = nt.codPessoa
                            dtovendaCliente.TipoDeCliente = nt.Tipo
                            dtovendaCliente.PercentualDoTitular = 0
                            dtovendaCliente.EmitirBoleto = 0
                            dtovendaCliente.Principal = 0
                            assistentevenda.AdicionarCliente(dtovendaCliente)
                            ' Once any person is accepted, desconsiderarNaoTitularesAvalista is
                            ' forced to True whatever the caller sent.
                            request.desconsiderarNaoTitularesAvalista = True
                        Else
                            Return ResponseHandler.BadRequest("A pessoa " & nt.codPessoa & " não está cadastrada ou não está ativa.")
                        End If
                    End If
                Next
            End If

            ' The user name is upper-cased by CustomToUpper, and a null
            ' desconsiderarNaoTitularesAvalista is sent as False. Arguments are positional, so
            ' each flag and date must stay in its slot.
            resultadoExecucao = gerVenda.RealizarVenda(reposPropostaVenda.NumProp_pven, Talledex.UAU.Helpers.Extensoes.StringHelpers.CustomToUpper(usuario), parcelaRecebida, request.dataVenda, atualizaNaoTitular, geraVencContasRec,
                                                            ConsRenegVendasEmParcelasGeradas, geraListaIndexador, numeroParcelasRenegociadasEmParcelasNaoGeradas, geraDataPrimeiro, geraDataSegundo, geraDataReajuste,
                                                            geraDataResiduo, IIf(request.desconsiderarNaoTitularesAvalista Is Nothing, False, request.desconsiderarNaoTitularesAvalista), assistentevenda, request.diasProrrogacaoParcVencidas)

            If resultadoExecucao.Sucesso = True Then
                ' On success the message is split on colons and the fifth field, with carriage
                ' returns and line feeds removed, is the key used to reload the created sale. For
                ' example, a message of "a:b:c:d:X" followed by a line break gives "X", so the
                ' message must carry at least five colon-separated fields.
                novoArray = resultadoExecucao.Mensagem.Split(":"c)
                listaRsVendas = gerVenda.ConsultarVendas(novoArray(4).Replace(vbCr, "").Replace(vbLf, ""))
                ' The sale recordsets are translated into objects and shaped by
                ' PreencherRetornoVendaImportada, and only its listaVenda goes into the response.
                retorno.listaVenda = exportacaoVenda.TraduzListaRecordSetVendasEmObjeto(listaRsVendas)
                Return Ok(PreencherRetornoVendaImportada(retorno).listaVenda)
            Else
                Return ResponseHandler.BadRequest(resultadoExecucao.Mensagem)
            End If

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the sale's readjusted installments for renegotiation as JSON built by
    ''' Utilitarios.RetornaDataTableJson. Both date arguments are today and the remaining flags are
    ''' fixed. Rows are ordered by the ContasReceber columns ComoParc_Prc, DtJurParc_Prc and
    ''' Data_Prc.
    ''' </summary>
    <Route("BuscaParcRenegWeb"), Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function BuscaParcRenegWeb(request As Models.Venda.BuscaParcRenegWebRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda()
            Return Utilitarios.RetornaDataTableJson(gerVenda.RetornarParcelasReajustadasVenda(request.empresa, request.obra, request.num_ven, request.exibirparcenv_cob, request.somenteparc_atraso, True,
                request.parcelasenviadas_banco, Date.Today, Date.Today, True, String.Empty, False, Nothing, False, String.Empty, False, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc"))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("FinalizarRenegociacao"), Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function FinalizarRenegociacao(request As Models.Venda.FinalizarRenegociacaoRequest) As System.Web.Http.IHttpActionResult
        ' Adicionando classes que serão utilizadas
        Dim gerVenda As New Talledex.UAU.Vendas.Gerenciadores.GerVenda()
        ' The action picks an approval type from company configuration, runs
        ' FinalizarRenegociacaoOld over the selected installments, and stores any comment text
        ' that the call leaves in msgComentario.
        Dim gerAnexo As New Talledex.UAU.Comp.GerAnexo()
        Dim gerConfigUau As New Talledex.UAU.Comp.GerConfiguracoesUAU()
        Dim gerPedidoRecebimentoCartao As New Talledex.UAU.Vendas.Gerenciadores.GerPedidoRecebimentoCartao()
        Dim reposPedidoRecebimento As New Talledex.UAU.Repositorio.PedidosRecebimento()
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao()
        Dim msgComentario As String = String.Empty

        Dim usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado())
        Try
            ' The company comes from the first selected installment row, so parcsel_reneg must
            ' hold at least one row. The approval type is 1 when WUsarAprovManutVenda is "1" and 7
            ' otherwise. The next test turns 7 into 9 when wemissaoboletorenegweb is "1": configs
            ' "0" and "1" give 7, then 9, while "1" and "1" stay at 1.
            Dim tpAprovAnt As Short = IIf(gerConfigUau.ConsultaConfigEmpresa(Short.Parse(request.parcsel_reneg.Rows.Item(0)("Empresa_prc").ToString), "WUsarAprovManutVenda") = "1", 1, 7)
            If gerConfigUau.ConsultaConfigEmpresa(Short.Parse(request.parcsel_reneg.Rows.Item(0)("Empresa_prc").ToString), "wemissaoboletorenegweb") = "1" And
                                  tpAprovAnt = 7 Then
                tpAprovAnt = 9
            End If
            ' The renegotiation runs under request.usuario_logado, not the authenticated user read
            ' above.
            resultado = gerVenda.FinalizarRenegociacaoOld(request.usuario_logado, request.parc_geradas, request.parcsel_reneg, request.valdesc_reneg, request.valacresc_reneg, request.val_reneg, request.pendentevalidar_alcada, msgComentario, tpAprovAnt, request.tabelaplano_idx)
            If Not resultado.Sucesso Then
                Return ResponseHandler.BadRequest(resultado.Mensagem)
            End If
            ' A non-empty msgComentario after the call is saved as an installment comment keyed
            ' "VENDAS <venda>-<obra>", with the current time and the request's user and company.
            If msgComentario <> "" Then
                gerAnexo.InserirComentario(GerAnexo.TipoComentario.Parcela, "VENDAS " & request.venda & "-" & request.obra, msgComentario, Now, request.usuario_logado, request.empresa)
            End If
            ' Success returns 200 with no body.
            Return Ok()
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("VendaValidaParaManutencao"), Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function VendaValidaParaManutencao(request As Models.Venda.VendaValidaParaManutencaoRequest) As System.Web.Http.IHttpActionResult
        ' Adicionando classes que serão utilizadas
        Dim gerVenda As New Talledex.UAU.Comp.GerVenda
        Try
            ' When the sale has installments tied to a securitization contract, a warning is
            ' written into request.mensagem_securitizacao. The response body is whatever
            ' VendaValidaParaManutencaoWeb returns.
            If gerVenda.VendaPossuiParcelaSecuritizada(request.empresa, request.obra, request.venda) Then
                request.mensagem_securitizacao = "A venda '" & request.venda & "' possui parcelas vinculadas em contrato de securitização. Se a manutenção realizada excluir esse tipo de parcela, ela será desvinculada do contrato."
            End If
            Return Ok(gerVenda.VendaValidaParaManutencaoWeb(request.empresa, request.obra, request.venda, request.usr_logado))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    <Route("ConsultarDescontoAntecipacaoParcela"), Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.")>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique a mensagem de retorno.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarDescontoAntecipacaoParcela(request As Models.Venda.ConsultarDescontoAntecipacaoParcelaRequest) As System.Web.Http.IHttpActionResult
        Try
            ' The discount is computed by one of two engines, chosen by the campaign tier type
            ' that applies on the calculation date.
            Dim pstParcelas As New UAU.VendasProxy.ParcelasBoleto()
            Dim gerDescontoAntecip As New Talledex.UAU.Vendas.DescontoAntecipado.DescontoAntecipadoPorFaixa()
            Dim gerCampanhaDesconto As New Talledex.UAU.Vendas.GerCampanhaDesconto()
            Dim vrrDescontoAntecip As Double = 0
            Dim dtInicioLoopCalculo As DateTime
            Dim pstCalculo As UAU.VendasProxy.CalculoVendas = Nothing
            Try
                ' The installment key is copied into a ParcelasBoleto for the proxy calculator.
                ' The same fields are also passed one by one to the tiered calculator.
                pstParcelas.Empresa_reaj = request.empresa
                pstParcelas.Obra_reaj = request.obra
                pstParcelas.NumVenda_reaj = request.num_venda
                pstParcelas.NumParc_reaj = request.num_parc
                pstParcelas.NumParcGer_reaj = request.numparc_ger
                pstParcelas.Tipo_reaj = request.tipo_parc

                ' A tier type of 0 sends the calculation to the CalculoVendas proxy, which
                ' receives the calculation date as a short date string in the current culture. Any
                ' other value uses the DescontoAntecipadoPorFaixa calculator.
                If gerCampanhaDesconto.BuscaTipoFaixaCampanhaDesconto(request.empresa, request.obra, request.data_calculo) = 0 Then
                    pstCalculo = CriarInstanciaCalculoVendas()
                    vrrDescontoAntecip = pstCalculo.CalcularDescontoAntecipacaoVenda(pstParcelas, request.data_calculo.ToShortDateString, request.valor_parcela, request.data_vencimento, request.data_prorrogacao, request.totalparcelas_sel, request.antecipado, request.totalpara_quitacao)
                Else
                    ' The tiered calculation starts from data_calculo for anticipated payments and
                    ' from data_prorrogacao otherwise.
                    If request.antecipado Then
                        dtInicioLoopCalculo = request.data_calculo
                    Else
                        dtInicioLoopCalculo = request.data_prorrogacao
                    End If

                    gerDescontoAntecip.CarregarParcelas(request.empresa, request.obra, request.num_venda, request.num_parc, request.numparc_ger, request.tipo_parc, request.data_vencimento, request.valor_parcela, request.empresa, dtInicioLoopCalculo)
                    gerDescontoAntecip.CalcularDescontosParcelas(dtInicioLoopCalculo, UCase(AutenticadorHandler.UsuarioAutenticado))
                    ' Only one installment is loaded, so the first calculated entry carries its
                    ' discount.
                    vrrDescontoAntecip = gerDescontoAntecip.parcelasComDesconto(0).ValorDoDesconto
                End If

                Return Ok(vrrDescontoAntecip)
            Catch ex As Exception
                ' Wraps the failure with the JSON-serialized request, so the error reports the
                ' inputs along with the original message. The outer catch then turns it into
                ' ServerError.
                Throw New Exception("Error. Params: " & JsonConvert.SerializeObject(request) & " --- " & ex.Message, ex)
            Finally
                ' The proxy exists only on the tier-type-0 path, hence the null check before
                ' disposing it.
                If pstCalculo IsNot Nothing Then pstCalculo.Dispose()
            End Try

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function


End Class
End Namespace
