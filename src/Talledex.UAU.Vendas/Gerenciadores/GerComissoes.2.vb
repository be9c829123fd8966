' Builds a sale's installment plan from a sales-model template and computes commission amounts on
' the result. PreencherGrupoParcelasModelo reads the model's installment-group rows and turns each
' into a group DTO with resolved due, interest and adjustment dates, a group total and an
' installment count. GerarParcelamentoModeloVendas expands those groups into individual
' installments, chaining due dates through each group's due-date type and asking the installment
' calculation environment for an adjusted value. The two commission methods then read that
' installment list: one applies a single percentage to the principal of the installments not
' excluded, the other adds up percentage rules by installment type or number. Each method works
' only on its arguments and on objects it creates locally.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Web.Script.Serialization
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Linq

Namespace Gerenciadores


Partial Public Class GerComissoes

    ''' <summary>
    ''' Produces one group DTO per model installment row, in the order the rows appear in the view.
    ''' `data` is the reference date that every "relative" date option is measured from, and
    ''' `valorContrato` is the base for percentage-valued groups.
    ''' </summary>
    Public Function PreencherGrupoParcelasModelo(codigoModeloVenda As Integer, tipoParcelamento As Comp.Enumeradores.TipoParcelamentoModeloVenda, valorContrato As Double, data As Date) As List(Of DTOs.DTOAssistenteVendaGrupoParcela)
        Dim modVenParcela As New ModVenParcela
        Dim gerModVen As New GerModeloVenda
        Dim listaRetorno As New List(Of DTOs.DTOAssistenteVendaGrupoParcela)
        Dim assistenteVendaGrupoParcela As DTOs.DTOAssistenteVendaGrupoParcela
        Dim dataVencimento As Date
        Dim dataPrimeiroReajuste As Date
        Dim dataPrimeiroJuros As Date

        Dim gerTipoVenc As New GerTipoVencimento
        Try
            ' The loop walks the loaded view until EOF and advances only at the end of the body,
            ' so the MoveNext further down must stay on every path or the loop never ends.
            modVenParcela = gerModVen.ConsultarParcelasModeloVenda(codigoModeloVenda, tipoParcelamento)
            While Not modVenParcela.DefaultView.EOF
                assistenteVendaGrupoParcela = New DTOs.DTOAssistenteVendaGrupoParcela
                ' Modes: 0 uses the model's fixed start date but never a date before `data`, 1
                ' uses `data`, 2 uses `data` plus a month offset. Any other value leaves
                ' dataVencimento as it was for the previous row, because the variable is declared
                ' outside the loop.
                Select Case modVenParcela.BuscaDtContrParc_MvPar
                    Case 0
                        If Not modVenParcela.IsColumnNull("DataIniParc_MvPar") Then
                            ' DateDiff is negative only when the model date is after `data`.
                            ' Example: model 10 Mar and data 1 Mar gives -9, so the due date is 10
                            ' Mar; a model date of 1 Feb gives a positive difference, so the due
                            ' date falls back to 1 Mar.
                            If (DateDiff(DateInterval.Day, modVenParcela.DataIniParc_MvPar, data) < 0) Then
                                dataVencimento = modVenParcela.DataIniParc_MvPar
                            Else
                                dataVencimento = data
                            End If
                        Else
                            dataVencimento = data
                        End If

                    Case 1
                        dataVencimento = data
                    Case 2
                        ' Example: an offset of 3 months from 15 Jan gives 15 Apr. DateAdd clamps
                        ' to the month's end, so 31 Jan plus 1 month lands on the last day of
                        ' February.
                        dataVencimento = DateAdd(DateInterval.Month, CDbl(modVenParcela.QtdDifMesesDtContrParc_MvPar), data)
                End Select

                ' The first-interest date uses the same three modes, except that mode 0 takes the
                ' model date as stored, with no comparison against `data`.
                Select Case modVenParcela.BuscaDtContrJuros_MvPar
                    Case 0
                        If Not modVenParcela.IsColumnNull("DataIniJuros_MvPar") Then
                            dataPrimeiroJuros = modVenParcela.DataIniJuros_MvPar
                        Else
                            dataPrimeiroJuros = data
                        End If
                    Case 1
                        dataPrimeiroJuros = data
                    Case 2
                        dataPrimeiroJuros = DateAdd(DateInterval.Month, CDbl(modVenParcela.QtdDifMesesDtContrJuros_MvPar), data)
                End Select

                ' The first-adjustment date follows exactly the same rules as the first-interest
                ' date above.
                Select Case modVenParcela.BuscaDtContrReaj_MvPar
                    Case 0
                        If Not modVenParcela.IsColumnNull("DataIniReaj_MvPar") Then
                            dataPrimeiroReajuste = modVenParcela.DataIniReaj_MvPar
                        Else
                            dataPrimeiroReajuste = data
                        End If
                    Case 1
                        dataPrimeiroReajuste = data
                    Case 2
                        dataPrimeiroReajuste = DateAdd(DateInterval.Month, CDbl(modVenParcela.QtdDifMesesDtContrReaj_MvPar), data)
                End Select

                assistenteVendaGrupoParcela.TipoParcela = modVenParcela.TipoPar_MvPar
                assistenteVendaGrupoParcela.DataVencimento = dataVencimento
                assistenteVendaGrupoParcela.DataPrimeiroReajuste = dataPrimeiroReajuste
                assistenteVendaGrupoParcela.DataPrimeiroJuros = dataPrimeiroJuros
                ' Valor keeps the raw model figure. ValorGrupo is that figure as a fixed amount
                ' when TipoValor is set, otherwise a percentage of the contract: 200000 at 30
                ' gives 60000.
                assistenteVendaGrupoParcela.Valor = modVenParcela.PorcParc_MvPar
                If modVenParcela.TipoValor_MvPar Then
                    assistenteVendaGrupoParcela.ValorGrupo = modVenParcela.PorcParc_MvPar
                Else
                    assistenteVendaGrupoParcela.ValorGrupo = valorContrato * (modVenParcela.PorcParc_MvPar / 100)
                End If

                assistenteVendaGrupoParcela.Frequencia = modVenParcela.Frequencia_MvPar
                assistenteVendaGrupoParcela.PossuiCorrecao = modVenParcela.PossuiCorrecao_MvPar
                assistenteVendaGrupoParcela.TaxaPrimeiroJuros = modVenParcela.Juros_MvPar
                assistenteVendaGrupoParcela.Amortizacao = modVenParcela.Amortizacao_MvPar
                assistenteVendaGrupoParcela.BeginEndPrice = modVenParcela.BegEndParc_MvPar
                assistenteVendaGrupoParcela.IndiceDeReajuste = modVenParcela.Reajuste_MvPar
                assistenteVendaGrupoParcela.PlanoIndexador = modVenParcela.PlanoIdx_MvPar
                assistenteVendaGrupoParcela.JurosNoMesDiaDaDataDeJuros = modVenParcela.DtJurosComJuros_MvPar
                assistenteVendaGrupoParcela.TipoDeValor = modVenParcela.TipoValor_MvPar
                If Not modVenParcela.IsColumnNull("DataSegJuros_MvPar") Then
                    assistenteVendaGrupoParcela.DataSegundoJuros = modVenParcela.DataSegJuros_MvPar
                End If
                If Not modVenParcela.IsColumnNull("PorcSegJuros_MvPar") Then
                    assistenteVendaGrupoParcela.TaxaSegundoJuros = modVenParcela.PorcSegJuros_MvPar
                End If
                assistenteVendaGrupoParcela.DiasDeCarenciaParaCobrancaDeJurosMulta = modVenParcela.CarenciaAtraso_mvpar
                assistenteVendaGrupoParcela.DiasDeCarenciaParaCobrancaDeCorrecaoPorAtraso = modVenParcela.CarenciaAtrasoCorrecao_mvpar
                ' Both flags are stored as the VB convention of -1 for true and 0 for false. The
                ' first is tested as a non-zero number, the second as a boolean.
                assistenteVendaGrupoParcela.CobrarJurosProRata = IIf(modVenParcela.CobrarJurosProRata_mvpar <> 0, -1, 0)
                assistenteVendaGrupoParcela.CobrarJurosProRataPrimeiroMes = IIf(modVenParcela.CobrarJurosProRataPrimeiroMes_MvPar, -1, 0)


                assistenteVendaGrupoParcela.TipoParcelamento = modVenParcela.TipoParcContrato_MvPar
                assistenteVendaGrupoParcela.Competencia = modVenParcela.Competencia_MvPar
                assistenteVendaGrupoParcela.NumeroGrupo = modVenParcela.Num_MvPar

                ' When the count is marked as calculated, GerTipoVencimento derives it from the
                ' span between the due date and the first-interest date at this frequency.
                ' Otherwise the model's fixed quantity is used.
                If modVenParcela.QtdeParcelaCalculado_MvPar = True Then
                    assistenteVendaGrupoParcela.QuantidadeParcela = gerTipoVenc.CalculaQuantidadeDeParcelasPorTipoDeVencimento(0, vbNullString, dataVencimento, dataPrimeiroJuros, modVenParcela.Frequencia_MvPar)

                Else
                    assistenteVendaGrupoParcela.QuantidadeParcela = modVenParcela.Qtde_MvPar

                End If
                listaRetorno.Add(assistenteVendaGrupoParcela)
                modVenParcela.DefaultView.MoveNext()
            End While
            Return listaRetorno
        Catch ex As Exception : Throw
        End Try
    End Function

    ''' <summary>
    ''' Numbers installments 1..n within each group and 1..total across all groups, in the order of
    ''' parcelasModelo. It then forces the sum of principal values to equal valorVenda.
    ''' </summary>
    Public Function GerarParcelamentoModeloVendas(parcelasModelo As List(Of DTOs.DTOAssistenteVendaGrupoParcela), modelo As Repositorio.ModeloVenda, valorVenda As Double) As List(Of DTOs.DTOAssistenteVendaParcela)
        Dim retorno As New List(Of DTOs.DTOAssistenteVendaParcela)
        Dim novaParcela As DTOs.DTOAssistenteVendaParcela

        Dim parametros As CalculoParcelas.RetornaValorParcelaParametros
        Dim gerTipoVencimento As GerTipoVencimento = New GerTipoVencimento
        Dim infoTipoVenc As New Repositorio.TipoVencInfo
        Dim numeroParcelaGeral As Integer = 1
        Dim numeroParcela As Integer

        Dim cacheIndices As New Dictionary(Of String, Repositorio.IndicesInfo)
        Dim indice As Repositorio.Indices = Nothing
        Dim replicaCalculoParcelas As New Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas

        Dim gerTipoVenc As New GerTipoVencimento
        Dim totalGrupo, diferenca As Double

        Try
            For Each grupo In parcelasModelo
                ' The due-date type is looked up once per group by its frequency key. It drives
                ' both the date chaining and the date fields passed to the calculation.
                infoTipoVenc = gerTipoVencimento.ConsultarTipoVencimentoPorChave(grupo.Frequencia).GetInfoData
                ' totalGrupo is the value of each installment. A fixed-value group repeats
                ' ValorGrupo on every installment, while a percentage group splits it evenly:
                ' 60000 over 7 gives 8571.43. A quantity of zero yields no installments for that
                ' group.
                If grupo.TipoDeValor Then
                    totalGrupo = grupo.ValorGrupo
                Else
                    totalGrupo = MetodosGerais.ArredN(grupo.ValorGrupo / grupo.QuantidadeParcela, 2)
                End If
                For numeroParcela = 1 To grupo.QuantidadeParcela


                    novaParcela = New DTOs.DTOAssistenteVendaParcela
                    With novaParcela
                        .NumeroParcela = numeroParcela
                        .NumeroParcelaGeral = numeroParcelaGeral
                        .TipoParcela = grupo.TipoParcela

                        .ValorPrincipal = Math.Round(totalGrupo, 2)
                        ' Only the first installment of a group takes the group's own due date,
                        ' falling back to today when that date is unset (Date.MinValue).
                        If numeroParcela = 1 Then
                            'Pegando a data de início da parcela do cliente
                            .DataVencimento = IIf(grupo.DataVencimento > Date.MinValue, grupo.DataVencimento, Date.Now.Date)
                        Else
                            ' numeroParcelaGeral is 1-based and is incremented only after the Add,
                            ' so index numeroParcelaGeral - 2 is always the most recently added
                            ' installment. For example, while building general number 5, the
                            ' previous one sits at index 3. Moving the increment or the Add breaks
                            ' this.
                            .DataVencimento = gerTipoVenc.ProximaData(retorno(numeroParcelaGeral - 2).DataVencimento, infoTipoVenc, False)
                        End If
                    End With
                    ' A fresh parameter set is built for each installment. It combines due-date
                    ' type fields, model-level settings (_Mven) and group-level settings, and
                    ' leaves the contract identifiers at zero or empty.
                    parametros = New CalculoParcelas.RetornaValorParcelaParametros

                    parametros.Cod_tv = infoTipoVenc.Cod_tv
                    parametros.freq_tv = infoTipoVenc.Freq_tv
                    parametros.TipoInt_tv = infoTipoVenc.TipoInt_tv
                    parametros.Interv_tv = infoTipoVenc.Interv_tv
                    parametros.dia_tv = infoTipoVenc.Dia_tv
                    parametros.TipoCont_tv = infoTipoVenc.TipoCont_tv
                    parametros.inicio_tv = infoTipoVenc.Inicio_tv
                    parametros.util_tv = infoTipoVenc.Util_tv
                    parametros.AntProrr_tv = infoTipoVenc.AntProrr_tv
                    parametros.Valor_prc = novaParcela.ValorPrincipal

                    'contrato
                    parametros.Num_ven = 0
                    parametros.Empresa_Ven = 0

                    parametros.NumParcGer_prc = novaParcela.NumeroParcelaGeral
                    parametros.NumParc_prc = novaParcela.NumeroParcela
                    parametros.Obra_Ven = String.Empty
                    parametros.Tipo_Prc = novaParcela.TipoParcela
                    parametros.AmortParc_Prc = grupo.Amortizacao
                    parametros.AniversarioContr_Ven = modelo.AniversarioContr_Mven
                    parametros.AntecipaCorrecao_Ven = modelo.AntecipaCorrecao_Mven
                    parametros.AntecipaJurosLinear_ven = modelo.AntecipaJurosLinear_mven
                    parametros.AnteciparCorrecaoProxPer_ven =
                            modelo.AnteciparCorrecaoProxPer_Mven
                    parametros.BegEndParc_Prc = grupo.BeginEndPrice
                    parametros.CarenciaAtrasoCorrecao_Ven = CInt(modelo.CarenciaAtrasoCorrecao_Mven)
                    parametros.CarenciaAtraso_Ven = CInt(modelo.CarenciaAtraso_Mven)
                    parametros.CarenciaAtraso_prc = CInt(grupo.DiasDeCarenciaParaCobrancaDeJurosMulta)
                    parametros.CarenciaAtrasoCorrecao_prc = CInt(grupo.DiasDeCarenciaParaCobrancaDeCorrecaoPorAtraso)

                    parametros.CobrarCorrecao_prc = 0
                    parametros.CobrarJurosAtr_prc = 0

                    ' The model's late-interest rate is passed as is, while Juros and Multa below
                    ' are divided by 100 to turn percentages into fractions.
                    parametros.JuroAtrasoMensal_ven = CDbl(modelo.JuroAtrasoMensal_mven)

                    parametros.CobrarJurosProRataPrimeiroMes_prc = grupo.CobrarJurosProRataPrimeiroMes
                    parametros.CobrarJurosProRata_prc = grupo.CobrarJurosProRata <> 0
                    parametros.CobrarJurosRecPosChave_Ven = modelo.CobrarJurosRecPosChave_Mven
                    parametros.CobrarMulta_prc = 0
                    parametros.CorrecaoAtrasoPerson_ven = modelo.CorrecaoAtrasoPerson_mven
                    parametros.CorrecaoAtr_Ven = modelo.CorrecaoAtr_Mven
                    parametros.CorrecaoCrescente_ven = modelo.CorrecaoCrescente_Mven
                    parametros.CorrecaoProRata_Ven = modelo.CorrecaoProRata_Mven
                    parametros.Data_Prc = novaParcela.DataVencimento
                    ' Date fields are passed as short-date strings. The index date and the
                    ' installment issue date are both today, and the interest date is the group's
                    ' first-interest date.
                    parametros.DtIdxParc_Prc = FormatDateTime(Date.Now, vbShortDate)
                    parametros.DtJurosComJuros_prc = grupo.JurosNoMesDiaDaDataDeJuros <> 0
                    parametros.DtJurParc_Prc = FormatDateTime(grupo.DataPrimeiroJuros, vbShortDate)
                    parametros.DtParc_Prc = FormatDateTime(Date.Now, vbShortDate)
                    parametros.GerarResiduo_Ven = modelo.GerarResiduo_MVen
                    parametros.GrupoIdx_Prc = grupo.PlanoIndexador
                    parametros.IdxReaj_Prc = grupo.IndiceDeReajuste
                    parametros.JurContrato_Ven = modelo.JurContrato_Mven
                    parametros.JurosAnual_ven = modelo.JurosAnual_Mven
                    parametros.JurosParc_Prc = grupo.TaxaPrimeiroJuros
                    parametros.Juros_Ven = modelo.Juros_Mven / 100
                    parametros.MultaFracionada_Ven = modelo.MultaFracionada_Mven
                    parametros.Multa_Ven = modelo.Multa_Mven / 100
                    parametros.PeriodoMesJuros_ven = CInt(modelo.PeriodoMesJuros_Mven)
                    parametros.TotParc_Prc = grupo.QuantidadeParcela
                    parametros.ValDescontoCusta_Prc = 0
                    parametros.ValDescontoImposto_Prc = 0
                    parametros.ValidaFeriado_Obr = 0
                    parametros.ValorResiduo_Prc = False
                    parametros.ValorTaxaBol_Prc = 0
                    parametros.ZerarCorrecaoNegativa_ven = modelo.ZerarCorrecaoNegativa_Mven
                    parametros.ReajusteAnual_Ven = modelo.ReajusteAnual_Mven
                    parametros.RetroagirIdx_Ven = CInt(modelo.RetroagirIdx_Mven)
                    ' Missing model or group values are sent as Date.MinValue or 0.
                    ' PeriodoMesReajuste_ven is simply left at the parameter object's default when
                    ' its column is null.
                    If modelo.IsColumnNull("DataBaseResiduo_mven") Then
                        parametros.DataBaseResiduo_Ven = Date.MinValue
                    Else
                        parametros.DataBaseResiduo_Ven = modelo.DataBaseResiduo_mven
                    End If
                    If IsNothing(grupo.DataSegundoJuros) Then
                        parametros.DataSegJuros_prc = Date.MinValue
                    Else
                        parametros.DataSegJuros_prc = FormatDateTime(grupo.DataSegundoJuros.Value, vbShortDate)
                    End If
                    If Not modelo.IsColumnNull("PeriodoMesReajuste_Mven") Then
                        parametros.PeriodoMesReajuste_ven =
                            CInt(modelo.PeriodoMesReajuste_Mven)
                    End If
                    If IsNothing(grupo.TaxaSegundoJuros) Then
                        parametros.PorcSegJuros_prc = 0
                    Else
                        parametros.PorcSegJuros_prc = grupo.TaxaSegundoJuros.Value
                    End If

                    'para calcular o tipo de indice, usando cache para não consultar mais de uma vez o mesmo indice
                    If Not cacheIndices.ContainsKey(grupo.IndiceDeReajuste) Then
                        ' Each distinct index code is loaded from the repository at most once per
                        ' call, across all groups. Later installments read Tipo_idx from the
                        ' dictionary.
                        indice = New Repositorio.Indices
                        indice.Where.Cod_idx.Value = grupo.IndiceDeReajuste
                        indice.Query.Load()
                        cacheIndices.Add(grupo.IndiceDeReajuste, indice.GetInfoData)
                    End If
                    parametros.Tipo_idx = cacheIndices(grupo.IndiceDeReajuste).Tipo_idx
                    ' Today is passed as both reference dates. Only dblValorParcela is kept, in
                    ' ValorReajustado; ValorPrincipal is not changed by this calculation.
                    novaParcela.ValorReajustado = replicaCalculoParcelas.RetornaCalculoDaParcela(parametros, FormatDateTime(Date.Now, vbShortDate),
                                                                                                 FormatDateTime(Date.Now, vbShortDate), True, False, False).dblValorParcela

                    numeroParcelaGeral += 1
                    retorno.Add(novaParcela)
                Next
            Next
            ' The rounding remainder goes to the last installment of the last group. Example:
            ' seven installments of 8571.43 add up to 60000.01 against a sale of 60000, so the
            ' last one becomes 8571.42. Only ValorPrincipal is adjusted, not ValorReajustado, and
            ' this step needs at least one installment whenever the difference is non-zero.
            diferenca = valorVenda - retorno.Sum(Function(p) p.ValorPrincipal)
            If diferenca <> 0 Then
                Dim parcela As DTOs.DTOAssistenteVendaParcela = retorno(retorno.Count - 1)
                parcela.ValorPrincipal += diferenca
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps the installments whose original group-installment number is absent from
    ''' parcelasDesconsiderar, rounds their principal sum to 2 places, then takes Valor_cfc percent
    ''' of it, rounded again. Example: 100000 kept at 3 gives 3000. An empty exclusion list counts
    ''' every installment.
    ''' </summary>
    Public Function CalcularValorComissaoValorContrato(parcelamento As List(Of DTOs.DTOAssistenteVendaParcela), formaCalculoComissao As DTOs.Comissao.DTOComissaoFormaCalculo, parcelasDesconsiderar As List(Of DTOs.Comissao.DTOComissaoParcelasDesconsiderar)) As Double
        Dim listaParcelasDesconsiderar As List(Of DTOs.DTOAssistenteVendaParcela)
        Dim parcelasComissao As New List(Of DTOs.DTOAssistenteVendaParcela)
        Dim valor2 As Double = 0
        Dim valorComissao As Double
        Try
            'Pegando apenas parcelas computadas para comissão
            listaParcelasDesconsiderar = (From P In parcelamento Where Not (From C In parcelasDesconsiderar Select C.NumeroOriginalParcelaAssistenteVendaGrupoParcela).Contains(P.NumeroOriginalParcelaAssistenteVendaGrupoParcela)).ToList
            valor2 = Talledex.UAU.Comp.MetodosGerais.ArredN(listaParcelasDesconsiderar.Sum(Function(p) p.ValorPrincipal), 2)
            valorComissao = CDec(Talledex.UAU.Comp.MetodosGerais.ArredN((valor2 * (formaCalculoComissao.Valor_cfc / 100)), 2))

            Return CDbl(valorComissao)
        Catch ex As Exception : Throw
        End Try
    End Function


    ''' <summary>
    ''' Rules are applied in order and the running total is rounded to 2 places after each rule.
    ''' Only Tipo_cpc 0 adds anything; type 1 and any other type contribute nothing.
    ''' </summary>
    Public Function CalcularValorComissaoParcelasContrato(parcelamento As List(Of DTOs.DTOAssistenteVendaParcela), parcelasCalculo As List(Of DTOs.Comissao.DTOComissaoParcelasCalculo)) As Double
        Dim valorComissao As Double = 0
        Dim parcela As New DTOs.DTOAssistenteVendaParcela
        Try
            For Each c In parcelasCalculo
                Select Case c.Tipo_cpc
                    Case 0
                        ' A missing or zero installment number makes the rule cover every
                        ' installment of type TipoPlano_cpc. Example: a type total of 50000 at 2
                        ' adds 1000.
                        If IsNothing(c.NumParc_cpc) OrElse c.NumParc_cpc = 0 Then 'Caso seja percentual
                            valorComissao = Math.Round(valorComissao + (parcelamento.Where(Function(p) p.TipoParcela = c.TipoPlano_cpc).Sum(Function(p) p.ValorPrincipal) * (c.Valor_cpc / 100)), 2)
                        Else
                            ' Otherwise the rule targets the first installment whose original
                            ' group-installment number matches NumParc_cpc, and adds its
                            ' percentage.
                            parcela = parcelamento.Where(Function(p) p.NumeroOriginalParcelaAssistenteVendaGrupoParcela = c.NumParc_cpc).FirstOrDefault
                            valorComissao = Math.Round(valorComissao + (parcela.ValorPrincipal * (c.Valor_cpc / 100)), 2)
                        End If
                        Continue For
                    Case 1
                        Continue For
                End Select
            Next
            Return valorComissao
        Catch ex As Exception : Throw
        End Try
    End Function
End Class
End Namespace
