' Turns a paid Pix charge, or a boleto settled through a digital intermediary, into a simplified
' receipt and posts it through the receipt manager. Each public entry point builds two DTOs from
' the payment data. One is a payment form holding a single electronic credit; the other is a
' receipt header, to which one parcel per input row is added, picking sale or proposal rows by the
' receipt origin. Proposal rows carry no work code, so each one triggers a proposal lookup. The
' manager's result is then copied into the integration result type the caller expects, and the
' boleto path also records the intermediary fee control after a successful posting.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports UAUADODB
Namespace Integracoes.Cobrancas

Public Class ReceberCobranca
    Implements IReceberCobranca
    Implements IDisposable

    ''' <summary>
    ''' The four managers are created with each instance and shared by all methods. The mapping
    ''' methods query settings, standard histories and proposals through them, while the receipt
    ''' itself is posted through gerRecebimento.
    ''' </summary>
    Private gerRecebimento As New GerRecebimento
    Private gerPropostaVenda As New GerPropostaVenda
    Private gerHistPadrao As New GerHistoricoPadrao
    Private gerConfigGerais As New GerConfiguracoesUAU

    ''' <summary>
    ''' Pix entry point. Control runs from the payment form to the receipt header, which fixes the
    ''' origin from the transaction type, then to the parcels for that origin, then to posting. Only
    ''' the list matching the origin is read, and it must not be Nothing because the mapping methods
    ''' call Count on it. For example, a sale charge needs parcelas and ignores parcelasProposta.
    ''' </summary>
    Public Function RealizarRecebimentoDaCobranca(transacao As PixTransacaoCobInfo, Optional parcelas As IEnumerable(Of PixTransacaoCobParcelasInfo) = Nothing, Optional parcelasProposta As IEnumerable(Of PixTransacaoCobParcelasPropostaInfo) = Nothing) As IResultado Implements IReceberCobranca.RealizarRecebimentoDaCobranca

        Dim DTOFormaPagamento As DTOFormaPagamento = MapTransacaoPixParaDTOFormaPagamento(transacao)
        Dim DTORecebimento As DTORecebimentoSimplificado = MapTransacaoPixParaDTOAssistenteRecebimento(transacao)

        If DTORecebimento.OrigemRecebimento = EnumeradoresVenda.OrigemRecebimento.Venda Then
            DTORecebimento = MapParcelasTransacaoPixParaDTODTORecebimentoParcelaSimplificada(DTORecebimento, parcelas)
        Else
            DTORecebimento = MapParcelasPropostaTransacaoPixParaDTORecebimentoParcelaSimplificada(DTORecebimento, parcelasProposta)
            ' Must run after the proposal parcels are added. It reads the work code of
            ' Parcelas(0), which comes from the proposal lookup, so at least one proposal parcel
            ' is required here.
            DTORecebimento = PreencherConfigRecebimentoProposta(DTORecebimento)
        End If

        ' Posting receives the header with its parcels and the single-credit payment form; the
        ' ResultadoExecucao is not inspected here, only translated.
        Dim resultadoRecebimento As ResultadoExecucao = gerRecebimento.RealizarRecebimentoAvulso(DTORecebimento, DTOFormaPagamento)

        Return TraduzirResultado(resultadoRecebimento)
    End Function

    Private Function TraduzirResultado(resultado As ResultadoExecucao) As IResultado
        Dim retornoCobPx As New RetornoCobPx() With {
            .Sucesso = resultado.Sucesso
        }
        ' The same message text is appended to both Mensagens and NotificacaoDeErros whatever
        ' Sucesso is, so a successful result can still carry text in the error notification.
        retornoCobPx.Mensagens.Append(resultado.Mensagem)
        retornoCobPx.NotificacaoDeErros.AppendLine(resultado.Mensagem)
        Return retornoCobPx
    End Function

    ''' <summary>
    ''' Adds one simplified parcel per Pix sale row to the same DTO it receives, and returns that
    ''' DTO. Antecipacao is taken from the first row only and applies to the whole receipt. An empty
    ''' list leaves Antecipacao unchanged and adds no parcels.
    ''' </summary>
    Private Function MapParcelasTransacaoPixParaDTODTORecebimentoParcelaSimplificada(ByRef recebimento As DTORecebimentoSimplificado, parcelas As IEnumerable(Of PixTransacaoCobParcelasInfo)) As DTORecebimentoSimplificado

        If parcelas.Count > 0 Then
            recebimento.Antecipacao = parcelas.FirstOrDefault.Antecipacao_Ptcp
        End If

        For Each parcela As PixTransacaoCobParcelasInfo In parcelas
            Dim valorDesconto As Double = 0
            Dim valorAcrescimo As Double = 0

            ' Null discount or increase columns fall back to 0. A row with only a discount of 50
            ' gives ValorDesconto 50 and ValorAcrecimo 0.
            If Not parcela.IsColumnNull(parcela.ColumnNames.ValorDesconto_Ptcp) Then
                valorDesconto = parcela.ValorDesconto_Ptcp
            End If
            If Not parcela.IsColumnNull(parcela.ColumnNames.ValorAcrecimo_Ptcp) Then
                valorAcrescimo = parcela.ValorAcrecimo_Ptcp
            End If

            recebimento.AdicionarParcela(New DTORecebimentoParcelaSimplificada() With {
                    .NumParc = parcela.NumParc_Ptcp,
                    .NumParcGer = parcela.NumParcGer_Ptcp,
                    .NumeroContrato = parcela.NumVend_Ptcp,
                    .Obra = parcela.Obra_Ptcp,
                    .TipoParc = parcela.Tipo_Ptcp,
                    .ValorAcrecimo = valorAcrescimo,
                    .ValorDesconto = valorDesconto
                })

        Next

        Return recebimento

    End Function

    ''' <summary>
    ''' Proposal version of the Pix parcel mapping. It keeps the same first-row anticipation rule
    ''' and the same null-to-zero values, but the rows carry no work code.
    ''' </summary>
    Private Function MapParcelasPropostaTransacaoPixParaDTORecebimentoParcelaSimplificada(ByRef recebimento As DTORecebimentoSimplificado, parcelasProposta As IEnumerable(Of PixTransacaoCobParcelasPropostaInfo)) As DTORecebimentoSimplificado

        If parcelasProposta.Count > 0 Then
            recebimento.Antecipacao = parcelasProposta.FirstOrDefault.Antecipacao_Ptcpp
        End If

        For Each parcelaProposta As PixTransacaoCobParcelasPropostaInfo In parcelasProposta
            Dim valorDesconto As Double = 0
            Dim valorAcrescimo As Double = 0

            If Not parcelaProposta.IsColumnNull(parcelaProposta.ColumnNames.ValorDesconto_Ptcpp) Then
                valorDesconto = parcelaProposta.ValorDesconto_Ptcpp
            End If
            If Not parcelaProposta.IsColumnNull(parcelaProposta.ColumnNames.ValorAcrescimo_Ptcpp) Then
                valorAcrescimo = parcelaProposta.ValorAcrescimo_Ptcpp
            End If

            ' The work code is fetched per parcel by proposal number and the receipt's company,
            ' with an empty work argument. Three rows mean three lookups, and each result's
            ' Obra_pven becomes that parcel's Obra.
            Dim propostaCriada = gerPropostaVenda.ConsultarPropostaPorChaveEmpresaObra(parcelaProposta.NumProp_Ptcpp, recebimento.Empresa, String.Empty)

            recebimento.AdicionarParcela(New DTORecebimentoParcelaSimplificada() With {
                    .NumParc = parcelaProposta.NumParc_Ptcpp,
                    .TipoParc = parcelaProposta.Tipo_Ptcpp,
                    .NumParcGer = parcelaProposta.NumParcGer_Ptcpp,
                    .NumeroContrato = parcelaProposta.NumProp_Ptcpp,
                    .ValorAcrecimo = valorAcrescimo,
                    .ValorDesconto = valorDesconto,
                    .Obra = propostaCriada.Obra_pven
                })

        Next

        Return recebimento
    End Function

    ''' <summary>
    ''' Sets the accounting history of a proposal receipt from the entry-receipt settings of the
    ''' first parcel's work in the receipt's company.
    ''' </summary>
    Private Function PreencherConfigRecebimentoProposta(ByRef recebimento As DTORecebimentoSimplificado) As DTORecebimentoSimplificado
        Dim consultaConfig As New Recordset
        consultaConfig = gerRecebimento.ConsultarConfigEntradaRecebimentoProposta(recebimento.Empresa, recebimento.Parcelas(0).Obra)

        ' When no settings row exists, HistContabil keeps whatever value it already had.
        If Not consultaConfig.EOF Then
            ' If CodHistPadraoEntReceb_obrv is empty, HistContabil becomes String.Empty; a DBNull
            ' value also converts to an empty string. Otherwise the description Desc_cger is used.
            ' IIf evaluates both branches, so both fields are read either way.
            recebimento.HistContabil = IIf(String.IsNullOrEmpty(consultaConfig.Fields().Item("CodHistPadraoEntReceb_obrv").Value.ToString), String.Empty, consultaConfig.Fields().Item("Desc_cger").Value.ToString())
        End If

        Return recebimento
    End Function

    ''' <summary>
    ''' Builds a payment form with one electronic credit: control number 1, the full paid amount,
    ''' and the current UAU user as receiver. Only the date part of the payment timestamp is kept,
    ''' so a payment at 23:59 is recorded on that same day.
    ''' </summary>
    Private Function MapTransacaoPixParaDTOFormaPagamento(transacao As PixTransacaoCobInfo) As DTOFormaPagamento
        Dim recebimento As New DTOFormaPagamento()
        Dim recebimentoEletro As New DTOCreditoEletronico With {
            .NumControle = 1,
            .Valor = transacao.ValorPago_Ptc,
            .QuemRecebeu = UAUInfra.ContextoSeguranca.UsuarioUAU,
            .DataRecebimento = transacao.DataHoraPagamento_Ptc.Date
        }
        recebimento.AdicionarCredEletro(recebimentoEletro)

        Return recebimento

    End Function

    ''' <summary>
    ''' Builds the Pix receipt header. ReceberResiduo is always True, and the bank and account come
    ''' from the issuer fields of the transaction.
    ''' </summary>
    Private Function MapTransacaoPixParaDTOAssistenteRecebimento(transacao As PixTransacaoCobInfo) As DTORecebimentoSimplificado
        Dim recebimento As New DTORecebimentoSimplificado()

        With recebimento
            .Empresa = transacao.EmpresaPixEmissor_ptc
            .UsuarioLogado = UAUInfra.ContextoSeguranca.UsuarioUAU
            .ReceberResiduo = True
            .Banco = transacao.BancoPixEmissor_ptc
            .Conta = transacao.ContaPixEmissor_ptc
            .DataCalculo = transacao.DataCalculo_Ptc
            .DataRecebimento = transacao.DataHoraPagamento_Ptc.Date

            ' A payment below the charge total is a partial receipt. With a total of 1000, paying
            ' 600 gives ParteParcelas, while paying 1000 or 1050 gives TotalParcelas. The header
            ' discount is 0 in both cases; per-parcel discounts come from the rows.
            If transacao.ValorPago_Ptc < transacao.ValorTotalCob_Ptc Then
                .TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas
                .ValorDesconto = 0
            Else
                .TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalParcelas
                .ValorDesconto = 0
            End If

            .ValorLiquidoRecebido = transacao.ValorPago_Ptc
            ' A True transaction type marks a proposal charge and any other value a sale. This
            ' value decides which parcel list RealizarRecebimentoDaCobranca maps.
            .OrigemRecebimento = IIf(transacao.TipoTransacao_Ptc, EnumeradoresVenda.OrigemRecebimento.Proposta, EnumeradoresVenda.OrigemRecebimento.Venda)

            ' Status 23 selects ProUau as the receipt location; 21 and every other status select
            ' Pix.
            Select Case transacao.StatusPixCob_Ptc
                Case 21
                    .LocalRecebimento = EnumeradoresVenda.LocalRecebimento.Pix
                Case 23
                    .LocalRecebimento = EnumeradoresVenda.LocalRecebimento.ProUau
                Case Else
                    .LocalRecebimento = EnumeradoresVenda.LocalRecebimento.Pix
            End Select


            .TxidTransacaoPix = transacao.Txid_Ptc

            ' Sale receipts take their accounting history and financial category from the general
            ' settings. Proposal receipts get their history later, in
            ' PreencherConfigRecebimentoProposta.
            If .OrigemRecebimento = EnumeradoresVenda.OrigemRecebimento.Venda Then
                Dim historicoContabil As New HistoricoPadrao

                historicoContabil = gerHistPadrao.ConsultarHistoricoPadraoPorChave(gerConfigGerais.ConsultarConfigGerais("ConfGeral", "WHistoricoContabilDep", String.Empty))

                ' HistContabil is set only when the configured history code finds a row; otherwise
                ' it stays unset.
                If Not historicoContabil.DefaultView.EOF Then
                    .HistContabil = historicoContabil.Desc_cger
                End If

                Dim codCategCtrlFinDeposito = String.Empty
                codCategCtrlFinDeposito = gerConfigGerais.ConsultarConfigGerais("ConfGeral", "WCatMovFinanceira", String.Empty)
                ' An empty WCatMovFinanceira setting leaves CategControleFinancDeposito untouched.
                If Not String.IsNullOrEmpty(codCategCtrlFinDeposito) Then
                    .CategControleFinancDeposito = codCategCtrlFinDeposito
                End If
            End If
        End With

        Return recebimento
    End Function

    ''' <summary>
    ''' Disposal only suppresses finalization; the manager fields are not touched here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Entry point for a boleto paid through an intermediary. It follows the same build order as
    ''' the Pix path, except that the origin comes from the boleto and both parcel lists go to one
    ''' dispatcher. The list for the boleto's origin must not be Nothing, since Count is called on
    ''' it.
    ''' </summary>
    Public Function RealizarRecebimentoBoletoIntermediario(boleto As BoletoInfo, dados As IntermediarioDigital.IRecebimentoCobIntermediario, intermediarioDigital As IntermediarioDigitalCobInfo, configRetornoCobranca As IConfigRetornoCobrancaDto, Optional parcelas As IEnumerable(Of RecebAutoInfo) = Nothing, Optional parcelasProposta As IEnumerable(Of PropostaRecebAutoInfo) = Nothing) As IResultadoIntermediarioDto Implements IReceberCobranca.RealizarRecebimentoBoletoIntermediario

        Dim resultadoRecebimento As New ResultadoExecucao

        Dim DTOFormaPagamento As DTOFormaPagamento = MapTransacaoBoletoParaDTOFormaPagamento(dados)
        Dim DTORecebimento As DTORecebimentoSimplificado = MapTransacaoBoletoParaDTOAssistenteRecebimento(boleto, dados, configRetornoCobranca)

        DTORecebimento = MapParcelasBoletoParaDTODTORecebimentoParcelaSimplificada(DTORecebimento, parcelas, parcelasProposta, boleto.OrigemBoleto_bol)

        resultadoRecebimento = gerRecebimento.RealizarRecebimentoAvulso(DTORecebimento, DTOFormaPagamento)

        ' The intermediary fee control is written only after the receipt succeeds. If it fails,
        ' messages with the reason, the inner message, the fee value and the intermediary id are
        ' added, and Sucesso becomes False. Nothing in this method reverses the posting that
        ' already succeeded.
        If resultadoRecebimento.Sucesso Then
            Dim resultadoControleTaxaIntermediario = gerRecebimento.InserirControleFinanceiroTaxaIntermediarioDigital(DTORecebimento, intermediarioDigital, boleto.IdUnicoIntermediario_bol)

            If Not resultadoControleTaxaIntermediario.Sucesso Then
                resultadoRecebimento.AddMensagem("Não foi possível gerar o controle financeiro para a tarifa do intermediário digital. Motivo: ")
                resultadoRecebimento.AddMensagem(resultadoControleTaxaIntermediario.Mensagem)
                resultadoRecebimento.AddMensagem($"Valor da tarifa: {dados.ValorTarifa}, Id único intermediário: {boleto.IdUnicoIntermediario_bol}")
                resultadoRecebimento.Sucesso = False
            End If
        End If

        Return TraduzirResultadoIntermediario(resultadoRecebimento)
    End Function

    ''' <summary>
    ''' Same translation as TraduzirResultado, but for the intermediary result type. The message
    ''' includes any fee-control text added by the caller.
    ''' </summary>
    Private Function TraduzirResultadoIntermediario(resultado As ResultadoExecucao) As IResultadoIntermediarioDto
        Dim retornoCobBoletoIntermediarioDigital As New Talledex.UAU.Comp.Integracao.Cobrancas.RetornoCobBoletoIntermediarioDigital() With {
            .Sucesso = resultado.Sucesso
        }
        retornoCobBoletoIntermediarioDigital.Mensagens.Append(resultado.Mensagem)
        retornoCobBoletoIntermediarioDigital.NotificacaoDeErros.AppendLine(resultado.Mensagem)
        Return retornoCobBoletoIntermediarioDigital
    End Function

    ''' <summary>
    ''' Creates one electronic credit for the intermediary payment: control number 1, the paid
    ''' value, the current user, and the date part of the payment date.
    ''' </summary>
    Private Function MapTransacaoBoletoParaDTOFormaPagamento(dados As IntermediarioDigital.IRecebimentoCobIntermediario) As DTOFormaPagamento
        Dim integracaoDto As New DTOFormaPagamento()
        Dim recebimentoEletro As New DTOCreditoEletronico With {
            .NumControle = 1,
            .Valor = dados.ValorPago,
            .QuemRecebeu = UAUInfra.ContextoSeguranca.UsuarioUAU,
            .DataRecebimento = dados.DataPagamento.Date
        }
        integracaoDto.AdicionarCredEletro(recebimentoEletro)

        Return integracaoDto
    End Function

    ''' <summary>
    ''' Builds the boleto receipt header. Unlike the Pix path, both the calculation and receipt
    ''' dates use the payment date, and the location is always ProUau. The intermediary flag, fee
    ''' and credit date are carried along for the later fee control.
    ''' </summary>
    Private Function MapTransacaoBoletoParaDTOAssistenteRecebimento(boleto As BoletoInfo, dados As IntermediarioDigital.IRecebimentoCobIntermediario, configRetorno As IConfigRetornoCobrancaDto) As DTORecebimentoSimplificado
        Dim recebimentoDto As New DTORecebimentoSimplificado()

        With recebimentoDto
            .Empresa = boleto.Empresa_bol
            .UsuarioLogado = UAUInfra.ContextoSeguranca.UsuarioUAU
            .ReceberResiduo = True
            .Banco = boleto.Banco_Bol
            .SeuNumeroBoleto = boleto.SeuNum_bol
            .Conta = boleto.ContaBanco_bol
            .DataCalculo = dados.DataPagamento.Date
            .DataRecebimento = dados.DataPagamento.Date

            ' Partial versus total follows the Pix rule, compared against the boleto's original
            ' value. An original value of 500 with 450 paid gives ParteParcelas.
            If dados.ValorPago < dados.ValorOriginal Then
                .TipoRecebimento = EnumeradoresVenda.TipoRecebimento.ParteParcelas
                .ValorDesconto = 0
            Else
                .TipoRecebimento = EnumeradoresVenda.TipoRecebimento.TotalParcelas
                .ValorDesconto = 0

            End If
            .ValorLiquidoRecebido = dados.ValorPago
            .OrigemRecebimento = boleto.OrigemBoleto_bol
            .LocalRecebimento = EnumeradoresVenda.LocalRecebimento.ProUau
            .EhRecebimentoIntermediario = True
            .ValorTarifaIntermediario = dados.ValorTarifa
            .DataCreditoIntermediarioDigital = dados.DataCredito

            ' Only sale receipts get the configured deposit history, and no financial category is
            ' set on this path.
            If .OrigemRecebimento = EnumeradoresVenda.OrigemRecebimento.Venda Then
                Dim historicoContabil As New HistoricoPadrao

                historicoContabil = gerHistPadrao.ConsultarHistoricoPadraoPorChave(gerConfigGerais.ConsultarConfigGerais("ConfGeral", "WHistoricoContabilDep", String.Empty))

                If Not historicoContabil.DefaultView.EOF Then
                    .HistContabil = historicoContabil.Desc_cger
                End If
            End If

            ' The three validation flags come from the return settings passed in by the caller.
            .GerarAcrescimoOuControle = configRetorno.GerarAcrescimoOuControle
            .CancelarRecebimentoDescontoMaiorQueAlcada = configRetorno.CancelarRecebimentoDescontoMaiorQueAlcada
            .ValidarAlcadaAutomaticamente = configRetorno.ValidarAlcadaAutomaticamente

        End With

        Return recebimentoDto
    End Function

    ''' <summary>
    ''' Dispatches on the boleto's integer origin. A value equal to Venda maps the sale rows; any
    ''' other value maps the proposal rows.
    ''' </summary>
    Private Function MapParcelasBoletoParaDTODTORecebimentoParcelaSimplificada(ByRef recebimento As DTORecebimentoSimplificado, parcelas As IEnumerable(Of RecebAutoInfo), parcelasProposta As IEnumerable(Of PropostaRecebAutoInfo), origemBoleto As Integer) As DTORecebimentoSimplificado

        If origemBoleto = EnumeradoresVenda.OrigemRecebimento.Venda Then
            recebimento = MapParcelasVenda(recebimento, parcelas)
        Else
            recebimento = MapParcelasProposta(recebimento, parcelasProposta)
        End If

        Return recebimento
    End Function

    ''' <summary>
    ''' The first row's Antecipado_Rea decides anticipation: 0 gives False, and any other value,
    ''' such as 1, gives True. An empty list leaves Antecipacao unchanged.
    ''' </summary>
    Private Function MapParcelasVenda(ByRef recebimento As DTORecebimentoSimplificado, parcelas As IEnumerable(Of RecebAutoInfo)) As DTORecebimentoSimplificado
        If parcelas.Count > 0 Then
            recebimento.Antecipacao = If(parcelas.FirstOrDefault.Antecipado_Rea = 0, False, True)
        End If

        For Each parcela As RecebAutoInfo In parcelas
            Dim valorDesconto As Double = 0
            Dim valorAcrescimo As Double = 0
            ' Only the discount column is read, and a null discount becomes 0. Because
            ' valorAcrescimo is never assigned, every boleto sale parcel carries ValorAcrecimo 0.
            If Not parcela.IsColumnNull(parcela.ColumnNames.ValDesc_Rea) Then
                valorDesconto = parcela.ValDesc_Rea
            End If
            recebimento.AdicionarParcela(New DTORecebimentoParcelaSimplificada() With {
                    .NumParc = parcela.NumParcPrc_Rea,
                    .NumParcGer = parcela.NumParcGerPrc_Rea,
                    .NumeroContrato = parcela.NumVendPrc_Rea,
                    .Obra = parcela.ObraPrc_Rea,
                    .TipoParc = parcela.TipoPrc_Rea,
                    .ValorAcrecimo = valorAcrescimo,
                    .ValorDesconto = valorDesconto
                })
        Next parcela

        Return recebimento
    End Function

    ''' <summary>
    ''' Proposal rows follow the same first-row anticipation and discount rules as MapParcelasVenda.
    ''' </summary>
    Private Function MapParcelasProposta(ByRef recebimento As DTORecebimentoSimplificado, parcelas As IEnumerable(Of PropostaRecebAutoInfo)) As DTORecebimentoSimplificado
        If parcelas.Count > 0 Then
            recebimento.Antecipacao = If(parcelas.FirstOrDefault.Antecipado_rea = 0, False, True)
        End If

        For Each parcela As PropostaRecebAutoInfo In parcelas
            Dim valorDesconto As Double = 0
            Dim valorAcrescimo As Double = 0
            If Not parcela.IsColumnNull(parcela.ColumnNames.ValDesc_rea) Then
                valorDesconto = parcela.ValDesc_rea
            End If

            Dim propostaConsultada As _PropostaVenda
            ' The proposal rows do not carry a work code, so it is looked up by proposal number
            ' and company, one query per parcel.
            propostaConsultada = gerPropostaVenda.ConsultarPropostaPorChaveEmpresaObra(parcela.NumProp_rea, recebimento.Empresa, String.Empty)
            recebimento.AdicionarParcela(New DTORecebimentoParcelaSimplificada() With {
                    .NumParc = parcela.NumParcPpar_rea,
                    .NumParcGer = parcela.NumParcGerPpar_rea,
                    .NumeroContrato = parcela.NumProp_rea,
                    .Obra = propostaConsultada.Obra_pven,
                    .TipoParc = parcela.TipoPpar_rea,
                    .ValorAcrecimo = valorAcrescimo,
                    .ValorDesconto = valorDesconto
                })
        Next parcela

        Return recebimento
    End Function
End Class
End Namespace
