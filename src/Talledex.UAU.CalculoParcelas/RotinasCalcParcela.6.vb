Imports Talledex.UAU.Repositorio

Partial Public Class RotinasCalcParcela

    '''OBS: 
    '''     DE ACORDO COM O VALOR DE INTTIPOAM, TEMOS O SEGUINTE: 
    '''              useAM - ARREDONDA O PERIODO PARA MES INTEIRO CASO SUA INTERVALO SEJA DIARIO 
    '''               useSA - SOMENTE EM CASO DE INTERVALO MENSAL O PRO-RATIO JUROS COMPOSTOS 
    '''              USESA (ANTIGO SEM ARRED) EM CASO DE INTERVALOR MENSAL O PRORATIO SERÁ CALCULADO EM JUROS SIMPLES
    Public Function TestaPeriodo(ByVal dtmDataJur As Date, ByVal dtmDataParc As Date, ByVal strFreq As String, ByRef dblTxDeJuros As Double,
                                 ByRef lngQtdeParc As Integer, ByRef intPosVet As Integer, ByVal intTipoAm As Integer,
                                 ByVal blnJurContrat As Boolean, ByVal dtmDataRec As Date, ByVal blnDtJurosComJuros As Boolean,
                                 ByRef dblSegTxDeJuros As Double, Optional ByVal dtmSegDtIniJuros As Date = #12:00:00 AM#,
                                 Optional ByRef lngSegQtdeParc As Integer = 0, Optional ByVal oTVenc As TipoVencInfo = Nothing, Optional ByVal blnInfo As Boolean = False,
                                 Optional ByVal blnCobrarJurosProRata As Boolean = False, Optional ByVal dataVencimento As Date = #12:00:00 AM#) As Double
        'TESTA PERIODO
        ' OBS: DE ACORDO COM O VALOR DE LNGTIPOAM TEMOS O SEGUINTE:
        '              TRUEAM - CALCULA PRO-RATA JUROS TOTALMENTE SIMPLES
        '              USEAM - ARREDONDA O PERIODO PARA MES OU ANO INTEIRO CASO SUA INTERVALO SEJA DIARIO
        '              USESA - SOMENTE EM CASO DE INTERVALO MENSAL O PRO-RATIO SERA CALCULADO EM JUROS SIMPLES
        '              USESA - SOMENTE EM CASO DE INTERVALO ANUAL O PRO-RATIO SERA CALCULADO EM JUROS SIMPLES (CUIDADO AO UTILIZAR ESTA OPÇÃO, POIS OCASIONA EFEITO SANFONA NO ALTERNA PARCELAS)
        '              USECOMPOSTO - CALCULA PRO-RATA JUROS TOTALMENTE COMPOSTOS
        REM -----------------------------------------------------------------------------------------------------------------------------------------

        Dim blnIsSegTaxa As Boolean

        Dim lngTesteG As Integer
        Dim strTipoIntTv As String = ""
        Dim Aux1 As Integer

        ' Returns the rate converted to one counting period and also writes it back through
        ' dblTxDeJuros. The number of periods goes to lngQtdeParc, and the part charged at the
        ' second rate goes to lngSegQtdeParc. Any early exit returns 0 with zero periods.
        Try
            If oTVenc Is Nothing Then

                ' When no interval info is passed, it is looked up by frequency. A frequency with
                ' no entry yields 0 periods and no interest.
                oTVenc = GlobaisParcelas.ListaTvenc.Item(strFreq)

                If oTVenc Is Nothing Then
                    TestaPeriodo = 0
                    lngQtdeParc = 0
                    Exit Function
                End If
            End If

            strTipoIntTv = oTVenc.TipoInt_tv
            Aux1 = oTVenc.Interv_tv

            If (intTipoAm = TRUEAM And intTipoAm = USECOMPOSTO) Then blnDtJurosComJuros = False

            'SEGUNDA TAXA
            blnIsSegTaxa = (dblSegTxDeJuros > 0)

            If strTipoIntTv = "D" Then
                If blnDtJurosComJuros = False Then
                    If DateTime.Compare(dtmDataParc, dtmDataJur) <= 0 Or dblTxDeJuros = 0 Then
                        TestaPeriodo = 0
                        lngQtdeParc = 0
                        Exit Function
                    End If
                Else
                    ' When interest is charged on the start date itself, an installment due that
                    ' same day still counts, so the test is < 0 rather than <= 0.
                    If DateTime.Compare(dtmDataParc, dtmDataJur) < 0 Or dblTxDeJuros = 0 Then
                        TestaPeriodo = 0
                        lngQtdeParc = 0
                        Exit Function
                    End If
                End If

            ElseIf strTipoIntTv = "M" Or strTipoIntTv = "A" Then
                If blnDtJurosComJuros = False Then
                    If blnCobrarJurosProRata Then
                        If (DateTime.Compare(dtmDataParc, dtmDataJur) <= 0) Or dblTxDeJuros = 0 Then
                            TestaPeriodo = 0
                            lngQtdeParc = 0
                            Exit Function
                        End If
                    Else
                        ' Both dates are moved to the first of their month, so a due date in the
                        ' same month as the interest start gives no interest unless pro rata is
                        ' on. The string is parsed with the current culture, so a day-first date
                        ' format is assumed.
                        If (DateTime.Compare(CDate("01/" & dtmDataParc.ToString("MM/yyyy")), CDate("01/" & dtmDataJur.ToString("MM/yyyy"))) <= 0) Or dblTxDeJuros = 0 Then
                            TestaPeriodo = 0
                            lngQtdeParc = 0
                            Exit Function
                        End If
                    End If
                Else
                    If blnCobrarJurosProRata Then
                        If (DateTime.Compare(dtmDataParc, dtmDataJur) < 0) Or dblTxDeJuros = 0 Then
                            TestaPeriodo = 0
                            lngQtdeParc = 0
                            Exit Function
                        End If
                    Else
                        If (DateTime.Compare(CDate("01/" & dtmDataParc.ToString("MM/yyyy")), CDate("01/" & dtmDataJur.ToString("MM/yyyy"))) < 0) Or dblTxDeJuros = 0 Then
                            TestaPeriodo = 0
                            lngQtdeParc = 0
                            Exit Function
                        End If
                    End If
                End If
            End If

            'INICIALIZA VARIÁVEIS.
            If (DateTime.Compare(dataVencimento, #12:00:00 AM#) = 0) Then
                ' The default date means no due date was passed, so the installment date is used
                ' instead.
                dataVencimento = dtmDataParc
            End If

            'Ao realizar baixa do financiamento,
            'o valor do juros em atraso era calculado 
            'de acordo com data contrato quando se utiliza DATA CONTRATO + D1,
            'na baixa o calculo dos juros em atraso eram mantidos
            'com data final.
            If (blnJurContrat And DateTime.Compare(dtmDataRec, dataVencimento) > 0 And Not (intTipoAm = USEAM Or intTipoAm = USESA)) Then
                ' A daily contract always extends to the receipt date. A monthly or yearly one
                ' extends only if at least one month boundary is crossed.
                If (strTipoIntTv = "D") Then
                    dtmDataParc = dtmDataRec
                ElseIf (DateDiff(DateInterval.Month, dtmDataParc, dtmDataRec) > 0) Then
                    dtmDataParc = dtmDataRec
                End If
            End If

            'SE A FREQUENCIA DO CONTRATO FOR DIARIA
            If strTipoIntTv = "D" Then

                If intTipoAm = USECOMPOSTO Then
                    ' Simple division of the rate by the interval, e.g. 0.03 over an interval of 3
                    ' gives 0.01. An interval of 0 is treated as 1.
                    dblTxDeJuros = UAUMath.ConverterSngDbl(dblTxDeJuros) / IIf(Aux1 = 0, 1, Aux1)
                    If blnIsSegTaxa Then
                        dblSegTxDeJuros = UAUMath.ConverterSngDbl(dblSegTxDeJuros) / IIf(Aux1 = 0, 1, Aux1)
                    End If
                Else
                    ' Compound root of the rate, e.g. 0.03 over an interval of 3 gives
                    ' 1.03^(1/3)-1, about 0.0099.
                    dblTxDeJuros = ((1 + UAUMath.ConverterSngDbl(dblTxDeJuros)) ^ (1 / CDbl(IIf(Aux1 = 0, 1, Aux1)))) - 1
                    If blnIsSegTaxa Then
                        dblSegTxDeJuros = ((1 + UAUMath.ConverterSngDbl(dblSegTxDeJuros)) ^ (1 / CDbl(IIf(Aux1 = 0, 1, Aux1)))) - 1
                    End If
                End If

                lngQtdeParc = DateDiff(DateInterval.Day, dtmDataJur, dtmDataParc)

                'TRATAMENTO PARA PRIMEIRA PARCELA
                lngTesteG = lngQtdeParc
                Select Case lngTesteG
                        'CÁLCULO PARA O PRIMEIRO PERÍODO
                    Case 0
                        ' A zero-day span on the same date charges one full interval.
                        If (DateTime.Compare(dtmDataJur, dtmDataParc) = 0) Then
                            lngQtdeParc = Aux1
                        End If
                End Select

                'CÁLCULO DE SEGUNDA TAXA
                lngSegQtdeParc = 0
                If blnIsSegTaxa Then
                    ' Periods after the second start date move to the second rate and are taken
                    ' out of the first count. A second start date on or after the installment date
                    ' moves nothing.
                    If DateTime.Compare(dtmDataParc, dtmSegDtIniJuros) > 0 Then
                        lngSegQtdeParc = DateDiff(DateInterval.Day, dtmSegDtIniJuros, dtmDataParc)
                    End If
                    lngQtdeParc = lngQtdeParc - lngSegQtdeParc
                End If

                'SE A FREQUENCIA DO JUROS FOR MENSAL
            ElseIf strTipoIntTv = "M" Then

                If intTipoAm = USECOMPOSTO Then
                    dblTxDeJuros = UAUMath.ConverterSngDbl(dblTxDeJuros) / IIf(Aux1 = 0, 1, Aux1)
                    If blnIsSegTaxa Then
                        dblSegTxDeJuros = UAUMath.ConverterSngDbl(dblSegTxDeJuros) / IIf(Aux1 = 0, 1, Aux1)
                    End If
                Else
                    dblTxDeJuros = ((1 + UAUMath.ConverterSngDbl(dblTxDeJuros)) ^ (1 / CDbl(IIf(Aux1 = 0, 1, Aux1)))) - 1
                    If blnIsSegTaxa Then
                        dblSegTxDeJuros = ((1 + UAUMath.ConverterSngDbl(dblSegTxDeJuros)) ^ (1 / CDbl(IIf(Aux1 = 0, 1, Aux1)))) - 1
                    End If
                End If

                ' DateDiff counts month boundaries, so 31 Jan to 1 Feb is already 1.
                lngQtdeParc = DateDiff(DateInterval.Month, dtmDataJur, dtmDataParc)
                Select Case intTipoAm
                    Case USEAM
                        ' Under USEAM, an installment in the same month as the interest start is
                        ' charged one full interval.
                        If (dtmDataJur.ToString("MM/yyyy") = dtmDataParc.ToString("MM/yyyy") And lngQtdeParc = 0) Then
                            lngQtdeParc = Aux1
                        End If
                    Case USESA
                        ' Under USESA, charging interest on the start date adds one interval to
                        ' the count.
                        If blnDtJurosComJuros Then lngQtdeParc = lngQtdeParc + Aux1
                End Select

                'CÁLCULO DE SEGUNDA TAXA
                lngSegQtdeParc = 0
                If blnIsSegTaxa Then
                    If DateTime.Compare(dtmDataParc, dtmSegDtIniJuros) > 0 Then
                        lngSegQtdeParc = DateDiff(DateInterval.Month, dtmSegDtIniJuros, dtmDataParc)
                    End If
                    lngQtdeParc = lngQtdeParc - lngSegQtdeParc
                End If

                'SE A FREQUENCIA DO JUROS FOR ANUAL
            ElseIf strTipoIntTv = "A" Then
                If intTipoAm = USECOMPOSTO Then
                    ' Converts the yearly rate to a monthly one, e.g. 0.12 with an interval of 1
                    ' gives 0.01. Counts stay in months.
                    dblTxDeJuros = UAUMath.ConverterSngDbl(dblTxDeJuros) / (12 * (IIf(Aux1 = 0, 1, Aux1)))
                    If blnIsSegTaxa Then
                        dblSegTxDeJuros = UAUMath.ConverterSngDbl(dblSegTxDeJuros) / (12 * (IIf(Aux1 = 0, 1, Aux1)))
                    End If
                Else
                    ' The exponent is 1 over 12 times the interval, e.g. with an interval of 1,
                    ' 1.12^(1/12)-1 is about 0.0095.
                    dblTxDeJuros = ((1 + UAUMath.ConverterSngDbl(dblTxDeJuros)) ^ (1 / CDbl(12 * (IIf(Aux1 = 0, 1, Aux1))))) - 1
                    If blnIsSegTaxa Then
                        dblSegTxDeJuros = ((1 + UAUMath.ConverterSngDbl(dblSegTxDeJuros)) ^ (1 / CDbl(12 * (IIf(Aux1 = 0, 1, Aux1))))) - 1
                    End If
                End If

                lngQtdeParc = DateDiff(DateInterval.Month, dtmDataJur, dtmDataParc)
                Select Case intTipoAm
                    Case USESA
                        If blnDtJurosComJuros Then lngQtdeParc = lngQtdeParc + (12 * Aux1)
                    Case Else
                        ' A yearly span that starts and ends on the same date is charged as a full
                        ' 12 months.
                        If lngQtdeParc < 12 And DateTime.Compare(dtmDataJur, dtmDataParc) = 0 Then
                            lngQtdeParc = 12
                        End If
                End Select

                'CÁLCULO DE SEGUNDA TAXA
                lngSegQtdeParc = 0
                If blnIsSegTaxa Then
                    If DateTime.Compare(dtmDataParc, dtmSegDtIniJuros) > 0 Then
                        lngSegQtdeParc = DateDiff(DateInterval.Month, dtmSegDtIniJuros, dtmDataParc)
                    End If
                    lngQtdeParc = lngQtdeParc - lngSegQtdeParc
                End If

            End If

            ' Pro rata replaces the month counts with 360-day counts and turns the monthly rate
            ' into a daily one. TRUEAM uses the 30th root; otherwise the rate is divided by 30,
            ' e.g. 0.03 gives 0.001.
            If blnCobrarJurosProRata And Not (strTipoIntTv = "D") Then
                'pro rata
                If intTipoAm = TRUEAM Then
                    dblTxDeJuros = ((1 + dblTxDeJuros) ^ (1 / 30)) - 1
                    If blnIsSegTaxa Then
                        dblSegTxDeJuros = ((1 + UAUMath.ConverterSngDbl(dblSegTxDeJuros)) ^ (1 / 30)) - 1
                    End If
                Else
                    dblTxDeJuros = UAUMath.ConverterSngDbl(dblTxDeJuros) / 30
                    If blnIsSegTaxa Then
                        dblSegTxDeJuros = UAUMath.ConverterSngDbl(dblSegTxDeJuros) / 30
                    End If
                End If

                lngQtdeParc = UAUMath.Dias360(dtmDataJur, dtmDataParc)
                lngSegQtdeParc = 0
                If blnIsSegTaxa Then
                    If DateTime.Compare(dtmDataParc, dtmSegDtIniJuros) > 0 Then
                        lngSegQtdeParc = UAUMath.Dias360(dtmSegDtIniJuros, dtmDataParc)
                    End If
                    lngQtdeParc = lngQtdeParc - lngSegQtdeParc
                End If
            End If

            TestaPeriodo = dblTxDeJuros

        Catch ex As Exception
            ' Rethrows with the original stack trace intact.
            Throw
        End Try
    End Function

End Class
