' Computes values for the instalment rows of a receivable. It copies optional computed columns
' from a DataRow into a clsParcelaCalculada, and it splits a received Price instalment into
' principal and interest. It also applies a discount to a grid of instalments held in an
' XArrayNet. The principal/interest split reads every input from one DataRow and delegates the
' rate, the period counts and the split itself to TestaPeriodo, CalculaJurosEquivalente and
' VlrPrincJurosPrice. When the period count comes back negative, it walks the due-date sequence
' itself. The discount routine locks the grid, reads per-company settings when discounts are per
' company, and writes its results into the discount column of that same grid.
Imports Talledex.UAU.Comp
Imports UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Repositorio
Partial Public Class RotinasCalcParcela

    ''' <summary>
    ''' Copies each optional column only when the row's table has it and its text is non-empty, so
    ''' an absent column or a DBNull (whose ToString is empty) leaves the result property unchanged.
    ''' Any exception ends the copying quietly, and the properties already set are kept.
    ''' </summary>
    Private Sub PreencherCamposResultado(drParcela As DataRow, oResultado As clsParcelaCalculada)
        Try
            If drParcela.Table.Columns.IndexOf("CapCorrecao_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapCorrecao_Prc").ToString) Then
                oResultado.CapCorrecao_Prc = CStr(drParcela("CapCorrecao_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapJuros_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapJuros_Prc").ToString) Then
                oResultado.CapJuros_Prc = CStr(drParcela("CapJuros_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("Cap_prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("Cap_prc").ToString) Then
                oResultado.Cap_prc = CStr(drParcela("Cap_prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapMulta_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapMulta_Prc").ToString) Then
                oResultado.CapMulta_Prc = CStr(drParcela("CapMulta_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapJurosAtr_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapJurosAtr_Prc").ToString) Then
                oResultado.CapJurosAtr_Prc = CStr(drParcela("CapJurosAtr_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapCorrecaoAtr_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapCorrecaoAtr_Prc").ToString) Then
                oResultado.CapCorrecaoAtr_Prc = CStr(drParcela("CapCorrecaoAtr_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapDescontoAntec_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapDescontoAntec_Prc").ToString) Then
                oResultado.CapDescontoAntec_Prc = CStr(drParcela("CapDescontoAntec_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapTaxaBol_prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapTaxaBol_prc").ToString) Then
                oResultado.CapTaxaBol_prc = CStr(drParcela("CapTaxaBol_prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapDescontoCusta_prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapDescontoCusta_prc").ToString) Then
                oResultado.CapDescontoCusta_prc = CStr(drParcela("CapDescontoCusta_prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapAcrescimo_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapAcrescimo_Prc").ToString) Then
                oResultado.CapAcrescimo_Prc = CStr(drParcela("CapAcrescimo_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapRepasse_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapRepasse_Prc").ToString) Then
                oResultado.CapRepasse_Prc = CStr(drParcela("CapRepasse_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapDesconto_Prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapDesconto_Prc").ToString) Then
                oResultado.CapDesconto_Prc = CStr(drParcela("CapDesconto_Prc"))
            End If
            If drParcela.Table.Columns.IndexOf("CapDescontoCondicional_prc") > -1 AndAlso Not String.IsNullOrEmpty(drParcela("CapDescontoCondicional_prc").ToString) Then
                oResultado.CapDescontoCondicional_prc = CStr(drParcela("CapDescontoCondicional_prc"))
            End If
            ' NumPcb_prc is taken only when its numeric value is above zero, so 0 leaves
            ' NumPcb_prc unset.
            If drParcela.Table.Columns.IndexOf("NumPcb_prc") > -1 AndAlso Dbl(drParcela("NumPcb_prc").ToString) > 0 Then oResultado.NumPcb_prc = DirectCast(drParcela("NumPcb_prc"), Integer?)
            ' Data_prc is copied only when it converts to a date later than Date.MinValue.
            If drParcela.Table.Columns.IndexOf("Data_prc") > -1 AndAlso CDate(drParcela("Data_prc").ToString) > Date.MinValue Then
                oResultado.Data_prc = CDate(drParcela("Data_prc"))
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the principal and interest of a received instalment. The split is recomputed only
    ''' when AmortParc_Rec is 1, JurosParc_Rec is positive and dtParc_Rec has a value; otherwise the
    ''' stored TotPrinc and TotJurParc are returned as they are. Errors are rethrown to the caller.
    ''' </summary>
    Public Function CalculoPrincJurosPriceRecebido(ByVal RsDataClone As DataRow, ByVal blnJurContrato As Boolean) As clsJurosPriceCalc
        Dim PrincJurosPriceCalc As New clsJurosPriceCalc
        Dim dblTaxaJuros As Double
        Dim intNPeriodos As Integer
        Dim intPeriodo As Integer
        Dim intNPeriodosAtraso As Integer
        Dim datData As DateTime
        Dim dblNPeriodosTotal As Double
        Dim intNPeriodosTotal As Integer
        Dim dblNPeriodosTotalResto As Double
        Dim bytValidaFer As Byte
        Dim datAntCorr As DateTime
        Dim dblPorcSegJur As Double
        Dim datDataSegJur As DateTime
        Dim oTipoVenc As New TipoVencInfo
        Dim dblPrinc As Double
        Dim dblJuros As Double
        Try
            ' The due-date type settings are copied from the row and drive every due-date and
            ' period computation below. TipoCont_tv is concatenated with "" so that a DBNull
            ' becomes an empty string.
            With oTipoVenc
                .Cod_tv = RsDataClone.Item("Cod_tv")
                .Freq_tv = RsDataClone.Item("Freq_tv")
                .TipoInt_tv = RsDataClone.Item("TipoInt_tv")
                .Interv_tv = RsDataClone.Item("Interv_tv")
                .Dia_tv = RsDataClone.Item("Dia_tv")
                .TipoCont_tv = RsDataClone.Item("TipoCont_tv") & ""
                .Inicio_tv = RsDataClone.Item("Inicio_tv")
                .Util_tv = RsDataClone.Item("Util_tv")
                .AntProrr_tv = RsDataClone.Item("AntProrr_tv")
            End With
            Dim blnDtJurosComJuros As Boolean = RsDataClone.Item("DtJurosComJuros_Rec") = 1
            ' Uses And rather than AndAlso, so all three columns are read even when an earlier
            ' condition is false.
            If RsDataClone.Item("AmortParc_Rec") = 1 And RsDataClone.Item("JurosParc_Rec") > 0 And Not Convert.IsDBNull(RsDataClone.Item("dtParc_Rec")) Then
                ' A positive second rate starts at DataSegJuros_rec; otherwise the start date
                ' falls back to the interest start date DtJurParc_Rec.
                dblPorcSegJur = Dbl(RsDataClone.Item("PorcSegJuros_rec"))
                If dblPorcSegJur > 0 Then
                    datDataSegJur = RsDataClone.Item("DataSegJuros_rec")
                Else
                    datDataSegJur = RsDataClone.Item("DtJurParc_Rec")
                End If
                ' TestaPeriodo returns the rate and fills intNPeriodos and intNPeriodosAtraso by
                ' reference; the two counts are summed later when calling VlrPrincJurosPrice.
                dblTaxaJuros = TestaPeriodo(RsDataClone.Item("DtJurParc_Rec"), RsDataClone.Item("DataVenci_rec"), RsDataClone.Item("ComoParc_Rec"), CDbl(RsDataClone.Item("JurosParc_Rec")), intNPeriodos, True, RsDataClone.Item("AmortParc_Rec"), blnJurContrato, RsDataClone.Item("Data_Rec"), blnDtJurosComJuros, dblPorcSegJur, datDataSegJur, intNPeriodosAtraso, oTipoVenc, True, False, #1/1/1900#)
                ' A positive second rate replaces whatever rate TestaPeriodo returned.
                If dblPorcSegJur > 0 Then dblTaxaJuros = dblPorcSegJur
                ' Fills dblNPeriodosTotal, intNPeriodosTotal and dblNPeriodosTotalResto by
                ' reference, for the span from DtJurParc_Rec to dtParc_Rec.
                Call CalculaJurosEquivalente(dblTaxaJuros, RsDataClone("TotParc_Rec"), True, RsDataClone.Item("DtJurParc_Rec"), RsDataClone.Item("dtParc_Rec"), dblNPeriodosTotal, intNPeriodosTotal, dblNPeriodosTotalResto, blnDtJurosComJuros, RsDataClone.Item("AmortParc_Rec"), oTipoVenc, True)
                intPeriodo = 0
                ' A negative whole period count triggers a recount. Due dates are generated from
                ' dtParc_Rec onward until one falls after DtJurParc_Rec, and the month difference
                ' becomes both the period count and intPeriodo.
                If intNPeriodosTotal < 0 Then
                    bytValidaFer = RsDataClone("ValidaFeriado_Obr")
                    ' datData holds the previously generated date; the literal is only its
                    ' starting value for the comparison below.
                    datData = CDate("30/03/1973")
                    With oTipoVenc
                        datAntCorr = Date.FromOADate(UAUMath.DataTipoVenc(CInt(CDate(RsDataClone.Item("dtParc_Rec")).ToOADate), .Cod_tv, 0, bytValidaFer, RsDataClone.Item("Empresa_Rec"), RsDataClone.Item("Obra_Rec"), 0, oTipoVenc, True))
                    End With
                    Do While RsDataClone.Item("DtJurParc_Rec") >= datAntCorr
                        With oTipoVenc
                            datAntCorr = Date.FromOADate(UAUMath.DataTipoVenc(CInt(datAntCorr.ToOADate), .Cod_tv, 0, bytValidaFer, RsDataClone("Empresa_Rec"), RsDataClone("Obra_Rec"), 0, oTipoVenc, True))
                        End With
                        ' If DataTipoVenc returns the same date twice in a row, the loop could
                        ' never move past DtJurParc_Rec, so the due-date settings are reported as
                        ' invalid instead.
                        If datData = datAntCorr Then Throw New Exception("Por favor verifique os parâmetros do tipo de vencimento :" & oTipoVenc.Cod_tv & Environment.NewLine & _
                                               "Foi retornado uma data não esperada que poderá calcular o juros da parcela de forma incorreta!")
                        datData = datAntCorr
                    Loop
                    ' Example: an interest start date in January and a first generated due date
                    ' after it in April give a DateDiff of 3 months.
                    intNPeriodosTotal = DateDiff(DateInterval.Month, CDate(RsDataClone.Item("DtJurParc_Rec")), CDate(datAntCorr))
                    intPeriodo = intNPeriodosTotal
                End If
                PrincJurosPriceCalc.dblPrincReal = 0
                PrincJurosPriceCalc.dblJurosReal = 0
                ' The amount passed for splitting is TotPrinc minus TotDescCusta, plus TotJurParc,
                ' plus VlrDescAdiant_Rec. Those two adjustments are reversed on the results below,
                ' and the late periods are added to the regular ones.
                Call VlrPrincJurosPrice((RsDataClone.Item("TotPrinc") - RsDataClone.Item("TotDescCusta")) + RsDataClone.Item("TotJurParc") + RsDataClone.Item("VlrDescAdiant_Rec"), dblTaxaJuros, dblNPeriodosTotal, RsDataClone.Item("TotParc_Rec"), RsDataClone.Item("DtJurParc_Rec"), RsDataClone.Item("dtParc_Rec"), intNPeriodos + intNPeriodosAtraso, RsDataClone.Item("DataVenci_Rec"), dblPrinc, dblJuros, RsDataClone.Item("BegEndParc_rec"), intPeriodo, -1, False, oTipoVenc, True)
                ' Example: if the split returned 900 principal and 260 interest, with
                ' VlrDescAdiant_Rec 10 and TotDescCusta 50, the result is 250 interest and 950
                ' principal, each rounded to 2 decimals.
                PrincJurosPriceCalc.dblJurosReal = ArredN(dblJuros - RsDataClone.Item("VlrDescAdiant_Rec"), 2)
                PrincJurosPriceCalc.dblPrincReal = ArredN(dblPrinc + RsDataClone.Item("TotDescCusta"), 2)
            Else
                ' Rows outside the condition keep their stored totals without rounding.
                PrincJurosPriceCalc.dblPrincReal = RsDataClone.Item("TotPrinc")
                PrincJurosPriceCalc.dblJurosReal = RsDataClone.Item("TotJurParc")
            End If
            Return PrincJurosPriceCalc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies a discount to the rows of vetP. With bytTipoDesc 0 it uses one percentage
    ''' dblPorcVlrDesc or, when that is 0, the fixed amount dblVlrDesc. With bytTipoDesc 1 it reads
    ''' the percentage, calculation type and interest flag per company from vetEmpresas. blnAdic
    ''' adds to existing discounts instead of replacing them. Returns vetP, except Nothing after a
    ''' partial-receipt row is updated.
    ''' </summary>
    Public Function InserirDescontoParcelaVisao(vetP As XArrayNet, intColVlrP As Integer, intColDescoP As Integer, intColAcresP As Integer, _
                                                intColDtVenci As Integer, intColDtCalculo As Integer, bytTipoDesc As Byte, _
                                                dblPorcVlrDesc As Double, dblVlrDesc As Double, bytTipoCalc As Byte, _
                                                blnAdic As Boolean, blnRecParcial As Boolean, intColVlrPARec As Integer, _
                                                intColEmpresa As Integer, vetEmpresas As XArrayNet, intColDtJuros As Integer, _
                                                Optional intColObra As Integer = 0) As XArrayNet
        Dim vetRet As XArrayNet = Nothing
        Dim intPeriodo As Integer
        Dim dblDesc As Double
        Dim dblValor As Double
        Dim dblVlrGerDesc As Double
        Dim vetAuxDesconto As New XArrayNet
        Dim dblTotalParc As Double
        Dim datDtVenc As Date
        Dim blnCalcJurComJur As Boolean

        Dim vetEmpresasLinha As New XArrayNet
        Try
            ' Locking vetP serialises callers working on the same grid, since discounts are read
            ' and written in place.
            SyncLock vetP
                vetRet = Nothing
                ' The upper bound of the first dimension is the last row index. An empty grid
                ' gives -1, so no loop body runs and vetP is returned unchanged.
                intPeriodo = vetP.UpperBound(1)

                'DESCONTO EM PORCENTAGEM
                If bytTipoDesc = 1 Then
                    ' Builds a lookup indexed by company code: column 0 holds the percentage,
                    ' column 1 the calculation type and column 2 the interest flag. It is grown to
                    ' the largest code seen, so vetEmpresas column 0 must hold non-negative
                    ' integer codes.
                    vetEmpresasLinha.ReDim(0, -1, 0, 2)

                    For i As Integer = 0 To vetEmpresas.UpperBound(1)
                        If vetEmpresasLinha.UpperBound(1) < vetEmpresas(i, 0) Then
                            vetEmpresasLinha.ReDim(0, CInt(vetEmpresas(i, 0)), 0, 2)
                        End If
                        vetEmpresasLinha(vetEmpresas(i, 0), 0) = vetEmpresas(i, 1) '1.POrcentagem desconto
                        vetEmpresasLinha(vetEmpresas(i, 0), 1) = vetEmpresas(i, 2) '2.Tipo calculo desconto
                        vetEmpresasLinha(vetEmpresas(i, 0), 2) = vetEmpresas(i, 3) '3.Juros ate parcela
                    Next
                End If

                'PARCELA PARCIAL DO RECEBIMENTO PARCIAL
                If blnRecParcial Then
                    'CALCULA O DESCONTO DA PARCELA PARCIAL
                    For i As Integer = 0 To intPeriodo
                        ' With per-company discounts, the company of row i overrides the
                        ' percentage, calculation type and interest flag passed in.
                        If bytTipoDesc = 1 Then
                            dblPorcVlrDesc = Dbl(vetEmpresasLinha(vetP(i, intColEmpresa), 0))
                            bytTipoCalc = Dbl(vetEmpresasLinha(vetP(i, intColEmpresa), 1))
                            blnCalcJurComJur = Not (vetEmpresasLinha(vetP(i, intColEmpresa), 2) = 0)
                        End If
                        ' Only a row whose value differs from its partial-receipt value is
                        ' treated. The method returns after the first such row, so at most one row
                        ' changes in this branch.
                        If Dbl(vetP(i, intColVlrP)) <> Dbl(vetP(i, intColVlrPARec)) Then
                            If Dbl(vetP(i, intColVlrP)) = 0 Then
                                Throw New Exception("O valor do desconto não pode ser maior que a parcela!")
                            ElseIf blnAdic Then
                                ' With blnAdic the existing discount is taken off the base;
                                ' additions are included in both modes.
                                dblValor = ArredN(vetP(i, intColVlrPARec) - vetP(i, intColDescoP) + vetP(i, intColAcresP), 2)
                            Else
                                dblValor = ArredN(vetP(i, intColVlrPARec) + vetP(i, intColAcresP), 2)
                            End If

                            dblDesc = 0
                            If bytTipoDesc = 0 Then
                                ' A non-zero percentage applies to the base; otherwise the fixed
                                ' amount is used whole for this row.
                                If dblPorcVlrDesc <> 0 Then
                                    dblDesc = ArredN(dblValor * (dblPorcVlrDesc / 100), 2)
                                Else
                                    dblDesc = dblVlrDesc
                                End If
                            ElseIf bytTipoDesc = 1 Then
                                datDtVenc = CDate(vetP(i, intColDtVenci))
                                ' When the company's interest flag is set and the interest date is
                                ' earlier than the due date, the discount rate is measured up to
                                ' the interest date instead.
                                If blnCalcJurComJur AndAlso (vetP(i, intColDtJuros) < datDtVenc) Then datDtVenc = CDate(vetP(i, intColDtJuros))
                                dblDesc = CalcularTxDesconto(bytTipoCalc, CDate(vetP(i, intColDtCalculo)), datDtVenc, dblPorcVlrDesc)
                                dblDesc = ArredN(dblValor * (dblDesc / 100), 2)
                            End If

                            ' The resulting value is the current value plus the new discount (and,
                            ' with blnAdic, the existing discount) minus additions. It must stay
                            ' below the partial-receipt value, or the method throws before writing
                            ' anything.
                            If blnAdic Then
                                dblValor = vetP(i, intColVlrP) + dblDesc + vetP(i, intColDescoP) - vetP(i, intColAcresP)
                                If ArredN(Dbl(vetP(i, intColVlrPARec)) - dblValor, 2) <= 0 Then
                                    Throw New Exception("O valor do desconto não pode ser maior ou igual à parcela!")
                                Else
                                    vetP(i, intColDescoP) = ArredN(vetP(i, intColDescoP) + dblDesc, 2)
                                End If
                            Else
                                dblValor = vetP(i, intColVlrP) + dblDesc - vetP(i, intColAcresP)
                                If ArredN(Dbl(vetP(i, intColVlrPARec)) - dblValor, 2) <= 0 Then
                                    Throw New Exception("O valor do desconto não pode ser maior ou igual à parcela!")
                                Else
                                    vetP(i, intColDescoP) = dblDesc
                                End If
                            End If

                            ' Returns Nothing once a partial row has been updated; if no row
                            ' differs, execution reaches the end and vetP is returned.
                            Return vetRet
                        End If
                    Next

                    'PODE HAVER UM DESCONTO(AUMENTO) NO TOTAL
                    'TEM QUE CALCULAR O DESCONTO PARA CADA PARCELA
                Else
                    ' Collects (row index, discount) pairs first, so every row is checked before
                    ' any is written; a failure leaves vetP untouched.
                    vetAuxDesconto.ReDim(0, -1, 0, 1)
                    'APENAS VAI DAR DESCONTO NO VALOR TOTAL DA PARCELA(Sem incluir o juros)
                    If bytTipoDesc = 0 Then
                        If dblPorcVlrDesc = 0 Then
                            ' For a fixed amount, the amount plus the current discounts must be
                            ' less than the total of partial-receipt values. With blnAdic, the
                            ' proportions below use the total net of existing discounts.
                            dblTotalParc = CalcularTotalColVet(vetP, intColVlrPARec)
                            dblDesc = CalcularTotalColVet(vetP, intColDescoP)

                            If dblTotalParc <= ArredN(dblVlrDesc + dblDesc, 2) Then
                                Throw New Exception("Não é permitido dar desconto no valor total da parcela.")
                            ElseIf blnAdic Then
                                dblTotalParc = ArredN(dblTotalParc - dblDesc, 2)
                            End If
                        End If
                    End If
                    dblVlrGerDesc = 0
                    dblDesc = 0
                    For i As Integer = 0 To intPeriodo
                        If bytTipoDesc = 1 Then
                            dblPorcVlrDesc = Dbl(vetEmpresasLinha(vetP(i, intColEmpresa), 0))
                            bytTipoCalc = Dbl(vetEmpresasLinha(vetP(i, intColEmpresa), 1))
                            blnCalcJurComJur = Not (vetEmpresasLinha(vetP(i, intColEmpresa), 2) = 0)
                        End If
                        If blnAdic Then
                            ' With blnAdic each row's base excludes its existing discount,
                            ' matching the net total used for proportions.
                            dblValor = ArredN(vetP(i, intColVlrPARec) - vetP(i, intColDescoP), 2)
                        Else
                            dblValor = ArredN(vetP(i, intColVlrPARec), 2)
                        End If

                        dblDesc = 0
                        If bytTipoDesc = 0 Then
                            If dblPorcVlrDesc <> 0 Then
                                dblDesc = ArredN(dblValor * (dblPorcVlrDesc / 100), 2)
                            Else
                                ' Splits the fixed amount in proportion to each row's share of the
                                ' total and keeps a running sum of what has been handed out.
                                dblDesc = ArredN(dblVlrDesc * (dblValor / dblTotalParc), 2)
                                dblVlrGerDesc = ArredN(dblVlrGerDesc + dblDesc, 2)
                            End If
                        ElseIf bytTipoDesc = 1 Then
                            datDtVenc = CDate(vetP(i, intColDtVenci))
                            If blnCalcJurComJur AndAlso (vetP(i, intColDtJuros) < datDtVenc) Then datDtVenc = CDate(vetP(i, intColDtJuros))
                            dblDesc = CalcularTxDesconto(bytTipoCalc, CDate(vetP(i, intColDtCalculo)), datDtVenc, dblPorcVlrDesc)
                            dblDesc = ArredN(dblValor * (dblDesc / 100), 2)
                        End If

                        ' The last row absorbs the rounding remainder. For example, 100 spread
                        ' over three rows of 100 gives 33.33 each, which sums to 99.99, so the
                        ' last row gets 33.34.
                        If i = intPeriodo Then
                            If bytTipoDesc = 0 And dblPorcVlrDesc = 0 Then
                                If dblVlrGerDesc <> dblVlrDesc Then
                                    dblDesc = ArredN(dblDesc + ArredN(dblVlrDesc - dblVlrGerDesc, 2), 2)
                                End If
                            End If
                        End If

                        vetAuxDesconto.ReDim(0, vetAuxDesconto.UpperBound(1) + 1, 0, vetAuxDesconto.UpperBound(2))
                        vetAuxDesconto(vetAuxDesconto.UpperBound(1), 0) = i
                        vetAuxDesconto(vetAuxDesconto.UpperBound(1), 1) = dblDesc
                    Next
                    For i As Integer = 0 To vetAuxDesconto.UpperBound(1)
                        If blnAdic Then
                            ' With blnAdic the stored discount becomes the new discount plus the
                            ' existing one, and it must stay below the row's partial-receipt
                            ' value.
                            dblDesc = ArredN(vetAuxDesconto(i, 1) + vetP(vetAuxDesconto(i, 0), intColDescoP), 2)
                        Else
                            dblDesc = ArredN(vetAuxDesconto(i, 1), 2)
                        End If
                        If Dbl(vetP(vetAuxDesconto(i, 0), intColVlrPARec)) <= dblDesc Then
                            Throw New Exception("Não é permitido dar desconto no valor total da parcela.")
                        End If
                        vetAuxDesconto(i, 1) = dblDesc
                    Next
                    ' Writes happen only after every row has passed the check above.
                    For i As Integer = 0 To vetAuxDesconto.UpperBound(1)
                        vetP(vetAuxDesconto(i, 0), intColDescoP) = vetAuxDesconto(i, 1)
                    Next
                End If
                Return vetP
            End SyncLock

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
