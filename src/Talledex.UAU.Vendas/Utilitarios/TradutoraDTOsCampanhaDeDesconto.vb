' Converts installment records in both directions between the receipt DTO (DTORecebimentoParcela)
' and the discount-campaign DTO (DTODescontoParcela) by copying each property across by name. The
' two single-item functions hold all of the field mapping. The three list functions loop over a
' list, call the matching single-item overload for each element, and collect the results in input
' order. Going toward the discount shape, the caller supplies the payment form, which becomes
' ParcType, and the discount numbering fields start at zero. Going back, those discount-only
' fields are not read and DescontoDinamico is copied instead, and no state is kept between calls,
' so the functions can be called in any order.
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.DTOs.Desconto

Namespace Utilitarios
    ''' <summary>
    ''' The class holds only Shared functions and no fields, so it is used without an instance. The
    ''' list and single-item versions of each translation share a name and are told apart only by
    ''' their parameter types.
    ''' </summary>
    Public Class TradutoraDTOsCampanhaDeDesconto

        ''' <summary>
        ''' Builds one discount record from one receipt record. Every property is taken from
        ''' dadosRecebimentoParcela except three: ParcType comes from formaPagamento, and
        ''' NumeroRecebimentoParcelaDesconto and GrupoDeDesconto are fixed at 0, so a freshly
        ''' translated record has no discount number or group until other code assigns them.
        ''' DescontoDinamico is not set here, so the new object keeps whatever its constructor gives
        ''' it. A Nothing dadosRecebimentoParcela raises NullReferenceException on the first
        ''' property read.
        ''' </summary>
        Public Shared Function TraduzDTOsRecebimentoParcelaEmDescontoParcela(dadosRecebimentoParcela As DTORecebimentoParcela, formaPagamento As String) As DTODescontoParcela

            ' The initializer assigns properties one by one in the order written. A property added
            ' to both DTOs has to be added here and in the reverse mapping below, or it keeps the
            ' new object's default value after translation.
            Dim DTODescontoParcela As New DTODescontoParcela With {
                .Anexos = dadosRecebimentoParcela.Anexos,
    .AniversarioContrato = dadosRecebimentoParcela.AniversarioContrato,
    .BeginEnd = dadosRecebimentoParcela.BeginEnd,
    .CAPsParcela = dadosRecebimentoParcela.CAPsParcela,
    .CarenciaAtraso = dadosRecebimentoParcela.CarenciaAtraso,
    .CarenciaAtrasoCorrecao = dadosRecebimentoParcela.CarenciaAtrasoCorrecao,
    .CobrarCorrecao = dadosRecebimentoParcela.CobrarCorrecao,
    .CobrarCPMF = dadosRecebimentoParcela.CobrarCPMF,
    .CobrarImposto = dadosRecebimentoParcela.CobrarImposto,
    .CobrarJurosAtraso = dadosRecebimentoParcela.CobrarJurosAtraso,
    .CobrarJurosProRata = dadosRecebimentoParcela.CobrarJurosProRata,
    .CobrarJurosProRataPrimeiroMes = dadosRecebimentoParcela.CobrarJurosProRataPrimeiroMes,
    .CobrarMulta = dadosRecebimentoParcela.CobrarMulta,
    .CobrarTaxaAdmin = dadosRecebimentoParcela.CobrarTaxaAdmin,
    .CodCliente = dadosRecebimentoParcela.CodCliente,
    .DataBaseResiduo = dadosRecebimentoParcela.DataBaseResiduo,
    .DataCadastro = dadosRecebimentoParcela.DataCadastro,
    .DataCalcReaj = dadosRecebimentoParcela.DataCalcReaj,
    .DataIdxParc = dadosRecebimentoParcela.DataIdxParc,
    .DataIniPeriodoAluguel = dadosRecebimentoParcela.DataIniPeriodoAluguel,
    .DataJurosComJuros = dadosRecebimentoParcela.DataJurosComJuros,
    .DataLimite = dadosRecebimentoParcela.DataLimite,
    .DataParc = dadosRecebimentoParcela.DataParc,
    .DataPrimeiraJuros = dadosRecebimentoParcela.DataPrimeiraJuros,
    .DataProrrogacao = dadosRecebimentoParcela.DataProrrogacao,
    .DataSegJuros = dadosRecebimentoParcela.DataSegJuros,
    .DataVencimento = dadosRecebimentoParcela.DataVencimento,
    .DataVencimentoNova = dadosRecebimentoParcela.DataVencimentoNova,
    .EParte = dadosRecebimentoParcela.EParte,
    .FrequenciaParc = dadosRecebimentoParcela.FrequenciaParc,
    .GerarResiduo = dadosRecebimentoParcela.GerarResiduo,
    .GrupoIdxParc = dadosRecebimentoParcela.GrupoIdxParc,
    .GrupoParc = dadosRecebimentoParcela.GrupoParc,
    .IdxReaj = dadosRecebimentoParcela.IdxReaj,
    .NumPadraoCob = dadosRecebimentoParcela.NumPadraoCob,
    .NumParc = dadosRecebimentoParcela.NumParc,
    .NumParcGer = dadosRecebimentoParcela.NumParcGer,
    .NumTipoCusta = dadosRecebimentoParcela.NumTipoCusta,
    .NumVenda = dadosRecebimentoParcela.NumVenda,
    .Obra = dadosRecebimentoParcela.Obra,
    .ObraFiscal = dadosRecebimentoParcela.ObraFiscal,
    .Observacao = dadosRecebimentoParcela.Observacao,
    .OrdenacaoParcelaParcial = dadosRecebimentoParcela.OrdenacaoParcelaParcial,
    .OrigemCusta = dadosRecebimentoParcela.OrigemCusta,
    .OrigemParc = dadosRecebimentoParcela.OrigemParc,
    .ParcType = formaPagamento,
    .PeriodoAniversContrato = dadosRecebimentoParcela.PeriodoAniversContrato,
    .PeriodoMesReajuste = dadosRecebimentoParcela.PeriodoMesReajuste,
    .PorcResiduoLancTotalPago = dadosRecebimentoParcela.PorcResiduoLancTotalPago,
    .PorcSegJuros = dadosRecebimentoParcela.PorcSegJuros,
    .PrimeiraTaxaJurosParc = dadosRecebimentoParcela.PrimeiraTaxaJurosParc,
    .RepassarLocador = dadosRecebimentoParcela.RepassarLocador,
    .StatusParc = dadosRecebimentoParcela.StatusParc,
    .TaxaCorrAtraso = dadosRecebimentoParcela.TaxaCorrAtraso,
    .TaxaCorrecao = dadosRecebimentoParcela.TaxaCorrecao,
    .TaxaCorrecaoAcomulada = dadosRecebimentoParcela.TaxaCorrecaoAcomulada,
    .TaxaCorrecaoNObrig = dadosRecebimentoParcela.TaxaCorrecaoNObrig,
    .TaxaJuros = dadosRecebimentoParcela.TaxaJuros,
    .TaxaJurosAtr = dadosRecebimentoParcela.TaxaJurosAtr,
    .TaxaMultaAtraso = dadosRecebimentoParcela.TaxaMultaAtraso,
    .TipoAmortizacao = dadosRecebimentoParcela.TipoAmortizacao,
    .TipoParc = dadosRecebimentoParcela.TipoParc,
    .TipoSeguro = dadosRecebimentoParcela.TipoSeguro,
    .TotalParc = dadosRecebimentoParcela.TotalParc,
    .TotalParcGeral = dadosRecebimentoParcela.TotalParcGeral,
    .ValorAcrescimoLanc = dadosRecebimentoParcela.ValorAcrescimoLanc,
    .ValorCorrAtraso = dadosRecebimentoParcela.ValorCorrAtraso,
    .ValorCorrAtrasoLanc = dadosRecebimentoParcela.ValorCorrAtrasoLanc,
    .ValorCorrecao = dadosRecebimentoParcela.ValorCorrecao,
    .ValorCorrecaoAcumulada = dadosRecebimentoParcela.ValorCorrecaoAcumulada,
    .ValorCorrecaoLanc = dadosRecebimentoParcela.ValorCorrecaoLanc,
    .ValorCorrecaoNObrig = dadosRecebimentoParcela.ValorCorrecaoNObrig,
    .ValorDescAdiant = dadosRecebimentoParcela.ValorDescAdiant,
    .ValorDescAdiantLanc = dadosRecebimentoParcela.ValorDescAdiantLanc,
    .ValorDescontoCondicional = dadosRecebimentoParcela.ValorDescontoCondicional,
    .ValorDescontoCusta = dadosRecebimentoParcela.ValorDescontoCusta,
    .ValorDescontoImposto = dadosRecebimentoParcela.ValorDescontoImposto,
    .ValorDescontoLanc = dadosRecebimentoParcela.ValorDescontoLanc,
    .ValorJurosAtraso = dadosRecebimentoParcela.ValorJurosAtraso,
    .ValorJurosAtrasoLanc = dadosRecebimentoParcela.ValorJurosAtrasoLanc,
    .ValorJurosAtrasoResiduo = dadosRecebimentoParcela.ValorJurosAtrasoResiduo,
    .ValorJurosParcela = dadosRecebimentoParcela.ValorJurosParcela,
    .ValorJurosParcelaLanc = dadosRecebimentoParcela.ValorJurosParcelaLanc,
    .ValorJurosParcEmb = dadosRecebimentoParcela.ValorJurosParcEmb,
    .ValorJurosReal = dadosRecebimentoParcela.ValorJurosReal,
    .ValorJurosRealReceb = dadosRecebimentoParcela.ValorJurosRealReceb,
    .ValorLiquidoReceber = dadosRecebimentoParcela.ValorLiquidoReceber,
    .ValorLiquidoRecebido = dadosRecebimentoParcela.ValorLiquidoRecebido,
    .ValorMulta = dadosRecebimentoParcela.ValorMulta,
    .ValorMultaLanc = dadosRecebimentoParcela.ValorMultaLanc,
    .ValorMultaResiduo = dadosRecebimentoParcela.ValorMultaResiduo,
    .ValorPorcParc = dadosRecebimentoParcela.ValorPorcParc,
    .ValorPrincipal = dadosRecebimentoParcela.ValorPrincipal,
    .ValorPrincLanc = dadosRecebimentoParcela.ValorPrincLanc,
    .ValorPrincReal = dadosRecebimentoParcela.ValorPrincReal,
    .ValorPrincRealReceb = dadosRecebimentoParcela.ValorPrincRealReceb,
    .ValorResiduo = dadosRecebimentoParcela.ValorResiduo,
    .ValorResiduoGerado = dadosRecebimentoParcela.ValorResiduoGerado,
    .ValorResiduoLanc = dadosRecebimentoParcela.ValorResiduoLanc,
    .ValorTaxaBol = dadosRecebimentoParcela.ValorTaxaBol,
    .ValorTaxaBolLanc = dadosRecebimentoParcela.ValorTaxaBolLanc,
    .JaFoiRecebida = dadosRecebimentoParcela.JaFoiRecebida,
    .NumeroRecebimentoParcelaDesconto = 0,
    .GrupoDeDesconto = 0,
    .ValorDoAcrescimo = dadosRecebimentoParcela.ValorDoAcrescimo,
    .DataVencimentoForcadoResiduo = dadosRecebimentoParcela.DataVencimentoForcadoResiduo,
    .MeioPreferencial = dadosRecebimentoParcela.MeioPreferencial,
    .NotaFiscalVinculada = dadosRecebimentoParcela.NotaFiscalVinculada,
    .ValorTaxaBolIntermediario = dadosRecebimentoParcela.ValorTaxaBolIntermediario,
    .NumPadraoCobrancaBoleto = dadosRecebimentoParcela.NumPadraoCobrancaBoleto,
    .NumClienteCobranca = dadosRecebimentoParcela.NumClienteCobranca
}
            ' The result is a new DTODescontoParcela; this function assigns nothing on the input
            ' record.
            Return DTODescontoParcela
        End Function

        ''' <summary>
        ''' Reverse mapping from one discount record back to a receipt record. It reads the same
        ''' shared properties as the forward mapping, except that ParcType,
        ''' NumeroRecebimentoParcelaDesconto and GrupoDeDesconto are not read at all. As a result,
        ''' the payment form and discount numbering set on the discount side do not reach the
        ''' result, while DescontoDinamico is read and copied across. A Nothing argument raises
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function TraduzDTOsDescontoParcelaEmRecebimentoParcela(dadosDescontoParcela As DTODescontoParcela) As DTORecebimentoParcela

            ' Round trip: a receipt record translated forward with some formaPagamento and then
            ' back here gets the copied values in every shared property. Its DescontoDinamico,
            ' however, is whatever the discount object held, which the forward mapping never sets.
            Dim recebimentoParcelaTraduzida As New DTORecebimentoParcela With {
                .Anexos = dadosDescontoParcela.Anexos,
    .AniversarioContrato = dadosDescontoParcela.AniversarioContrato,
    .BeginEnd = dadosDescontoParcela.BeginEnd,
    .CAPsParcela = dadosDescontoParcela.CAPsParcela,
    .CarenciaAtraso = dadosDescontoParcela.CarenciaAtraso,
    .CarenciaAtrasoCorrecao = dadosDescontoParcela.CarenciaAtrasoCorrecao,
    .CobrarCorrecao = dadosDescontoParcela.CobrarCorrecao,
    .CobrarCPMF = dadosDescontoParcela.CobrarCPMF,
    .CobrarImposto = dadosDescontoParcela.CobrarImposto,
    .CobrarJurosAtraso = dadosDescontoParcela.CobrarJurosAtraso,
    .CobrarJurosProRata = dadosDescontoParcela.CobrarJurosProRata,
    .CobrarJurosProRataPrimeiroMes = dadosDescontoParcela.CobrarJurosProRataPrimeiroMes,
    .CobrarMulta = dadosDescontoParcela.CobrarMulta,
    .CobrarTaxaAdmin = dadosDescontoParcela.CobrarTaxaAdmin,
    .CodCliente = dadosDescontoParcela.CodCliente,
    .DataBaseResiduo = dadosDescontoParcela.DataBaseResiduo,
    .DataCadastro = dadosDescontoParcela.DataCadastro,
    .DataCalcReaj = dadosDescontoParcela.DataCalcReaj,
    .DataIdxParc = dadosDescontoParcela.DataIdxParc,
    .DataIniPeriodoAluguel = dadosDescontoParcela.DataIniPeriodoAluguel,
    .DataJurosComJuros = dadosDescontoParcela.DataJurosComJuros,
    .DataLimite = dadosDescontoParcela.DataLimite,
    .DataParc = dadosDescontoParcela.DataParc,
    .DataPrimeiraJuros = dadosDescontoParcela.DataPrimeiraJuros,
    .DataProrrogacao = dadosDescontoParcela.DataProrrogacao,
    .DataSegJuros = dadosDescontoParcela.DataSegJuros,
    .DataVencimento = dadosDescontoParcela.DataVencimento,
    .DataVencimentoNova = dadosDescontoParcela.DataVencimentoNova,
    .EParte = dadosDescontoParcela.EParte,
    .FrequenciaParc = dadosDescontoParcela.FrequenciaParc,
    .GerarResiduo = dadosDescontoParcela.GerarResiduo,
    .GrupoIdxParc = dadosDescontoParcela.GrupoIdxParc,
    .GrupoParc = dadosDescontoParcela.GrupoParc,
    .IdxReaj = dadosDescontoParcela.IdxReaj,
    .NumPadraoCob = dadosDescontoParcela.NumPadraoCob,
    .NumParc = dadosDescontoParcela.NumParc,
    .NumParcGer = dadosDescontoParcela.NumParcGer,
    .NumTipoCusta = dadosDescontoParcela.NumTipoCusta,
    .NumVenda = dadosDescontoParcela.NumVenda,
    .Obra = dadosDescontoParcela.Obra,
    .ObraFiscal = dadosDescontoParcela.ObraFiscal,
    .Observacao = dadosDescontoParcela.Observacao,
    .OrdenacaoParcelaParcial = dadosDescontoParcela.OrdenacaoParcelaParcial,
    .OrigemCusta = dadosDescontoParcela.OrigemCusta,
    .OrigemParc = dadosDescontoParcela.OrigemParc,
    .PeriodoAniversContrato = dadosDescontoParcela.PeriodoAniversContrato,
    .PeriodoMesReajuste = dadosDescontoParcela.PeriodoMesReajuste,
    .PorcResiduoLancTotalPago = dadosDescontoParcela.PorcResiduoLancTotalPago,
    .PorcSegJuros = dadosDescontoParcela.PorcSegJuros,
    .PrimeiraTaxaJurosParc = dadosDescontoParcela.PrimeiraTaxaJurosParc,
    .RepassarLocador = dadosDescontoParcela.RepassarLocador,
    .StatusParc = dadosDescontoParcela.StatusParc,
    .TaxaCorrAtraso = dadosDescontoParcela.TaxaCorrAtraso,
    .TaxaCorrecao = dadosDescontoParcela.TaxaCorrecao,
    .TaxaCorrecaoAcomulada = dadosDescontoParcela.TaxaCorrecaoAcomulada,
    .TaxaCorrecaoNObrig = dadosDescontoParcela.TaxaCorrecaoNObrig,
    .TaxaJuros = dadosDescontoParcela.TaxaJuros,
    .TaxaJurosAtr = dadosDescontoParcela.TaxaJurosAtr,
    .TaxaMultaAtraso = dadosDescontoParcela.TaxaMultaAtraso,
    .TipoAmortizacao = dadosDescontoParcela.TipoAmortizacao,
    .TipoParc = dadosDescontoParcela.TipoParc,
    .TipoSeguro = dadosDescontoParcela.TipoSeguro,
    .TotalParc = dadosDescontoParcela.TotalParc,
    .TotalParcGeral = dadosDescontoParcela.TotalParcGeral,
    .ValorAcrescimoLanc = dadosDescontoParcela.ValorAcrescimoLanc,
    .ValorCorrAtraso = dadosDescontoParcela.ValorCorrAtraso,
    .ValorCorrAtrasoLanc = dadosDescontoParcela.ValorCorrAtrasoLanc,
    .ValorCorrecao = dadosDescontoParcela.ValorCorrecao,
    .ValorCorrecaoAcumulada = dadosDescontoParcela.ValorCorrecaoAcumulada,
    .ValorCorrecaoLanc = dadosDescontoParcela.ValorCorrecaoLanc,
    .ValorCorrecaoNObrig = dadosDescontoParcela.ValorCorrecaoNObrig,
    .ValorDescAdiant = dadosDescontoParcela.ValorDescAdiant,
    .ValorDescAdiantLanc = dadosDescontoParcela.ValorDescAdiantLanc,
    .ValorDescontoCondicional = dadosDescontoParcela.ValorDescontoCondicional,
    .ValorDescontoCusta = dadosDescontoParcela.ValorDescontoCusta,
    .ValorDescontoImposto = dadosDescontoParcela.ValorDescontoImposto,
    .ValorDescontoLanc = dadosDescontoParcela.ValorDescontoLanc,
    .ValorJurosAtraso = dadosDescontoParcela.ValorJurosAtraso,
    .ValorJurosAtrasoLanc = dadosDescontoParcela.ValorJurosAtrasoLanc,
    .ValorJurosAtrasoResiduo = dadosDescontoParcela.ValorJurosAtrasoResiduo,
    .ValorJurosParcela = dadosDescontoParcela.ValorJurosParcela,
    .ValorJurosParcelaLanc = dadosDescontoParcela.ValorJurosParcelaLanc,
    .ValorJurosParcEmb = dadosDescontoParcela.ValorJurosParcEmb,
    .ValorJurosReal = dadosDescontoParcela.ValorJurosReal,
    .ValorJurosRealReceb = dadosDescontoParcela.ValorJurosRealReceb,
    .ValorLiquidoReceber = dadosDescontoParcela.ValorLiquidoReceber,
    .ValorLiquidoRecebido = dadosDescontoParcela.ValorLiquidoRecebido,
    .ValorMulta = dadosDescontoParcela.ValorMulta,
    .ValorMultaLanc = dadosDescontoParcela.ValorMultaLanc,
    .ValorMultaResiduo = dadosDescontoParcela.ValorMultaResiduo,
    .ValorPorcParc = dadosDescontoParcela.ValorPorcParc,
    .ValorPrincipal = dadosDescontoParcela.ValorPrincipal,
    .ValorPrincLanc = dadosDescontoParcela.ValorPrincLanc,
    .ValorPrincReal = dadosDescontoParcela.ValorPrincReal,
    .ValorPrincRealReceb = dadosDescontoParcela.ValorPrincRealReceb,
    .ValorResiduo = dadosDescontoParcela.ValorResiduo,
    .ValorResiduoGerado = dadosDescontoParcela.ValorResiduoGerado,
    .ValorResiduoLanc = dadosDescontoParcela.ValorResiduoLanc,
    .ValorTaxaBol = dadosDescontoParcela.ValorTaxaBol,
    .ValorTaxaBolLanc = dadosDescontoParcela.ValorTaxaBolLanc,
    .JaFoiRecebida = dadosDescontoParcela.JaFoiRecebida,
    .ValorDoAcrescimo = dadosDescontoParcela.ValorDoAcrescimo,
    .DataVencimentoForcadoResiduo = dadosDescontoParcela.DataVencimentoForcadoResiduo,
    .MeioPreferencial = dadosDescontoParcela.MeioPreferencial,
    .NotaFiscalVinculada = dadosDescontoParcela.NotaFiscalVinculada,
    .ValorTaxaBolIntermediario = dadosDescontoParcela.ValorTaxaBolIntermediario,
    .DescontoDinamico = dadosDescontoParcela.DescontoDinamico,
    .NumPadraoCobrancaBoleto = dadosDescontoParcela.NumPadraoCobrancaBoleto,
    .NumClienteCobranca = dadosDescontoParcela.NumClienteCobranca
}
            ' Returns a new object; the discount record passed in is only read.
            Return recebimentoParcelaTraduzida
        End Function

        ''' <summary>
        ''' List overload that keeps only parcels not flagged JaFoiRecebida and translates each one
        ''' with the single-item overload above, passing the same formaPagamento to all of them.
        ''' Example: for three parcels where only the second is flagged, the result holds the
        ''' translations of the first and third, in that order. An empty input gives an empty list,
        ''' and a Nothing list raises NullReferenceException when the loop starts.
        ''' </summary>
        Public Shared Function TraduzDTOsRecebimentoParcelaEmDescontoParcela(listaRecebimentoParcela As List(Of DTORecebimentoParcela), formaPagamento As String) As List(Of DTODescontoParcela)

            ' The result list is created fresh on each call, so callers get a list separate from
            ' the input even when every element passes the filter.
            Dim listaDescontos As New List(Of DTODescontoParcela)

            ' For Each over a List walks elements in index order, so the output keeps the relative
            ' order of the input. The input list must not be changed while this loop runs, or the
            ' enumerator throws InvalidOperationException.
            For Each dadosRecebimentoParcela In listaRecebimentoParcela
                ' This test is the inverse of the one in the next function, so calling both on the
                ' same list splits it by this flag into open and already-received parcels.
                If Not dadosRecebimentoParcela.JaFoiRecebida Then
                    Dim dadoDescontoParcela As New DTODescontoParcela
                    ' The argument is a single DTORecebimentoParcela, so overload resolution picks
                    ' the single-item function rather than calling this list version again.
                    dadoDescontoParcela = TraduzDTOsRecebimentoParcelaEmDescontoParcela(dadosRecebimentoParcela, formaPagamento)
                    listaDescontos.Add(dadoDescontoParcela)
                    dadoDescontoParcela = Nothing
                End If
            Next
            Return listaDescontos
        End Function

        ''' <summary>
        ''' Same loop as the previous function with the filter inverted: only parcels flagged
        ''' JaFoiRecebida are translated. Because JaFoiRecebida is copied across, each returned
        ''' discount record still carries that flag. With the three-parcel example above, this
        ''' returns a one-element list holding the second parcel, and an empty input gives an empty
        ''' list.
        ''' </summary>
        Public Shared Function TraduzDTOsRecebimentoParcelaEmListaDeParcelasJaRecebidaTemporariamente(listaRecebimentoParcela As List(Of DTORecebimentoParcela), formaPagamento As String) As List(Of DTODescontoParcela)

            Dim listaDescontos As New List(Of DTODescontoParcela)

            For Each dadosRecebimentoParcela In listaRecebimentoParcela
                ' Parcels not yet received are skipped here; they are exactly the ones the
                ' previous function returns for the same list.
                If dadosRecebimentoParcela.JaFoiRecebida Then
                    Dim dadoDescontoParcela As New DTODescontoParcela
                    ' Same single-item translation as above, so already-received parcels also get
                    ' formaPagamento as ParcType and start with discount number and group 0.
                    dadoDescontoParcela = TraduzDTOsRecebimentoParcelaEmDescontoParcela(dadosRecebimentoParcela, formaPagamento)
                    listaDescontos.Add(dadoDescontoParcela)
                    dadoDescontoParcela = Nothing
                End If
            Next
            Return listaDescontos
        End Function

        ''' <summary>
        ''' Reverse list overload with no filter: every discount record in the input becomes a
        ''' receipt record, one for one and in the same order. Example: two discount records in
        ''' gives two receipt records out, whatever their JaFoiRecebida values. An empty input
        ''' yields an empty list, and a Nothing list raises NullReferenceException.
        ''' </summary>
        Public Shared Function TraduzDTOsDescontoParcelaEmRecebimentoParcela(listaDescontoParcela As List(Of DTODescontoParcela)) As List(Of DTORecebimentoParcela)

            Dim listaRecebimentoParcela As New List(Of DTORecebimentoParcela)

            For Each dadosDescontoParcela In listaDescontoParcela
                Dim dadosRecebimentoParcela As New DTORecebimentoParcela
                ' The argument is one DTODescontoParcela, so overload resolution picks the
                ' single-item reverse mapping. As a result, ParcType and the discount number and
                ' group of each element are not carried into the result.
                dadosRecebimentoParcela = TraduzDTOsDescontoParcelaEmRecebimentoParcela(dadosDescontoParcela)
                listaRecebimentoParcela.Add(dadosRecebimentoParcela)
                dadosRecebimentoParcela = Nothing
            Next
            ' The returned list is new; this function does not change the input list or its
            ' elements.
            Return listaRecebimentoParcela
        End Function
    End Class
End Namespace
