' Computes one charge on an installment as of a receipt date, picked by strOque: "C" for monetary
' correction from index values, "M" for a late fine and "A" for late interest. Correction reads
' index values through GerValIdx, either as point values, as a pro-rata factor or as an
' accumulated factor, or hands the work to CalculaPlanoIdx when an index plan is used. Fine and
' interest first move the due date by the grace days and by business-day rules from
' UAUMath.RetornarDataUtil with GerFeriados. Besides the return value, ByRef parameters give back
' the applied factor (dblValorIndice), the base index value (vntVlrIdxRjst), whether index data
' existed and the detail vector. Failed index lookups become exceptions, and a zero base index
' gets its own message.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports UAU.DAL
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces

Partial Public Class RotinasCalcParcela

    ''' <summary>
    ''' Returns the charge in currency, rounded to 2 decimals by MetodosGerais.ArredN in every
    ''' branch that computes one. Returns 0 when no charge applies or when strOque is none of "C",
    ''' "M" or "A".
    ''' </summary>
    Public Function ValorAtualVetor(ByVal dtmDataRecebimento As Date, ByRef strOque As String, ByVal dtmDataVencimento As Date,
            ByVal dblValorParcela As Double, ByVal sngMultaDaVen As Single, ByVal sngJurosDaVen As Single,
            ByVal strDataBaseIdx As String, ByVal strIdxParc As String, ByVal strTipoIdx As String,
            ByVal oGerValIdx As GerValIdx, ByRef oGerFeriados As GerFeriados,
            Optional ByRef vntVlrIdxRjst As Double = 0, Optional ByVal blnComPlano As Boolean = False,
            Optional ByVal PlanoIdxParcela As PlanoIndexadorParcela = Nothing, Optional ByRef dblValorIndice As Double = 0,
            Optional ByVal intCarencia As Integer = 0, Optional ByVal intRetroagir As Integer = 0, Optional ByVal intGrupoIdx As Integer = 0,
            Optional ByVal strTipoParc As String = "", Optional ByVal blnCorrecaoAtr As Boolean = False, Optional ByVal blnCorrProRata As Boolean = False,
            Optional ByVal bytTpVldFer As Byte = 0, Optional ByVal intCodEmp As Integer = 0, Optional ByVal strCodObr As String = "",
            Optional ByVal blnMultaFracionada As Boolean = False, Optional ByVal blnJuroAtrasoMensal As Boolean = False,
            Optional ByRef vetCalculoDetalhado As CalculoParcelasDetalhado = Nothing, Optional ByRef blnTemIndiceData As Boolean = False,
            Optional ByVal blnCorrecaoCrescente As Boolean = False, Optional ByVal intPeriodoMesReajuste As Integer = 1, Optional ByVal bytTipoCorrecao As Byte = 0,
            Optional ByVal dtmBaseResiduo As Date = #12/30/1899#
        ) As Double

        ' This is the result whenever a branch below sets nothing, including an unknown strOque.
        ValorAtualVetor = 0

        Dim dtmDataMulta As Date
        Dim intMesesDif As Integer
        Dim dtmDIdx As Date
        Dim dblValorIdx As Double
        Dim dblVlrIdxRjst As Double
        Dim oRetornoVI As GerValIdxResultado
        Dim dblValorParcelaAux As Double
        Dim oPlanoIndexadorParcela As PlanoIndexadorParcela

        Dim dtmBaseData As Date

        Try

            ' oGerValIdx is passed ByVal, so a new instance created here is only used inside this
            ' call.
            If oGerValIdx Is Nothing Then
                oGerValIdx = New GerValIdx()
            End If
            Dim dtmDataBaseIdx As Date
            ' A parsable base date is normalised to dd/MM/yyyy. Any other text is kept as it is,
            ' and the CDate calls further down then fail on it.
            strDataBaseIdx = IIf(Date.TryParse(strDataBaseIdx, dtmDataBaseIdx), dtmDataBaseIdx.ToString("dd/MM/yyyy"), strDataBaseIdx)
            dblValorParcelaAux = dblValorParcela

            ' The value 99 makes the holiday validation type be looked up for the company and
            ' work. Only the fine and interest branches, which use business days, need it.
            If bytTpVldFer = 99 And (strOque = "M" Or strOque = "A") Then
                bytTpVldFer = RetornarTipoValidaFeriado(intCodEmp, strCodObr)
            End If

            Select Case strOque
                Case "C"
                    'Calculo de Correção Monetária
                    blnTemIndiceData = True
                    ' Correction runs for any index other than "R$", or for "R$" when
                    ' blnCorrecaoAtr is set. Otherwise the charge and the factor are both 0.
                    If (strIdxParc.ToUpper() <> "R$") Or blnCorrecaoAtr Then
                        If Not blnComPlano Then 'Correção sem plano
                            ' With correction from arrears, a base date earlier than the due date
                            ' is moved up to the due date. With Option Strict Off, the string is
                            ' converted implicitly for this comparison.
                            If blnCorrecaoAtr Then
                                If strDataBaseIdx < dtmDataVencimento Then
                                    strDataBaseIdx = dtmDataVencimento.ToString("dd/MM/yyyy")
                                End If
                            End If

                            ' A receipt before the base date yields no correction (the branch at
                            ' 171).
                            If dtmDataRecebimento >= CDate(strDataBaseIdx) Then
                                ' An "R$" index that reaches here only because of blnCorrecaoAtr
                                ' reads no index and yields 0.
                                If strIdxParc.ToUpper() <> "R$" Then
                                    ' Type "1" reads point index values and divides them, or asks
                                    ' for a pro-rata factor. Every other type asks ValIdxAcum for
                                    ' an accumulated factor.
                                    If strTipoIdx = "1" Then
                                        If Not blnCorrProRata Then
                                            'LER VALOR INDICE RETROAGIDO
                                            dtmBaseData = CDate(strDataBaseIdx).AddMonths(-intRetroagir)
                                            ' This first read gives the base index value. It is
                                            ' also handed back to the caller through
                                            ' vntVlrIdxRjst.
                                            oRetornoVI = oGerValIdx.ValorIndice(strIdxParc, dtmBaseData.ToString(), vetCalculoDetalhado, CDate("00:00:00"), 1, bytTipoCorrecao, dblValorParcelaAux, Date.MinValue, 0)
                                            If oRetornoVI.Sucesso Then
                                                blnTemIndiceData = oRetornoVI.blnTemIndiceData
                                                dblVlrIdxRjst = oRetornoVI.Valor
                                                ' The detail vector is replaced only when the caller
                                                ' supplied one, so passing Nothing keeps it Nothing.
                                                If vetCalculoDetalhado IsNot Nothing Then
                                                    vetCalculoDetalhado = oRetornoVI.VetCalculoDetalhado
                                                End If
                                            Else
                                                Throw New Exception(oRetornoVI.MensagemAlerta)
                                            End If
                                            vntVlrIdxRjst = dblVlrIdxRjst
                                            dtmDIdx = dtmDataRecebimento.AddMonths(-intRetroagir)
                                            'LER VALOR INDICE RETROAGIDO

                                            If blnCorrecaoCrescente Then
                                                ' Crescent correction passes both dates, the
                                                ' reajuste period and the residue base date. The
                                                ' result is then floored at the base value, so the
                                                ' correction is never negative. For example, base
                                                ' 200 and current 195 becomes 195 → 200, giving a
                                                ' correction of 0.
                                                oRetornoVI = oGerValIdx.ValorIndice(strIdxParc, dtmBaseData.ToString(), vetCalculoDetalhado, dtmDIdx, intPeriodoMesReajuste, bytTipoCorrecao, dblValorParcelaAux, dtmBaseResiduo, intRetroagir)
                                                If oRetornoVI.Sucesso Then
                                                    blnTemIndiceData = oRetornoVI.blnTemIndiceData
                                                    dblValorIdx = oRetornoVI.Valor
                                                    If vetCalculoDetalhado IsNot Nothing Then
                                                        vetCalculoDetalhado = oRetornoVI.VetCalculoDetalhado
                                                    End If
                                                Else
                                                    Throw New Exception(oRetornoVI.MensagemAlerta)
                                                End If

                                                If dblValorIdx < dblVlrIdxRjst Then
                                                    dblValorIdx = dblVlrIdxRjst
                                                End If
                                            Else
                                                ' Plain case: the current index is read at the
                                                ' receipt date moved back by intRetroagir months.
                                                oRetornoVI = oGerValIdx.ValorIndice(strIdxParc, dtmDIdx.ToString(), vetCalculoDetalhado, CDate("00:00:00"), 1, bytTipoCorrecao, dblValorParcelaAux, Date.MinValue, 0)
                                                If oRetornoVI.Sucesso Then
                                                    blnTemIndiceData = oRetornoVI.blnTemIndiceData
                                                    dblValorIdx = oRetornoVI.Valor
                                                    If vetCalculoDetalhado IsNot Nothing Then
                                                        vetCalculoDetalhado = oRetornoVI.VetCalculoDetalhado
                                                    End If
                                                Else
                                                    Throw New Exception(oRetornoVI.MensagemAlerta)
                                                End If
                                            End If

                                            ' Correction is parcel / base index * current index
                                            ' - parcel. Example: 1000 / 200 * 210 - 1000 =
                                            ' 50.00, with a factor of 1.05.
                                            ' A Double divided by zero gives Infinity, not the DivideByZeroException the
                                            ' Catch below answers for a zeroed index.
                                            If dblVlrIdxRjst = 0 Then Throw New DivideByZeroException()
                                            ValorAtualVetor = MetodosGerais.ArredN((dblValorParcelaAux / dblVlrIdxRjst * dblValorIdx) - dblValorParcelaAux, 2)
                                            ' The factor handed back is current / base, for
                                            ' example 210 / 200 = 1.05.
                                            dblValorIndice = dblValorIdx / dblVlrIdxRjst 'DC Ponto 14
                                            If vetCalculoDetalhado IsNot Nothing Then
                                                ' Writes the formula as text into the last detail
                                                ' item. Index values are shown rounded to 9 places,
                                                ' and the product is shown unrounded.
                                                If vetCalculoDetalhado.ItensCount() > 0 Then
                                                    vetCalculoDetalhado.SetValorItem(vetCalculoDetalhado.ItensCount() - 1, eCDItens.Pr_IndiceCalculado, "(" & dblValorParcelaAux.ToString("N") & " / " & MetodosGerais.ArredN(dblVlrIdxRjst, 9) & ") * " & MetodosGerais.ArredN(dblValorIdx, 9) & " = " & (dblValorParcelaAux * (dblValorIdx / dblVlrIdxRjst)).ToString("N"))
                                                End If
                                            End If
                                        Else
                                            'LER VALOR INDICE RETROAGIDO
                                            dtmBaseData = CDate(strDataBaseIdx).AddMonths(-intRetroagir)

                                            dtmDIdx = dtmDataRecebimento.AddMonths(-intRetroagir)

                                            ' Pro-rata returns a factor rather than an index
                                            ' value. The correction is parcel × (factor − 1), for
                                            ' example 1000 × (1.0123 − 1) = 12.30.
                                            oRetornoVI = oGerValIdx.ProRataIdxValor(strIdxParc, dtmBaseData.ToString(), dtmDIdx.ToString(), vetCalculoDetalhado, blnCorrecaoCrescente, intPeriodoMesReajuste, bytTipoCorrecao, dblValorParcelaAux, dtmBaseResiduo, intRetroagir)
                                            If oRetornoVI.Sucesso Then
                                                blnTemIndiceData = oRetornoVI.blnTemIndiceData
                                                dblVlrIdxRjst = oRetornoVI.Valor
                                                If vetCalculoDetalhado IsNot Nothing Then
                                                    vetCalculoDetalhado = oRetornoVI.VetCalculoDetalhado
                                                End If
                                            Else
                                                Throw New Exception(oRetornoVI.MensagemAlerta)
                                            End If
                                            ' No separate base index value exists in this path, so
                                            ' 0 is handed back.
                                            vntVlrIdxRjst = 0
                                            ValorAtualVetor = CDbl(MetodosGerais.ArredN(dblValorParcelaAux * (dblVlrIdxRjst - 1), 2).ToString())
                                            dblValorIndice = dblVlrIdxRjst
                                        End If
                                    Else

                                        dtmBaseData = CDate(strDataBaseIdx).AddMonths(-intRetroagir)

                                        dtmDIdx = dtmDataRecebimento.AddMonths(-intRetroagir)

                                        ' Accumulated indexes also return a factor, which is used
                                        ' as in the pro-rata branch. blnCorrProRata is passed
                                        ' through to the accumulation.
                                        oRetornoVI = oGerValIdx.ValIdxAcum(strIdxParc, dtmBaseData.ToString(), dtmDIdx.ToString(), blnCorrProRata, vetCalculoDetalhado, blnCorrecaoCrescente, intPeriodoMesReajuste, bytTipoCorrecao, dblValorParcelaAux, dtmBaseResiduo, intRetroagir)
                                        If oRetornoVI.Sucesso Then
                                            blnTemIndiceData = oRetornoVI.blnTemIndiceData
                                            dblVlrIdxRjst = oRetornoVI.Valor
                                            If vetCalculoDetalhado IsNot Nothing Then
                                                vetCalculoDetalhado = oRetornoVI.VetCalculoDetalhado
                                            End If
                                        Else
                                            Throw New Exception(oRetornoVI.MensagemAlerta)
                                        End If
                                        vntVlrIdxRjst = 0
                                        ValorAtualVetor = CDbl(MetodosGerais.ArredN(dblValorParcelaAux * (dblVlrIdxRjst - 1), 2).ToString())
                                        dblValorIndice = dblVlrIdxRjst
                                    End If
                                Else
                                    dblValorIndice = 0
                                    ValorAtualVetor = CDbl("0")
                                End If
                            Else
                                dblValorIndice = 0
                                ValorAtualVetor = CDbl("0")
                            End If
                        Else 'Correcao com o plano
                            ' PlanoIdxParcela must be supplied when blnComPlano is True, because
                            ' SyncLock on Nothing throws. The lock serialises lookups on the
                            ' shared plan object.
                            SyncLock PlanoIdxParcela
                                oPlanoIndexadorParcela = PlanoIdxParcela.BuscaGrupoPlanoIndexadorCorrecao(intGrupoIdx, strTipoParc, CDate(strDataBaseIdx), dtmDataVencimento, blnCorrecaoAtr)
                            End SyncLock

                            ' CalculaPlanoIdx receives the original parcel value and returns the
                            ' correction amount unrounded.
                            ValorAtualVetor = CalculaPlanoIdx(dtmDataRecebimento, dblValorParcela, 0, oPlanoIndexadorParcela, intRetroagir, oGerValIdx, vntVlrIdxRjst, blnCorrProRata, vetCalculoDetalhado, blnTemIndiceData, blnCorrecaoCrescente, intPeriodoMesReajuste, bytTipoCorrecao, dtmBaseResiduo)

                            ' The factor is derived from the amount: 1 + 50 / 1000 = 1.05. A zero
                            ' parcel gives a factor of 1 instead of dividing by zero.
                            If dblValorParcela = 0 Then
                                dblValorIndice = 1
                            Else
                                dblValorIndice = 1 + (ValorAtualVetor / dblValorParcela)
                            End If

                            ' Rounding happens only after the factor is derived, so the factor
                            ' uses the unrounded amount.
                            ValorAtualVetor = MetodosGerais.ArredN(ValorAtualVetor, 2)
                        End If
                    Else
                        dblValorIndice = 0
                        ValorAtualVetor = CDbl("0")
                    End If
                Case "M"

                    ' When this setting is "Sim", the due date plus grace days is moved to a
                    ' business day. A receipt on or before that day makes it the due date, so the
                    ' test at 203 fails and no fine is charged. A later receipt keeps the original
                    ' due date. For example: due 10/05 with 2 grace days gives 12/05; if that is
                    ' moved to 14/05, a receipt on 14/05 pays no fine, and one on 15/05 is fined
                    ' from 10/05.
                    If GlobaisParcelas.gstrReceberSemEncargosProximoDiaUtil = "Sim" Then
                        dtmDataMulta = dtmDataVencimento.AddDays(intCarencia)
                        dtmDataMulta = UAUMath.RetornarDataUtil(oGerFeriados, dtmDataMulta.ToOADate(), bytTpVldFer, intCodEmp, strCodObr, 0)
                        dtmDataVencimento = IIf(dtmDataRecebimento > dtmDataMulta, dtmDataVencimento, dtmDataMulta)
                    Else
                        ' The same rule without the business-day move: a receipt within the grace
                        ' days makes the later date the due date.
                        dtmDataVencimento = IIf(dtmDataRecebimento > dtmDataVencimento.AddDays(intCarencia), dtmDataVencimento, dtmDataVencimento.AddDays(intCarencia))
                    End If

                    If dtmDataRecebimento > dtmDataVencimento Then
                        ' Even after the grace test, a fine applies only when the receipt falls
                        ' after the business day that the due date maps to.
                        dtmDataMulta = UAUMath.RetornarDataUtil(oGerFeriados, dtmDataVencimento.ToOADate(), bytTpVldFer, intCodEmp, strCodObr, 0)
                        If dtmDataMulta < dtmDataRecebimento Then
                            ' The fractioned fine grows by 0.01 per day late up to the full rate.
                            ' For example, a rate of 0.02 sets a limit of 2 days, and 1 day late
                            ' charges 0.01.
                            If blnMultaFracionada Then
                                If DateDiff(DateInterval.Day, dtmDataVencimento, dtmDataRecebimento) < sngMultaDaVen * 100 Then
                                    sngMultaDaVen = DateDiff(DateInterval.Day, dtmDataVencimento, dtmDataRecebimento) / 100.0F
                                End If
                            End If
                            ' For example, 1000 × 0.02 = 20.00. The rate applied is also handed
                            ' back as the factor.
                            ValorAtualVetor = MetodosGerais.ArredN(dblValorParcelaAux * sngMultaDaVen, 2)
                            dblValorIndice = sngMultaDaVen
                        Else
                            dblValorIndice = 0
                            ValorAtualVetor = 0
                        End If
                    Else
                        dblValorIndice = 0
                        ValorAtualVetor = 0
                    End If
                Case "A"
                    ' Same grace and business-day shift of the due date as in the fine branch.
                    If GlobaisParcelas.gstrReceberSemEncargosProximoDiaUtil = "Sim" Then
                        dtmDataMulta = dtmDataVencimento.AddDays(intCarencia)
                        dtmDataMulta = UAUMath.RetornarDataUtil(oGerFeriados, dtmDataMulta.ToOADate(), bytTpVldFer, intCodEmp, strCodObr, 0)
                        dtmDataVencimento = IIf(dtmDataRecebimento > dtmDataMulta, dtmDataVencimento, dtmDataMulta)
                    Else
                        dtmDataVencimento = IIf(dtmDataRecebimento > dtmDataVencimento.AddDays(intCarencia), dtmDataVencimento, dtmDataVencimento.AddDays(intCarencia))
                    End If

                    If dtmDataRecebimento > dtmDataVencimento Then
                        ' Interest, like the fine, is charged only when the receipt is after the
                        ' business day of the due date.
                        dtmDataMulta = UAUMath.RetornarDataUtil(oGerFeriados, dtmDataVencimento.ToOADate(), bytTpVldFer, intCodEmp, strCodObr, 0)

                        If dtmDataMulta < dtmDataRecebimento Then
                            If blnJuroAtrasoMensal Then
                                ' The monthly count is the calendar months crossed plus one. For
                                ' example, due 10/05 and received 03/06 gives 1 + 1 = 2.
                                intMesesDif = DateDiff(DateInterval.Month, dtmDataVencimento, dtmDataRecebimento) + 1
                            Else
                                ' The daily count is the difference of the OLE Automation date
                                ' serials, stored in an Integer.
                                intMesesDif = dtmDataRecebimento.ToOADate() - dtmDataVencimento.ToOADate()
                            End If
                            ' Interest = periods × rate × parcel, for example 2 × 0.01 × 1000 =
                            ' 20.00. The factor handed back is periods × rate.
                            ValorAtualVetor = intMesesDif * sngJurosDaVen * dblValorParcelaAux
                            ValorAtualVetor = MetodosGerais.ArredN(ValorAtualVetor, 2)
                            dblValorIndice = intMesesDif * sngJurosDaVen
                        Else
                            ValorAtualVetor = 0
                            dblValorIndice = 0
                        End If
                    Else
                        ValorAtualVetor = 0
                        dblValorIndice = 0
                    End If
            End Select

        Catch excDivZero As DivideByZeroException
            ' Any DivideByZeroException raised inside the Try, including the explicit one for a
            ' zero base index, is reported as a zeroed index naming strIdxParc.
            Throw New Exception("Índice por valor não pode conter valores zerados!" & Environment.NewLine & "Índice: " & strIdxParc)
        Catch exc As Exception
            ' Rethrow keeps the original exception and its stack trace for the caller.
            Throw
        End Try
    End Function

End Class
