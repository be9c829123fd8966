Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class RotinasCalcParcela '***** arquivo de RotinasCalcParcela

    Sub VlrPrincJurosPrice(dblVlrParc As Double, dblTxJuros As Double, intTotFrequ As Integer, intTotParcela As Integer, dtmIniJur As Date, dtmIniParc As Date, intQualParcela As Integer, dtmVenci As Date, ByRef dblRPrinc As Double, ByRef dblRJuros As Double, bytBegin As Byte, intTotMesGradiente As Integer, intPosVet As Integer, Optional ByVal blnDesconto As Boolean = False, Optional oTVenc As Repositorio.TipoVencInfo = Nothing, Optional ByVal blnInfo As Boolean = False)
        Dim intTotAux As Integer = 0
        Dim strTipoUnid As String = ""
        Dim strTipoUnidJuros As String = ""
        Try
            If Not IsNothing(oTVenc) Then
                strTipoUnidJuros = oTVenc.TipoInt_tv
            End If
            If blnDesconto = False Then
                ' A single instalment starts on its own due date.
                If intTotParcela = 1 Then
                    dtmIniParc = dtmVenci
                End If
                Select Case strTipoUnidJuros
                    Case "D"
                        ' Interest starting on the due date leaves no periods to discount.
                        If dtmIniJur = dtmVenci Then intQualParcela = 0
                        strTipoUnid = "d"
                    Case "M", "A"
                        ' Monthly and yearly compare month and year only.
                        If dtmIniJur.ToString("MM/yyyy") = dtmVenci.ToString("MM/yyyy") Then intQualParcela = 0
                        strTipoUnid = "m"
                End Select
                ' Counts periods, not instalments. Example: 12 instalments × frequency 3 = 36.
                intTotParcela = intTotParcela * intTotFrequ 'MA#570
                Select Case dtmIniJur
                    Case Is > dtmIniParc
                        ' Interest starts after the instalments: the Begin offset (bytBegin ×
                        ' intTotFrequ) is added and the gap in periods subtracted. Example: 12
                        ' instalments, frequency 1, Begin 1, gap 2 gives 11 periods;
                        ' instalment 3 then gives intTotAux = 11 − 4 = 7.
                        intTotParcela = intTotParcela + bytBegin * intTotFrequ - Math.Abs(DateDiff(ConvertToEnumDateInterval(strTipoUnid), dtmIniJur, dtmIniParc)) 'FBL
                        intTotAux = intTotParcela - (intQualParcela + intTotFrequ) 'FBL
                    Case Is <= dtmIniParc
                        intQualParcela = intQualParcela - Math.Abs(DateDiff(ConvertToEnumDateInterval(strTipoUnid), dtmIniJur, dtmIniParc)) 'FBL
                        intTotAux = intTotParcela + Math.Abs(DateDiff(ConvertToEnumDateInterval(strTipoUnid), dtmIniJur, dtmIniParc)) - (intQualParcela + intTotFrequ) 'FBL
                End Select
                dblRJuros = 0
                ' Grace months: the whole instalment is first discounted by intTotMesGradiente
                ' periods and the difference counted as interest. Example: 1000 at 1% over 2
                ' months gives 980.30 plus 19.70. The reduced value is then discounted again
                ' below.
                If intTotMesGradiente > 0 Then
                    dblRPrinc = MetodosGerais.ArredN(dblVlrParc / ((1 + UAUMath.ConverterSngDbl(dblTxJuros)) ^ intTotMesGradiente), 2)
                    dblRJuros = MetodosGerais.ArredN(dblVlrParc - dblRPrinc, 2)
                    dblVlrParc = dblRPrinc
                End If
                dblRPrinc = MetodosGerais.ArredN(dblVlrParc / ((1 + UAUMath.ConverterSngDbl(dblTxJuros)) ^ intTotAux), 2)
                ' Interest is added here, not overwritten, so the grace interest is kept.
                ' Principal plus interest always adds up to dblVlrParc at two decimals.
                dblRJuros = dblRJuros + MetodosGerais.ArredN(dblVlrParc - dblRPrinc, 2)
            Else
                ' Discount mode uses the instalment position as the exponent with no rounding,
                ' and leaves the caller's dblRJuros untouched.
                intTotAux = intQualParcela
                dblRPrinc = dblVlrParc / ((1 + UAUMath.ConverterSngDbl(dblTxJuros)) ^ intTotAux)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna o valor presente de uma determinada prestação
    ''' </summary>
    ''' <param name="dtmDataCalculo"> Data do calculo do valor</param>
    ''' <param name="dblPrincipal"> Principal da prestação</param>
    ''' <param name="dblVlrJuros"> Taxa JuroNad</param>
    ''' <param name="dtmVencimento"> Data de vencimento</param>
    ''' <param name="dtmJuros"> Data dos juros</param>
    ''' <param name="intTipoAmort"> Tipo de amortização</param>
    ''' <param name="intPosVet"> Posição da prestação no vetor</param>
    ''' <param name="dblJurosAtual"> Taxa de juros mensal do contrato</param>
    ''' <param name="blnAntecipacaoLinear"> Flag de antecipação linear</param>
    ''' <param name="blnDtJurosComJuros">  Flag de .cobrar juros sobre o principal e juros</param>
    ''' <param name="bytBegin">  Flag de parcela Begin (inicio do mês)</param>
    ''' <param name="oTVenc">  Tipo de vencimento</param>
    ''' <param name="blnInfo">  Flag com True caso ocorra erro, assume o valor padrao</param>
    ''' <param name="blnCobrarJurosProRata">  Flag de cobrar juros proporcionais</param>
    ''' <returns>valor conforme calculado do valor presente</returns>
    ''' <remarks></remarks>
    Function ValorPresente(dtmDataCalculo As Date, dblPrincipal As Double, dblVlrJuros As Double, dtmVencimento As Date, dtmJuros As Date, intTipoAmort As Integer, intPosVet As Integer, dblJurosAtual As Double, blnAntecipacaoLinear As Boolean, blnDtJurosComJuros As Boolean, bytBegin As Byte, Optional ByVal oTVenc As Repositorio.TipoVencInfo = Nothing,
                            Optional ByVal blnInfo As Boolean = False, Optional blnCobrarJurosProRata As Boolean = False, Optional ByVal dtmInicioSegundoJuros As Date = Nothing, Optional dblTaxaSegundoJuros As Double = 0, Optional blnCobrarJurosProRataPrimeiroMes As Boolean = False,
                            Optional ByVal blnPVPriceProRata As Boolean = False
    ) As Double
        Dim dblPVAux As Double = 0
        Dim intDiasUsu As Integer
        Dim dtmVecAux As Date
        Dim intDiasOri As Integer
        Dim strTipoQtdJuros As String = ""
        Dim intNumDivd As Single
        Dim dblTaxaMensalAux As Double
        Dim dblTaxaMensalSegundaTaxaAux As Double
        Dim dtmDataCalculoMensagem As Date
        Dim dblJurosPrimeiraTaxaHoje As Double
        Dim intDiasSegundaTaxa As Integer
        Try
            ' Converted before any comparison below uses it.
            dtmInicioSegundoJuros = MetodosGerais.ConverterDataNulaVb6ParaNet(dtmInicioSegundoJuros)
            ' oTVenc must be supplied despite being Optional, since it is read with no Nothing
            ' check.
            strTipoQtdJuros = oTVenc.TipoInt_tv
            Dim intIntervalo As Integer = oTVenc.Interv_tv
            ' Any other code leaves both rate factors and intNumDivd at 0.
            Select Case strTipoQtdJuros
                Case "D"
                    dblTaxaMensalAux = 1 + UAUMath.ConverterSngDbl(dblJurosAtual)
                    dblTaxaMensalSegundaTaxaAux = 1 + UAUMath.ConverterSngDbl(dblTaxaSegundoJuros)
                    intNumDivd = 1
                Case "M", "A"
                    If blnCobrarJurosProRata = True Or blnCobrarJurosProRataPrimeiroMes = True Then
                        dblTaxaMensalAux = 1 + UAUMath.ConverterSngDbl(dblJurosAtual)
                        dblTaxaMensalSegundaTaxaAux = 1 + UAUMath.ConverterSngDbl(dblTaxaSegundoJuros)
                    Else
                        'PROBLEMA SE TIVER USANDO TAXA MENSAL OU ANUAL..AS VEZES VAI SER USADA COMO TAXA ANUAL E AS VEZES COMO TAXA MENSAL
                        'EM CASO DE PREST.ANUAL ,POREM DEVE SER TRATADA SEMPRE COMO TAXA ANUAL PORQUE PV CORRETO COMO TAXA ANUAL =9193817758276
                        'SE OPTARMOS POR TRATAR SEMPRE COMO MENSAL QUE MUDARIA DEPENDENDO NO PV, PEGARIAMOS A TAXA MENSAL SOBRE AS 12 PREST. SERIA 919681815748
                        If intTipoAmort = 3 Then
                            ' Linear types use r/30 per day. Example: 3% gives 1.001, so 60
                            ' days gives 1.06.
                            dblTaxaMensalAux = 1 + UAUMath.ConverterSngDbl(dblJurosAtual) * (1 / 30)
                            dblTaxaMensalSegundaTaxaAux = 1 + UAUMath.ConverterSngDbl(dblTaxaSegundoJuros) * (1 / 30)
                        Else
                            ' Daily factor taken so that 30 days compound back to exactly one
                            ' period's rate. Example: 1% gives 1.01^(1/30), and to the 30th
                            ' power that is 1.01. This also holds for "A", where only
                            ' intNumDivd changes.
                            dblTaxaMensalAux = (1 + UAUMath.ConverterSngDbl(dblJurosAtual)) ^ (1 / 30)
                            dblTaxaMensalSegundaTaxaAux = (1 + UAUMath.ConverterSngDbl(dblTaxaSegundoJuros)) ^ (1 / 30)
                        End If
                        ' Unless the PV is for a pro-rata Price contract, all dates are cut to
                        ' the 1st of their month. Whole months are then counted and the day of
                        ' the month is ignored.
                        If CDate(dtmDataCalculo.ToString("MM/yyyy")) <= CDate(dtmJuros.ToString("MM/yyyy")) AndAlso Not (blnPVPriceProRata And intTipoAmort = 1) Then
                            dtmDataCalculo = CDate(dtmDataCalculo.ToString("MM/yyyy")) '- novo
                            dtmVencimento = CDate(dtmVencimento.ToString("MM/yyyy"))
                            dtmJuros = CDate(dtmJuros.ToString("MM/yyyy")) '- novo
                            ' Truncated too, so the second-rate start compares on the same
                            ' monthly basis.
                            dtmInicioSegundoJuros = CDate(dtmInicioSegundoJuros.ToString("MM/yyyy"))
                        End If
                    End If
                    ' Days in one period on a 360-day year. With interval 3, "M" gives 90
                    ' days.
                    intNumDivd = IIf(strTipoQtdJuros = "M", 30, 360)
            End Select
            If intTipoAmort = 1 Then
                If dtmDataCalculo < dtmJuros Then
                    ' Price: a calculation date before interest start moves to the interest
                    ' start. For a Begin instalment it moves one period earlier, e.g. 30 days
                    ' for a monthly interval of 1.
                    dtmDataCalculo = IIf(bytBegin = 1, dtmJuros.AddDays(-1 * (intNumDivd * intIntervalo)), dtmJuros)
                End If
            End If
            If dtmDataCalculo < dtmVencimento And dtmVencimento >= dtmJuros Then
                Select Case intTipoAmort 'Antecipação linear fica de fora para não adiantar os juros (somente as parcelas)
                    Case Else
                        ' 30/360 days from the later of the calculation date and interest
                        ' start to the due date. The count is 0 if the due date is not later
                        ' or comes before interest start.
                        intDiasUsu = UAUMath.Dias360(IIf(dtmDataCalculo >= dtmJuros, dtmDataCalculo, dtmJuros), dtmVencimento, 0)
                End Select
                'RENEGOCIACAO: Se o begin é true, então tem que acrescentar um mês para retornar o
                'valor no inicio do mês
                If intTipoAmort = 1 And bytBegin = 1 Then
                    Using conf As New GerConfiguracoesUAU()
                        ' One extra period of days, so the value is returned at the start of
                        ' the period.
                        intDiasUsu = intDiasUsu + (intNumDivd * intIntervalo)
                    End Using
                End If
            Else
                intDiasUsu = 0
            End If
            ' Days after the second rate's start are moved out of intDiasUsu, so each day is
            ' discounted by one rate only. Example: 90 days with the second rate starting 30
            ' days before the due date gives 60 days plus 30.
            If dtmDataCalculo < dtmVencimento And dtmVencimento > dtmInicioSegundoJuros Then
                'fz a contagem de uma segunda taxa somente se data de calculo maior que o inicio da nva taxa 
                If dtmDataCalculo > dtmInicioSegundoJuros Then
                    intDiasSegundaTaxa = UAUMath.Dias360(dtmDataCalculo, dtmVencimento, 0)
                Else
                    intDiasSegundaTaxa = UAUMath.Dias360(dtmInicioSegundoJuros, dtmVencimento, 0)
                End If
                intDiasUsu = intDiasUsu - intDiasSegundaTaxa
            Else
                intDiasSegundaTaxa = 0
            End If
            dblPVAux = dblPrincipal + dblVlrJuros
            Select Case intTipoAmort
                Case 1
                    ' Pro-rata charging always yields 0 for every amortization type.
                    If blnCobrarJurosProRata Then
                        dblTaxaMensalAux = 0
                        dblPVAux = 0
                    Else
                        ' Also 0 when the factor would fall below 1 (a negative rate or day
                        ' count) or there are no days, unless second-rate days exist.
                        If (dtmVencimento < dtmJuros Or (dblTaxaMensalAux ^ intDiasUsu) < 1 Or intDiasUsu = 0) And intDiasSegundaTaxa = 0 Then ' Caso estiver calculando uma prest antes data juros, inicializa taxa e valor
                            dblTaxaMensalAux = 0
                            dblPVAux = 0
                        Else 'Avalia a taxa de juros somente se principal e juros são maiores que zero, pois itens com taxa negativa (multa e juro maior,nao iram gerar principal e juros)
                            'Segunda Taxa
                            If intDiasSegundaTaxa > 0 Then
                                ' The two rate factors multiply, so the order of the divisions
                                ' does not matter.
                                dblTaxaMensalSegundaTaxaAux = dblTaxaMensalSegundaTaxaAux ^ intDiasSegundaTaxa
                                dblPVAux = dblPVAux / dblTaxaMensalSegundaTaxaAux
                            End If
                            'Fim Segunda Taxa
                            dblTaxaMensalAux = dblTaxaMensalAux ^ intDiasUsu
                            dblPVAux = dblPVAux / dblTaxaMensalAux
                        End If
                    End If
                Case 0, 2
                    If blnCobrarJurosProRata Then
                        dblTaxaMensalAux = 0
                        dblPVAux = 0
                    Else
                        ' With blnDtJurosComJuros, zero days returns principal plus interest
                        ' undiscounted.
                        If (dtmVencimento < dtmJuros Or (dblTaxaMensalAux ^ intDiasUsu) < 1 Or (intDiasUsu = 0 And blnDtJurosComJuros = False)) And intDiasSegundaTaxa = 0 Then
                            dblTaxaMensalAux = 0
                            dblPVAux = 0
                        Else 'Avalia a taxa de juros somente se principal e juros são maiores que zero, pois itens com taxa negativa (multa e juro maior,nao iram gerar principal e juros)
                            If dtmDataCalculo < dtmJuros Then
                                dblTaxaMensalAux = dblTaxaMensalAux ^ intDiasUsu
                                ' Before interest start the PV is the principal alone, with
                                ' the interest dropped and no discount.
                                dblPVAux = dblPrincipal
                            Else
                                'Segunda Taxa
                                If intDiasSegundaTaxa > 0 Then
                                    dblTaxaMensalSegundaTaxaAux = dblTaxaMensalSegundaTaxaAux ^ intDiasSegundaTaxa
                                    dblPVAux = dblPVAux / dblTaxaMensalSegundaTaxaAux
                                End If
                                'Fim Segunda Taxa
                                dblTaxaMensalAux = dblTaxaMensalAux ^ intDiasUsu
                                dblPVAux = dblPVAux / dblTaxaMensalAux
                            End If
                        End If
                    End If
                Case 3
                    If blnCobrarJurosProRata Then
                        dblTaxaMensalAux = 0
                        dblPVAux = 0
                    Else
                        ' Linear factor tested as factor × days, matching the simple-interest
                        ' formula.
                        If (dtmVencimento < dtmJuros Or dblTaxaMensalAux * intDiasUsu < 1 Or intDiasUsu = 0) And intDiasSegundaTaxa = 0 Then
                            dblTaxaMensalAux = 0
                            dblPVAux = 0
                        Else 'Avalia a taxa de juros somente se principal e juros são maiores que zero, pois itens com taxa negativa (multa e juro maior,nao iram gerar principal e juros)
                            If dtmDataCalculo < dtmJuros Then
                                dblTaxaMensalAux = (dblTaxaMensalAux - 1) * intDiasUsu + 1
                                dblPVAux = dblPrincipal
                            Else
                                If Not blnAntecipacaoLinear Then
                                    'Segunda Taxa
                                    If intDiasSegundaTaxa > 0 Then
                                        ' Simple interest: 1 + r × d. Example: a daily 0.02/30
                                        ' over 45 days gives 1.03.
                                        dblTaxaMensalSegundaTaxaAux = (dblTaxaMensalSegundaTaxaAux - 1) * intDiasSegundaTaxa + 1
                                        dblPVAux = dblPVAux / dblTaxaMensalSegundaTaxaAux
                                    End If
                                    'Fim Segunda Taxa
                                    dblTaxaMensalAux = (dblTaxaMensalAux - 1) * intDiasUsu + 1
                                    dblPVAux = dblPVAux / dblTaxaMensalAux
                                Else 'antecipação liner ciar método de presente antecipado para parcela  por parcela
                                    If intDiasUsu > 0 Or intDiasSegundaTaxa > 0 Then
                                        intDiasOri = Day(dtmVencimento) 'dia do vencimento real da parcela
                                        dtmVecAux = dtmJuros 'data do juro
                                        'a parcela virou vazio manter a data de vencimento 
                                        If CDate(dtmDataCalculo.ToString("MM/yyyy")) <> CDate(dtmJuros.ToString("MM/yyyy")) AndAlso Day(dtmJuros) <> Day(dtmVencimento) Then ' SAR-33897
                                            ' Built as day/month/year text, so CDate must parse
                                            ' it day-first.
                                            dtmDataCalculoMensagem = CDate("01/" & dtmJuros.ToString("MM/yyyy")) ' primeiro dia do mes de qdo era vencimento
                                            dtmDataCalculoMensagem = dtmDataCalculoMensagem.AddMonths(1) ' soma um mes
                                            ' Last day of the interest month: the first of the
                                            ' next month minus one day.
                                            intDiasOri = Day(Date.FromOADate(dtmDataCalculoMensagem.ToOADate - 1)) 'retornando dia
                                            If Day(dtmVencimento) > intDiasOri Then
                                                dtmVecAux = CDate(intDiasOri & "/" & dtmJuros.ToString("MM/yyyy"))
                                                dtmVecAux = dtmVecAux.AddDays(Day(dtmVencimento) - intDiasOri)
                                            Else
                                                intDiasOri = Day(dtmVencimento)
                                                dtmVecAux = CDate(intDiasOri & "/" & dtmJuros.ToString("MM/yyyy"))
                                            End If
                                        End If
                                        ' Counted forward from the interest date to the
                                        ' calculation date, the reverse of the discount
                                        ' branches.
                                        intDiasUsu = UAUMath.Dias360(dtmVecAux, dtmDataCalculo, 0)
                                        intDiasSegundaTaxa = 0

                                        If dtmDataCalculo > dtmInicioSegundoJuros Then
                                            intDiasSegundaTaxa = UAUMath.Dias360(dtmInicioSegundoJuros, dtmDataCalculo, 0)
                                        End If
                                        intDiasUsu = intDiasUsu - intDiasSegundaTaxa
                                        dblTaxaMensalAux = (dblTaxaMensalAux - 1) * intDiasUsu + 1
                                        ' Anticipated linear grows the principal forward
                                        ' instead of discounting it. Interest = principal ×
                                        ' daily rate × days. Example: 1000 at 0.001 for 20
                                        ' days gives 20.
                                        dblJurosPrimeiraTaxaHoje = dblPrincipal * dblTaxaMensalAux - dblPrincipal
                                        'Segunda taxa
                                        If intDiasSegundaTaxa > 0 Then
                                            dblTaxaMensalSegundaTaxaAux = (dblTaxaMensalSegundaTaxaAux - 1) * intDiasSegundaTaxa + 1
                                            ' Second-rate interest is added, not compounded.
                                            ' Example: 10 more days at 0.0012 gives 12, so the
                                            ' result is 1032.
                                            dblJurosPrimeiraTaxaHoje = dblJurosPrimeiraTaxaHoje + dblPrincipal * dblTaxaMensalSegundaTaxaAux - dblPrincipal
                                        End If
                                        dblPVAux = dblPrincipal + dblJurosPrimeiraTaxaHoje
                                    Else ' se for zero
                                        dblTaxaMensalAux = (dblTaxaMensalAux - 1) * intDiasUsu + 1
                                        ' No days to accrue, so the PV is the principal alone.
                                        dblPVAux = dblPrincipal
                                    End If
                                End If
                            End If
                        End If
                    End If
            End Select
            ' Rounded to cents on every path, including the zero results.
            dblPVAux = MetodosGerais.ArredN(dblPVAux, 2)
            Return dblPVAux
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
