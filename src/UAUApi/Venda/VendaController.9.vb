' Web API actions of the sale controller that report the discount campaign in force for a sale,
' summarize a sale's installments to receive and already received, and render a financing
' balance-evolution report as a base64 PDF. Every action first checks that the caller can access
' the work of the requested company and holds consult permission on FIRESVENDA, then calls the
' sales managers and copies their DTOs into API models. PreencherResumoVenda shapes the summary
' DTO returned by ConsultarResumoVenda. PreencherDescontoAplicado chooses which discount to
' present from an already shaped summary. Access and permission failures return
' ResponseHandler.NaoAutorizado, invalid input returns BadRequest, and exceptions return
' ServerError.
Imports System.Web.Http
Imports System.Net
Imports Swashbuckle.Swagger.Annotations
Imports Dradevio.Utils

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Helpers.Extensoes

Imports UAUApi.Helpers
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf

Namespace Venda
Partial Public Class VendaController
    Inherits System.Web.Http.ApiController

#Region "Campanha de Venda"

    ''' <summary>
    ''' Consulta campanha de desconto disponível
    ''' </summary>
    ''' <returns>IHttpActionResult</returns>
    ''' <remarks>Este web service está previsto na REGRA_NEGOCIO_WS_VENDAS_INTEGRACAO item 24</remarks>
    <Route("ConsultarCampanhaDescontoDisponivel")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, Type:=GetType(UAUApi.Models.Venda.VendaIntegracao.CampanhaDescontoDisponivel), Description:="Requisição realizada com sucesso.")>
    <SwaggerResponse(HttpStatusCode.BadRequest, Type:=GetType(ResponseHandler), Description:="Não foi possível realizar sua requisição.")>
    <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
    Public Function ConsultarCampanhaDescontoDisponivel(request As UAUApi.Models.Venda.CampanhaDescontoDisponivelRequest) As System.Web.Http.IHttpActionResult

        ' Checks run in a fixed order: access to the work, then permission, then the campaign
        ' lookup. Each check stops the request with the manager's own message.
        Try
            Dim oGerCampanhaDesconto As New Talledex.UAU.Vendas.GerCampanhaDesconto()
            Dim oDtoCampanhaDescontoVigente As New Talledex.UAU.Vendas.DTOCampanhaDescontoVigente()
            Dim oDtoCampanhaDescontoDisp As New UAUApi.Models.Venda.VendaIntegracao.CampanhaDescontoDisponivel
            Dim oDescontosCampanhaDisponiveis As UAUApi.Models.Venda.VendaIntegracao.DescontosCampanhaDisponiveis

            ' The user name is passed as the authenticator returns it, without upper-casing.
            Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()
            Dim oGerPermissao As New Talledex.UAU.Comp.GerPermissoes
            Dim oValidadePermissao As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
            Dim oGerenciadorObras As New Talledex.UAU.Comp.GerObras
            Dim oResultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

            ' The user must have access to this company's work before permissions are even
            ' checked, and the manager's message goes back as unauthorized.
            oResultadoExecucao = oGerenciadorObras.VerificarUsuarioAcessoNaObra(usuario, request.codigoEmpresa, request.codigoObra)
            If oResultadoExecucao.Sucesso = False Then Return ResponseHandler.NaoAutorizado(oResultadoExecucao.Mensagem)

            'Verificar permissão do usuário para rotina de campanha
            oValidadePermissao = oGerPermissao.UsuarioPossuiPermissao(usuario, "FIRESVENDA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)
            If Not oValidadePermissao.TemPermissao Then Return ResponseHandler.NaoAutorizado(oValidadePermissao.MensValidacao)

            ' Only the date parts of dataCalculo and dataCorrecao are passed, so any time of day
            ' in the request has no effect.
            oDtoCampanhaDescontoVigente = oGerCampanhaDesconto.RetornarCampanhaDescontoVigenteVenda(request.codigoEmpresa, request.codigoObra, request.numeroVenda, request.dataCalculo.Date, request.dataCorrecao.Date, usuario)

            ' A failure stops the request only when it carries a message. A failure with an empty
            ' message falls through, and the DTO is mapped as returned.
            If oDtoCampanhaDescontoVigente.resultado.Sucesso = False And Not String.IsNullOrEmpty(oDtoCampanhaDescontoVigente.resultado.Mensagem) Then Return ResponseHandler.NaoAutorizado(oDtoCampanhaDescontoVigente.resultado.Mensagem)

            oDtoCampanhaDescontoDisp.codigoCampanha = oDtoCampanhaDescontoVigente.CodigoCampanha
            oDtoCampanhaDescontoDisp.descricaoCampanha = oDtoCampanhaDescontoVigente.DescricaoCampanha
            oDtoCampanhaDescontoDisp.valorTotalAPagar = oDtoCampanhaDescontoVigente.ValorTotalApagar
            oDtoCampanhaDescontoDisp.valorDesconto = oDtoCampanhaDescontoVigente.ValorDesconto
            oDtoCampanhaDescontoDisp.totalSimuladoQuitacao = oDtoCampanhaDescontoVigente.TotalSimuladoQuitacao
            ' The discount list is always created, so a campaign without discounts serializes as
            ' an empty list rather than null.
            oDtoCampanhaDescontoDisp.descontos = New List(Of UAUApi.Models.Venda.VendaIntegracao.DescontosCampanhaDisponiveis)

            ' Produces one API item per campaign discount, in the manager's order. ParcelaDe and
            ' ParcelaAte become numeroParcelaInicial and numeroParcelaFinal, and AteHabiteSe
            ' becomes descontoAteHabiteSe.
            For Each oIten As Talledex.UAU.Vendas.DTODescontoPorCampanha In oDtoCampanhaDescontoVigente.ListaDescontosCampanha
                oDescontosCampanhaDisponiveis = New UAUApi.Models.Venda.VendaIntegracao.DescontosCampanhaDisponiveis
                oDescontosCampanhaDisponiveis.tipo = oIten.Tipo
                oDescontosCampanhaDisponiveis.descricaoTipoCampanha = oIten.DescricaoTipo
                oDescontosCampanhaDisponiveis.descricaoTipoDesconto = oIten.DescricaoTipoDesconto
                oDescontosCampanhaDisponiveis.percentualDesconto = oIten.Percentualdesconto
                oDescontosCampanhaDisponiveis.tipoDesconto = oIten.TipoDesconto
                oDescontosCampanhaDisponiveis.tipoObra = oIten.TipoObra
                oDescontosCampanhaDisponiveis.numeroParcelaInicial = oIten.ParcelaDe
                oDescontosCampanhaDisponiveis.numeroParcelaFinal = oIten.ParcelaAte
                oDescontosCampanhaDisponiveis.descontoAteHabiteSe = oIten.AteHabiteSe
                oDescontosCampanhaDisponiveis.DoMes = oIten.DoMes
                oDescontosCampanhaDisponiveis.AteMes = oIten.AteMes
                oDescontosCampanhaDisponiveis.DescontoTipo = oIten.DescontoTipo
                oDescontosCampanhaDisponiveis.DescrDescontoTipo = oIten.DescrDescontoTipo
                oDescontosCampanhaDisponiveis.DescCoeficiente = oIten.DescCoeficiente

                oDtoCampanhaDescontoDisp.descontos.Add(oDescontosCampanhaDisponiveis)
            Next

            Return Ok(oDtoCampanhaDescontoDisp)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try

    End Function

#End Region


#Region "Resumo da Venda"
    ''' <summary>
    ''' Consulta o valor do resumo da venda com as parcelas a receber e recebidas .
    ''' </summary>
    ''' <returns>IHttpActionResult</returns>
    ''' <remarks>Este web service está previsto na REGRA_NEGOCIO_WS_VENDAS_INTEGRACAO item 34</remarks>
    <Route("ConsultarResumoVenda")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, Type:=GetType(UAUApi.Models.Venda.VendaIntegracao.ResumoVenda), Description:="Requisição realizada com sucesso.")>
    <SwaggerResponse(HttpStatusCode.BadRequest, Type:=GetType(ResponseHandler), Description:="Não foi possível realizar sua requisição.")>
    <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
    Public Function ConsultarResumoVenda(request As UAUApi.Models.Venda.ResumoVendaRequest) As System.Web.Http.IHttpActionResult

        ' The upper-cased user name is used for the access check, the permission check and the
        ' summary call.
        Dim _usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado())
        Dim oGerPermissao As New Talledex.UAU.Comp.GerPermissoes
        Dim oValidadePermissao As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
        Dim oGerenciadorObras As New Talledex.UAU.Comp.GerObras
        Dim oGerVenda As New Talledex.UAU.Comp.GerVenda
        Dim oResultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao

        Dim oGerada As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
        Dim oDadosResumoVenda As New Talledex.UAU.Vendas.DTOResumoVenda()
        Dim oRetResumoVenda As New UAUApi.Models.Venda.VendaIntegracao.ResumoVenda()
        Dim oDescontoAntecipacao As New UAUApi.Models.Venda.VendaIntegracao.DescontoAntecipacao
        Dim _listParcelas As New List(Of Talledex.UAU.Vendas.DTODadosParcelaVenda)
        Dim descAntec As New Talledex.UAU.Vendas.DTODescontoAntecipacao

        Try
            oResultadoExecucao = oGerenciadorObras.VerificarUsuarioAcessoNaObra(_usuario, request.codigoEmpresa, request.codigoObra)
            If oResultadoExecucao.Sucesso = False Then Return ResponseHandler.NaoAutorizado(oResultadoExecucao.Mensagem)

            'Verificar permissão do usuário para consultar o resumo da venda
            oValidadePermissao = oGerPermissao.UsuarioPossuiPermissao(_usuario, "FIRESVENDA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)
            If Not oValidadePermissao.TemPermissao Then Return ResponseHandler.NaoAutorizado(oValidadePermissao.MensValidacao)

            ' The sale summary must exist before any installment is validated. A missing sale
            ' returns BadRequest rather than unauthorized.
            oResultadoExecucao = oGerVenda.VerificaResumoVendaExiste(request.codigoEmpresa, request.codigoObra, request.numeroVenda)
            If oResultadoExecucao.Sucesso = False Then Return ResponseHandler.BadRequest(oResultadoExecucao.Mensagem)

            'Verificar se existe parcela
            If Not IsNothing(request.parcelas) Then
                ' Each requested installment becomes a DTODadosParcelaVenda carrying the request's
                ' calculation date in all three date slots and zero in the other numeric slots.
                ' All of them must exist in receivables, or the request is rejected as
                ' unauthorized. Without a list, an empty list is passed to RetornarResumoVenda.
                For Each item As UAUApi.Models.Venda.ParcelasResumoVendaRequest In request.parcelas
                    _listParcelas.Add(New Talledex.UAU.Vendas.DTODadosParcelaVenda(request.codigoEmpresa, request.codigoObra, request.numeroVenda, item.numeroParcela, item.numeroParcelaGeral, 0, item.tipoParcela, request.dataCalculo, 0, request.dataCalculo, request.dataCalculo, 0, False, ""))
                Next
                oResultadoExecucao = oGerada.VerificarParcelaContasReceberExiste(_listParcelas)
                If Not oResultadoExecucao.Sucesso Then Return ResponseHandler.NaoAutorizado(oResultadoExecucao.Mensagem)
            End If

            'Verifica se passando desconto antecipacao, caso sim, converte o desconto e passa para o processamento do resumo
            If Not IsNothing(request.descontoAntecipacao) Then
                ' Only percentage, type and the until-habite-se flag are copied. Without
                ' descontoAntecipacao, descAntec becomes Nothing, so the summary is computed with
                ' no early-payment discount supplied by the caller.
                descAntec.PercentualDesconto = request.descontoAntecipacao.percentualDescAntecipacao
                descAntec.TipoDesconto = request.descontoAntecipacao.tipoDescAntecipacao
                descAntec.DescontoAteHabitese = request.descontoAntecipacao.descontoAteHabitese
            Else
                descAntec = Nothing
            End If

            ' Arguments are positional, and the flags for anticipation, general discount and
            ' early-payment discount reach the manager unchanged. The summary carries whatever the
            ' manager computes from them.
            oDadosResumoVenda = oGerada.RetornarResumoVenda(request.codigoEmpresa, request.codigoObra, request.numeroVenda, request.dataCalculo, request.dataCorrecao, request.antecipar, request.aplicarDescontoGeral, request.percentualDescontoGeral, request.aplicarDescontoAntecipacao, _usuario, _listParcelas, descAntec)

            ' As in the campaign route, a failure without a message falls through and is shaped as
            ' returned.
            If oDadosResumoVenda.resultado.Sucesso = False And Not String.IsNullOrEmpty(oDadosResumoVenda.resultado.Mensagem) Then Return ResponseHandler.NaoAutorizado(oDadosResumoVenda.resultado.Mensagem)

            oRetResumoVenda = PreencherResumoVenda(oDadosResumoVenda)
            Return Ok(oRetResumoVenda)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Copies the summary DTO into the API model: the header totals, then per-type installment
    ''' figures, totals to receive, totals received, and the early-payment campaign when present.
    ''' Each list is created before its loop, so an empty source list gives an empty array in the
    ''' response. The catch rethrows with Throw, keeping the original stack trace for the caller's
    ''' ServerError.
    ''' </summary>
    Private Function PreencherResumoVenda(oResumoVenda As Talledex.UAU.Vendas.DTOResumoVenda) As UAUApi.Models.Venda.VendaIntegracao.ResumoVenda

        Dim oGerada As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
        Dim oJsonResumoVenda As New UAUApi.Models.Venda.VendaIntegracao.ResumoVenda
        Dim oParcelasPorTipo As UAUApi.Models.Venda.VendaIntegracao.ParcelasPorTipo
        Dim oTotaisAReceber As UAUApi.Models.Venda.VendaIntegracao.TotaisAReceber
        Dim oTotaisRecebidos As UAUApi.Models.Venda.VendaIntegracao.TotaisRecebidos

        Dim listVenda = New List(Of Talledex.UAU.Vendas.DTODadosParcelaVenda)

        Try
            oJsonResumoVenda.codigoEmpresa = oResumoVenda.codigoEmpresa
            oJsonResumoVenda.codigoObra = oResumoVenda.codigoObra
            oJsonResumoVenda.numeroVenda = oResumoVenda.numeroVenda
            oJsonResumoVenda.dataCalculo = oResumoVenda.dataCalculo
            oJsonResumoVenda.totalParcelas = oResumoVenda.totalParcelas
            oJsonResumoVenda.totalDesconto = oResumoVenda.totalDesconto
            oJsonResumoVenda.totalAPagarComDesconto = oResumoVenda.totalAPagarComDesconto

            '############################
            'Valor total das parcelas vencidas e não vencidas trazidos pelo  RetornarSaldoParcelas
            oJsonResumoVenda.parcelasportipo = New List(Of UAUApi.Models.Venda.VendaIntegracao.ParcelasPorTipo)

            ' For each installment type, carries the count and total still to pay and the count
            ' and total already paid.
            For Each item As Talledex.UAU.Vendas.DTOParcelasPorTipo In oResumoVenda.listParcelaPorTipo
                oParcelasPorTipo = New UAUApi.Models.Venda.VendaIntegracao.ParcelasPorTipo With {
                  .tipoParcela = item.tipoParcela,
                  .descricaoTipoParcela = item.descricaoTipo,
                  .quantidadeParcelaAPagar = item.quantidadeParcelasAPagar,
                  .totalParcelaAPagar = item.totalParcelasAPagar,
                  .quantidadeParcelaPaga = item.quantidadeParcelasPagas,
                  .totalParcelaPaga = item.totalParcelasPagas
              }
                oJsonResumoVenda.parcelasportipo.Add(oParcelasPorTipo)
            Next

            'totais a receber e seus valores
            oJsonResumoVenda.totaisareceber = New List(Of UAUApi.Models.Venda.VendaIntegracao.TotaisAReceber)

            ' One entry per receivable total, with outstanding balance broken into principal,
            ' interest, correction, fine and late interest, plus unissued residue, the overdue
            ' count and its percentage.
            For Each item As Talledex.UAU.Vendas.DTOTotaisAReceber In oResumoVenda.listTotalAReceber
                '############################
                'Totais baseados na tabela  RetornarParcelasAReceber
                oTotaisAReceber = New UAUApi.Models.Venda.VendaIntegracao.TotaisAReceber With {
                  .valorSaldoDevedor = item.valorSaldoDevedor,
                  .valorPrincipal = item.valorPrincipal,
                  .valorJuros = item.valorJuros,
                  .valorCorrecao = item.valorCorrecao,
                  .valorMulta = item.valorMulta,
                  .valorJurosAtraso = item.valorJurosAtraso,
                  .valorResiduoNaoGerado = item.valorResiduoNaoGerado,
                  .outrosValores = item.outrosValores,
                  .totalParcelas = item.TotalParcelas,
                  .totalParcelasAtrasadas = item.TotalParcelasAtrasadas,
                  .percentualAtrasadas = item.percentualAtrasadas
              }
                oJsonResumoVenda.totaisareceber.Add(oTotaisAReceber)
            Next

            'totais de parcelas recebidas
            oJsonResumoVenda.totaisrecebido = New List(Of UAUApi.Models.Venda.VendaIntegracao.TotaisRecebidos)

            ' One entry per received total, with amount received broken into the same parts plus
            ' discounts and surcharges, and with the counts and percentages of late and early
            ' receipts and the average days paid in advance.
            For Each item As Talledex.UAU.Vendas.DTOTotaisRecebidos In oResumoVenda.listTotalRecebido
                '############################
                'Totais de parcelas já recebidas
                oTotaisRecebidos = New UAUApi.Models.Venda.VendaIntegracao.TotaisRecebidos With {
                  .valorTotalRecebido = item.valorTotalRecebido,
                  .valorPrincipal = item.valorPrincipal,
                  .valorJuros = item.valorJuros,
                  .valorCorrecao = item.valorCorrecao,
                  .valorMulta = item.valorMulta,
                  .valorJurosAtraso = item.valorJurosAtraso,
                  .valorDescontoAcrescimo = item.valorDescontoAcrescimo,
                  .outrosValores = item.outrosValores,
                  .valorDesconto = item.valorDesconto,
                  .valorAcrescimo = item.valorAcrescimo,
                  .totalParcelas = item.TotalParcelas,
                  .totalRecebidasAtrasadas = item.TotalRecebidasAtrasadas,
                  .percentualRecebidasAtrasadas = item.percentualRecebidasAtrasadas,
                  .totalRecebidasAdiantadas = item.TotalRecebidasAdiantadas,
                  .percentualRecebidasAdiantadas = item.percentualRecebidasAdiantadas,
                  .mediaDiasAdiantamento = item.mediaDiasAdiantamento
              }
                oJsonResumoVenda.totaisrecebido.Add(oTotaisRecebidos)
            Next

            ' descontoantecipacao stays unset when the DTO has no early-payment campaign, so
            ' clients must handle its absence.
            If Not IsNothing(oResumoVenda.descontoAntecipacao) Then
                oJsonResumoVenda.descontoantecipacao = New UAUApi.Models.Venda.VendaIntegracao.DescontoAntecipacao
                With oJsonResumoVenda.descontoantecipacao
                    .codigoCampanha = oResumoVenda.descontoAntecipacao.CodigoCampanha
                    .descricaoCampanha = oResumoVenda.descontoAntecipacao.DescricaoCampanha
                    .percentualDesconto = oResumoVenda.descontoAntecipacao.PercentualDesconto
                    .tipoDesconto = oResumoVenda.descontoAntecipacao.TipoDesconto
                    .descricaoTipoDesconto = oResumoVenda.descontoAntecipacao.DescricaoTipoDesconto
                    .descontoAteHabitese = oResumoVenda.descontoAntecipacao.DescontoAteHabitese
                End With
            End If

            Return oJsonResumoVenda

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Chooses the discount to present. A general discount wins when it is requested with a
    ''' percentage above zero. Otherwise the early-payment campaign is used when it is requested and
    ''' present. Otherwise the result is "Sem desconto" with 0. Both discounts also require the
    ''' first receivable total to count more than zero installments. For example,
    ''' aplicarDescontoGeral True, percDescGeral 5 and totalParcelas 3 give "Desconto geral" at 5.
    ''' With percDescGeral 0, aplicarDescontoAntec True and a campaign at 10, the result is
    ''' "Desconto antecipado" at 10. VB's And evaluates every operand, so totaisareceber must hold
    ''' at least one entry.
    ''' </summary>
    Private Function PreencherDescontoAplicado(oResumoVenda As UAUApi.Models.Venda.VendaIntegracao.ResumoVenda, aplicarDescontoGeral As Boolean, percDescGeral As Decimal, aplicarDescontoAntec As Boolean) As UAUApi.Models.Venda.VendaIntegracao.DescontoAplicado

        Dim odescontoAplicado As New UAUApi.Models.Venda.VendaIntegracao.DescontoAplicado

        Try
            'Apresentar o desconto da antecipação, desconto geral ou sem desconto caso não tenha desconto ou não tenha valor para desconto
            If aplicarDescontoGeral And percDescGeral > 0 And oResumoVenda.totaisareceber(0).totalParcelas > 0 Then
                odescontoAplicado.descricaoDesconto = "Desconto geral"
                odescontoAplicado.percentualDescontoAplic = percDescGeral
            ElseIf aplicarDescontoAntec And Not IsNothing(oResumoVenda.descontoantecipacao) And oResumoVenda.totaisareceber(0).totalParcelas > 0 Then
                odescontoAplicado.descricaoDesconto = "Desconto antecipado"
                odescontoAplicado.percentualDescontoAplic = oResumoVenda.descontoantecipacao.percentualDesconto
                odescontoAplicado.descricaoTipoDesconto = oResumoVenda.descontoantecipacao.descricaoTipoDesconto
                odescontoAplicado.descontoAteHabitese = oResumoVenda.descontoantecipacao.descontoAteHabitese
            Else
                odescontoAplicado.descricaoDesconto = "Sem desconto"
                odescontoAplicado.percentualDescontoAplic = 0
            End If
            Return odescontoAplicado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region "Documentação"


    ''' <summary>
    ''' Gera um PDF com a documentação das correções do financiamento
    ''' </summary>
    ''' <returns>IHttpActionResult</returns>
    <Route("GerarPDFEvolucaoSaldoDevedorFinanciamento")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, Type:=GetType(String), Description:="Requisição realizada com sucesso.")>
    <SwaggerResponse(HttpStatusCode.BadRequest, Type:=GetType(ResponseHandler), Description:="Não foi possível realizar sua requisição.")>
    <SwaggerResponse(HttpStatusCode.InternalServerError, Type:=GetType(ResponseHandler), Description:="Ocorreu um erro ao processar sua requisição.")>
    Public Function GerarPDFCorrecaoFinanciamento(request As UAUApi.Models.Venda.EvolucaoSaldoDevedorRequest) As System.Web.Http.IHttpActionResult
        Dim resultado As String = String.Empty
        Dim oResultadoExecucao As New Talledex.UAU.Comp.ResultadoExecucao
        Dim oGerenciadorObras As New Talledex.UAU.Comp.GerObras
        Dim usuario As String = AutenticadorHandler.UsuarioAutenticado()
        Dim oGerVenda As New Talledex.UAU.Comp.GerVenda
        Dim oGerGestaoFinImob As New Talledex.UAU.Vendas.Gerenciadores.GerGestaoFinImob
        Dim oGerPermissao As New Talledex.UAU.Comp.GerPermissoes
        Dim oValidadePermissao As New Talledex.UAU.Comp.Seguranca.ValidadePermissao
        Dim objDadosRel As New UAUADODB.Recordset
        Dim pdfExport As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport()
        Dim stream As New System.IO.MemoryStream()
        Dim oCongControl As New ConfigGerais.ConfigGeraisController()
        Dim vlrPreFin As Double
        Dim oContratoVenda As UAU.VendasProxy.ContratoVenda = Nothing
        ' A second controller instance is created only to obtain the ContratoVenda proxy. This
        ' runs before the Try, so an exception here propagates out of the action instead of
        ' becoming a ServerError result.
        Dim venda_Controller As New VendaController()
        oContratoVenda = venda_Controller.CriarInstanciaContratoVenda()
        Dim sqlTableMem As New System.Text.StringBuilder
        Dim rsTabelaMemoria As New ADODB.Recordset
        ' Starts at 0. It is handed to PreencherDadosRelatorioCorFin and later to the report's
        ' TipoIndice.
        Dim tipoIndice As Byte

        Try
            If IsNothing(request) Then
                Return ResponseHandler.BadRequest("Informe os dados da venda.")
            End If

            Dim codigoEmpresaUAU As String

            ' The route is enabled only when the configured company code is one of three fixed
            ' values; any other code returns BadRequest before any access check.
            codigoEmpresaUAU = oCongControl.RetornarConfiguracoesGerais("ConfGeral", "WCodigoEmpresaTalledex")
            If Not (codigoEmpresaUAU = "507" OrElse codigoEmpresaUAU = "85" OrElse codigoEmpresaUAU = "1210") Then
                Return ResponseHandler.BadRequest("Rota para geração do relatório não habilitada para a empresa.")
            End If
            ' After the company gate, the request must pass the same work-access and FIRESVENDA
            ' consult checks as the other routes. The sale summary must also exist.
            oResultadoExecucao = oGerenciadorObras.VerificarUsuarioAcessoNaObra(usuario, request.codigoEmpresa, request.codigoObra)
            If oResultadoExecucao.Sucesso = False Then Return ResponseHandler.NaoAutorizado(oResultadoExecucao.Mensagem)

            oValidadePermissao = oGerPermissao.UsuarioPossuiPermissao(usuario, "FIRESVENDA", Talledex.UAU.Comp.EnumPermissaoUAU.Consulta)
            If Not oValidadePermissao.TemPermissao Then Return ResponseHandler.NaoAutorizado(oValidadePermissao.MensValidacao)
            oResultadoExecucao = oGerVenda.VerificaResumoVendaExiste(request.codigoEmpresa, request.codigoObra, request.numeroVenda)
            If oResultadoExecucao.Sucesso = False Then Return ResponseHandler.BadRequest(oResultadoExecucao.Mensagem)

            ' A single row carries the sale, client, work and financing fields read below.
            objDadosRel = oGerGestaoFinImob.ConsultarDadosVendasRelatorio(request.codigoEmpresa, request.codigoObra, request.numeroVenda)

            ' Appending an empty string turns a null field into an empty string, so a missing
            ' pre-financing value becomes 0 instead of failing the conversion.
            If objDadosRel.Fields("ValorPreFinanciamento_vfi").Value & "" = "" Then
                vlrPreFin = 0
            Else
                vlrPreFin = objDadosRel.Fields("ValorPreFinanciamento_vfi").Value
            End If

            ' The sale date and the signing date come from the sale row, and a null signing date
            ' is sent as an empty string. rsTabelaMemoria, passed to this call, then becomes the
            ' report's data source. A False result means the sale has no financing installments
            ' set up for readjustment, and the action answers BadRequest.
            If oContratoVenda.PreencherDadosRelatorioCorFin(request.codigoEmpresa, request.codigoObra, request.numeroVenda, tipoIndice, Date.Today, CDate(objDadosRel.Fields("Data_Ven").Value), CStr(objDadosRel.Fields("DataAssinatura_vfi").Value & ""), vlrPreFin, rsTabelaMemoria) Then
                ''''
                '''' Gerar Memória de Cálculo PDF com ActiveReports
                Dim aRelatorio As rptEvolucaoSaldoDevedor = New rptEvolucaoSaldoDevedor
                aRelatorio.DataSource = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(rsTabelaMemoria)
                aRelatorio.Usuario = usuario.CustomToUpper
                aRelatorio.NomeEmpresaUauWeb = objDadosRel.Fields("Desc_emp").Value
                aRelatorio.CodigoEmpresaUauWeb = codigoEmpresaUAU
                aRelatorio.NomeCliente = objDadosRel.Fields("nome_pes").Value
                aRelatorio.DescricaoEmpreendimento = objDadosRel.Fields("Obra_Ven").Value + " - " + objDadosRel.Fields("descr_obr").Value
                aRelatorio.Venda = objDadosRel.Fields("Num_Ven").Value
                aRelatorio.DataVenda = objDadosRel.Fields("Data_Ven").Value
                ' Nullable text fields get an empty string appended so that nulls print as blank.
                ' ValorFinanciado and Retroacao are assigned directly.
                aRelatorio.Unidade = objDadosRel.Fields("Identificador").Value & ""
                aRelatorio.ValorFinanciado = objDadosRel.Fields("ValorFinanciado_vfi").Value
                aRelatorio.ValorPreFinanciamento = vlrPreFin
                aRelatorio.Retroacao = objDadosRel.Fields("RetroagirIdx_Ven").Value
                aRelatorio.DataFinanciamento = objDadosRel.Fields("DataAssinatura_vfi").Value & ""
                aRelatorio.NumeroContrato = objDadosRel.Fields("ContratoCEF_ven").Value & ""

                ' tipoRelatorio 0 gives the full report; any other value gives the simplified one.
                aRelatorio.RelSimplificado = IIf(request.tipoRelatorio = 0, False, True)
                ' The residual-financing and correction-credit totals are fetched separately from
                ' the sale row and shown as report fields.
                aRelatorio.ValorResFinanc = oGerGestaoFinImob.BuscaValorDeResFinDaVenda(request.codigoEmpresa, request.codigoObra, request.numeroVenda, True)
                aRelatorio.ValorTotalCreditoCorrecao = oGerGestaoFinImob.BuscaValorDeCreditoCorrecaoDaVenda(request.codigoEmpresa, request.codigoObra, request.numeroVenda, "")
                aRelatorio.TipoIndice = tipoIndice

                ' Page settings must be in place before Run, which lays out the pages that
                ' PdfExport then writes. The layout is landscape A4.
                With aRelatorio
                    .Document.Printer.PrinterName = ""
                    .PageSettings.Margins.Left = 0.1
                    .PageSettings.Margins.Top = 0.2
                    .PageSettings.Margins.Right = 0
                    .PageSettings.Margins.Bottom = 0.315
                    .PageSettings.PaperWidth = 8.1
                    .PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Landscape
                    .PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
                    .Run()
                End With

                ' The PDF goes into the in-memory stream, and its bytes are returned as base64
                ' text in the 200 body.
                pdfExport.Export(aRelatorio.Document, stream)

                resultado = Convert.ToBase64String(stream.ToArray)
                aRelatorio.Dispose()
            Else
                Return ResponseHandler.BadRequest("Não há parcelas de financiamento configuradas para realizar a cobrança do reajuste na venda.")
            End If

            Return Ok(resultado)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex)
        Finally
            ' Runs on every exit, including the early returns. Each recordset is closed only when
            ' it is open (State other than 0), and the stream is always disposed.
            If objDadosRel IsNot Nothing AndAlso objDadosRel.State <> 0 Then objDadosRel.Close()
            If rsTabelaMemoria IsNot Nothing AndAlso rsTabelaMemoria.State <> 0 Then rsTabelaMemoria.Close()
            stream.Dispose()
        End Try

    End Function

#End Region

End Class
End Namespace
