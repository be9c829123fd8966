' Computes the amounts owed on a single instalment of a sale from one DataRow: its interest,
' monetary correction, late interest, fine, correction for delay, residue and final total.
' RetornaValorDaParcela reads the row's fields into locals and sets the charge flags. It then
' derives an interest rate through TestaPeriodo and an interest amount through CalcDeJuros, and
' optionally discounts to present value. Correction comes from ValorAtualVetor and
' CalculaCorrecaoAtraso. The steps run in a fixed order, because each later base is the sum of
' amounts already stored in the clsParcelaCalculada result.
Imports UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

Partial Public Class RotinasCalcParcela


    ''' <summary>
    ''' Retorna o resultado da parcela.
    ''' </summary>
    ''' <param name="drParcela">Registro da parcela.</param>
    ''' <param name="dtmDataRec">Data base do recebimento.</param>
    ''' <param name="dtmCorrecao">Data base para correção.</param>
    ''' <param name="strCampoValor">Campo de valor da parcela.</param>
    ''' <param name="blnValorPresente">Indica se deve calcular o valor presente.</param>
    ''' <param name="strCampoHistorico">Campo de histórico da parcela.</param>
    ''' <param name="blnCalculoDetalhado">Indica se deve fazer o cálculo detalhado.</param>
    ''' <returns>Objeto com resultado de parcela calculada.</returns>
    Public Function RetornaValorDaParcela(ByVal drParcela As DataRow, ByVal dtmDataRec As Date, ByVal dtmCorrecao As Date, ByVal strCampoValor As String, _
                                          ByVal blnValorPresente As Boolean, ByVal strCampoEmpresa As String, ByVal strCampoObra As String, ByVal strCampoVenda As String, _
                                          ByVal strCampoHistorico As String, Optional ByVal blnCalculoDetalhado As Boolean = False, Optional ByVal blnTemIndiceData As Boolean = False) _
                                          As clsParcelaCalculada

        ' Passed into TestaPeriodo, CalcDeJuros and VlrPrincJurosPrice as the day-based period
        ' count and added to intMeses in the PRICE split. Nothing in this method assigns it before
        ' those calls.
        Dim intPeriodoCalculoDiasMesParc As Integer
        Dim dtmDataReferCorrecao As Date
        Dim dblPercSegJurosMensal As Double
        Dim intPrazoOriginal As Integer
        Dim intMesesResto As Integer
        Dim dblPercRestoFinanc As Double
        Dim intPeriodoCalculoRestoFinanc As Integer
        Dim dblTaxaDeJurosVPresente As Double
        ' Result object that every step writes into. Later bases such as principal plus interest
        ' plus correction are read back from its fields, so the order of the steps below matters.
        Dim p_resultado As New clsParcelaCalculada
        Dim p_dtDataVenc As Date
        Dim p_dblJurosParcela As Double
        Dim p_dblPorcSegJuros As Double
        Dim p_strIdx_Reaj As String
        Dim p_strTipo_Idx As String
        Dim p_dblTotParc As Double
        Dim intRetroagirIdx As Integer
        Dim lngAmort As Integer
        Dim p_blnJurosContr As Boolean
        Dim dblTaxaJurosParcela As Double
        Dim p_sngPorcMulta As Single
        Dim p_sngJurosTaxaReal As Single
        Dim p_dtmDataIdxParc As Date
        Dim intMeses As Integer
        Dim p_dtmData As Date
        Dim p_dtmDataJurosParc As Date
        Dim p_dtmDataJuroSeg As Date
        Dim dtmDataRef As Date
        Dim oTaxa As New TipoVencInfo
        Dim p_strTipo_Prc As String = ""
        Dim p_blnGerarResiduo As Boolean
        Dim blnResAct As Boolean
        Dim lngMesesCorr As Integer
        Dim p_dtmDataResiduo As Date
        Dim lngCarenciaAtraso As Integer
        Dim lngPosicao As Integer
        Dim p_blnReajAnu As Boolean
        Dim dblValPres As Double
        Dim p_bytBegEnd As Byte
        Dim intCorrecaoAtr As Integer
        Dim intCorrProRata As Integer
        Dim p_blnAniversContrato As Boolean
        Dim blnJuroCompos As Boolean
        Dim blnAntCorrecaoComMaiorQue30Dias As Boolean
        Dim blnCobrarJurosRecPosChave As Boolean
        Dim blnZerarCorrecaoNegativa As Boolean
        Dim lngCarenciaAtrasoCorrecao As Integer
        Dim lngPeriodoMesReajuste As Integer
        Dim p_lngEmpresa As Integer
        Dim p_strNumObra As String = ""
        Dim p_bytValidaFered As Byte
        Dim p_blnMultaFrac As Boolean
        Dim blnAntecipaJurosLinear As Boolean
        Dim p_blnMultaCalcAd As Boolean
        Dim blnCobrarCorrecao As Boolean
        Dim blnCobrarJurosAtraso As Boolean
        Dim blnEspecialCalcAdmOwner As Boolean
        Dim blnCorrecaoAtrasoPerson As Boolean
        Dim blnCobrarJurosProRata As Boolean
        Dim blnCobrarJurosProRata1oMes As Boolean
        Dim dtmInicCorrecao As Date
        Dim dtmInicJuros As Date
        Dim lngTipoIdx As Byte
        Dim p_dtmDataResLoc As Date
        Dim dtmDtInicParcRest As Date
        Dim blnCorrecaoCrescente As Boolean
        Dim blnTemIndiceAntes As Boolean
        Dim strTipoIdxInicio As String = ""
        Dim dtmDataInicReajuste As Date
        Dim p_lngMeses As Integer
        Dim p_decJurosAnual As Byte
        Dim dblJurosParcelaPRICEResto As Double
        Dim dblJurosRestoAFinanc As Double
        Dim intMesesParcelaResto As Integer
        Dim dtmDataInicParcelaRest As Date
        Dim dtmDataRest As Date
        Dim dblPercAntecipadoParcelaResto As Double
        Dim dblPercAntRestoAtualizacao As Double
        Dim blnAnteciparCorrecaoProximoPeriodo As Boolean
        ' Collects detail items for the embedded correction only. They are copied into
        ' vetCalculoDetalhado at the end of that step, and only when the parcel is under annual
        ' adjustment and not of type "R" or "A".
        Dim vetCalculoDetalhadoPrestacao As CalculoParcelasDetalhado = Nothing
        Dim blnJuroDiasMesPar As Boolean
        ' Detail collector returned to the caller in p_resultado.vetCalculoDetalhado, and only
        ' when blnCalculoDetalhado is True; otherwise it stays Nothing.
        Dim vetCalculoDetalhado As CalculoParcelasDetalhado = Nothing


        Try
            Dim dblVlrPrinWres2 As Double
            Dim dblVlrJurosWres2 As Double
            Dim dblVlrIdxObr As Double
            Dim dblTaxaCorrEmbutida As Double
            Dim dblTaxaIdxNaoObrig As Double
            Dim dblTaxaIdxObrig As Double
            Dim dblVlrIdxAtr As Double
            Dim dblTaxaCorrAtr As Double
            Dim dblTaxaJurosAtraso As Double
            Dim dblTaxaMulta As Double
            Dim dblTaxaJuros As Double
            Dim infoPlanoIdxParcela As PlanoIndexadorParcela

            ' The index plan is looked up by company, project and sale from the caller-named
            ' columns. The history argument is 0 when the caller gives no history column, and
            ' otherwise it is that column's value passed through MetodosGerais.Dbl.
            If strCampoHistorico = "" Then
                infoPlanoIdxParcela = oGerPlano.GetPlanoIndexadorParaParcela(drParcela(strCampoEmpresa), drParcela(strCampoObra), drParcela(strCampoVenda), 0)
            Else
                infoPlanoIdxParcela = oGerPlano.GetPlanoIndexadorParaParcela(drParcela(strCampoEmpresa), drParcela(strCampoObra), drParcela(strCampoVenda), _
                                 MetodosGerais.Dbl(drParcela(strCampoHistorico)))
            End If

            If blnCalculoDetalhado Then
                vetCalculoDetalhado = New CalculoParcelasDetalhado
            End If

            dblVlrPrinWres2 = 0.0
            dblVlrJurosWres2 = 0.0
            dblVlrIdxObr = 0.0
            dblTaxaCorrEmbutida = 0.0
            dblTaxaIdxNaoObrig = 0.0
            dblTaxaIdxObrig = 0.0
            dblVlrIdxAtr = 0.0
            dblTaxaCorrAtr = 0.0
            dblTaxaJurosAtraso = 0.0
            dblTaxaMulta = 0.0
            dblTaxaJuros = 0.0

            ' With no usable correction date, correction is measured up to the receipt date
            ' itself.
            If Convert.IsDBNull(dtmCorrecao) Or dtmCorrecao = "00:00:00" Then dtmCorrecao = dtmDataRec

            ' The caller's value of blnTemIndiceData is kept in blnTemIndiceAntes, and the working
            ' flag starts as True. The block near the end of the method can clear it again, but
            ' only when the caller had passed False.
            blnTemIndiceAntes = blnTemIndiceData
            blnTemIndiceData = True

            blnJuroDiasMesPar = False

            With drParcela

                ' Identity fields are taken from fixed column names, except the sale number, which
                ' comes from the caller's strCampoVenda column.
                p_lngEmpresa = .Item("Empresa_Ven")
                p_strNumObra = .Item("Obra_Ven")
                p_strTipo_Prc = .Item("Tipo_Prc")
                p_strIdx_Reaj = .Item("IdxReaj_Prc")

                p_resultado.lngEmpresa = p_lngEmpresa
                p_resultado.strObra = p_strNumObra
                p_resultado.strTipo = p_strTipo_Prc
                p_resultado.lngNumVenda = .Item(strCampoVenda)
                p_resultado.lngNumParcela = .Item("NumParc_prc")
                p_resultado.lngNumParcelaGeral = .Item("NumParcGer_prc")

                PreencherCamposResultado(drParcela, p_resultado)

                ' Payment-type settings for the instalment. TipoInt_tv is compared below with "D"
                ' and with "M" or "A" to pick between day-level and month-level tests, and the
                ' whole object is passed to the interest helpers.
                oTaxa.Cod_tv = .Item("Cod_tv")
                oTaxa.Freq_tv = .Item("freq_tv")
                oTaxa.TipoInt_tv = .Item("TipoInt_tv")
                oTaxa.Interv_tv = .Item("Interv_tv")
                oTaxa.Dia_tv = .Item("dia_tv")
                oTaxa.TipoCont_tv = .Item("TipoCont_tv") & ""
                oTaxa.Inicio_tv = .Item("inicio_tv")
                oTaxa.Util_tv = .Item("util_tv")
                oTaxa.AntProrr_tv = .Item("AntProrr_tv")

                p_strTipo_Idx = .Item("Tipo_idx")

                ' The holiday-validation setting is shifted up by one before it is passed on. A
                ' stored 0 becomes 1 and a stored 1 becomes 2.
                p_bytValidaFered = .Item("ValidaFeriado_Obr") + 1

                ' An empty field name falls back to "Valor_Prc". Both the parcel value and its
                ' principal start as that same column's value.
                If strCampoValor = "" Then strCampoValor = "Valor_Prc"
                p_resultado.dblValorParcela = .Item(strCampoValor)
                p_resultado.dblValPrincParcela = .Item(strCampoValor)
                p_resultado.dblValDescontoCusta = .Item("ValDescontoCusta_Prc")
                p_dblTotParc = .Item("TotParc_Prc")
                blnAntecipaJurosLinear = .Item("AntecipaJurosLinear_ven")
                p_resultado.dblValTaxaBoleto = .Item("ValorTaxaBol_Prc")
                p_resultado.dblValDescImposto = .Item("ValDescontoImposto_Prc")
                p_sngPorcMulta = .Item("Multa_Ven")
                p_blnMultaFrac = .Item("MultaFracionada_Ven")
                p_sngJurosTaxaReal = .Item("Juros_Ven")
                p_dblJurosParcela = UAUMath.ConverterSngDbl(.Item("JurosParc_Prc"))
                p_dblPorcSegJuros = UAUMath.ConverterSngDbl(MetodosGerais.Dbl(.Item("PorcSegJuros_prc")))

                lngAmort = .Item("AmortParc_Prc")

                ' A parcel-level grace period overrides the one on the sale only when it is
                ' greater than zero. A parcel value of 0 falls back to CarenciaAtraso_Ven. The
                ' same rule is applied to the correction grace period below.
                If .Item("CarenciaAtraso_prc") > 0 Then
                    lngCarenciaAtraso = .Item("CarenciaAtraso_prc")
                Else
                    lngCarenciaAtraso = .Item("CarenciaAtraso_Ven")
                End If

                intRetroagirIdx = .Item("RetroagirIdx_Ven")

                lngPosicao = .Item("GrupoIdx_Prc")

                p_dtmData = .Item("Data_Prc")
                p_dtmDataIdxParc = .Item("DtIdxParc_Prc")
                p_dtmDataJurosParc = .Item("DtJurParc_Prc")
                ' A DBNull or empty DataSegJuros_prc turns into "" once concatenated, so the
                ' second-rate interest date then defaults to the instalment date Data_Prc.
                p_dtmDataJuroSeg = IIf(.Item("DataSegJuros_prc") & "" = "", p_dtmData, .Item("DataSegJuros_prc"))
                p_dtDataVenc = .Item("DtParc_Prc")
                ' The residue base date is moved one month forward. Month arithmetic in the code
                ' below, such as AddMonths(-1) plus a whole number of periods, then lands period
                ' starts back on the sale's base month.
                p_dtmDataResiduo = CDate(.Item("DataBaseResiduo_Ven")).AddMonths(1)

                p_bytBegEnd = .Item("BegEndParc_Prc")
                p_blnJurosContr = .Item("JurContrato_Ven")
                p_blnGerarResiduo = .Item("GerarResiduo_Ven")
                p_blnReajAnu = .Item("ReajusteAnual_Ven")
                ' True when the instalment already carries a residue value. In that case no new
                ' residue is generated, and outside annual adjustment no ordinary correction is
                ' charged either.
                blnResAct = (.Item("ValorResiduo_Prc") > 0)
                blnJuroCompos = (.Item("DtJurosComJuros_prc") = 1)
                blnCobrarJurosRecPosChave = (.Item("CobrarJurosRecPosChave_Ven") = 1)

                blnAntCorrecaoComMaiorQue30Dias = (.Item("AntecipaCorrecao_Ven") = 1)
                blnAnteciparCorrecaoProximoPeriodo = .Item("AnteciparCorrecaoProxPer_ven")

                If .Item("CarenciaAtrasoCorrecao_prc") > 0 Then
                    lngCarenciaAtrasoCorrecao = .Item("CarenciaAtrasoCorrecao_prc")
                Else
                    lngCarenciaAtrasoCorrecao = .Item("CarenciaAtrasoCorrecao_Ven")
                End If
                ' A Boolean comparison stored in an Integer becomes -1 for True and 0 for False,
                ' and these flags are later used both as numbers and as conditions. For example,
                ' CorrecaoProRata_Ven = 1 gives -1.
                intCorrProRata = (.Item("CorrecaoProRata_Ven") = 1)
                If p_blnReajAnu Then
                    ' Under annual adjustment, correction for delay follows CorrecaoAtr_Ven alone,
                    ' and the special calculation flag is always on.
                    intCorrecaoAtr = (.Item("CorrecaoAtr_Ven") = 1)
                    blnEspecialCalcAdmOwner = True
                Else
                    ' Without annual adjustment, correction for delay is off only when the
                    ' adjustment index is "R$" and CorrecaoAtr_Ven is not 1. For example, "R$"
                    ' with 0 gives Not(True And True), which is 0; any other index gives -1.
                    intCorrecaoAtr = Not ((p_strIdx_Reaj = "R$") And Not (.Item("CorrecaoAtr_Ven") = 1))
                    blnEspecialCalcAdmOwner = intCorrProRata
                End If

                p_blnMultaCalcAd = (.Item("CobrarMulta_prc") = 1)
                blnCobrarCorrecao = (.Item("CobrarCorrecao_prc") = 1)
                blnCobrarJurosAtraso = (.Item("CobrarJurosAtr_prc") = 1)
                p_blnAniversContrato = (.Item("AniversarioContr_Ven") = 1)
                ' An empty or DBNull adjustment period defaults to 12 months. This period divides
                ' the month counts used for embedded correction below.
                lngPeriodoMesReajuste = IIf(.Item("PeriodoMesReajuste_ven") & "" = "", 12, .Item("PeriodoMesReajuste_ven"))
                blnZerarCorrecaoNegativa = .Item("ZerarCorrecaoNegativa_ven")
                blnCorrecaoCrescente = .Item("CorrecaoCrescente_ven")
                blnCorrecaoAtrasoPerson = .Item("CorrecaoAtrasoPerson_ven")
                p_decJurosAnual = CByte(MetodosGerais.Dbl(.Item("JurosAnual_ven") & ""))
                p_lngMeses = CInt(MetodosGerais.Dbl(.Item("PeriodoMesJuros_ven") & ""))

                blnCobrarJurosProRata = .Item("CobrarJurosProRata_prc")
                blnCobrarJurosProRata1oMes = .Item("CobrarJurosProRataPrimeiroMes_prc")
                ' The two pro rata modes exclude each other, and the first-month mode wins. PRICE
                ' amortisation (AmortParc_Prc = 1) also turns off plain pro rata and switches to
                ' the day-of-month interest mode, blnJuroDiasMesPar.
                If blnCobrarJurosProRata1oMes Then
                    blnCobrarJurosProRata = False
                End If

                If lngAmort = 1 And blnCobrarJurosProRata Then
                    blnCobrarJurosProRata = False
                    blnJuroDiasMesPar = True
                End If

            End With


            ' A parcel whose value rounds to 0 or less is returned at once with every amount
            ' zeroed. The correction multipliers are set to 1.0, so that rates applied later by a
            ' caller leave the value unchanged.
            If MetodosGerais.ArredN(p_resultado.dblValorParcela, 2) <= 0.0 Then

                p_resultado.dblValJurosParcela = 0.0
                p_resultado.dblValCorrecao = 0.0
                p_resultado.dblValJuroAtraso = 0.0
                p_resultado.dblValMulta = 0.0
                p_resultado.dblValTxJuros = 0.0
                p_resultado.dblValTxCorrecao = 1.0
                p_resultado.dblValTxJuroAtra = 0.0
                p_resultado.dblValTxMulta = 0.0
                p_resultado.dblValCorrecaoNObrig = 0.0
                p_resultado.dblValTxCorrecaoNObrig = 1.0
                p_resultado.dblValResiduo = 0.0
                p_resultado.dblValDescAdiantamento = 0.0
                p_resultado.dblValCorrecaoAtr = 0.0
                p_resultado.dblValTxCorrecaoAtr = 0.0

                p_resultado.dblValCorrecaoEmb = 0.0
                p_resultado.dblValTxCorrecaoEmb = 1

                p_resultado.blnPeriodoAniversContr = False

                p_resultado.dblValPrincReal = 0.0
                p_resultado.dblValJurosReal = 0.0
                p_resultado.dblValIndice = 0.0
                p_resultado.dblValorParcela = 0.0
                p_resultado.dblValPrincParcela = 0.0

                Return p_resultado

            End If

            If blnCalculoDetalhado Then
                vetCalculoDetalhado = New CalculoParcelasDetalhado
                vetCalculoDetalhadoPrestacao = New CalculoParcelasDetalhado
            End If

            ' Correction is measured from the earlier of the correction date and the instalment
            ' date.
            If dtmCorrecao.Date > p_dtmData.Date Then
                dtmInicCorrecao = p_dtmData
            Else
                dtmInicCorrecao = dtmCorrecao
            End If

            intMeses = 0
            dblTaxaJurosParcela = 0.0
            ' Anticipating correction for periods over 30 days applies only to present-value
            ' calculations. For any other call the flag is cleared before it is used.
            blnAntCorrecaoComMaiorQue30Dias = IIf(blnValorPresente = False, False, blnAntCorrecaoComMaiorQue30Dias)


            ' Se for para gerar resíduo de valor presente
            ' não vai cobrar correção no primeiro mês
            If p_blnGerarResiduo And blnValorPresente And blnAntCorrecaoComMaiorQue30Dias Then
                p_blnGerarResiduo = False
            End If

            If blnAntCorrecaoComMaiorQue30Dias Then
                p_blnReajAnu = False
                intCorrProRata = IIf(intCorrecaoAtr, -1, intCorrProRata)
            End If


            ' Picks p_dtmDataResLoc, the date from which interest is counted. With pro rata and no
            ' post-keys rule, an early present-value receipt moves it back to the receipt date.
            ' With the post-keys rule, a receipt after the interest date moves it forward to the
            ' receipt date when the instalment date is before that interest date.
            If blnCobrarJurosProRata Then
                p_dtmDataResLoc = p_dtmData
                If blnCobrarJurosRecPosChave = False Then
                    If dtmDataRec < p_dtmData And blnValorPresente = True Then
                        p_dtmDataResLoc = dtmDataRec
                    Else
                        p_dtmDataResLoc = p_dtmData
                    End If
                Else
                    If p_dtmData < p_dtmDataJurosParc And dtmDataRec > p_dtmDataJurosParc Then
                        p_dtmDataResLoc = dtmDataRec
                    End If
                End If

            Else
                If blnCobrarJurosRecPosChave = True Then
                    p_dtmDataResLoc = p_dtmData
                    Select Case oTaxa.TipoInt_tv
                        Case "D"
                            If p_dtmData < p_dtmDataJurosParc And dtmDataRec > p_dtmDataJurosParc Then
                                p_dtmDataResLoc = dtmDataRec
                            End If

                        ' For monthly or annual intervals the test compares only month and year.
                        ' Each date is rebuilt as the first of its month, so 05/03 and 28/03 count
                        ' as the same month.
                        Case "M", "A"
                            If CDate("01/" & p_dtmData.ToString("MM/yyyy")) <= CDate("01/" & p_dtmDataJurosParc.ToString("MM/yyyy")) And
                                CDate("01/" & dtmDataRec.ToString("MM/yyyy")) >= CDate("01/" & p_dtmDataJurosParc.ToString("MM/yyyy")) Then
                                p_dtmDataResLoc = dtmDataRec
                            End If
                    End Select
                Else
                    p_dtmDataResLoc = p_dtmData
                End If
            End If

            dtmInicJuros = p_dtmDataResLoc


            ' With annual interest, the interest start is snapped to a period boundary counted
            ' from the residue base. The quotient is truncated toward zero: floor when positive,
            ' ceiling otherwise. For example, 25 months with a 12-month period gives 2, and -5
            ' months gives 0.
            If p_decJurosAnual = 1 And blnCobrarJurosProRata = False Then

                lngMesesCorr = IIf((DateDiff(DateInterval.Month, p_dtmDataResiduo, dtmInicJuros) / p_lngMeses) > 0, Math.Floor(DateDiff(DateInterval.Month, p_dtmDataResiduo, dtmInicJuros) / p_lngMeses), Math.Ceiling(DateDiff(DateInterval.Month, p_dtmDataResiduo, dtmInicJuros) / p_lngMeses))

                ' The default start is the interest date of the parcel. When at least one full
                ' period has passed, the start becomes the base month plus that many periods. For
                ' example, a base of 10/03/2020, with p_dtmDataResiduo at 10/04/2020, and a start
                ' of 20/05/2022 gives 25 months, 2 periods, and therefore 10/03/2022.
                dtmInicJuros = p_dtmDataJurosParc
                If lngMesesCorr > 0 Then
                    dtmInicJuros = p_dtmDataResiduo.AddMonths(-1)
                    dtmInicJuros = dtmInicJuros.AddMonths(lngMesesCorr * p_lngMeses)

                    ' The second-rate interest date follows the snapped start only when the row
                    ' has no date of its own.
                    If drParcela!DataSegJuros_prc & "" = "" Then p_dtmDataJuroSeg = dtmInicJuros

                End If
            End If


            dblJurosParcelaPRICEResto = 0.0

            ' First-month pro rata adds interest for the stub between the interest date and
            ' dtmDataRest. dtmDataRest is the due date when both fall in the same calendar month.
            ' Otherwise it is the date that UAUMath.RetornaInicioFimMes(1, …) returns for the
            ' interest date. Nothing is added when the due date is not after the interest date.
            If blnCobrarJurosProRata1oMes Then

                If p_dtDataVenc > p_dtmDataJurosParc Then

                    ' Retroagir ao inicio do período de cálculo
                    If DateDiff(DateInterval.Month, p_dtmDataJurosParc, p_dtDataVenc) = 0 Then
                        dtmDataRest = p_dtDataVenc
                    Else
                        dtmDataRest = UAUMath.RetornaInicioFimMes(1, p_dtmDataJurosParc)
                    End If

                    ' The stub works on its own copies of the rate, month count, second rate and
                    ' period. These copies are passed to TestaPeriodo and CalcDeJuros instead of
                    ' the main ones, and the main calculation later receives them as its remainder
                    ' arguments.
                    dblJurosRestoAFinanc = p_dblJurosParcela
                    intMesesResto = intMeses
                    dblPercRestoFinanc = p_dblPorcSegJuros
                    intPeriodoCalculoRestoFinanc = intPeriodoCalculoDiasMesParc


                    ' The amortisation argument is kept as 3 only when AmortParc_Prc is 3; any
                    ' other value is passed as 0 for the stub.
                    dblTaxaDeJurosVPresente = TestaPeriodo(p_dtmDataJurosParc, dtmDataRest, oTaxa.Cod_tv, dblJurosRestoAFinanc, intMesesResto,
                    -1, IIf(lngAmort = 3, lngAmort, 0), p_blnJurosContr,
                    dtmDataRec, False, dblPercRestoFinanc, _
                    p_dtmDataJuroSeg, intPeriodoCalculoRestoFinanc, oTaxa,
                    True, True, p_dtmDataResLoc)

                    intMesesParcelaResto = intPrazoOriginal
                    ' Mantem a mesma data inicial
                    dtmDataInicParcelaRest = p_dtmDataJurosParc
                    dblPercAntecipadoParcelaResto = dblPercSegJurosMensal
                    dblPercAntRestoAtualizacao = p_dblJurosParcela

                    ' The stub interest is rounded on its own. It is then added to the base of the
                    ' main interest calculation and to the interest it returns, so it is counted
                    ' in both.
                    dblJurosParcelaPRICEResto = MetodosGerais.ArredN(
                        CalcDeJuros(dblTaxaDeJurosVPresente, p_dblTotParc, p_resultado.dblValorParcela, IIf(lngAmort = 3, lngAmort, 0), intMesesResto,
                        -1, intMesesParcelaResto, blnJuroCompos, dtmDataInicParcelaRest,
                        dtmDataRest, dblPercAntecipadoParcelaResto, dblPercAntRestoAtualizacao,
                        p_bytBegEnd, p_bytValidaFered, p_lngEmpresa, p_strNumObra, dblPercRestoFinanc, p_dtmDataJuroSeg,
                        intPeriodoCalculoRestoFinanc, oTaxa,
                        True, False, 0.0, 0, 0.0, 0), 2)

                End If

            End If


            ' In day-of-month mode for PRICE, a separate rate for the span from the interest date
            ' to the due date is taken from TestaPeriodo. The start date follows the same
            ' receipt-date rules as the pro rata case above, and the date is passed as text. This
            ' rate and its companions feed the main CalcDeJuros call as remainder values.
            If blnJuroDiasMesPar Then

                dblTaxaDeJurosVPresente = 0.0
                dblJurosRestoAFinanc = 0.0
                intMesesResto = 0
                dblPercRestoFinanc = 0.0
                intPeriodoCalculoRestoFinanc = 0

                dtmDtInicParcRest = p_dtmData
                If blnCobrarJurosRecPosChave = False Then
                    If dtmDataRec < p_dtmData And blnValorPresente = True Then
                        dtmDtInicParcRest = dtmDataRec
                    Else
                        dtmDtInicParcRest = p_dtmData
                    End If
                Else
                    If p_dtmData < p_dtmDataJurosParc And dtmDataRec > p_dtmDataJurosParc Then
                        dtmDtInicParcRest = dtmDataRec
                    End If
                End If


                dblJurosRestoAFinanc = p_dblJurosParcela
                intMesesResto = intMeses
                dblPercRestoFinanc = p_dblPorcSegJuros
                intPeriodoCalculoRestoFinanc = intPeriodoCalculoDiasMesParc

                dblTaxaDeJurosVPresente = TestaPeriodo(p_dtmDataJurosParc, p_dtDataVenc, oTaxa.Cod_tv, dblJurosRestoAFinanc, intMesesResto,
                -1, 0, p_blnJurosContr,
                dtmDataRec, False, dblPercRestoFinanc, _
                p_dtmDataJuroSeg, intPeriodoCalculoRestoFinanc, oTaxa,
                True, True, dtmDtInicParcRest & "")

            End If


            ' Main interest rate, from the parcel's interest date to the start chosen above. The
            ' month count and period values are handed on unchanged to CalcDeJuros and
            ' VlrPrincJurosPrice.
            dblTaxaJurosParcela = TestaPeriodo(p_dtmDataJurosParc, dtmInicJuros, oTaxa.Cod_tv, p_dblJurosParcela, intMeses,
                   -1, lngAmort, p_blnJurosContr,
                   dtmDataRec, blnJuroCompos, p_dblPorcSegJuros, _
                   p_dtmDataJuroSeg, intPeriodoCalculoDiasMesParc, oTaxa,
                   True, blnCobrarJurosProRata, p_dtmDataResLoc)


            ' Interest is computed on the parcel value plus any first-month stub, rounded, and
            ' then the stub is added back on top.
            p_resultado.dblValJurosParcela = MetodosGerais.ArredN(CalcDeJuros(dblTaxaJurosParcela, p_dblTotParc, p_resultado.dblValorParcela + dblJurosParcelaPRICEResto, lngAmort, intMeses,
                                                                              -1, intPrazoOriginal, blnJuroCompos, p_dtmDataJurosParc,
                                                                              p_dtDataVenc, dblPercSegJurosMensal, dblTaxaJuros, p_bytBegEnd, p_bytValidaFered, p_lngEmpresa, p_strNumObra, p_dblPorcSegJuros, p_dtmDataJuroSeg,
                                                                              intPeriodoCalculoDiasMesParc, oTaxa,
                                                                              True, blnJuroDiasMesPar, dblTaxaDeJurosVPresente, intMesesResto, dblPercRestoFinanc, intPeriodoCalculoRestoFinanc), 2) + dblJurosParcelaPRICEResto

            ' When a stub exists, the reported rate is replaced by the effective ratio of interest
            ' to value. For example, 30 on 1000 gives 0.03.
            If dblJurosParcelaPRICEResto <> 0.0 Then
                dblTaxaJuros = p_resultado.dblValJurosParcela / p_resultado.dblValorParcela
            End If

            p_resultado.dblValTxJuros = dblTaxaJuros


            p_resultado.dblValPrincReal = MetodosGerais.ArredN(p_resultado.dblValorParcela, 2)
            p_resultado.dblValJurosReal = p_resultado.dblValJurosParcela

            ' For PRICE amortisation with any interest rate, the instalment plus its interest is
            ' split again into principal and interest by VlrPrincJurosPrice through its two output
            ' variables. The second-rate variant passes the second rate and adds the day period to
            ' the month count.
            If lngAmort = 1 And (p_dblJurosParcela > 0 Or p_dblPorcSegJuros > 0) Then

                p_resultado.dblValPrincReal = 0
                p_resultado.dblValJurosReal = 0

                If p_dblPorcSegJuros > 0 Then
                    VlrPrincJurosPrice(p_resultado.dblValorParcela + p_resultado.dblValJurosParcela, p_dblPorcSegJuros,
                              dblPercSegJurosMensal, p_dblTotParc, p_dtmDataJurosParc, p_dtDataVenc,
                              intMeses + intPeriodoCalculoDiasMesParc, p_dtmData,
                              dblVlrPrinWres2, dblVlrJurosWres2,
                              p_bytBegEnd, intPrazoOriginal, -1, False, oTaxa, True)
                Else
                    VlrPrincJurosPrice(p_resultado.dblValorParcela + p_resultado.dblValJurosParcela, dblTaxaJurosParcela,
                              dblPercSegJurosMensal, p_dblTotParc, p_dtmDataJurosParc, p_dtDataVenc,
                              intMeses, p_dtmData, dblVlrPrinWres2, dblVlrJurosWres2,
                              p_bytBegEnd, intPrazoOriginal, -1, False, oTaxa, True)
                End If

                ' ValDescontoCusta_Prc is added back into the principal here, and it is subtracted
                ' again when the final value is summed.
                p_resultado.dblValPrincReal = dblVlrPrinWres2 + MetodosGerais.Dbl(drParcela("ValDescontoCusta_Prc"))
                p_resultado.dblValJurosReal = dblVlrJurosWres2
            End If

            p_resultado.dblValDescAdiantamento = 0.0


            ' For present value, the discount is the parcel plus its interest minus the value
            ' ValorPresente returns, and it is taken out of the interest. For example, value 1000,
            ' interest 50 and present value 1020 give a discount of 30. Interest becomes 20 and
            ' the rate becomes 20/1000. Nothing changes when the returned value is not positive.
            If blnValorPresente Then
                Dim datInicVP As Date
                Dim datFimVP As Date
                DatasReferenciasValorPresente(p_dtmData, p_dtmDataJuroSeg, drParcela!DataSegJuros_prc & "" <> "", datInicVP, datFimVP)
                dblValPres = ValorPresente(dtmDataRec, p_resultado.dblValPrincReal, p_resultado.dblValJurosReal, datInicVP, p_dtmDataJurosParc, lngAmort, -1, dblTaxaJurosParcela, blnAntecipaJurosLinear, blnJuroCompos,
                                                       p_bytBegEnd, oTaxa, True, blnCobrarJurosProRata, datFimVP, p_dblPorcSegJuros, False, blnJuroDiasMesPar)

                If dblValPres > 0 Then

                    dblValPres = MetodosGerais.ArredN(p_resultado.dblValorParcela + p_resultado.dblValJurosParcela - dblValPres, 2)
                    p_resultado.dblValJurosParcela = MetodosGerais.ArredN(p_resultado.dblValJurosParcela - dblValPres, 2)
                    p_resultado.dblValDescAdiantamento = dblValPres
                    p_resultado.dblValJurosReal = MetodosGerais.ArredN(p_resultado.dblValJurosReal - dblValPres, 2)

                    p_resultado.dblValTxJuros = p_resultado.dblValJurosParcela / p_resultado.dblValorParcela

                End If

                ' First-month pro rata discounts the stub interest in a second pass. The stub
                ' period starts at the same date chosen for dtmDataRest above. The base now
                ' includes the stub, and this second discount is added to the first in
                ' dblValDescAdiantamento.
                If blnCobrarJurosProRata1oMes Then

                    If DateDiff(DateInterval.Month, p_dtmDataJurosParc, p_dtDataVenc) = 0 Then
                        dtmInicJuros = p_dtDataVenc
                    Else
                        dtmInicJuros = UAUMath.RetornaInicioFimMes(1, p_dtmDataJurosParc)
                    End If


                    DatasReferenciasValorPresente(dtmInicJuros, p_dtmDataJuroSeg, drParcela!DataSegJuros_prc & "" <> "", datInicVP, datFimVP)
                    dblValPres = ValorPresente(dtmDataRec, p_resultado.dblValPrincReal + p_resultado.dblValJurosReal, dblJurosParcelaPRICEResto, datInicVP, p_dtmDataJurosParc, lngAmort, -1, dblTaxaDeJurosVPresente, blnAntecipaJurosLinear, blnJuroCompos,
                                                   p_bytBegEnd, oTaxa, True, blnCobrarJurosProRata, datFimVP, p_dblPorcSegJuros, blnCobrarJurosProRata1oMes, False)

                    If dblValPres > 0 Then
                        dblValPres = MetodosGerais.ArredN(p_resultado.dblValorParcela + p_resultado.dblValJurosParcela + dblJurosParcelaPRICEResto - dblValPres, 2)
                        p_resultado.dblValJurosParcela = MetodosGerais.ArredN(p_resultado.dblValJurosParcela - dblValPres, 2)
                        p_resultado.dblValDescAdiantamento = dblValPres + p_resultado.dblValDescAdiantamento
                        p_resultado.dblValJurosReal = MetodosGerais.ArredN(p_resultado.dblValJurosReal - dblValPres, 2)
                    End If

                End If
            End If

            ' lngMesesCorr is the number of full adjustment periods between the residue base and
            ' the start of correction, truncated toward zero and clamped at 0. For example, 15
            ' months with a 12-month period gives 1.
            lngMesesCorr = IIf((DateDiff(DateInterval.Month, p_dtmDataResiduo, dtmInicCorrecao) / lngPeriodoMesReajuste) > 0, Math.Floor(DateDiff(DateInterval.Month, p_dtmDataResiduo, dtmInicCorrecao) / lngPeriodoMesReajuste), Math.Ceiling(DateDiff(DateInterval.Month, p_dtmDataResiduo, dtmInicCorrecao) / lngPeriodoMesReajuste))
            If lngMesesCorr < 0 Then lngMesesCorr = 0

            ' dtmDataRef is the start of the next adjustment period. If the instalment date is not
            ' after it, anticipation is cancelled and the residue, annual adjustment and pro rata
            ' flags are reloaded from the row. This undoes the changes made when anticipation was
            ' switched on.
            If blnAnteciparCorrecaoProximoPeriodo = True And blnValorPresente = True Then

                dtmDataRef = p_dtmDataResiduo.AddMonths(-1)
                dtmDataRef = dtmDataRef.AddMonths((lngMesesCorr + 1) * lngPeriodoMesReajuste)

                If Not (p_dtmData > dtmDataRef) Then
                    blnAntCorrecaoComMaiorQue30Dias = False
                    p_blnGerarResiduo = drParcela("GerarResiduo_Ven")
                    p_blnReajAnu = drParcela("ReajusteAnual_Ven")
                    intCorrProRata = (drParcela("CorrecaoProRata_Ven") = 1)
                End If

            End If

            ' Embedded correction applies only once at least one adjustment period has passed and
            ' the parcel charges correction. It runs from the start of the current period to the
            ' correction start, on parcel value plus interest. Its rate and index value come back
            ' through the ByRef arguments.
            If lngMesesCorr > 0 And blnCobrarCorrecao Then

                p_resultado.blnPeriodoAniversContr = True

                dtmDataReferCorrecao = p_dtmDataResiduo.AddMonths(-1)
                dtmDataReferCorrecao = dtmDataReferCorrecao.AddMonths(lngMesesCorr * lngPeriodoMesReajuste)

                p_resultado.dblValCorrecaoEmb = ValorAtualVetor(dtmDataReferCorrecao, "C", dtmInicCorrecao, p_resultado.dblValorParcela + p_resultado.dblValJurosParcela, p_sngPorcMulta,
                                                  p_sngJurosTaxaReal, p_dtmDataIdxParc, p_strIdx_Reaj, p_strTipo_Idx, oGerValIdx,
                                                  oGerFeriados, dblVlrIdxObr, infoPlanoIdxParcela.ComPlanoIndexador, infoPlanoIdxParcela, dblTaxaCorrEmbutida,
                                                  0, intRetroagirIdx, lngPosicao, p_strTipo_Prc, False, intCorrProRata, p_bytValidaFered,
                                                  p_lngEmpresa, p_strNumObra, False, False, vetCalculoDetalhadoPrestacao, blnTemIndiceData, blnCorrecaoCrescente, lngPeriodoMesReajuste, 0,
                                                  drParcela("DataBaseResiduo_Ven"))


                p_resultado.dblValTxCorrecaoEmb = dblTaxaCorrEmbutida
                p_resultado.dblValIndice = dblVlrIdxObr

                If blnCalculoDetalhado Then
                    If p_blnReajAnu And p_strTipo_Prc <> "R" And p_strTipo_Prc <> "A" Then
                        If vetCalculoDetalhadoPrestacao.ItensCount > 0 Then vetCalculoDetalhado.AddItem(vetCalculoDetalhadoPrestacao)
                    End If
                End If

            Else
                ' With no completed period, the embedded correction is neutral: amount 0 and
                ' multiplier 1.0, and the instalment is not marked as in its anniversary period.
                p_resultado.blnPeriodoAniversContr = False
                p_resultado.dblValCorrecaoEmb = 0.0
                p_resultado.dblValTxCorrecaoEmb = 1.0
            End If

            ' Under annual adjustment, for types other than "R" and "A", the correction charged is
            ' the embedded correction. A negative value is dropped to 0 only when the sale asks
            ' for it.
            If p_blnReajAnu And p_strTipo_Prc <> "R" And p_strTipo_Prc <> "A" Then
                p_resultado.dblValCorrecao = p_resultado.dblValCorrecaoEmb
                p_resultado.dblValTxCorrecao = p_resultado.dblValTxCorrecaoEmb
                If p_resultado.dblValCorrecao < 0 And blnZerarCorrecaoNegativa Then p_resultado.dblValCorrecao = 0

                ' A residue is generated only when the sale asks for one and the parcel has none
                ' yet. It is the non-mandatory correction, measured the other way from the
                ' correction start to the current period start, minus the correction already
                ' charged.
                If p_blnGerarResiduo And Not blnResAct Then
                    If blnCalculoDetalhado = True Then
                        ' In detailed mode, the index date is moved to the start of the current
                        ' adjustment period before the non-mandatory correction is computed.
                        p_dtmDataIdxParc = p_dtmDataResiduo.AddMonths(-1)
                        p_dtmDataIdxParc = p_dtmDataIdxParc.AddMonths(lngMesesCorr * lngPeriodoMesReajuste)
                    End If

                    p_resultado.dblValCorrecaoNObrig = ValorAtualVetor(dtmInicCorrecao, "C", dtmDataReferCorrecao, _
                                                                       p_resultado.dblValorParcela + p_resultado.dblValJurosParcela, _
                                                                       p_sngPorcMulta, p_sngJurosTaxaReal, p_dtmDataIdxParc, p_strIdx_Reaj, p_strTipo_Idx, oGerValIdx, _
                                                                       oGerFeriados, 0.0, infoPlanoIdxParcela.ComPlanoIndexador, infoPlanoIdxParcela, dblTaxaIdxNaoObrig, 0, _
                                                                       intRetroagirIdx, lngPosicao, p_strTipo_Prc, False, intCorrProRata, p_bytValidaFered,
                                                                       p_lngEmpresa, p_strNumObra, False, False, vetCalculoDetalhado, blnTemIndiceData, blnCorrecaoCrescente, 1, 1, _
                                                                       drParcela("DataBaseResiduo_Ven"))


                    p_resultado.dblValResiduo = MetodosGerais.ArredN(p_resultado.dblValCorrecaoNObrig - p_resultado.dblValCorrecao, 2)
                    p_resultado.dblValTxCorrecaoNObrig = dblTaxaIdxNaoObrig
                Else
                    p_resultado.dblValCorrecaoNObrig = 0.0
                    p_resultado.dblValTxCorrecaoNObrig = 1.0
                    p_resultado.dblValResiduo = 0.0
                End If

                ' On a contract anniversary, interest and correction are folded into the principal
                ' and the correction is reset to neutral. The non-mandatory part becomes the
                ' residue, with a multiplier of 1 plus the excess over the embedded rate. For
                ' example, 1.05 against 1.03 gives 1.02.
                If p_blnAniversContrato = True And p_resultado.blnPeriodoAniversContr = True Then
                    p_resultado.dblValPrincReal = p_resultado.dblValPrincReal + p_resultado.dblValJurosReal + p_resultado.dblValCorrecao
                    p_resultado.dblValJurosReal = 0.0
                    p_resultado.dblValCorrecao = 0.0
                    p_resultado.dblValTxCorrecao = 1.0

                    p_resultado.dblValCorrecaoNObrig = p_resultado.dblValResiduo
                    p_resultado.dblValTxCorrecaoNObrig = 1.0 + (p_resultado.dblValTxCorrecaoNObrig - p_resultado.dblValTxCorrecaoEmb)

                End If
            Else
                ' Outside annual adjustment, correction runs from the correction start back to the
                ' instalment date, on value plus interest. It is skipped when a residue already
                ' exists or the parcel does not charge correction.
                If blnResAct = False And blnCobrarCorrecao Then
                    p_resultado.dblValCorrecao = ValorAtualVetor(dtmInicCorrecao, "C", p_dtmData,
                                                                 p_resultado.dblValorParcela + p_resultado.dblValJurosParcela,
                                                                 p_sngPorcMulta, p_sngJurosTaxaReal, p_dtmDataIdxParc, p_strIdx_Reaj, p_strTipo_Idx,
                                                                 oGerValIdx, oGerFeriados,
                                                                 0.0, infoPlanoIdxParcela.ComPlanoIndexador, infoPlanoIdxParcela, dblTaxaIdxObrig, 0, intRetroagirIdx,
                                                                 lngPosicao, p_strTipo_Prc, False,
                                                                 intCorrProRata, p_bytValidaFered, p_lngEmpresa,
                                                                 p_strNumObra, False, False, vetCalculoDetalhado, blnTemIndiceData, blnCorrecaoCrescente, 1, 2, drParcela("DataBaseResiduo_Ven"))

                    p_resultado.dblValTxCorrecao = dblTaxaIdxObrig

                    If p_resultado.dblValCorrecao < 0 And blnZerarCorrecaoNegativa Then p_resultado.dblValCorrecao = 0

                    ' In an anniversary period, the embedded part is moved into the principal, and
                    ' only the correction above it remains. Its multiplier is rebased the same way
                    ' as for the residue.
                    If p_blnAniversContrato = True And p_resultado.blnPeriodoAniversContr = True Then
                        p_resultado.dblValPrincReal = p_resultado.dblValPrincReal + p_resultado.dblValJurosReal + p_resultado.dblValCorrecaoEmb
                        p_resultado.dblValJurosReal = 0.0
                        p_resultado.dblValCorrecao = MetodosGerais.ArredN(p_resultado.dblValCorrecao - p_resultado.dblValCorrecaoEmb, 2)
                        p_resultado.dblValTxCorrecao = 1.0 + (p_resultado.dblValTxCorrecao - p_resultado.dblValTxCorrecaoEmb)
                    End If
                Else
                    p_resultado.dblValCorrecao = 0.0
                    p_resultado.dblValTxCorrecao = 1.0

                    If p_blnAniversContrato = True And p_resultado.blnPeriodoAniversContr = True Then
                        p_resultado.dblValPrincReal = p_resultado.dblValPrincReal + p_resultado.dblValJurosReal + p_resultado.dblValCorrecao
                        p_resultado.dblValJurosReal = 0.0
                    End If
                End If
                ' Residue and non-mandatory correction exist only in the annual adjustment branch,
                ' so here they are always neutral.
                p_resultado.dblValCorrecaoNObrig = 0.0
                p_resultado.dblValTxCorrecaoNObrig = 1.0
                p_resultado.dblValResiduo = 0.0
            End If

            ' Runs only if the flag is still set and was not set by the caller, and the index is
            ' not "R$". Outside present value, the flag is cleared once the instalment month is
            ' later than the reference month. The reference month is the correction date, or, for
            ' annual adjustment without residue, the month before the next adjustment period.
            If blnTemIndiceData = True And blnTemIndiceAntes = False And p_strIdx_Reaj <> "R$" Then
                If Not blnValorPresente Then
                    If p_blnReajAnu = False Then
                        If DateDiff(DateInterval.Month, dtmCorrecao, p_dtmData) > 0 Then blnTemIndiceData = False
                    Else
                        If p_blnGerarResiduo Then
                            If DateDiff(DateInterval.Month, dtmCorrecao, p_dtmData) > 0 Then blnTemIndiceData = False
                        Else
                            dtmDataRef = p_dtmDataResiduo.AddMonths(lngPeriodoMesReajuste * (lngMesesCorr + 1))
                            dtmDataRef = dtmDataRef.AddMonths(-1)
                            If DateDiff(DateInterval.Month, dtmDataRef, p_dtmData) > 0 Then blnTemIndiceData = False
                        End If
                    End If
                End If
            End If

            ' Without an index plan, the index type is the row's Tipo_idx converted with CByte,
            ' which throws for text that is not a number. With a plan, the plan supplies the type,
            ' the starting type and the start of adjustment for the correction start and group
            ' position.
            If infoPlanoIdxParcela.ComPlanoIndexador = False Then
                lngTipoIdx = CByte(p_strTipo_Idx)
                strTipoIdxInicio = p_strTipo_Idx
                dtmDataInicReajuste = drParcela("DtIdxParc_Prc")
            Else
                Dim infoTipoIdxObr As PlanoIndexadorParcela.ResultadoRetornarTipoIdx
                infoTipoIdxObr = infoPlanoIdxParcela.RetornarTipoIdx(dtmInicCorrecao, lngPosicao)
                lngTipoIdx = infoTipoIdxObr.TipoIdxEncontrado
                strTipoIdxInicio = infoTipoIdxObr.TipoIdxInicio
                dtmDataInicReajuste = infoTipoIdxObr.DataInicioReaj
            End If

            ' Outside annual adjustment, with a starting type of "0", the flag is forced back on
            ' when adjustment starts after the instalment month. It is also forced on when
            ' adjustment starts in the same month on a day other than the 1st.
            If p_blnReajAnu = False And strTipoIdxInicio = "0" And (DateDiff(DateInterval.Month, dtmDataInicReajuste, p_dtmData) < 0 Or DateDiff(DateInterval.Month, dtmDataInicReajuste, p_dtmData) = 0 And Day(dtmDataInicReajuste) <> 1) Then
                blnTemIndiceData = True
            End If

            ' intCorrecaoAtr is -1 or 0, so any nonzero value enables correction for delay. Its
            ' base is principal plus interest plus correction at this point, and its amount and
            ' rate come back through dblVlrIdxAtr and dblTaxaCorrAtr.
            If intCorrecaoAtr And blnCobrarCorrecao Then
                CalculaCorrecaoAtraso(dblVlrIdxAtr, dtmCorrecao, dtmInicCorrecao, p_resultado.dblValPrincReal + p_resultado.dblValJurosReal + p_resultado.dblValCorrecao,
                                   p_strIdx_Reaj, p_strTipo_Idx, infoPlanoIdxParcela.ComPlanoIndexador, infoPlanoIdxParcela,
                                   intRetroagirIdx, lngPosicao, lngCarenciaAtrasoCorrecao, dblTaxaCorrAtr,
                                   p_bytValidaFered, p_lngEmpresa, p_strNumObra, blnEspecialCalcAdmOwner, lngTipoIdx, oGerValIdx, oGerFeriados,
                                   vetCalculoDetalhado, blnCorrecaoCrescente, 3, blnCorrecaoAtrasoPerson, blnTemIndiceData,
                                   drParcela("DataBaseResiduo_Ven"), p_dtmDataIdxParc)
                p_resultado.dblValCorrecaoAtr = dblVlrIdxAtr
                p_resultado.dblValTxCorrecaoAtr = dblTaxaCorrAtr
            Else
                p_resultado.dblValCorrecaoAtr = 0.0
                p_resultado.dblValTxCorrecaoAtr = 0.0
            End If

            ' A negative correction for delay is zeroed only when the sale asks for negative
            ' corrections to be dropped.
            If p_resultado.dblValCorrecaoAtr < 0 And blnZerarCorrecaoNegativa Then p_resultado.dblValCorrecaoAtr = 0


            p_resultado.dblValJurosAtrResiduo = 0

            ' Late interest runs from the instalment date to the receipt date. Its base is
            ' principal, interest, correction and correction for delay. Any positive residue gets
            ' its own late interest in dblValJurosAtrResiduo, which is not included in the final
            ' value below.
            If blnCobrarJurosAtraso Then
                If p_resultado.dblValResiduo > 0 Then
                    p_resultado.dblValJurosAtrResiduo = ValorAtualVetor(dtmDataRec, "A", p_dtmData, p_resultado.dblValResiduo, p_sngPorcMulta, p_sngJurosTaxaReal, p_dtmDataIdxParc,
                                                        p_strIdx_Reaj, p_strTipo_Idx, oGerValIdx, oGerFeriados, 0.0,
                                                        False, Nothing, dblTaxaJurosAtraso, lngCarenciaAtraso, 0, 0, "", False, False,
                                                        p_bytValidaFered, p_lngEmpresa, p_strNumObra, False, drParcela("JuroAtrasoMensal_ven"),
                                                        Nothing, False, False, 1, 0, #12/30/1899#)
                End If

                p_resultado.dblValJuroAtraso = ValorAtualVetor(dtmDataRec, "A", p_dtmData,
                                                  p_resultado.dblValPrincReal + p_resultado.dblValJurosReal + p_resultado.dblValCorrecao + p_resultado.dblValCorrecaoAtr, p_sngPorcMulta,
                                                  p_sngJurosTaxaReal, p_dtmDataIdxParc, p_strIdx_Reaj, p_strTipo_Idx, oGerValIdx,
                                                  oGerFeriados, 0.0, False, Nothing,
                                                  dblTaxaJurosAtraso, lngCarenciaAtraso, 0, 0, "", False,
                                                  False, p_bytValidaFered, p_lngEmpresa, p_strNumObra, False, drParcela("JuroAtrasoMensal_ven"),
                                                  Nothing, False, False, 1, 0, #12/30/1899#)
                p_resultado.dblValTxJuroAtra = dblTaxaJurosAtraso
            Else
                p_resultado.dblValJuroAtraso = 0.0
                p_resultado.dblValTxJuroAtra = 0.0
            End If

            p_resultado.dblValMultaResiduo = 0

            ' The fine follows the same base and dates as late interest, plus the fractional-fine
            ' setting. The fine on a positive residue is kept apart in dblValMultaResiduo and is
            ' also left out of the final value.
            If p_blnMultaCalcAd Then
                If p_resultado.dblValResiduo > 0 Then
                    p_resultado.dblValMultaResiduo = ValorAtualVetor(dtmDataRec, "M", p_dtmData, p_resultado.dblValResiduo, _
                                                        p_sngPorcMulta, p_sngJurosTaxaReal, p_dtmDataIdxParc, _
                                                        p_strIdx_Reaj, p_strTipo_Idx, oGerValIdx, oGerFeriados, _
                                                        0.0, _
                                                        False, Nothing, dblTaxaMulta, _
                                                        lngCarenciaAtraso, 0, 0, "", False, False, p_bytValidaFered, p_lngEmpresa, p_strNumObra, p_blnMultaFrac, False,
                                                        Nothing, False, False, 1, 0, #12/30/1899#)
                End If
                p_resultado.dblValMulta = ValorAtualVetor(dtmDataRec, "M", p_dtmData,
                                             p_resultado.dblValPrincReal + p_resultado.dblValJurosReal + p_resultado.dblValCorrecao + p_resultado.dblValCorrecaoAtr, p_sngPorcMulta,
                                             p_sngJurosTaxaReal, p_dtmDataIdxParc, p_strIdx_Reaj, p_strTipo_Idx, oGerValIdx,
                                             oGerFeriados, 0.0, False, Nothing,
                                             dblTaxaMulta, lngCarenciaAtraso, 0, 0, "", False,
                                             False, p_bytValidaFered, p_lngEmpresa, p_strNumObra, p_blnMultaFrac, False,
                                             Nothing, False, False, 1, 0, #12/30/1899#)
                p_resultado.dblValTxMulta = dblTaxaMulta
            Else
                p_resultado.dblValMulta = 0
                p_resultado.dblValTxMulta = 0
            End If

            p_resultado.blnIndiceData = blnTemIndiceData

            ' The final value adds up the stored parts. For example, principal 1010, which
            ' includes a cost discount of 10, gives 1010 - 10 + interest 20 + correction 30 + late
            ' interest 5 + fine 21 + correction for delay 4 + slip fee 3 - tax discount 2 = 1081.
            p_resultado.dblValorParcela = MetodosGerais.ArredN(p_resultado.dblValPrincReal - p_resultado.dblValDescontoCusta + p_resultado.dblValJurosReal +
                p_resultado.dblValCorrecao + p_resultado.dblValJuroAtraso + p_resultado.dblValMulta + p_resultado.dblValCorrecaoAtr + p_resultado.dblValTaxaBoleto - _
                    p_resultado.dblValDescImposto, 2)

            If blnCalculoDetalhado Then p_resultado.vetCalculoDetalhado = vetCalculoDetalhado

            Return p_resultado

        Catch ex As Exception
            ' The exception is rethrown as is, keeping its original stack, so callers see the
            ' failure from the row read or helper call that raised it.
            Throw
        End Try

    End Function

End Class
