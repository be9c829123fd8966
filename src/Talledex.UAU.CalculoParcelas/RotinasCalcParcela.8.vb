' Computes the money amounts charged or discounted on an installment. CalculaCorrecaoAtraso
' decides from the due date, grace days and receipt date whether a late-payment correction
' applies, and delegates the arithmetic to ValorAtualVetor. It can then add a second correction
' for a partial month. CalculaPlanoIdx walks the rows of an index plan recursively, and each row
' adds its adjustment on top of the base already corrected by earlier rows. CalcularTxDesconto
' converts whole months of early payment into a discount percentage, CalcularTotalColVet totals
' one column of an XArrayNet, and RetornarTipoValidaFeriado reads the holiday rule stored for a
' construction site. With Option Strict Off, the String-to-Double and Object-to-Double assignments
' below compile as implicit conversions.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL

Partial Public Class RotinasCalcParcela

    ''' <summary>
    ''' Está função calcula a correção de atraso do indexador, a correção de atraso é a correção entre a quitação e o vancimento, caso a quitação esteja antes do vancimento não é efetivado o calculo de correção de atraso
    ''' </summary>
    ''' <param name="dblValorCorrecaoAtr">Valor da Correção de Atraso</param>
    ''' <param name="dtmDataRecebimento">Data do Recebimento</param>
    ''' <param name="dtmDataVencimento">Data de Vencimento da Parcela</param>
    ''' <param name="dblValorParcela">Valor da Parcela</param>
    ''' <param name="strIdxParc">Índice da parcela </param>
    ''' <param name="blnComPlano">True caso haja Plano de Indexador para a parcela, false caso não haja</param>
    ''' <param name="VetPlanoIdx">Vetor com itens do Plano de Indexador e não com o Plano de Indexador do Movimento (Parcelas Recebidas)</param>
    ''' <param name="intRetroagir">Quantidade de meses de retroaginr a correção</param>
    ''' <param name="intGrupoIdx">Tipo de calculo de reajuste defininido pelo sistema Ex:(===> 1.2 * 1.3 * 1.4)</param>
    ''' <param name="intCarencia">Quantidade de dias de carência para o indexador considerar o atraso</param>
    ''' <param name="dblValorIdxCorrecaoAtr">Valor do Indice de Atraso, caso o indice de correção seja de 1,10 o valor da correção será o valor da parcela * 1,10, logo o Valor do índice será de 0,10. Ex:(0,10)</param>
    ''' <param name="bytTpVldFer">Qual forma valida feriado (Feriado, Sábado, Domingo, Feriado ao mesmo tempo Sábado, Sábado ou Feriado, Domingo ou Feriado, Sábado ou Domingo ou Feriado </param>
    ''' <param name="intCodEmp">Sistema da Empresa da Obra</param>
    ''' <param name="strCodObr">Código da Obra</param>
    ''' <param name="blnCorrProRata">Parametro é definido pela configuração do sistema, caso o sistema esteja usando "Correção a Atraso por Pro Rata True" e "Antecipação por Pro Rata False" é verdadeiro</param>
    ''' <param name="bytTipoIdx">Se o Tipo de Indexador é da "Data de Correção (0)" ou "Último Dia do Mês Anterior da Correção (1)" (s)</param>
    ''' <param name="oGerValIdx">Classe de valor indexadores </param>
    Public Sub CalculaCorrecaoAtraso(ByRef dblValorCorrecaoAtr As Double, _
                                        ByVal dtmDataRecebimento As Date, _
                                        ByVal dtmDataVencimento As Date, _
                                        ByVal dblValorParcela As Double, _
                                        ByVal strIdxParc As String, _
                                        ByVal strTipoIdx As String, _
                                        ByVal blnComPlano As Boolean, _
                                        ByVal VetPlanoIdx As PlanoIndexadorParcela, _
                                        ByVal intRetroagir As Integer, _
                                        ByVal intGrupoIdx As Integer, _
                                        ByVal intCarencia As Integer, _
                                        ByRef dblValorIdxCorrecaoAtr As Double, _
                                        ByVal bytTpVldFer As Byte, _
                                        ByVal intCodEmp As Integer, _
                                        ByVal strCodObr As String, _
                                        ByVal blnCorrProRata As Boolean, _
                                        ByVal bytTipoIdx As Byte, _
                                        ByVal oGerValIdx As GerValIdx, _
                                        ByRef oGerFeriados As GerFeriados, _
                                        Optional ByRef vetCalculoDetalhado As CalculoParcelasDetalhado = Nothing, _
                                        Optional ByVal blnCorrecaoCrescente As Boolean = False, _
                                        Optional ByVal bytTipoCorrecao As Byte = 0, _
                                        Optional ByVal blnCorrecaoAtrasoPerson As Boolean = False, _
                                        Optional ByRef blnTemIndiceData As Boolean = False,
                                        Optional ByVal dtmBaseResiduo As Date = #12:00:00 AM#,
                                        Optional ByVal dtmPrimeiroReajuste As Date = #12:00:00 AM#)


        Try
            Dim dtmDataAux As Date
            Dim blnRecalculaValor As Boolean = False
            Dim dtmDataVencimentoAux As Date
            Dim dtmDataRecebimentoAux As Date
            Dim dblValReajust As Double
            Dim blnTemIndiceData3 As Boolean = False

            ' Drops the time of day so that the comparison with the grace-shifted due date is made
            ' on whole days.
            dtmDataRecebimentoAux = dtmDataRecebimento.Date

            ' Grace days only widen the window in which no correction is charged; they never move
            ' the date the correction starts from.
            dtmDataVencimentoAux = dtmDataVencimento.AddDays(intCarencia)

            ' If the receipt falls after due date plus grace, the reference becomes the plain due
            ' date, so the whole delay is charged. Otherwise the reference stays at due date plus
            ' grace. Example: due 10/05 with 3 grace days; a receipt on 12/05 gives reference
            ' 13/05 and no correction, while a receipt on 20/05 gives reference 10/05 and a
            ' correction counted from the due date.
            dtmDataAux = IIf(dtmDataRecebimentoAux > dtmDataVencimentoAux.Date, CDate(dtmDataVencimento), CDate(dtmDataVencimento.AddDays(intCarencia)))

            ' A receipt on or before the reference date falls through to the zero branch below.
            If dtmDataRecebimento.Date > dtmDataAux.Date Then

                ' For index type 0 ("Data de Correção"), both the reference date and the due date
                ' passed to ValorAtualVetor move forward one day. The business-day test and the
                ' correction period therefore start on the day after the due date.
                If bytTipoIdx = 0 Then
                    dtmDataAux = dtmDataAux.AddDays(1)
                    dtmDataVencimento = dtmDataVencimento.AddDays(1)
                End If

                ' DataUtil receives the reference date as an OLE Automation day number. When it
                ' returns True, the correction is computed straight away from the (possibly
                ' shifted) due date up to the receipt date.
                If UAUMath.DataUtil(oGerFeriados, CInt(dtmDataAux.ToOADate), bytTpVldFer, intCodEmp, strCodObr, False) = True Then
                    dblValorCorrecaoAtr = ValorAtualVetor(dtmDataRecebimento, "C", dtmDataVencimento, _
                                                    dblValorParcela, 0, 0, CDate(dtmPrimeiroReajuste).ToString("dd/MM/yyyy"), strIdxParc, strTipoIdx, oGerValIdx, oGerFeriados, _
                                                    Nothing, blnComPlano, VetPlanoIdx, dblValorIdxCorrecaoAtr, 0, intRetroagir, intGrupoIdx, "", True, _
                                                    blnCorrProRata, 0, 0, "", False, False, vetCalculoDetalhado, blnRecalculaValor,
                                                    blnCorrecaoCrescente, 1, bytTipoCorrecao, dtmBaseResiduo)
                    ' Records that a full correction was computed. The partial-month block below
                    ' and the flag update at the end both depend on this.
                    blnTemIndiceData3 = True
                Else

                    ' Otherwise the reference is replaced by the date RetornarDataUtil gives for
                    ' it. The receipt must still fall after that new date to be charged, so a
                    ' payment made on that returned date carries no correction.
                    dtmDataAux = UAUMath.RetornarDataUtil(oGerFeriados, CInt(dtmDataAux.ToOADate), bytTpVldFer, intCodEmp, strCodObr, 0)

                    ' Same ValorAtualVetor call as the branch above. Only the condition that leads
                    ' here differs.
                    If dtmDataRecebimento.Date > dtmDataAux.Date Then
                        dblValorCorrecaoAtr = ValorAtualVetor(dtmDataRecebimento, "C", dtmDataVencimento, _
                                                    dblValorParcela, 0, 0, CDate(dtmPrimeiroReajuste).ToString("dd/MM/yyyy"), strIdxParc, strTipoIdx, oGerValIdx, oGerFeriados, _
                                                    Nothing, blnComPlano, VetPlanoIdx, dblValorIdxCorrecaoAtr, 0, intRetroagir, intGrupoIdx, "", True, _
                                                    blnCorrProRata, 0, 0, "", False, False, vetCalculoDetalhado, blnRecalculaValor,
                                                    blnCorrecaoCrescente, 1, bytTipoCorrecao, dtmBaseResiduo)
                        blnTemIndiceData3 = True
                    Else
                        ' The receipt falls on or before the date returned above, so no late
                        ' correction is charged.
                        dblValorCorrecaoAtr = 0
                    End If

                End If

            Else
                ' The receipt is within the grace window, so the correction is zero. The ratio
                ' computed below also becomes zero.
                dblValorCorrecaoAtr = 0
            End If

            'Calcula correção de atraso nos meses onde ocorre sucessão de meses
            'se o atraso foi maior que 30 dias e o cliente/usuário deseja, calcula atraso para o atraso quebrado
            'exemplo: o calculo foi feito no dia 4/7/2008, venc. dia 5/4/2008
            'o atraso foi de 2 meses e 30 dias, desta forma ele calculará a parte quebrada, ou seja, 1 mês e 29 dias de atraso
            'por padrão não faz isso, a não ser que o usuário deseje

            If blnCorrecaoAtrasoPerson And blnTemIndiceData3 Then 'Se também deseja o cálculo de atraso quebrado e calculou o atraso cheio antes
                ' DateDiff counts month boundaries crossed, not elapsed 30-day spans. Due 28/04
                ' and receipt 02/05 gives 4, not 0, and takes this branch. Due 05/05 and receipt
                ' 25/05 gives 0 and takes the ElseIf/Else branches.
                If DateDiff(DateInterval.Month, dtmDataVencimento, dtmDataRecebimento) <> 0 Then 'Verifica se há sucessão de meses

                    If bytTipoIdx = 0 Then 'Data de Correção faz correção de atraso para a data de recebimento
                        ' Corrects the installment plus the full correction already found, so the
                        ' partial month compounds on the first result. The period ends the day
                        ' before the receipt and starts at the date RetornaInicioFimMes returns
                        ' with selector 0 for the receipt month. The pro-rata argument is forced
                        ' to True whatever blnCorrProRata holds.
                        dblValorCorrecaoAtr = dblValorCorrecaoAtr + ValorAtualVetor(dtmDataRecebimento.AddDays(-1), "C", UAUMath.RetornaInicioFimMes(0, dtmDataRecebimento), _
                                                    dblValorParcela + dblValorCorrecaoAtr, 0, 0, CStr(UAUMath.RetornaInicioFimMes(0, dtmDataRecebimento)), strIdxParc, strTipoIdx, oGerValIdx, oGerFeriados, _
                                                    dblValReajust, blnComPlano, VetPlanoIdx, dblValorIdxCorrecaoAtr, 0, intRetroagir, intGrupoIdx, "", True, _
                                                    True, 0, 0, "", False, False, vetCalculoDetalhado, blnRecalculaValor,
                                                    blnCorrecaoCrescente, 1, bytTipoCorrecao, dtmBaseResiduo)
                    Else 'Último Dia do Mês Anterior da Correção
                        ' For index type 1, the start is the date RetornaInicioFimMes returns with
                        ' selector 1 for the month before the receipt. That same date is also
                        ' passed as the text base date argument.
                        dblValorCorrecaoAtr = dblValorCorrecaoAtr + ValorAtualVetor(dtmDataRecebimento.AddDays(-1), "C", UAUMath.RetornaInicioFimMes(1, dtmDataRecebimento.AddMonths(-1)), _
                                                    dblValorParcela + dblValorCorrecaoAtr, 0, 0, CStr(UAUMath.RetornaInicioFimMes(1, dtmDataRecebimento.AddMonths(-1))), strIdxParc, strTipoIdx, oGerValIdx, oGerFeriados, _
                                                    dblValReajust, blnComPlano, VetPlanoIdx, dblValorIdxCorrecaoAtr, 0, intRetroagir, intGrupoIdx, "", True, _
                                                    True, 0, 0, "", False, False, vetCalculoDetalhado, blnRecalculaValor,
                                                    blnCorrecaoCrescente, 1, bytTipoCorrecao, dtmBaseResiduo)
                    End If

                ElseIf bytTipoIdx = 0 Then 'Data de Corrrecao
                    ' Receipt in the same month as the due date with index type 0: corrects the
                    ' already-corrected value again from the due date to the receipt date, pro
                    ' rata, and adds the result.
                    dblValorCorrecaoAtr = dblValorCorrecaoAtr + ValorAtualVetor(dtmDataRecebimento, "C", dtmDataVencimento, _
                                                    dblValorParcela + dblValorCorrecaoAtr, 0, 0, CStr(dtmDataVencimento), strIdxParc, strTipoIdx, oGerValIdx, oGerFeriados, _
                                                    dblValReajust, blnComPlano, VetPlanoIdx, dblValorIdxCorrecaoAtr, 0, intRetroagir, intGrupoIdx, "", True, _
                                                    True, 0, 0, "", False, False, vetCalculoDetalhado, blnRecalculaValor,
                                                    blnCorrecaoCrescente, 1, bytTipoCorrecao, dtmBaseResiduo)
                Else 'Último Dia do mês Anterior da Correção
                    ' Same month with index type 1: the period is rebuilt as a span of the same
                    ' length as the delay. It starts at the month boundary for the previous month
                    ' and ends that many days later. Example: due 10/05, receipt 25/05, so the
                    ' delay is 15 days and the end is the boundary for April plus 15 days.
                    dblValorCorrecaoAtr = dblValorCorrecaoAtr + ValorAtualVetor(UAUMath.RetornaInicioFimMes(1, dtmDataRecebimento.AddMonths(-1)).AddDays(DateDiff(DateInterval.Day, dtmDataVencimento, dtmDataRecebimento)), "C", UAUMath.RetornaInicioFimMes(1, dtmDataRecebimento.AddMonths(-1)), _
                                                    dblValorParcela + dblValorCorrecaoAtr, 0, 0, CStr(UAUMath.RetornaInicioFimMes(1, dtmDataRecebimento.AddMonths(-1))), strIdxParc, strTipoIdx, oGerValIdx, oGerFeriados, _
                                                    dblValReajust, blnComPlano, VetPlanoIdx, dblValorIdxCorrecaoAtr, 0, intRetroagir, intGrupoIdx, "", True, _
                                                    True, 0, 0, "", False, False, vetCalculoDetalhado, blnRecalculaValor,
                                                    blnCorrecaoCrescente, 1, bytTipoCorrecao, dtmBaseResiduo)
                End If
            End If

            ' Returns the correction as a fraction of the installment. Example: a correction of 25
            ' on 1000 gives 0.025. With a zero installment, Double division yields NaN or Infinity
            ' instead of throwing.
            dblValorIdxCorrecaoAtr = dblValorCorrecaoAtr / dblValorParcela

            ' blnTemIndiceData is overwritten only when a correction was computed and the receipt
            ' month differs from the reference month. It then takes blnRecalculaValor, which
            ' starts False and is passed to each ValorAtualVetor call. In every other case the
            ' caller's value is left as it was.
            If blnTemIndiceData3 And dtmDataRecebimento.ToString("MM/yyyy") <> dtmDataAux.ToString("MM/yyyy") Then
                blnTemIndiceData = blnRecalculaValor
            End If

        Catch ex As Exception
            ' Rethrows with the original stack, so callers see the exception raised inside
            ' ValorAtualVetor or UAUMath.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Está função é utilizada para calcular o plano de indexador de uma parcela, o plano de indexador pode ser usado para trocar o indexador de um parcela de uma data para outra
    ''' </summary>
    ''' <param name="dtmDataRecebimento">Data do Recebimento</param>
    ''' <param name="dblValorParcela">Valor da Parcela</param>
    ''' <param name="intLin">Número da linha do plano de indexado (A Linha zero é a primeira linha do vetor</param>
    ''' <param name="VetPlanoIdx">Vetor com itens do Plano de Indexador e não com o Plano de Indexador do Movimento (Parcelas Recebidas)</param>
    ''' <param name="intRetroagir">Quantidade de meses para retroagir o indexador</param>
    ''' <returns>Valor Correção do Plano de Indexador</returns>
    Public Function CalculaPlanoIdx(ByVal dtmDataRecebimento As Date, _
                                        ByVal dblValorParcela As Double, _
                                        ByVal intLin As Integer, _
                                        ByVal VetPlanoIdx As PlanoIndexadorParcela, _
                                        ByVal intRetroagir As Integer, _
                                        ByVal oGerValIdx As GerValIdx, _
                                        Optional ByRef vntVlrIdxRjst As Double = 0, _
                                        Optional ByVal blnDiario As Boolean = False, _
                                        Optional ByRef vetCalculoDetalhado As CalculoParcelasDetalhado = Nothing, _
                                        Optional ByRef blnTemIndiceData As Boolean = False,
                                        Optional ByRef blnCorrecaoCrescente As Boolean = False,
                                        Optional ByVal intPeriodoMesReajuste As Integer = 1,
                                        Optional ByVal bytTipoCorrecao As Byte = 0,
                                        Optional ByVal dtmBaseResiduo As Date = #12:00:00 AM#) As Double

        Dim dtmDataSeguinte As Date
        Dim dtmDataAux As Date
        Dim strIdxReaj As String = ""
        Dim strTipoIdx As String = ""
        Dim dblIdx As Double
        Dim dblValorReaujust As Double
        Dim dtmDataRecebimentoAux As Date
        Dim dtmDataAux2 As Date
        Dim dtmDataAux3 As Date
        Dim dblValorReaujustCorrecao As Double
        Dim oGerValIdxResultado As GerValIdxResultado

        Try
            ' An empty plan contributes no correction. This also stops the indexing below on an
            ' empty vector.
            If VetPlanoIdx.ItemCount = 0 Then
                Return 0
            End If

            ' Row intLin supplies the period start, the index code and the index kind. The next
            ' row, if any, supplies the period end.
            dtmDataAux = VetPlanoIdx.Item(intLin).Data_pidx
            strIdxReaj = VetPlanoIdx.Item(intLin).IdxReaj_pidx
            strTipoIdx = VetPlanoIdx.Item(intLin).Tipo_idx
            ' Stays zero unless a non-currency row within the receipt date computes a value, so
            ' the Return statements below default to no correction.
            dblValorReaujust = 0

            'Adiciona 1 mês da data do plano, pois ao prestar contas é mostrado a data anterior do índice
            'Correção feita para o bug 4489
            If intLin > 0 And Val(strTipoIdx) <> 1 Then
                ' The date is rebuilt as text "01/MM/yyyy" and parsed by CDate. The result is
                ' correct only under a day-first culture. Example: a row dated 15/03 becomes 01/04
                ' of the same year. Row 0 and index kind 1 keep their exact date.
                If blnDiario = False Then
                    dtmDataAux = CDate("01/" & dtmDataAux.AddMonths(1).ToString("MM/yyyy"))
                End If
            End If

            ' Every row except the last is bounded by the next row's date. The last row runs up to
            ' the receipt date.
            If intLin < VetPlanoIdx.ItemCount - 1 Then
                dtmDataSeguinte = VetPlanoIdx.Item(intLin + 1).Data_pidx

                ' A receipt before this row starts yields zero, and later rows, which start even
                ' later, are not visited.
                If dtmDataRecebimento >= dtmDataAux Then
                    ' The period end is the earlier of the receipt date and the next row's start.
                    ' Example: row from 01/01 to 01/06 with receipt on 15/03 ends at 15/03; with
                    ' receipt on 20/08 it ends at 01/06.
                    dtmDataRecebimentoAux = CDate(IIf(dtmDataRecebimento < dtmDataSeguinte, dtmDataRecebimento, dtmDataSeguinte))

                    ' A row whose index is "r$" (in any letter case) adds no correction. Because
                    ' this branch returns 0 without recursing, later rows are not visited either.
                    If strIdxReaj.ToLower <> "r$" Then
                        'Acrescenta intretroagir para diminuir apenas quando não for 1 time
                        dtmDataAux2 = dtmDataAux.AddMonths(0 - intRetroagir)
                        'Caso o cálculo da correção seja diário, a data considerada deve estar no intervalo do plano de indexadores
                        If intLin > 0 And blnDiario = True And dtmDataAux2 < UAUMath.RetornaInicioFimMes(1, dtmDataAux2) And Val(strTipoIdx) <> 1 Then
                            ' Pushes the start one day forward so that it does not land on the
                            ' boundary date RetornaInicioFimMes returns with selector 1.
                            dtmDataAux2 = dtmDataAux2.AddDays(1)
                        End If
                        ' Start and end both move back by intRetroagir months, so the index is
                        ' read with that lag. The period length stays the same.
                        dtmDataAux3 = dtmDataRecebimentoAux.AddMonths(0 - intRetroagir)

                        ' Kind "1" is the by-value index named in the DivideByZero message below.
                        ' Non-daily rows use the ratio of two index values, daily rows use a
                        ' pro-rata factor, and every other kind uses an accumulated factor.
                        If strTipoIdx = "1" Then
                            If blnDiario = False Then

                                ' Reads the index value at the period start. It becomes the
                                ' divisor of the ratio and is also handed back through
                                ' vntVlrIdxRjst.
                                oGerValIdxResultado = oGerValIdx.ValorIndice(strIdxReaj,
                                                                                CDate(dtmDataAux2.ToString),
                                                                                vetCalculoDetalhado,
                                                                                CDate("00:00:00"),
                                                                                1,
                                                                                bytTipoCorrecao,
                                                                                dblValorParcela,
                                                                                Date.MinValue,
                                                                                0)
                                ' Every GerValIdx call in this method follows the same pattern: on
                                ' success take Valor and, if the caller supplied a detail vector,
                                ' replace it with the result's vector; on failure throw with the
                                ' service's alert message.
                                If oGerValIdxResultado.Sucesso Then
                                    dblIdx = CDbl(oGerValIdxResultado.Valor)
                                    If vetCalculoDetalhado IsNot Nothing Then
                                        vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                    End If
                                Else
                                    Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                                End If

                                ' Only the non-daily by-value path returns the start index through
                                ' vntVlrIdxRjst. The other paths set it to 0.
                                vntVlrIdxRjst = dblIdx

                                ' With growing-only correction, the end value is read with the
                                ' receipt-side date, the reajustment period and the residue base.
                                ' It is then floored at the start value, so the ratio is never
                                ' below 1. Example: start 200 and end 195 gives an end of 200 and
                                ' an adjustment of 0.
                                If blnCorrecaoCrescente Then

                                    oGerValIdxResultado = oGerValIdx.ValorIndice(strIdxReaj,
                                                                                    CDate(dtmDataAux2.ToString),
                                                                                    vetCalculoDetalhado,
                                                                                    dtmDataAux3,
                                                                                    intPeriodoMesReajuste,
                                                                                    bytTipoCorrecao,
                                                                                    dblValorParcela,
                                                                                    dtmBaseResiduo,
                                                                                    intRetroagir)
                                    If oGerValIdxResultado.Sucesso Then
                                        blnTemIndiceData = oGerValIdxResultado.blnTemIndiceData
                                        dblValorReaujustCorrecao = CDbl(oGerValIdxResultado.Valor)
                                        If vetCalculoDetalhado IsNot Nothing Then
                                            vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                        End If
                                    Else
                                        Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                                    End If

                                    If dblValorReaujustCorrecao < dblIdx Then
                                        dblValorReaujustCorrecao = dblIdx
                                    End If
                                Else
                                    ' Without the floor, the end value is the plain index at the
                                    ' lagged period end. A lower value there produces a negative
                                    ' adjustment.
                                    oGerValIdxResultado = oGerValIdx.ValorIndice(strIdxReaj,
                                                                                    CDate(dtmDataAux3.ToString),
                                                                                    vetCalculoDetalhado,
                                                                                    CDate("00:00:00"),
                                                                                    1,
                                                                                    bytTipoCorrecao,
                                                                                    dblValorParcela,
                                                                                    Date.MinValue,
                                                                                    0)
                                    If oGerValIdxResultado.Sucesso Then
                                        blnTemIndiceData = oGerValIdxResultado.blnTemIndiceData
                                        dblValorReaujustCorrecao = CDbl(oGerValIdxResultado.Valor)
                                        If vetCalculoDetalhado IsNot Nothing Then
                                            vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                        End If
                                    Else
                                        Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                                    End If
                                End If

                                ' A Double divided by zero gives Infinity, not the DivideByZeroException the Catch below
                                ' answers for a zeroed index.
                                If dblIdx = 0 Then Throw New DivideByZeroException()
                                ' The installment is scaled by the end-to-start ratio, minus the
                                ' installment itself. Example: 1000 / 200 * 210 - 1000 = 50. The
                                ' unrounded amount stays in the instance field, which every call
                                ' on this object shares.
                                _valorReajustadoSemFormatacao = dblValorParcela / dblIdx * dblValorReaujustCorrecao - dblValorParcela
                                ' Rounding to 14 places first removes floating-point noise such as
                                ' 49.999999999999993, so it cannot pull the two-decimal rounding
                                ' down a cent.
                                dblValorReaujust = ArredN(Math.Round(_valorReajustadoSemFormatacao, 14), 2)

                                ' Writes the readable formula, for example "(1000 / 200) * 210 =
                                ' 1050", into column 8 of the last detail item. The service call
                                ' above has just produced that item.
                                If vetCalculoDetalhado IsNot Nothing AndAlso vetCalculoDetalhado.ItensCount > 0 Then
                                    vetCalculoDetalhado.SetValorItem(vetCalculoDetalhado.ItensCount - 1, 8,
                                                                                    "(" & dblValorParcela.ToString("N") & " / " & ArredN(dblIdx, 9) & ") * " _
                                                                                    & ArredN(dblValorReaujustCorrecao, 9) & " = " & (dblValorParcela * (dblValorReaujustCorrecao / dblIdx)).ToString("N"))
                                End If
                            Else
                                ' Daily by-value rows get a pro-rata factor over the lagged start
                                ' and end. A factor of 1.012 on 1000 yields an adjustment of
                                ' 12.00.
                                oGerValIdxResultado = oGerValIdx.ProRataIdxValor(strIdxReaj,
                                                                                    CDate(dtmDataAux2.ToString),
                                                                                    CDate(dtmDataAux3.ToString),
                                                                                    vetCalculoDetalhado,
                                                                                    blnCorrecaoCrescente,
                                                                                    intPeriodoMesReajuste,
                                                                                    bytTipoCorrecao,
                                                                                    dblValorParcela,
                                                                                    dtmBaseResiduo,
                                                                                    intRetroagir)
                                If oGerValIdxResultado.Sucesso Then
                                    blnTemIndiceData = oGerValIdxResultado.blnTemIndiceData
                                    dblIdx = CDbl(oGerValIdxResultado.Valor)
                                    If vetCalculoDetalhado IsNot Nothing Then
                                        vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                    End If
                                Else
                                    Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                                End If

                                ' No single index value describes a factor-based adjustment, so 0
                                ' is returned through vntVlrIdxRjst.
                                vntVlrIdxRjst = 0
                                _valorReajustadoSemFormatacao = dblValorParcela * (dblIdx - 1)
                                dblValorReaujust = ArredN(Math.Round(_valorReajustadoSemFormatacao, 14), 2).ToString
                            End If
                        Else

                            ' Other index kinds return an accumulated factor over the lagged
                            ' period. The same factor-minus-one formula turns it into money.
                            oGerValIdxResultado = oGerValIdx.ValIdxAcum(strIdxReaj,
                                                                            CDate(dtmDataAux2.ToString),
                                                                            CDate(dtmDataAux3.ToString),
                                                                            blnDiario,
                                                                            vetCalculoDetalhado,
                                                                            blnCorrecaoCrescente,
                                                                            intPeriodoMesReajuste,
                                                                            bytTipoCorrecao,
                                                                            dblValorParcela,
                                                                            dtmBaseResiduo,
                                                                            intRetroagir)
                            If oGerValIdxResultado.Sucesso Then
                                blnTemIndiceData = oGerValIdxResultado.blnTemIndiceData
                                dblIdx = CDbl(oGerValIdxResultado.Valor)
                                If vetCalculoDetalhado IsNot Nothing Then
                                    vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                End If
                            Else
                                Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                            End If

                            vntVlrIdxRjst = 0
                            _valorReajustadoSemFormatacao = dblValorParcela * (dblIdx - 1)
                            dblValorReaujust = ArredN(Math.Round(_valorReajustadoSemFormatacao, 14), 2).ToString
                        End If
                        ' Before the recursion, the shared field holds the factor or index value
                        ' rather than the money amount. Deeper calls may overwrite it again before
                        ' the outer call returns.
                        _valorReajustadoSemFormatacao = dblIdx

                        ' Recursion to the next row uses the installment plus this row's rounded
                        ' adjustment as the new base, so the rows compound. Example: 50 on 1000
                        ' here, then 2% on 1050 in the next row, gives a total of 50 + 21 = 71.
                        ' ByRef arguments carry the detail vector and flags through every level.
                        Return dblValorReaujust + CalculaPlanoIdx(dtmDataRecebimento,
                                                                  dblValorParcela + dblValorReaujust,
                                                                  intLin + 1,
                                                                  VetPlanoIdx,
                                                                  intRetroagir,
                                                                  oGerValIdx,
                                                                  vntVlrIdxRjst,
                                                                  blnDiario,
                                                                  vetCalculoDetalhado,
                                                                  blnTemIndiceData,
                                                                  blnCorrecaoCrescente,
                                                                  intPeriodoMesReajuste,
                                                                  bytTipoCorrecao,
                                                                  dtmBaseResiduo)

                    Else
                        ' Currency row: no correction for it, and the recursion stops here.
                        Return 0
                    End If
                Else
                    ' Receipt before this row's start: later rows start even later, so stopping
                    ' here drops nothing.
                    Return 0
                End If
            Else
                ' Last row of the plan: it has no next-row cap and runs to the receipt date, and
                ' nothing after it is called recursively.
                If dtmDataRecebimento >= dtmDataAux Then
                    ' With no following row, the period end is the receipt date itself.
                    dtmDataRecebimentoAux = dtmDataRecebimento
                    If strIdxReaj.ToLower <> "r$" Then
                        'Acrescenta intretroagir para diminuir apenas quando não for 1 time
                        dtmDataAux2 = dtmDataAux.AddMonths(0 - intRetroagir)
                        'Caso o cálculo da correção seja diário, a data considerada deve estar no intervalo do plano de indexadores
                        If intLin > 0 And blnDiario = True And dtmDataAux2 < UAUMath.RetornaInicioFimMes(1, dtmDataAux2) And Val(strTipoIdx) <> 1 Then
                            ' Same one-day shift as in the non-last branch, so the start avoids
                            ' the boundary date RetornaInicioFimMes gives with selector 1.
                            dtmDataAux2 = dtmDataAux2.AddDays(1)
                        End If
                        dtmDataAux3 = dtmDataRecebimentoAux.AddMonths(0 - intRetroagir)

                        If strTipoIdx = "1" Then

                            If blnDiario = False Then

                                ' Reads the start index value, which becomes the divisor of the
                                ' ratio, exactly as in the non-last branch.
                                oGerValIdxResultado = oGerValIdx.ValorIndice(strIdxReaj,
                                                                                CDate(dtmDataAux2.ToString),
                                                                                vetCalculoDetalhado,
                                                                                CDate("00:00:00"),
                                                                                1,
                                                                                bytTipoCorrecao,
                                                                                dblValorParcela,
                                                                                Date.MinValue,
                                                                                0)
                                If oGerValIdxResultado.Sucesso Then
                                    dblIdx = CDbl(oGerValIdxResultado.Valor)
                                    If vetCalculoDetalhado IsNot Nothing Then
                                        vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                    End If
                                Else
                                    Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                                End If

                                vntVlrIdxRjst = dblIdx

                                ' Growing-only correction for the last row: the end value is
                                ' floored at the start value, so the adjustment cannot turn
                                ' negative.
                                If blnCorrecaoCrescente Then

                                    oGerValIdxResultado = oGerValIdx.ValorIndice(strIdxReaj,
                                                                                    CDate(dtmDataAux2.ToString),
                                                                                    vetCalculoDetalhado,
                                                                                    dtmDataAux3,
                                                                                    intPeriodoMesReajuste,
                                                                                    bytTipoCorrecao,
                                                                                    dblValorParcela,
                                                                                    dtmBaseResiduo,
                                                                                    intRetroagir)
                                    If oGerValIdxResultado.Sucesso Then
                                        blnTemIndiceData = oGerValIdxResultado.blnTemIndiceData
                                        dblValorReaujustCorrecao = CDbl(oGerValIdxResultado.Valor)
                                        If vetCalculoDetalhado IsNot Nothing Then
                                            vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                        End If
                                    Else
                                        Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                                    End If

                                    If dblValorReaujustCorrecao < dblIdx Then
                                        dblValorReaujustCorrecao = dblIdx
                                    End If
                                Else
                                    ' Plain end value for the last row, read at the lagged receipt
                                    ' date.
                                    oGerValIdxResultado = oGerValIdx.ValorIndice(strIdxReaj,
                                                                                    CDate(dtmDataAux3.ToString),
                                                                                    vetCalculoDetalhado,
                                                                                    CDate("00:00:00"),
                                                                                    1,
                                                                                    bytTipoCorrecao,
                                                                                    dblValorParcela,
                                                                                    Date.MinValue,
                                                                                    0)
                                    If oGerValIdxResultado.Sucesso Then
                                        blnTemIndiceData = oGerValIdxResultado.blnTemIndiceData
                                        dblValorReaujustCorrecao = CDbl(oGerValIdxResultado.Valor)
                                        If vetCalculoDetalhado IsNot Nothing Then
                                            vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                        End If
                                    Else
                                        Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                                    End If
                                End If

                                ' A Double divided by zero gives Infinity, not the DivideByZeroException the Catch below
                                ' answers for a zeroed index.
                                If dblIdx = 0 Then Throw New DivideByZeroException()
                                ' Same ratio formula as in the non-last branch. Example: 1000 /
                                ' 200 * 210 - 1000 = 50. Here the shared field keeps this
                                ' unrounded money amount after the call returns.
                                _valorReajustadoSemFormatacao = dblValorParcela / dblIdx * dblValorReaujustCorrecao - dblValorParcela
                                dblValorReaujust = ArredN(Math.Round(_valorReajustadoSemFormatacao, 14), 2)

                                If vetCalculoDetalhado IsNot Nothing AndAlso vetCalculoDetalhado.ItensCount > 0 Then
                                    vetCalculoDetalhado.SetValorItem(vetCalculoDetalhado.ItensCount - 1, 8,
                                                                                    "(" & dblValorParcela.ToString("N") & " / " & ArredN(dblIdx, 9) & ") * " _
                                                                                    & ArredN(dblValorReaujustCorrecao, 9) & " = " & (dblValorParcela * (dblValorReaujustCorrecao / dblIdx)).ToString("N"))
                                End If
                            Else
                                ' Recomputes the lagged end from the receipt date. For the last
                                ' row this equals the value already set above.
                                dtmDataAux3 = dtmDataRecebimento.AddMonths(0 - intRetroagir)

                                ' Daily by-value pro-rata factor for the last row, from the lagged
                                ' start to the lagged receipt date.
                                oGerValIdxResultado = oGerValIdx.ProRataIdxValor(strIdxReaj,
                                                                                    CDate(dtmDataAux2.ToString),
                                                                                    CDate(dtmDataAux3.ToString),
                                                                                    vetCalculoDetalhado,
                                                                                    blnCorrecaoCrescente,
                                                                                    intPeriodoMesReajuste,
                                                                                    bytTipoCorrecao,
                                                                                    dblValorParcela,
                                                                                    dtmBaseResiduo,
                                                                                    intRetroagir)
                                If oGerValIdxResultado.Sucesso Then
                                    blnTemIndiceData = oGerValIdxResultado.blnTemIndiceData
                                    dblIdx = CDbl(oGerValIdxResultado.Valor)
                                    If vetCalculoDetalhado IsNot Nothing Then
                                        vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                    End If
                                Else
                                    Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                                End If

                                ' Factor-based paths return 0 through vntVlrIdxRjst, as in the
                                ' non-last branch.
                                vntVlrIdxRjst = 0
                                _valorReajustadoSemFormatacao = dblValorParcela * (dblIdx - 1)
                                dblValorReaujust = ArredN(Math.Round(_valorReajustadoSemFormatacao, 14), 2).ToString
                            End If
                        Else

                            ' Accumulated factor for the other index kinds, from the lagged row
                            ' start to the lagged receipt date. blnDiario is passed to the service
                            ' unchanged.
                            oGerValIdxResultado = oGerValIdx.ValIdxAcum(strIdxReaj,
                                                                            CDate(dtmDataAux2.ToString),
                                                                            CDate(dtmDataAux3.ToString),
                                                                            blnDiario,
                                                                            vetCalculoDetalhado,
                                                                            blnCorrecaoCrescente,
                                                                            intPeriodoMesReajuste,
                                                                            bytTipoCorrecao,
                                                                            dblValorParcela,
                                                                            dtmBaseResiduo,
                                                                            intRetroagir)
                            If oGerValIdxResultado.Sucesso Then
                                blnTemIndiceData = oGerValIdxResultado.blnTemIndiceData
                                dblIdx = CDbl(oGerValIdxResultado.Valor)
                                If vetCalculoDetalhado IsNot Nothing Then
                                    vetCalculoDetalhado = oGerValIdxResultado.VetCalculoDetalhado
                                End If
                            Else
                                Throw New Exception(oGerValIdxResultado.MensagemAlerta)
                            End If

                            vntVlrIdxRjst = 0
                            _valorReajustadoSemFormatacao = dblValorParcela * (dblIdx - 1)
                            dblValorReaujust = ArredN(Math.Round(_valorReajustadoSemFormatacao, 14), 2).ToString
                        End If

                        ' The last row's adjustment ends the recursive sum built by the earlier
                        ' rows.
                        Return dblValorReaujust
                    Else
                        ' A currency ("r$") last row adds nothing.
                        Return 0 ' Não pode calcular correção para moeda
                    End If
                Else
                    ' The receipt precedes the last row's start, so that row adds nothing.
                    Return 0
                End If
            End If
        Catch exc As DivideByZeroException
            ' Turns a zero index into a message that names the index code. A zero found at a
            ' deeper level is converted there and reaches outer levels as a plain Exception, so
            ' the message is not wrapped twice.
            Throw New Exception("Índice por valor não pode conter valores zerados!" & Environment.NewLine & _
                                "Índice: " & strIdxReaj)
        Catch ex As Exception
            ' Any other failure, including the service alert messages thrown above, propagates
            ' unchanged.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a discount percentage, not a fraction, for paying dtCalc ahead of dtVenc.
    ''' bytTipoDesc chooses between a flat, linear, compound or present-value rule applied to
    ''' dblPorcDesc per whole 30-day month. Any other type returns 0.
    ''' </summary>
    Public Function CalcularTxDesconto(ByVal bytTipoDesc As Byte, ByVal dtCalc As Date, ByVal dtVenc As Date, ByVal dblPorcDesc As Double) As Double

        Dim intNroMeses As Integer
        Dim dblPorc As Double = 0

        ' Payment after the due date earns no discount.
        If dtCalc > dtVenc Then
            Return 0
        End If

        ' Months are whole 30-day blocks of the 360-day count and are truncated by Int. Example:
        ' 65 counted days gives Int(2.17) = 2.
        intNroMeses = CInt(Int(UAUMath.Dias360(dtCalc, dtVenc, 0) / 30))

        ' Less than one full month earns nothing, even under the flat type 0.
        If intNroMeses <= 0 Then
            Return 0
        End If

        Select Case bytTipoDesc
            ' Flat: the rate applies once, however many months ahead the payment is.
            Case 0
                dblPorc = dblPorcDesc
            ' Linear: 2% over 3 months gives 6.
            Case 1
                dblPorc = dblPorcDesc * intNroMeses
            ' Compound: (1.02^3 - 1) * 100 = 6.1208 for 2% over 3 months.
            Case 2
                dblPorcDesc = dblPorcDesc / 100
                dblPorcDesc = ((1 + dblPorcDesc) ^ intNroMeses) - 1
                dblPorc = dblPorcDesc * 100
            ' Present-value form: ((1+i)^n - 1) / (1+i)^n, which equals 1 - 1/(1+i)^n. For 2% over
            ' 3 months this is 0.061208 / 1.061208 = 5.7678%. It is always below the compound
            ' result for the same inputs.
            Case 3
                dblPorcDesc = dblPorcDesc / 100
                dblPorcDesc = (1 + dblPorcDesc) ^ intNroMeses
                dblPorcDesc = (dblPorcDesc - 1) / dblPorcDesc
                dblPorc = dblPorcDesc * 100
        End Select

        ' dblPorcDesc is passed ByVal, so rewriting it in the cases above does not reach the
        ' caller.
        Return dblPorc

    End Function

    ''' <summary>
    ''' Sums column intColTot over every row from 0 to UpperBound(1), then rounds the total to two
    ''' decimals only once, at the end.
    ''' </summary>
    Public Function CalcularTotalColVet(ByVal vetP As XArrayNet, ByVal intColTot As Integer) As Double

        Dim lngX As Integer
        Dim CtlT As Double = 0

        ' Holding the lock on vetP for the whole loop means that code locking the same object
        ' cannot change it between reads. The Return inside SyncLock still releases the lock.
        SyncLock vetP
            For lngX = 0 To vetP.UpperBound(1)
                ' Under Option Strict Off, each cell is converted implicitly to Double. A cell
                ' that cannot be converted throws an exception out of the method.
                CtlT = CtlT + vetP(lngX, intColTot)
            Next

            ' Retorna resultado arredondado para duas casas decimais
            Return ArredN(CtlT, 2)
        End SyncLock
    End Function

    ''' <summary>
    ''' Retorna o tipo do parametro de feriado vigente para as parcelas da obra
    ''' -1 para retorno com erro, nenhum tipo encontrado
    ''' 0 até 6, conforme parametro inicia com o valor zero
    ''' </summary>
    ''' <param name="lngCodEmp">Sistema da Empresa da Obra</param>
    ''' <param name="strCodObr">Código da Obra</param>
    ''' <returns>Retorna o tipo do parametro de feriado, porém ao retornar, 0 acrescenta 1</returns>
    Public Function RetornarTipoValidaFeriado(ByVal lngCodEmp As Integer,
                                              ByVal strCodObr As String) As Byte

        ' Builds a literal SQL statement. lngCodEmp is an Integer, and the site code has each
        ' single quote doubled before it is embedded between quotes.
        Dim SQL As String = ""
        Dim tabObras As UAUADODB.Recordset
        Dim bytTipoValidaFeriado As Byte


        Dim SqlClientEntity As New SqlClientEntity
        Try
            SQL = "SELECT ValidaFeriado_Obr " & _
                  "FROM Obras " & _
                  "WHERE " & _
                   "Empresa_obr = " & lngCodEmp & " AND " & _
                   "Cod_obr = '" & Replace(strCodObr, "'", "''") & "'"
            SyncLock SqlClientEntity
                ' LoadSqlRecordset runs the text command with no parameters and returns an
                ' ADO-style recordset read below.
                tabObras = SqlClientEntity.LoadSqlRecordset(SQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

            End SyncLock

            ' A site with no row in Obras gets 1, the same value as a stored 0.
            If tabObras.EOF Then
                bytTipoValidaFeriado = 1 'Nenhum tipo encontrado
            Else
                ' Appending "" turns a DBNull field into text before Dbl converts it. The stored
                ' value is shifted up by one, so stored 0 returns 1. Assigning to a Byte throws
                ' OverflowException for results outside 0 to 255.
                bytTipoValidaFeriado = Dbl(tabObras.Fields("ValidaFeriado_Obr").Value & "") + 1
            End If

            Return bytTipoValidaFeriado
        Catch exc As Exception
            ' Rethrows database and conversion failures unchanged to the caller.
            Throw
        End Try
    End Function

End Class
