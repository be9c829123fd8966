' Converts sales API request models into Talledex business objects. A custa request becomes one
' Parcela, and helper functions map the related model collections one-for-one. The custa path
' mixes request values with fixed defaults for a single-installment charge that has not yet been
' received, and it turns numeric 0/nonzero flags into SimNao values. Each list helper builds a new
' list of new objects in input order. None of the functions share state with each other.
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Enumeradores
Imports UAUApi.Models.Venda

''' <summary>
''' Holds no fields, so one instance can be reused for any number of translations.
''' </summary>
Public Class TradutoraVenda

    ''' <summary>
    ''' Returns a new Parcela on every call and only reads custaModel. Both the meio de recebimento
    ''' lookup and the TipoParcela set below use tipo 1. Changing one without the other would make
    ''' the lookup use a different tipo from the one stored.
    ''' </summary>
    Public Function TraduzirParcela(ByVal custaModel As CustaRequest) As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela

        Dim custa As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela
        Dim gerMeiosRecebimentoVendas As New Talledex.UAU.Vendas.Gerenciadores.GerMeiosRecebimento

        ' Valor goes straight to ValorPrincipal with no confirmed counterpart, because the custa
        ' is always created with ParcelaRecebida 0.
        custa.ValorPrincipal = custaModel.Valor
        ' Origem 0 maps to OrigemLocatario; every other value, such as 1 or 5, maps to
        ' OrigemLocador.
        custa.OrigemCusta = IIf(custaModel.Origem = 0, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemCusta.OrigemLocatario, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemCusta.OrigemLocador)
        custa.GrupoPlanoIndexador = custaModel.PlanoIdx
        custa.TipoDaCusta = custaModel.Tipo
        custa.FrequenciaVencimento = custaModel.Frequencia
        custa.IndiceReajuste = custaModel.Reajuste
        ' DtVencimento feeds the due date, the first group installment date, the prorrogacao date
        ' and the first-interest start date, so a single-installment custa starts all its
        ' schedules on its due date.
        custa.DataPrimeiraParcelaGrupo = custaModel.DtVencimento
        custa.DataInicioPrimeiroJuros = custaModel.DtVencimento
        custa.DataProrrogacao = custaModel.DtVencimento
        custa.DataVencimento = custaModel.DtVencimento
        ' DtReajuste sets both when readjustment is calculated and when it starts.
        custa.DataCalculoReajuste = custaModel.DtReajuste
        custa.DataInicioReajuste = custaModel.DtReajuste
        custa.PadraoCobranca = custaModel.PadraoCobranca
        custa.ObservacaoCusta = custaModel.Observacao
        ' Each Cobrar flag in the request is numeric. 0 gives Nao and any other value, such as 1,
        ' -1 or 2, gives Sim. RepassarValorLocadorCusta follows the same rule from
        ' CobrarRepasseLocador.
        custa.CobrarJurosAtrasoCusta = IIf(custaModel.CobrarJurosAtraso <> 0, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao)
        custa.CobrarMultaCusta = IIf(custaModel.CobrarMulta <> 0, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao)
        custa.CobrarCorrecaoCusta = IIf(custaModel.CobrarCorrecao <> 0, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao)
        custa.CobrarImpostoCusta = IIf(custaModel.CobrarImposto <> 0, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao)
        custa.CobrarTaxaAdministracaoCusta = IIf(custaModel.CobrarTxAdm <> 0, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao)
        custa.RepassarValorLocadorCusta = IIf(custaModel.CobrarRepasseLocador <> 0, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao)
        custa.DataInicioPeriodoAluguel = custaModel.DataDeCompetencia
        ' A missing NUMEROPARCELA defaults to 1, whereas the shopping translation defaults a
        ' missing number to 0.
        custa.NumeroParcela = IIf(IsNothing(custaModel.NUMEROPARCELA), 1, custaModel.NUMEROPARCELA)
        ' No first-period interest rate is charged on a custa.
        custa.TaxaPrimeiroJuros = 0
        custa.DataInicioPrimeiroJuros = custaModel.DtVencimento
        ' Because IIf evaluates both arguments, the default lookup for Empresa, Obra and tipo 1
        ' runs even when MeioPreferencialDeRecebimento is supplied.
        custa.MeioRecebimentoPreferencial = IIf(IsNothing(custaModel.MeioPreferencialDeRecebimento), gerMeiosRecebimentoVendas.RetornarMeioDeRecebimentoPadraoDaParcela(custaModel.Empresa, custaModel.Obra, 1), custaModel.MeioPreferencialDeRecebimento)

        ' Fixed defaults for an unreceived custa: a group of one installment (both totals 1) in
        ' group 0, SAC amortization, no pro rata or first-period interest, no grace days, and
        ' zeroed general numbering and origin.
        custa.TipoParcela = 1
        custa.ParcelaRecebida = 0
        custa.Amortizacao = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.SAC
        custa.BeginEndPrice = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.ReferenciaDeAmortizacao.ImediatamentePosterior
        custa.CobrarJurosPrimeiroPeriodo = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao
        custa.CobrarJurosProRata = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao
        custa.CobrarJurosProRataPrimeiroMes = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao
        custa.DiasCarenciaCorrecaoAtraso = 0
        custa.DiasCarenciaMultaJurosAtraso = 0
        custa.NumeroDoGrupoDaParcela = 0
        custa.NumeroParcelaGeral = 0
        custa.OrigemParcela = 0
        custa.TotalParcelasDoGrupo = 1
        custa.TotalParcelasDoGrupoInformado = 1

        ' Cap values are copied only when the request carries a Cap object. Otherwise the Parcela
        ' keeps whatever Cap values it was created with.
        If IsNothing(custaModel.Cap) = False Then
            custa.CapPrincipal = custaModel.Cap.CapPrincipal
            custa.CapAcrescimo = custaModel.Cap.CapAcrescimo
            custa.CapDesconto = custaModel.Cap.CapDesconto
            custa.CapDescontoCusta = custaModel.Cap.CapDescontoCusta
            custa.CapDescontoAntecipacao = custaModel.Cap.CapDescontoAntecipacao
            custa.CapCorrecao = custaModel.Cap.CapCorrecao
            custa.CapCorrecaoAtraso = custaModel.Cap.CapCorrecaoAtraso
            custa.CapDescontoCondicional = custaModel.Cap.CapDescontoCondicional
            custa.CapJuros = custaModel.Cap.CapJuros
            custa.CapJurosAtraso = custaModel.Cap.CapJurosAtraso
            custa.CapMulta = custaModel.Cap.CapMulta
            custa.CapRepasse = custaModel.Cap.CapRepasse
            custa.CapTaxaBoleto = custaModel.Cap.CapTaxaBoleto
        End If

        Return custa
    End Function

    ''' <summary>
    ''' Maps each model receipt to a new Recebimento in input order. An empty list gives an empty
    ''' list, and a Nothing list makes For Each throw NullReferenceException. Fields with no model
    ''' counterpart are set to Nothing, and AtualizaTaxaCartao to False, so the result never carries
    ''' them. These are the EntradaSaida group, NSU, terminal, authorization, modalidade and
    ''' ValorTaxaCartao.
    ''' </summary>
    Private Function TraduzirRecebimentos(ByVal recebimentosModel As List(Of Models.Venda.Recebimento)) As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Recebimento)
        Dim recebimentos As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Recebimento)

        For Each recebimentoModel In recebimentosModel
            Dim recebimento As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Recebimento
            With recebimento
                .AgenciaDeposito = recebimentoModel.AgenciaDeposito
                .AtualizaTaxaCartao = False
                .BancoDeposito = recebimentoModel.BancoDeposito
                .CapEntradaSaida = Nothing 'String
                .ChequeAgencia = recebimentoModel.ChequeAgencia
                .ChequeBanco = recebimentoModel.ChequeBanco
                .ChequeConta = recebimentoModel.ChequeConta
                .ChequeNumero = recebimentoModel.ChequeNumero
                .CodigoAutorizacao = Nothing 'String
                .Conciliado = recebimentoModel.Conciliado
                .ContaDeposito = recebimentoModel.ContaDeposito
                .Contador = recebimentoModel.Contador
                .Data = recebimentoModel.Data
                .DataCadastro = recebimentoModel.DataCadastro
                .DataCadastroEntradaSaida = Nothing 'DateTime?
                .DataConciliacao = recebimentoModel.DataConciliacao
                .DataDeposito = recebimentoModel.DataDeposito
                .DataDevolucao = recebimentoModel.DataDevolucao
                .DataEntradaSaida = Nothing 'DateTime?
                .Depositado = recebimentoModel.Depositado
                .Descricao = recebimentoModel.Descricao
                .EmissaoEntradaSaida = Nothing 'String
                .EntradaSaida = Nothing 'Byte?
                .HistoricoContabil = recebimentoModel.HistoricoContabil
                .HistoricoLancamentoEntradaSaida = Nothing 'String
                .LancamentoManualEntradaSaida = Nothing 'Short?
                .MesPlEntradaSaida = Nothing 'DateTime?
                .Modalidade = Nothing 'Short?
                .NSU = Nothing 'String
                .NaturezaEntradaSaida = Nothing 'String
                .Numero = recebimentoModel.Numero
                .NumeroDeposito = recebimentoModel.NumeroDeposito
                .NumeroDocumentoEntradaSaida = Nothing 'String
                .NumeroEntradaSaida = Nothing 'Integer?
                .NumeroReferencia = Nothing 'String
                .NumeroResumoVendas = Nothing 'String
                .NumeroSequencialEntradaSaida = Nothing 'Integer?
                .NumeroTerminal = Nothing 'Integer?
                .PossuiLinkEntradaSaida = Nothing 'Short?
                .StatusAplicEntradaSaida = Nothing 'Byte?
                .Tipo = recebimentoModel.Tipo
                .TotalParcelas = Nothing 'Short?
                .UsuarioCadastro = recebimentoModel.UsuarioCadastro
                .UsuarioEntradaSaida = Nothing 'String
                .UsuarioResponsavel = recebimentoModel.UsuarioResponsavel
                .ValorEntradaSaida = Nothing 'Decimal?
                ' Every ValorPercentual share, including the Price and embutido variants, is
                ' copied as given, with no rounding and no check of totals.
                .ValorPercentualDaCorrecaoPorAtraso = recebimentoModel.ValorPercentualDaCorrecaoPorAtraso
                .ValorPercentualDaMultaPorAtraso = recebimentoModel.ValorPercentualDaMultaPorAtraso
                .ValorPercentualDaTaxaBoleto = recebimentoModel.ValorPercentualDaTaxaBoleto
                .ValorPercentualDeCorrecao = recebimentoModel.ValorPercentualDeCorrecao
                .ValorPercentualDeCorrecaoEmbutido = recebimentoModel.ValorPercentualDeCorrecaoEmbutido
                .ValorPercentualDoAcrescimo = recebimentoModel.ValorPercentualDoAcrescimo
                .ValorPercentualDoDesconto = recebimentoModel.ValorPercentualDoDesconto
                .ValorPercentualDoDescontoCondicional = recebimentoModel.ValorPercentualDoDescontoCondicional
                .ValorPercentualDoDescontoDeCustas = recebimentoModel.ValorPercentualDoDescontoDeCustas
                .ValorPercentualDoDescontoDeImposto = recebimentoModel.ValorPercentualDoDescontoDeImposto
                .ValorPercentualDoDescontoPorAntecipacao = recebimentoModel.ValorPercentualDoDescontoPorAntecipacao
                .ValorPercentualDoJuros = recebimentoModel.ValorPercentualDoJuros
                .ValorPercentualDoJurosAtraso = recebimentoModel.ValorPercentualDoJurosAtraso
                .ValorPercentualDoJurosEmbutido = recebimentoModel.ValorPercentualDoJurosEmbutido
                .ValorPercentualDoJurosPrice = recebimentoModel.ValorPercentualDoJurosPrice
                .ValorPercentualDoPrincipal = recebimentoModel.ValorPercentualDoPrincipal
                .ValorPercentualDoPrincipalPrice = recebimentoModel.ValorPercentualDoPrincipalPrice
                .ValorTaxaCartao = Nothing 'Decimal?
            End With
            recebimentos.Add(recebimento)
            ' Clearing the local variable leaves the list untouched; the list still references the
            ' object just added.
            recebimento = Nothing
        Next
        Return recebimentos
    End Function

    ''' <summary>
    ''' Copies only the date and user of each prorrogacao, in input order. A Nothing list throws in
    ''' For Each.
    ''' </summary>
    Private Function TraduzirProrrogacoes(ByVal listaDeProrrogacoesModel As List(Of Models.Venda.ProrrogacaoDaParcela)) As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.ProrrogacaoDaParcela)
        Dim prorrogacoes As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.ProrrogacaoDaParcela)
        For Each prorrogacaoModel In listaDeProrrogacoesModel
            Dim prorrogacao As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.ProrrogacaoDaParcela
            With prorrogacao
                .DataDeProrrogacao = prorrogacaoModel.DataDeProrrogacao
                .UsuarioProrrogacao = prorrogacaoModel.UsuarioProrrogacao
            End With
            prorrogacoes.Add(prorrogacao)
            prorrogacao = Nothing
        Next
        Return prorrogacoes
    End Function

    ''' <summary>
    ''' Maps a single conditional discount rather than a list. A Nothing model throws
    ''' NullReferenceException on the first member read, so callers must check for it first.
    ''' </summary>
    Private Function TraduzirDescontoCondiconal(ByVal descontoCondicionalModel As Models.Venda.DescontoCondicional) As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoCondicional
        Dim descontoCondicional As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoCondicional
        With descontoCondicional
            .DataCadastro = descontoCondicionalModel.DataCadastro
            .DiaLimite = descontoCondicionalModel.DiaLimite
            .TipoDeValor = descontoCondicionalModel.TipoDeValor
            .Usuario = descontoCondicionalModel.Usuario
            .Valor = descontoCondicionalModel.Valor
        End With
        Return descontoCondicional
    End Function

    ''' <summary>
    ''' Creates one DescontoDeCustas per model entry, in the same order. The CPMF,
    ''' administration-fee and repasse flags are copied without conversion, unlike the 0/nonzero
    ''' mapping used for the custa itself.
    ''' </summary>
    Private Function TraduzirDescontosDeCusta(ByVal listaDeDescontosDeCustaModel As List(Of Models.Venda.DescontoDeCustas)) As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoDeCustas)
        Dim descontoDeCustaCollection As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoDeCustas)
        For Each descontoDeCustaModel In listaDeDescontosDeCustaModel
            Dim descontoDeCustaObjeto As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoDeCustas
            With descontoDeCustaObjeto
                .CapRepasse = descontoDeCustaModel.CapRepasse
                .CobrarCPMF = descontoDeCustaModel.CobrarCPMF
                .CobrarTaxaAdministracaoCusta = descontoDeCustaModel.CobrarTaxaAdministracaoCusta
                .DataDeCadastro = descontoDeCustaModel.DataDeCadastro
                .Observacao = descontoDeCustaModel.Observacao
                .RepassarValorParaLocador = descontoDeCustaModel.RepassarValorParaLocador
                .Tipo = descontoDeCustaModel.Tipo
                .UsuarioCadastro = descontoDeCustaModel.UsuarioCadastro
                .Valor = descontoDeCustaModel.Valor
            End With
            descontoDeCustaCollection.Add(descontoDeCustaObjeto)
            descontoDeCustaObjeto = Nothing
        Next
        Return descontoDeCustaCollection
    End Function

    ''' <summary>
    ''' Creates one DescontoDeImposto per model entry with its aliquota, base value, CAP, tax type
    ''' and accounting history. No amount is computed here from Aliquota and ValorBase.
    ''' </summary>
    Private Function TraduzirDescontosDeImposto(ByVal listaDeDescontosDeImpostosModel As List(Of Models.Venda.DescontoDeImposto)) As List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoDeImposto)
        Dim descontosDeImposto As New List(Of Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoDeImposto)
        For Each imposto As Models.Venda.DescontoDeImposto In listaDeDescontosDeImpostosModel
            Dim imp As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.DescontoDeImposto
            With imp
                .Aliquota = imposto.Aliquota
                .CAP = imposto.CAP
                .TipoImposto = imposto.TipoImposto
                .HistoricoLancamentoContabil = imposto.HistoricoLancamentoContabil
                .ValorBase = imposto.ValorBase
            End With
            descontosDeImposto.Add(imp)
            imp = Nothing
        Next

        Return descontosDeImposto
    End Function

End Class
