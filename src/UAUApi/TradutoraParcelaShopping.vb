' Converts a shopping installment request into a sales-module Parcela, copying most fields as
' given and putting each monetary amount into either its open field or its "Confirmado"
' counterpart. One flag decides that split for every amount pair: the request must be marked both
' received and deposited. When the request is marked received in any way other than Nao, one
' electronic Recebimento holding the full request amounts is attached to the parcela. The meio de
' recebimento falls back to a default looked up through GerMeiosRecebimento by Empresa, Obra and
' TipoParcela.
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Public Class TradutoraParcelaShopping

    ''' <summary>
    ''' Builds and returns a new Parcela on every call; the request is only read.
    ''' </summary>
    Public Function TraduzirParcela(parcelaShoppingModel As Models.Shopping.Parcelas.ParcelaShoppingRequest) As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela
        ' True only when ParcelaRecebida and Depositado both equal Sim. Received but not
        ' deposited, or Nao in either field, gives False.
        Dim houveRecebimentoEDepositoKP As Boolean = If(parcelaShoppingModel.ParcelaRecebida = Models.Venda.EnumeradoresVenda.SimNao.Sim And parcelaShoppingModel.Depositado = Models.Venda.EnumeradoresVenda.SimNao.Sim, True, False)
        ' Used only for the meio de recebimento fallback near the end of the method.
        Dim gerMeiosRecebimentoVendas As New Talledex.UAU.Vendas.Gerenciadores.GerMeiosRecebimento

        ' A missing NumeroParcela or NumeroParcelaGeral becomes 0. TipoRecebimento is fixed at
        ' "E", the same code given to the Recebimento built below.
        Dim parcela As New Parcela With
        {
            .NumeroParcela = IIf(IsNothing(parcelaShoppingModel.NumeroParcela), 0, parcelaShoppingModel.NumeroParcela),
            .TipoParcela = parcelaShoppingModel.TipoParcela,
            .TipoRecebimento = "E",
            .NumeroParcelaGeral = IIf(IsNothing(parcelaShoppingModel.NumeroParcelaGeral), 0, parcelaShoppingModel.NumeroParcelaGeral)
        }

        ' Reads the already-defaulted NumeroParcelaGeral, so OrigemParcela is 0 when the request
        ' left it empty. This line must stay after the initializer.
        parcela.OrigemParcela = parcela.NumeroParcelaGeral
        parcela.DataVencimento = parcelaShoppingModel.DataVencimento
        ' Each amount lands on exactly one side of its pair. With the flag set, ValorPrincipal
        ' 1000 gives ValorPrincipal 0 and ValorPrincipalConfirmado 1000; with it clear, the
        ' reverse. The same two-line pattern runs through Acrescimo and the DescontoCondicional
        ' pair below, so a new amount field needs both lines to keep its pair consistent.
        parcela.ValorPrincipal = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorPrincipal)
        parcela.ValorPrincipalConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorPrincipal, 0)
        parcela.ValorJurosContrato = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorJurosContrato)
        parcela.ValorJurosContratoConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorJurosContrato, 0)
        parcela.ValorCorrecao = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorCorrecao)
        parcela.ValorCorrecaoConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorCorrecao, 0)
        parcela.ValorMulta = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorMulta)
        parcela.ValorMultaConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorMulta, 0)
        parcela.ValorCorrecaoAtraso = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorCorrecaoAtraso)
        parcela.ValorCorrecaoAtrasoConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorCorrecaoAtraso, 0)
        parcela.ValorJurosAtraso = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorJurosAtraso)
        parcela.ValorJurosAtrasoConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorJurosAtraso, 0)
        parcela.ValorDesconto = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorDesconto)
        parcela.ValorDescontoConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorDesconto, 0)
        parcela.ValorAcrescimo = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorAcrescimo)
        parcela.ValorAcrescimoConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorAcrescimo, 0)
        ' From here, dates, interest, readjustment, custa and carencia settings are copied without
        ' defaults.
        parcela.DataRecebimento = parcelaShoppingModel.DataRecebimento
        parcela.TaxaPrimeiroJuros = parcelaShoppingModel.TaxaPrimeiroJuros
        parcela.FrequenciaVencimento = parcelaShoppingModel.FrequenciaVencimento
        parcela.IndiceReajuste = parcelaShoppingModel.IndiceReajuste
        parcela.Amortizacao = parcelaShoppingModel.Amortizacao
        parcela.BeginEndPrice = parcelaShoppingModel.BeginEndPrice
        parcela.DataInicioReajuste = parcelaShoppingModel.DataInicioReajuste
        parcela.DataInicioPrimeiroJuros = parcelaShoppingModel.DataInicioPrimeiroJuros
        parcela.TotalParcelasDoGrupoInformado = parcelaShoppingModel.TotalParcelasDoGrupoInformado
        parcela.DataPrimeiraParcelaGrupo = parcelaShoppingModel.DataPrimeiraParcelaGrupo
        parcela.GrupoPlanoIndexador = parcelaShoppingModel.GrupoPlanoIndexador
        parcela.CobrarJurosPrimeiroPeriodo = parcelaShoppingModel.CobrarJurosPrimeiroPeriodo
        parcela.DataCalculoReajuste = parcelaShoppingModel.DataCalculoReajuste
        parcela.PadraoCobranca = parcelaShoppingModel.PadraoCobranca
        parcela.ValorResiduo = parcelaShoppingModel.ValorResiduo
        parcela.DataInicioSegundoJuros = parcelaShoppingModel.DataInicioSegundoJuros
        parcela.TaxaSegundoJuros = parcelaShoppingModel.TaxaSegundoJuros
        parcela.CobrarCorrecaoCusta = parcelaShoppingModel.CobrarCorrecaoCusta
        parcela.CobrarImpostoCusta = parcelaShoppingModel.CobrarImpostoCusta
        parcela.CobrarJurosAtrasoCusta = parcelaShoppingModel.CobrarJurosAtrasoCusta
        parcela.CobrarMultaCusta = parcelaShoppingModel.CobrarMultaCusta
        parcela.CobrarTaxaAdministracaoCusta = parcelaShoppingModel.CobrarTaxaAdministracaoCusta
        parcela.TipoDaCusta = parcelaShoppingModel.TipoDaCusta
        parcela.ObservacaoCusta = parcelaShoppingModel.ObservacaoCusta
        parcela.OrigemCusta = parcelaShoppingModel.OrigemCusta
        parcela.RepassarValorLocadorCusta = parcelaShoppingModel.RepassarValorLocadorCusta
        parcela.DiasCarenciaMultaJurosAtraso = parcelaShoppingModel.DiasCarenciaMultaJurosAtraso
        parcela.DiasCarenciaCorrecaoAtraso = parcelaShoppingModel.DiasCarenciaCorrecaoAtraso
        parcela.CobrarJurosProRata = parcelaShoppingModel.CobrarJurosProRata
        ' CType converts the value to the sales layer's nullable TipoDeSeguro enum, which keeps
        ' the underlying numeric value.
        parcela.TipoSeguro = CType(parcelaShoppingModel.TipoSeguro, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeSeguro?)
        parcela.CobrarJurosProRataPrimeiroMes = parcelaShoppingModel.CobrarJurosProRataPrimeiroMes
        parcela.ValorDescontoCondicional = IIf(houveRecebimentoEDepositoKP, 0, parcelaShoppingModel.ValorDescontoCondicional)
        parcela.ValorDescontoCondicionalConfirmado = IIf(houveRecebimentoEDepositoKP, parcelaShoppingModel.ValorDescontoCondicional, 0)
        parcela.DataInicioPeriodoAluguel = parcelaShoppingModel.DataInicioPeriodoAluguel
        parcela.ParcelaRecebida = parcelaShoppingModel.ParcelaRecebida
        ' IIf is an ordinary function, so RetornarMeioDeRecebimentoPadraoDaParcela runs even when
        ' the request supplies MeioPreferencialDeRecebimento; its result is then discarded.
        parcela.MeioRecebimentoPreferencial = IIf(IsNothing(parcelaShoppingModel.MeioPreferencialDeRecebimento), gerMeiosRecebimentoVendas.RetornarMeioDeRecebimentoPadraoDaParcela(parcelaShoppingModel.Empresa, parcelaShoppingModel.Obra, parcelaShoppingModel.TipoParcela), parcelaShoppingModel.MeioPreferencialDeRecebimento)

        ' Any value other than Nao attaches a Recebimento. When the parcela is received but not
        ' deposited, the amounts stay open on the parcela while the Recebimento still carries
        ' them.
        If parcelaShoppingModel.ParcelaRecebida <> Models.Venda.EnumeradoresVenda.SimNao.Nao Then
            ' The ValorPercentual fields get the raw request amounts regardless of the deposit
            ' flag. The taxa boleto, custa and imposto discount shares are fixed at 0.
            ' DataCadastro uses the server's local clock at translation time.
            Dim recebimento As New Recebimento With
            {
                .BancoDeposito = parcelaShoppingModel.BancoDeposito,
                .ContaDeposito = parcelaShoppingModel.ContaDeposito,
                .Depositado = parcelaShoppingModel.Depositado,
                .DataDeposito = parcelaShoppingModel.DataDeposito,
                .Conciliado = parcelaShoppingModel.Conciliado,
                .DataConciliacao = parcelaShoppingModel.DataConciliacao,
                .ValorPercentualDoPrincipal = parcelaShoppingModel.ValorPrincipal,
                .ValorPercentualDoJuros = parcelaShoppingModel.ValorJurosContrato,
                .ValorPercentualDeCorrecao = parcelaShoppingModel.ValorCorrecao,
                .ValorPercentualDoAcrescimo = parcelaShoppingModel.ValorAcrescimo,
                .ValorPercentualDaTaxaBoleto = 0,
                .ValorPercentualDaMultaPorAtraso = parcelaShoppingModel.ValorMulta,
                .ValorPercentualDoJurosAtraso = parcelaShoppingModel.ValorJurosAtraso,
                .ValorPercentualDaCorrecaoPorAtraso = parcelaShoppingModel.ValorCorrecaoAtraso,
                .ValorPercentualDoDesconto = parcelaShoppingModel.ValorDesconto,
                .ValorPercentualDoDescontoDeCustas = 0,
                .ValorPercentualDoDescontoDeImposto = 0,
                .ValorPercentualDoDescontoCondicional = parcelaShoppingModel.ValorDescontoCondicional,
                .Tipo = "E",
                .Descricao = "{AR}PGTO CRED. ELETRONICO",
                .Data = parcelaShoppingModel.DataRecebimento,
                .DataCadastro = DateTime.Now,
                .HistoricoContabil = parcelaShoppingModel.HistoricoPadraoDeposito
            }
            ' At most one Recebimento is added per translated parcela.
            parcela.Recebimentos.Add(recebimento)
        End If

        Return parcela
    End Function
End Class
