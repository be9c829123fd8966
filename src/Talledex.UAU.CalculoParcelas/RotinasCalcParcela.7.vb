Imports System.Math
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class RotinasCalcParcela

    ''' <summary>
    ''' Returns the interest for one installment and sets dblTxDeJurosCobrado to it as a fraction of
    ''' dblMontan, where 0.04 means 4%. intTipoAm 0 is compound, 1 Price, 2 Price with grace and 3
    ''' linear. lngParcela, intTotMesGradiente, dblCoef and dblSegTxJuros can change for the caller.
    ''' </summary>
    Function CalcDeJuros(ByVal dblTxJuros As Double, ByVal dblParcel As Double, ByVal dblMontan As Double, ByVal intTipoAm As Integer, ByRef lngParcela As Integer, ByRef intPosVet As Integer, ByRef intTotMesGradiente As Integer, ByVal blnDtJurosComJuros As Boolean, Optional ByRef dtmIniJur As Date = #12/30/1899#, Optional ByRef dtmIniPar As Date = #12/30/1899#, Optional ByRef dblCoef As Double = 0, Optional ByRef dblTxDeJurosCobrado As Double = 0, Optional ByVal bytBegin As Byte = 0, Optional ByVal bytTpVldFer As Byte = 0, Optional ByVal intCodEmp As Integer = 0, Optional ByVal strCodObr As String = "", Optional ByRef dblSegTxJuros As Double = 0, Optional dtmSegDtIniJuros As Date = #12/30/1899#, Optional lngSegParcela As Integer = 0, Optional ByVal oTVenc As Repositorio.TipoVencInfo = Nothing, Optional ByVal blnInfo As Boolean = False, Optional ByVal blnPVPriceProRata As Boolean = False, Optional ByVal dblTxJurosPriceProRata As Double = 0, Optional ByVal lngParcelaPriceProRata As Integer = 0, Optional ByVal dblTxJurosSegPriceProRata As Double = 0, Optional ByVal lngParcelaSegPriceProRata As Integer = 0) As Double
        Dim dtmDataReturn As Date
        Dim intPosVetJurosComp As Integer
        Dim intPosVetJurosCompSeg As Integer
        Dim dblJurosPeriodoComp As Double
        Dim dblJuros As Double = 0
        Dim dblJurosTotal As Double
        Dim dblValorPrice As Double
        Dim intPeriodoCorrecao As Integer
        Dim dblVlrCorrPrice2 As Double
        Dim intTotAdicPrice As Integer = 0

        Try

            'Se a taxa do primeiro juros for 0 ou o segundo, então o juros também será 0, não é necessário fazer as contas.
            If (blnInfo And dblTxJuros <= 0) Or (blnInfo = False And (intPosVet = -1 Or dblTxJuros <= 0)) Then
                dblTxDeJurosCobrado = 0
                CalcDeJuros = 0
                Exit Function
            End If
            'O vetor só é usado com dblTxJuros==0, entao esse else só deve acontecer nesse caso, caso contrario tambem não terá o tipo de vencimento, e as contas serão erradas.
            If blnInfo = False Then
                ' Reached whenever blnInfo is False with a positive rate and intPosVet other than
                ' -1, so without blnInfo only the zero result above can succeed.
                Throw New Exception("o parametro blnInfo deve sempre ser TRUE, e sempre deve passar a info do tipo de vencimento também.")
            End If

            ' Payments at the beginning add one due interval, in months for yearly types, to the
            ' Price exponent. Only type 1 uses it.
            If bytBegin = 1 Then
                intTotAdicPrice = oTVenc.Interv_tv
                If oTVenc.TipoInt_tv = "A" Then
                    intTotAdicPrice = intTotAdicPrice * 12
                End If
            Else
                intTotAdicPrice = 0
            End If
            'Justificativa para usar o tiporef: Como o juros agora pode ter varios calculos de juros, ao utilizar alguns juros que eram direto mensais,
            'acabavam que nao tinha um numero exato de meses, e quando entravam em juros compostos caiam em meses quebrados.
            'Ao usar a tiporef, os tipo de vencimentos sempre terão taxas que seria um numero exato de meses, diairo, anual...
            If dblSegTxJuros > 0 Then
                ' dblSegTxJuros is ByRef, so the caller's variable gets the converted value.
                dblSegTxJuros = UAUMath.ConverterSngDbl(dblSegTxJuros)
            End If
            Select Case intTipoAm

                'NAO ALTERE ESSES CASES.
                '******** Begin Juros Compostos *********************
                '*************************************************************
                Case Is = 0

                    ' Compound rate over lngParcela periods, e.g. 1% for 12 gives 0.126825.
                    dblTxDeJurosCobrado = ((1 + UAUMath.ConverterSngDbl(dblTxJuros)) ^ lngParcela) - 1
                    dblJuros = dblMontan * dblTxDeJurosCobrado

                    If lngSegParcela <> 0 AndAlso dblSegTxJuros > 0 Then
                        dblJurosTotal = dblJuros
                        ' The second rate compounds on principal plus the first interest. Example:
                        ' 1000 at 1% for 2 gives 20.10, then 1020.10 at 2% for 1 gives 20.40, for
                        ' a total of 40.50 and a rate of 0.0405.
                        Dim dblMontanBase As Double = dblMontan + dblJurosTotal
                        dblJurosPeriodoComp = ((1 + UAUMath.ConverterSngDbl(dblSegTxJuros)) ^ lngSegParcela) - 1

                        dblJuros = dblMontanBase * dblJurosPeriodoComp
                        dblJuros = dblJuros + dblJurosTotal

                        dblTxDeJurosCobrado = dblJuros / dblMontan

                    End If
                    '****************************************************************************
                    '******** Fim Juros Compostos *********************
                    '******** Begin Juros Simples **********************
                    '****************************************************************************
                Case Is = 1, 2

                    ' With a positive rate this is 0 only when dblParcel is 0. Type 1 returns zero
                    ' here because the Price formula divides by this kind of expression.
                    If ((((1 + dblTxJuros) ^ dblParcel) - 1) = 0) And (intTipoAm = 1) Then
                        dblJuros = 0
                        dblTxDeJurosCobrado = 0
                    Else

                        'Traz a taxa equivalente do perido do juros simples, para a taxa do periodo da parcela.
                        CalculaJurosEquivalente(dblTxJuros, dblParcel, intPosVet, dtmIniJur, dtmIniPar, dblCoef, intPosVetJurosComp, dblJurosPeriodoComp, blnDtJurosComJuros, intTipoAm, oTVenc, blnInfo)

                        ' A taxa equivalente é da represa com relação a parcela ao invés da parcela com relação a represa.
                        dblParcel = dblCoef * dblParcel
                        ' Only type 2 with a non-negative offset shortens lngParcela, by the
                        ' offset minus dblCoef. The caller sees it because lngParcela is ByRef,
                        ' and the Double result is rounded back to Integer.
                        If intTipoAm = 2 And intPosVetJurosComp >= 0 Then
                            lngParcela = lngParcela - (intPosVetJurosComp - dblCoef)
                        End If

                        ' Stays 0 unless the interest start falls after the installment start.
                        intTotMesGradiente = 0
                        If intPosVetJurosComp < 0 Then
                            'A data inicial do juros é anterior ou posterior a data inicial da parcela
                            dblParcel = dblParcel + intPosVetJurosComp
                            'Essa linha abaixo tem a intenção de arredondar pra baixo o periodo de juros, desconsiderando os meses quebrados,
                            '& o juros da propriedade de vencimento trata os meses quebrados cobrando juros normalmente na parcela final independente se estiver vencida ou nao
                            '& Usando essa logica  no programa de contas a receber, se tiver apenas uma parcela e uma coluna de juros, quando o juros está parametrizada com a carencia, a primeira parcela na 1ª alteração irá cobrar o juros apenas do tempo em atraso sem contar a carencia
                            dblParcel = (dblParcel \ dblCoef) * dblCoef
                            ' The line above rounds dblParcel down to a whole multiple of dblCoef,
                            ' and \ turns both operands into Long before dividing. Example:
                            ' dblCoef 3 and dblParcel 12 with offset -4 gives 8, then 6. A result
                            ' of 0 becomes 1 because the Price formula below divides by (1 +
                            ' rate)^dblParcel - 1.
                            If dblParcel = 0 Then
                                dblParcel = 1
                            End If

                            ' 99 means the holiday rule is read for intCodEmp and strCodObr. It
                            ' only feeds the DataTipoVenc calls below.
                            If bytTpVldFer = 99 Then
                                bytTpVldFer = Me.RetornarTipoValidaFeriado(intCodEmp, strCodObr)
                            End If
                            'Calcula a quantidade de meses dos juros.
                            Dim datVerificaMesmaDtReturn As Date = CDate("01/01/1973")
                            Select Case oTVenc.TipoInt_tv
                                Case "D"
                                    dtmDataReturn = Date.FromOADate(UAUMath.DataTipoVenc(CInt(dtmIniPar.ToOADate), oTVenc.Cod_tv, 0, bytTpVldFer, intCodEmp, strCodObr, False, oTVenc, blnInfo))
                                    If blnDtJurosComJuros Then
                                        ' Each pass feeds the last due date back into DataTipoVenc
                                        ' until the due date reaches the interest start. With
                                        ' blnDtJurosComJuros a date equal to the start ends the
                                        ' loop; otherwise the date must be strictly later. If a
                                        ' call returns the same date as the pass before, it
                                        ' throws, so the loop cannot spin forever.
                                        Do While (dtmIniJur > dtmDataReturn)
                                            dtmDataReturn = Date.FromOADate(UAUMath.DataTipoVenc(CInt(dtmDataReturn.ToOADate), oTVenc.Cod_tv, 0, bytTpVldFer, intCodEmp, strCodObr, False, oTVenc, blnInfo))
                                            If datVerificaMesmaDtReturn = dtmDataReturn Then
                                                Throw New Exception("Por favor verifique os parâmetros do tipo de vencimento :" & oTVenc.Cod_tv & Environment.NewLine & "Foi retornado uma data não esperada que poderá calcular o juros da parcela de forma incorreta!")
                                            End If
                                            datVerificaMesmaDtReturn = dtmDataReturn
                                        Loop
                                    Else
                                        Do While (dtmIniJur >= dtmDataReturn)
                                            dtmDataReturn = Date.FromOADate(UAUMath.DataTipoVenc(CInt(dtmDataReturn.ToOADate), oTVenc.Cod_tv, 0, bytTpVldFer, intCodEmp, strCodObr, False, oTVenc, blnInfo))
                                            If datVerificaMesmaDtReturn = dtmDataReturn Then
                                                Throw New Exception("Por favor verifique os parâmetros do tipo de vencimento :" & oTVenc.Cod_tv & Environment.NewLine & "Foi retornado uma data não esperada que poderá calcular o juros da parcela de forma incorreta!")
                                            End If
                                            datVerificaMesmaDtReturn = dtmDataReturn
                                        Loop
                                    End If
                                    ' Days from the interest start to the due date the loop
                                    ' stopped on. This replaces the offset from
                                    ' CalculaJurosEquivalente.
                                    intPosVetJurosComp = CInt(DateDiff(DateInterval.Day, dtmIniJur, dtmDataReturn))
                                Case Else
                                    ' The MM/yyyy round trip drops the day, so the loops compare
                                    ' whole months. This relies on the current culture parsing
                                    ' that text as month and year.
                                    dtmDataReturn = CDate(dtmIniPar.ToString("MM/yyyy"))
                                    dtmDataReturn = Date.FromOADate(UAUMath.DataTipoVenc(CInt(dtmDataReturn.ToOADate), oTVenc.Cod_tv, 0, bytTpVldFer, intCodEmp, strCodObr, False, oTVenc, blnInfo))
                                    If blnDtJurosComJuros Then
                                        Do While (CDate(dtmIniJur.ToString("MM/yyyy")) > CDate(dtmDataReturn.ToString("MM/yyyy")))
                                            dtmDataReturn = Date.FromOADate(UAUMath.DataTipoVenc(CInt(dtmDataReturn.ToOADate), oTVenc.Cod_tv, 0, bytTpVldFer, intCodEmp, strCodObr, False, oTVenc, blnInfo))
                                            If datVerificaMesmaDtReturn = dtmDataReturn Then
                                                Throw New Exception("Por favor verifique os parâmetros do tipo de vencimento :" & oTVenc.Cod_tv & Environment.NewLine & "Foi retornado uma data não esperada que poderá calcular o juros da parcela de forma incorreta!")
                                            End If
                                            datVerificaMesmaDtReturn = dtmDataReturn
                                        Loop
                                    Else
                                        Do While CDate(dtmIniJur.ToString("MM/yyyy")) >= (CDate(dtmDataReturn.ToString("MM/yyyy")))
                                            dtmDataReturn = Date.FromOADate(UAUMath.DataTipoVenc(CInt(dtmDataReturn.ToOADate), oTVenc.Cod_tv, 0, bytTpVldFer, intCodEmp, strCodObr, False, oTVenc, blnInfo))
                                            If datVerificaMesmaDtReturn = dtmDataReturn Then
                                                Throw New Exception("Por favor verifique os parâmetros do tipo de vencimento :" & oTVenc.Cod_tv & Environment.NewLine & "Foi retornado uma data não esperada que poderá calcular o juros da parcela de forma incorreta!")
                                            End If
                                            datVerificaMesmaDtReturn = dtmDataReturn
                                        Loop
                                    End If
                                    'Compara os meses e não os dia
                                    intPosVetJurosComp = CInt(DateDiff(DateInterval.Month, dtmIniJur, dtmDataReturn))
                            End Select
                            'O intTotMesGradiente é utilizado na visao de movimento para pintar de vermelho.
                            intTotMesGradiente = intPosVetJurosComp
                        End If
                        dblTxJuros = UAUMath.ConverterSngDbl(dblTxJuros)

                        'dblParcel é o número de períodos entre a DT de juros com a DT Parcela e não a carencia.
                        If intTipoAm = 1 Then
                            If dblSegTxJuros > 0 Then
                                ' This overwrites dblJurosPeriodoComp with the second rate's
                                ' period rate and sets intPosVetJurosCompSeg. dblCoef is rebuilt
                                ' from the same oTVenc, so it keeps its value.
                                CalculaJurosEquivalente(dblSegTxJuros, dblParcel, intPosVet, dtmSegDtIniJuros, dtmIniPar, dblCoef, intPosVetJurosCompSeg, dblJurosPeriodoComp, blnDtJurosComJuros, intTipoAm, oTVenc, blnInfo)
                                dblJurosPeriodoComp = UAUMath.ConverterSngDbl(dblJurosPeriodoComp)
                                dblValorPrice = ArredN((dblMontan * dblParcel) / dblCoef, 2)


                                ' Pro rata replaces the rounded PV. It does not divide by dblCoef,
                                ' and only the pro-rata rates and periods apply, not the date
                                ' offsets.
                                If blnPVPriceProRata Then
                                    dblValorPrice = (dblMontan * dblParcel) * (1 + dblTxJurosPriceProRata) ^ lngParcelaPriceProRata
                                    dblValorPrice = dblValorPrice * (1 + dblTxJurosSegPriceProRata) ^ lngParcelaSegPriceProRata
                                Else
                                    ' The first rate compounds for the periods before the second
                                    ' rate starts, and the second rate for the rest. Example: 5
                                    ' periods with 2 under the second rate gives (1 + first)^3
                                    ' times (1 + second)^2.
                                    If intPosVetJurosCompSeg >= 0 Then
                                        'Corrige o valor Principal com juros Compostos até a data de Implantação do Juros
                                        dblValorPrice = dblValorPrice * (1 + dblTxJuros) ^ (intPosVetJurosComp - intPosVetJurosCompSeg)
                                        dblValorPrice = dblValorPrice * (1 + dblSegTxJuros) ^ intPosVetJurosCompSeg
                                    Else
                                        'Corrige o valor Principal com juros Composto entre a data de implantação do juros e a DT da Parcela
                                        dblValorPrice = dblValorPrice * (1 + dblTxJuros) ^ intPosVetJurosComp
                                    End If
                                End If

                                'CM/QD - Cálculo original sem o ajuste de carência
                                dblJuros = (dblValorPrice * (((1 + dblSegTxJuros) ^ (dblParcel + intTotAdicPrice) * dblJurosPeriodoComp) / ((1 + dblSegTxJuros) ^ dblParcel - 1)) * (1 / (1 + dblJurosPeriodoComp))) - dblMontan

                            Else
                                dblJurosPeriodoComp = UAUMath.ConverterSngDbl(dblJurosPeriodoComp)
                                If blnPVPriceProRata Then
                                    dblValorPrice = (dblMontan * dblParcel) * (1 + dblTxJurosPriceProRata) ^ lngParcelaPriceProRata
                                Else
                                    dblValorPrice = ArredN((dblMontan * dblParcel) / dblCoef, 2)
                                    dblValorPrice = dblValorPrice * (1 + dblTxJuros) ^ intPosVetJurosComp
                                End If
                                ' Price payment on the corrected present value: PV times (1 +
                                ' rate)^(dblParcel + intTotAdicPrice) times the period rate, over
                                ' ((1 + rate)^dblParcel - 1), divided by (1 + period rate), minus
                                ' dblMontan. Example: dblMontan 1000, dblParcel 2, dblCoef 1, rate
                                ' 1%, no offset and no begin adjustment gives PV 2000, payment
                                ' 1004.98 and interest 4.98.
                                dblJuros = (dblValorPrice * (((1 + dblTxJuros) ^ (dblParcel + intTotAdicPrice) * dblJurosPeriodoComp) / ((1 + dblTxJuros) ^ dblParcel - 1)) * (1 / (1 + dblJurosPeriodoComp))) - dblMontan
                            End If

                            ' A non-positive result leaves the charged rate at 0, while dblJuros
                            ' is returned as computed.
                            If dblJuros > 0 Then
                                dblTxDeJurosCobrado = dblJuros / dblMontan
                            Else
                                dblTxDeJurosCobrado = 0
                            End If

                        ElseIf intTipoAm = 2 Then
                            ' This is the whole series, dblMontan times dblParcel over dblCoef,
                            ' rounded to cents. The ByRef rate output holds it as scratch until
                            ' the final rate is computed below.
                            dblValorPrice = ArredN((dblMontan * dblParcel) / dblCoef, 2)
                            'GUARDA O VALOR A SER CORRIGIDO
                            dblTxDeJurosCobrado = dblValorPrice

                            'Retorna o valor da prestação acrescida dos juros até a data final dos juros, usando os juros digitado
                            If dblSegTxJuros > 0 Then
                                CalculaJurosEquivalente(dblSegTxJuros, dblParcel, intPosVet, dtmSegDtIniJuros, dtmIniPar, dblCoef, intPosVetJurosCompSeg, dblJurosPeriodoComp, blnDtJurosComJuros, intTipoAm, oTVenc, blnInfo)
                                'CM/QD - Cálculo original sem ajuste para a carência
                                dblValorPrice = dblValorPrice * ((1 + UAUMath.ConverterSngDbl(dblTxJuros)) ^ (intPosVetJurosComp - intPosVetJurosCompSeg - dblCoef))
                                dblValorPrice = dblValorPrice * ((1 + UAUMath.ConverterSngDbl(dblSegTxJuros)) ^ intPosVetJurosCompSeg)
                            Else
                                'CM/QD - Cálculo original sem ajuste para a carência
                                dblValorPrice = dblValorPrice * (1 + UAUMath.ConverterSngDbl(dblTxJuros)) ^ (intPosVetJurosComp - dblCoef)
                            End If

                            '**************************
                            '******Aqui comeca o calculo da correcao das prestacoes vencidas
                            '*************************

                            dblJurosPeriodoComp = UAUMath.ConverterSngDbl(dblJurosPeriodoComp)

                            ' This is only the growth from compounding, spread evenly over the
                            ' installments below.
                            dblVlrCorrPrice2 = dblValorPrice - dblTxDeJurosCobrado

                            '*************************
                            '******Aqui termina o calculo da correcao das prestacoes vencidas
                            '******Agora eh apenas o calculo do restante a ser pago
                            '************************
                            '--' Para Price c\carencia 

                            ' obtem a nova estimativa da carencia(periodo de carencia)
                            intPeriodoCorrecao = CInt(Abs(Floor(-1 * ((lngParcela + lngSegParcela) / dblCoef))))

                            ' dblParcel / dblCoef is the installment count. The line above takes
                            ' the ceiling of (lngParcela + lngSegParcela) / dblCoef, so 5 / 3
                            ' gives 2. Interest is the period rate on one installment's share of
                            ' the corrected value, for each installment from that one to the last:
                            ' 4 installments and 2 give three shares.
                            dblJuros = dblJurosPeriodoComp * (dblValorPrice / (dblParcel / dblCoef)) * (((dblParcel / dblCoef) - intPeriodoCorrecao) + 1)

                            dblJuros = ArredN(dblJuros + (dblVlrCorrPrice2 / (dblParcel / dblCoef)), 2)


                            ' dblTxDeJurosCobrado still holds the uncorrected present value stored
                            ' above, so the rate is relative to one installment's original share.
                            ' It must not be reassigned before this line.
                            dblTxDeJurosCobrado = dblJuros / (dblTxDeJurosCobrado / (dblParcel / dblCoef))
                        End If
                    End If
                    '****************************************************************************
                    '******** Fim Juros Simples *********************
                    '******** Begin Juros Linear **********************
                    '****************************************************************************
                Case Is = 3
                    ' Linear: rate times periods with no compounding. Only the first part is
                    ' rounded to cents.
                    dblTxDeJurosCobrado = dblTxJuros * lngParcela
                    dblJuros = ArredN(dblMontan * dblTxDeJurosCobrado, 2)

                    If lngSegParcela <> 0 AndAlso dblSegTxJuros > 0 Then
                        dblJurosTotal = dblJuros
                        ' Unlike the compound case, the second rate applies to the original amount
                        ' only. Example: 1000 at 1% for 2 gives 20, then 2% for 1 adds 20, for a
                        ' rate of 0.04.
                        Dim dblMontanBase As Double = dblMontan
                        dblJurosPeriodoComp = dblSegTxJuros * lngSegParcela

                        dblJuros = dblMontanBase * dblJurosPeriodoComp
                        dblJuros = dblJuros + dblJurosTotal

                        dblTxDeJurosCobrado = dblJuros / dblMontan

                    End If
                    '****************************************************************************
                    '******** Fim Juros Linear *********************
            End Select

        Catch ex As Exception
            ' Rethrows unchanged, and ByRef outputs set before the failure keep their values.
            Throw
        End Try

        ' An intTipoAm outside 0 to 3 returns 0 and leaves dblTxDeJurosCobrado as passed.
        CalcDeJuros = dblJuros

    End Function
    ''' <summary>
    ''' Sets dblCoef to the base periods per due interval, in months for yearly types, and
    ''' dblJrsPeriodo to the rate for one interval. It also sets lngDiffDt to the offset between
    ''' interest start and installment start: positive when interest starts earlier, negative when
    ''' later.
    ''' </summary>
    Sub CalculaJurosEquivalente(ByVal dblTxJuros As Double, ByVal dblParcel As Double, ByVal intPosVet As Integer, ByVal dtmIniJur As Date, ByVal dtmIniPar As Date, ByRef dblCoef As Double, ByRef lngDiffDt As Integer, ByRef dblJrsPeriodo As Double, ByVal blnDtJurosComJuros As Boolean, ByVal intTipoAm As Integer, Optional ByVal oTVenc As Repositorio.TipoVencInfo = Nothing, Optional ByVal blnInfo As Boolean = False)
        If blnInfo = False Then
            Throw New Exception("o parametro blnInfo deve sempre ser informado como true e o oTvenc deve sempre ser informado")
        End If
        'Computa o fator de correção entre a data inicial do juros com 'Juros Compostos'.
        Select Case oTVenc.TipoInt_tv
            Case "D"
                dblCoef = oTVenc.Interv_tv
                If oTVenc.Interv_tv > 1 Then
                    If intTipoAm = 3 Then
                        dblJrsPeriodo = UAUMath.ConverterSngDbl(dblTxJuros) * (dblParcel * dblCoef / dblParcel)
                    Else
                        ' dblParcel * dblCoef / dblParcel equals dblCoef for any nonzero
                        ' dblParcel, and is NaN when dblParcel is 0. Example: 1% with interval 3
                        ' gives 1.01^3 - 1 = 0.030301.
                        dblJrsPeriodo = ((1 + UAUMath.ConverterSngDbl(dblTxJuros)) ^ (dblParcel * dblCoef / dblParcel)) - 1
                    End If
                Else
                    dblJrsPeriodo = UAUMath.ConverterSngDbl(dblTxJuros)
                End If
                If dtmIniJur < dtmIniPar Then
                    lngDiffDt = CLng(DateDiff(DateInterval.Day, dtmIniJur, dtmIniPar))

                ElseIf blnDtJurosComJuros = False Then
                    ' An interest start on or after the installment date counts the start day, so
                    ' the same day gives -1 and two days later gives -3.
                    lngDiffDt = -CLng(DateDiff(DateInterval.Day, dtmIniPar, dtmIniJur) + 1)

                ElseIf dtmIniJur > dtmIniPar Then
                    ' The whole dates are compared here, so only the same date gives 0.
                    lngDiffDt = -CLng(DateDiff(DateInterval.Day, dtmIniPar, dtmIniJur) + 1)

                Else
                    lngDiffDt = 0

                End If
            Case "M"
                dblCoef = oTVenc.Interv_tv
                If dblCoef > 1 Then
                    If intTipoAm = 3 Then
                        dblJrsPeriodo = UAUMath.ConverterSngDbl(dblTxJuros) * (dblParcel * dblCoef / dblParcel)
                    Else
                        dblJrsPeriodo = ((1 + dblTxJuros) ^ (dblParcel * dblCoef / dblParcel)) - 1
                    End If
                Else
                    dblJrsPeriodo = UAUMath.ConverterSngDbl(dblTxJuros)
                End If

                If CDate(dtmIniJur.ToString("MM/yyyy")) < CDate(dtmIniPar.ToString("MM/yyyy")) And blnDtJurosComJuros = False Then
                    lngDiffDt = CInt(DateDiff(DateInterval.Month, dtmIniJur, dtmIniPar))

                ElseIf CDate(dtmIniJur.ToString("MM/yyyy")) < CDate(dtmIniPar.ToString("MM/yyyy")) And blnDtJurosComJuros = True Then
                    ' blnDtJurosComJuros adds one interval to the month offset. Example: interest
                    ' in January, installment in March, interval 1 gives 3 instead of 2.
                    lngDiffDt = CLng(DateDiff(DateInterval.Month, dtmIniJur, dtmIniPar) + dblCoef)

                ElseIf blnDtJurosComJuros = False Then
                    ' The starting month is counted, so the same month gives -1.
                    lngDiffDt = -CLng(DateDiff(DateInterval.Month, dtmIniPar, dtmIniJur) + 1)

                ElseIf CDate(dtmIniJur.ToString("MM/yyyy")) > CDate(dtmIniPar.ToString("MM/yyyy")) Then
                    ' Here the starting month is not counted, and the same month falls through to
                    ' the cases below.
                    lngDiffDt = -DateDiff(DateInterval.Month, dtmIniPar, dtmIniJur)

                ElseIf intTipoAm = 2 Then
                    'Cobrando juros a data da parcela usado na modalidade price dia da carenciago corresponde ao ultimo dia do carencia.
                    lngDiffDt = CInt(dblCoef)
                Else
                    lngDiffDt = 0

                End If
            Case "A"
                ' Yearly intervals are counted in months, and the period rate always spans all of
                ' them, even for an interval of 1: 1% per month gives 1.01^12 - 1.
                dblCoef = (oTVenc.Interv_tv) * 12
                If CDate(dtmIniJur.ToString("MM/yyyy")) < CDate(dtmIniPar.ToString("MM/yyyy")) And blnDtJurosComJuros = False Then
                    lngDiffDt = CInt(DateDiff(DateInterval.Month, dtmIniJur, dtmIniPar))

                ElseIf CDate(dtmIniJur.ToString("MM/yyyy")) < CDate(dtmIniPar.ToString("MM/yyyy")) And blnDtJurosComJuros = True Then
                    lngDiffDt = CLng(DateDiff(DateInterval.Month, dtmIniJur, dtmIniPar) + dblCoef)

                ElseIf blnDtJurosComJuros = False Then
                    lngDiffDt = -CLng(DateDiff(DateInterval.Month, dtmIniPar, dtmIniJur) + 1)

                ElseIf CDate(dtmIniJur.ToString("MM/yyyy")) > CDate(dtmIniPar.ToString("MM/yyyy")) Then
                    lngDiffDt = -DateDiff(DateInterval.Month, dtmIniPar, dtmIniJur)

                ElseIf intTipoAm = 2 Then
                    'Cobrando juros a data da parcela usado na modalidade price dia da carenciago corresponde ao ultimo dia do carencia.
                    lngDiffDt = CInt(dblCoef)
                Else
                    lngDiffDt = 0

                End If

                If intTipoAm = 3 Then
                    dblJrsPeriodo = UAUMath.ConverterSngDbl(dblTxJuros) * (dblParcel * dblCoef / dblParcel)
                Else
                    dblJrsPeriodo = ((1 + UAUMath.ConverterSngDbl(dblTxJuros)) ^ (dblParcel * dblCoef / dblParcel)) - 1
                End If

        End Select

        ' Any other TipoInt_tv leaves the outputs as passed. A zero dblCoef becomes 1, so the
        ' divisions by dblCoef in CalcDeJuros do not divide by zero.
        dblCoef = IIf(dblCoef = 0, 1, dblCoef)
    End Sub
End Class
