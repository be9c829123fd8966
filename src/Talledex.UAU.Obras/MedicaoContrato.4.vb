' Computes the money that contract index adjustment adds to measured contract items, plus related
' totals read back from the database. CalcularValorAcrescimo loads a measurement and its contract,
' lists the measured items through RetornarSqlDadosItensContrato, prices each item with
' RetornarValorAcrescimoContrato, writes each result to Reaj_item and records the running total.
' RetornarValorAcrescimoContrato and BuscarSaldoAdContrato follow the same path: read the
' frequency and retroactivity, load the index rows, derive the adjustment end date through
' calcParcela, then turn it into a rate with ObterValorAtualVetor. The instance dictionaries
' _datasDeReajuste and cacheValorAtualVetor keep end dates and rates between calls, and
' calcParcela is created from ambienteCalc on first use. The remaining methods sum stored
' increases or discounts with SQL aggregates.
Imports System.Collections.Generic
Imports System.Data
Imports System.Linq
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Reports
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports Talledex.UAU.Reports.Services.Interfaces
Imports Talledex.UAU.Reports.Services

Partial Public Class MedicaoContrato

    ''' <summary>
    ''' Returns the class field _totalAcrescimo rather than a local, so the Case Else path adds each
    ''' item's increase onto whatever the field already holds. The optional insItemMed and
    ''' itemContrato narrow the work to one service or one contract item; their defaults mean no
    ''' filter.
    ''' </summary>
    Public Function CalcularValorAcrescimo(empresa As Short, contrato As Integer, medicao As Integer, Optional statusMedicao As Byte = 0, Optional insItemMed As String = "", Optional itemContrato As Integer = 0) As Double
        Dim implItens As New Repositorio.Medicoes
        Dim itens As New List(Of ItemContrato)

        Dim contratoMedicao = New MedicoesInfo
        Dim contratoInfo = New ContratosInfo
        Dim oSqlClientEntity As New SqlClientEntity

        Try
            Select Case statusMedicao
                Case 2
                    ' Status 2 takes its total from retornarAcrescimoMedicaoMedida and skips the
                    ' per-item pricing, the Reaj_item updates and GravarExcedenteMedicao.
                    _totalAcrescimo = retornarAcrescimoMedicaoMedida(empresa, contrato, medicao)

                Case Else
                    Using oGerMedicao As New GerMedicao
                        contratoMedicao = CType(oGerMedicao.ConsultarMedicaoPorChave(empresa, contrato, medicao), _Medicoes).GetInfoData()
                    End Using

                    ' A status 1 measurement flagged CalcAprov_med returns the sum already stored
                    ' in Reaj_item. It leaves _totalAcrescimo, the item rows and the excess record
                    ' untouched.
                    If (statusMedicao = 1 And contratoMedicao.CalcAprov_med = True) Then
                        Return RetornarValAcresMedicao(empresa, contrato, "", medicao, statusMedicao, itemContrato)
                    End If

                    Using oGerContratos As New GerContratos
                        contratoInfo = CType(oGerContratos.ConsultarContratoPorChave(empresa, contrato), _Contratos).GetInfoData
                    End Using

                    ' The item rows come from the table named by _itensMedicao, which is the same
                    ' table that the UPDATE below writes back to.
                    implItens.loadDefaultView(RetornarSqlDadosItensContrato(empresa, contrato, medicao, _itensMedicao, insItemMed, itemContrato))

                    ' These four columns must keep the aliases used in
                    ' RetornarSqlDadosItensContrato. SubTotal is Total_Item rounded to two
                    ' decimals, with null read as 0.
                    itens = (From item As DataRow In CType(implItens, BusinessEntity).GetDataSet.Tables(0)
                             Select New ItemContrato With {
                                   .insumo = item("Ins_Item"),
                                   .item = item("Item_Itens"),
                                   .reajuste = item("Reaj_Itens"),
                                   .subTotal = item("SubTotal")
                                    }).ToList()

                    Dim totalAcrescimo As Double

                    For Each iten As ItemContrato In itens
                        ' A null DataReajuste_med is replaced by an empty string, so the null field
                        ' itself is never read.
                        totalAcrescimo = RetornarValorAcrescimoContrato(iten, empresa, contrato, contratoInfo.Obra_cont,
                                                                        If(CType(contratoMedicao, Info).IsColumnNull("DataReajuste_med"),
                                                                           String.Empty, CStr(contratoMedicao.DataReajuste_med)))

                        ' totalAcrescimo holds only this item's value. The field collects the sum
                        ' that is passed to GravarExcedenteMedicao after the loop.
                        Me._totalAcrescimo += totalAcrescimo

                        ' Str always formats with a period as the decimal separator, so the
                        ' numeric literal does not depend on the current culture. Single quotes in
                        ' the service code are doubled to keep the string literal intact.
                        oSqlClientEntity.ExecuteSql(String.Format("UPDATE {0} SET Reaj_item = {1} 
                                          WHERE Empresa_Item = {2} AND Contrato_Item = {3} AND CodMed_Item = {4} AND Ins_Item = '{5}' AND ItensCont_Item = '{6}'",
                                                                   Me._itensMedicao,
                                                                   Str(totalAcrescimo),
                                                                   empresa, contrato, medicao, iten.insumo.Replace("'", "''"), iten.item))
                    Next

                    ' This runs only once every item has been priced and written, and it receives
                    ' the accumulated field.
                    GravarExcedenteMedicao(empresa, contrato, medicao, _totalAcrescimo)
            End Select

            Return _totalAcrescimo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Reaj_item over items whose measurement has CalcAprov_med = 1. It reads the fixed table
    ''' ItensMedicao, not the table in _itensMedicao. Each filter is applied only when given: a
    ''' non-blank servico, a medicao or itemContrato above zero, or a statusMedicao other than zero.
    ''' </summary>
    Public Function RetornarValAcresMedicao(empresa As Short, contrato As Integer, Optional servico As String = "",
                                            Optional medicao As Integer = 0, Optional statusMedicao As Byte = 0,
                                            Optional itemContrato As Integer = 0) As Double
        Dim oSqlClientEntity As New SqlClientEntity, rstSaldoCredito As _Recordset
        Dim strSQL As String

        Try
            ' ISNULL around SUM makes the query return 0 when no rows match, so reading Reaj_item
            ' below never meets a null.
            strSQL = String.Format("SELECT ISNULL(SUM(Reaj_item), 0) Reaj_item 
                     FROM ItensMedicao 
                     INNER JOIN Medicoes 
                     ON Medicoes.Empresa_med = ItensMedicao.Empresa_Item 
                     AND Medicoes.Contrato_med = ItensMedicao.Contrato_Item 
                     AND Medicoes.Cod_med = ItensMedicao.CodMed_Item 
                     AND Medicoes.CalcAprov_med = 1 
                     WHERE Empresa_Item = {0} AND Contrato_Item = {1}", empresa, contrato)

            If (Not servico.Trim = "") Then
                strSQL &= String.Format(" AND Ins_Item = '{0}'", servico.Replace("'", "''"))
            End If

            If (medicao > 0) Then
                strSQL &= " AND CodMed_Item = " & medicao
            End If

            If (itemContrato > 0) Then
                strSQL &= " AND ItensCont_Item = " & itemContrato
            End If

            If (statusMedicao <> 0) Then
                strSQL &= " AND Medicoes.Status_med = " & statusMedicao
            End If

            rstSaldoCredito = oSqlClientEntity.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdText)

            Return rstSaldoCredito.Fields.Item("Reaj_item").Value

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills valorAcrescimoMedicao for many contracts in one query. whereContratos is placed
    ''' verbatim inside parentheses as a SQL predicate. Results are grouped per company and
    ''' contract.
    ''' </summary>
    Public Sub RetornarValAcresMedicaoPorListaDeContratos(whereContratos As String, statusMedicao As Byte)
        Dim oSqlClientEntity As New SqlClientEntity, rstSaldoCredito As _Recordset
        Dim strSQL As String

        Try
            strSQL = String.Format("SELECT Empresa_med, Contrato_med, ISNULL(SUM(Reaj_item), 0) Reaj_item 
                 FROM ItensMedicao 
                 INNER JOIN Medicoes 
                     ON Medicoes.Empresa_med = ItensMedicao.Empresa_Item 
                     AND Medicoes.Contrato_med = ItensMedicao.Contrato_Item 
                     AND Medicoes.Cod_med = ItensMedicao.CodMed_Item 
                     AND Medicoes.CalcAprov_med = 1 
                 WHERE ({0})
                     AND Medicoes.Status_med = {1}
                 GROUP BY Empresa_med, Contrato_med", whereContratos, statusMedicao)

            rstSaldoCredito = oSqlClientEntity.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdText)

            While (Not rstSaldoCredito.EOF)

                ' Entries in _ContratosValoresMedidos are keyed "empresa_contrato", for example
                ' "1_250". A returned row with no matching entry is ignored, and an entry that has
                ' no returned row keeps its earlier value.
                If (Me._ContratosValoresMedidos.ContainsKey(String.Format("{0}_{1}", rstSaldoCredito.Fields.Item("Empresa_med").Value, rstSaldoCredito.Fields.Item("Contrato_med").Value))) Then
                    Me._ContratosValoresMedidos(String.Format("{0}_{1}", rstSaldoCredito.Fields.Item("Empresa_med").Value, rstSaldoCredito.Fields.Item("Contrato_med").Value)).valorAcrescimoMedicao = rstSaldoCredito.Fields.Item("Reaj_item").Value
                End If

                rstSaldoCredito.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the increase for one item: subTotal multiplied by the rate from
    ''' ObterValorAtualVetor, rounded to two decimals. It returns 0 when the adjustment has no index
    ''' rows or ambienteCalc is Nothing. When buscarRetroFreq is False, the caller's strFreq and
    ''' intRetro are used instead of ReajusteContrato.
    ''' </summary>
    Public Function RetornarValorAcrescimoContrato(item As ItemContrato, empresa As Short, contrato As Integer, obra As String, dataReajuste As String, Optional buscarRetroFreq As Boolean = True, Optional strFreq As String = "", Optional intRetro As Integer = 0) As Double
        Dim total As Double
        Dim strSQL As String
        Dim strData As String
        Dim strFinalPeriodo As String
        Dim oSqlClientEntity As New SqlClientEntity
        Dim rstSaldoCredito As _Recordset
        Dim planoIndex As New List(Of ItemPlanoIndexador)
        Dim feriados As New GerFeriados
        Dim idxReaj As String
        Dim tipoIdx As Integer

        Try

            If (buscarRetroFreq) Then
                strSQL = " SELECT Retro_rc, Freq_rc FROM ReajusteContrato " &
                         " WHERE Empresa_rc = " & empresa &
                         "    AND Contrato_rc = " & contrato &
                         "    AND Cod_rc = " & item.reajuste
                rstSaldoCredito = oSqlClientEntity.LoadSqlRecordset(strSQL)

                ' With no ReajusteContrato row, strFreq and intRetro keep the values passed in.
                If Not rstSaldoCredito.EOF Then
                    strFreq = rstSaldoCredito.Fields.Item("Freq_rc").Value
                    intRetro = Dbl(rstSaldoCredito.Fields.Item("Retro_rc").Value)
                End If
            End If

            ' item.reajuste must parse as a number here, otherwise Double.Parse throws before any
            ' index is loaded.
            strSQL = " SELECT Indice_Item, DtBase_Item, Tipo_idx " &
                        "   FROM ItensReajContrato " &
                        "  INNER JOIN Indices ON Indices.Cod_idx = ItensReajContrato.Indice_item " &
                        "  WHERE Empresa_Item = " & empresa &
                        "    AND Contrato_Item = " & contrato &
                        "    AND CodReaj_item = " & Double.Parse(item.reajuste)

            rstSaldoCredito = oSqlClientEntity.LoadSqlRecordset(strSQL)

            While Not (rstSaldoCredito.EOF)
                ' Every index row goes into the plan, but only the first row, planoIndex(0),
                ' supplies the start date, index code and index type used further down.
                planoIndex.Add(New ItemPlanoIndexador(rstSaldoCredito.Fields.Item("DtBase_Item").Value, rstSaldoCredito.Fields.Item("Indice_Item").Value, 1, rstSaldoCredito.Fields.Item("Tipo_idx").Value, 0, empresa, obra, 0))
                rstSaldoCredito.MoveNext()
            End While

            If planoIndex.Count = 0 Then Return total

            ' strData is never assigned before this point, so this block always runs. It uses
            ' dataReajuste when that is a valid date and today otherwise.
            If strData = "" Then
                strData = Now.ToShortDateString
                If IsDate(dataReajuste) Then strData = CDate(dataReajuste).ToShortDateString
            End If

            Dim planoIndexParcela = New PlanoIndexadorParcela(planoIndex)
            Dim valor As Double

            If Not (IsNothing(ambienteCalc)) Then
                If (IsNothing(calcParcela)) Then
                    calcParcela = ambienteCalc.GetNewRotinasCalculoParcelas
                End If

                ' The key combines start date, due date, frequency, company and job. Items that
                ' share these values reuse one DataDeReajuste result for the lifetime of this
                ' instance.
                Dim chaveDatasReaj As String = $"INÍCIO:{planoIndex(0).Data_pidx.ToString("d")}|VENCIMENTO:{strData}|FREQUÊNCIA:{strFreq}|EMPRESA:{empresa.ToString()}|OBRA:{obra}"
                If (_datasDeReajuste.ContainsKey(chaveDatasReaj)) Then
                    strFinalPeriodo = _datasDeReajuste(chaveDatasReaj)
                Else
                    strFinalPeriodo = calcParcela.DataDeReajuste(CDate(planoIndex(0).Data_pidx), CDate(strData), strFreq, False, empresa, obra)
                    _datasDeReajuste.Add(chaveDatasReaj, strFinalPeriodo)
                End If

                idxReaj = planoIndex(0).IdxReaj_pidx
                tipoIdx = planoIndex(0).Tipo_idx
                ' strFinalPeriodo is a date string that is converted implicitly to the DateTime
                ' parameter.
                valor = ObterValorAtualVetor(strFinalPeriodo, Date.Now, planoIndex(0).Data_pidx, idxReaj, tipoIdx, ValorIndiceReajuste, 0, intRetro, planoIndexParcela)
                ' Example: subTotal 1234.56 with a rate of 0.05 gives 61.728, rounded away from
                ' zero to 61.73.
                total = Talledex.UAU.Comp.MetodosGerais.Round(item.subTotal * valor, 2, MidpointRounding.AwayFromZero)
            End If

            Return total
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Converts an adjustment into a rate by running ValorAtualVetor on a base of 100000. The
    ''' result is cached per instance under a key made of the three dates, cut to the day, and the
    ''' scalar arguments. The plan object is not part of the key.
    ''' </summary>
    Private Function ObterValorAtualVetor(ByVal dataDeReajuste As DateTime, ByVal dataAtual As DateTime,
                                          ByVal dataPidx As Date, ByVal idxReaj As String, ByVal tipoIdx As Integer,
                                          ByVal valorIdxReajuste As Double, ByVal valorIndice As Double,
                                          ByVal intRetro As Integer, ByVal planoIndexadoParcela As Talledex.UAU.CalculoParcelas.PlanoIndexadorParcela) As Double
        Try

            Dim cacheChaveParts As New List(Of String)

            cacheChaveParts.Add(String.Format("{0:yyyyMMdd}-{1:yyyyMMdd}-{2:yyyyMMdd}-", dataDeReajuste, dataAtual, dataPidx))
            cacheChaveParts.Add(String.Format("{0}-{1}-{2}-", idxReaj, tipoIdx, valorIdxReajuste))
            cacheChaveParts.Add(String.Format("{0}-{1}", valorIndice, intRetro))

            If (cacheValorAtualVetor.ContainsKey(String.Concat(cacheChaveParts))) Then
                Return cacheValorAtualVetor(String.Concat(cacheChaveParts))
            End If

            Dim valorAtual As Double
            Dim valorDefault As Double = 100000

            ' calcParcela must already exist. Both callers create it before they reach this point,
            ' and only when ambienteCalc is set.
            calcParcela.ValorAtualVetor(dataDeReajuste, "C", dataAtual, valorDefault, 0, 0, dataPidx, idxReaj, tipoIdx, Nothing, Nothing, valorIdxReajuste, True, planoIndexadoParcela, valorIndice, 0, intRetro)
            valorAtual = calcParcela.ValorReajustadoSemFormatacao

            ' Example: if the adjusted amount read back is 5000, then (100000 + 5000) / 100000 - 1
            ' = 0.05, which is a 5% rate.
            cacheValorAtualVetor.Item(String.Concat(cacheChaveParts)) = ((valorDefault + valorAtual) / valorDefault) - 1d
            Return cacheValorAtualVetor.Item(String.Concat(cacheChaveParts))
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the item's subtotal including its adjustment. Unlike RetornarValorAcrescimoContrato,
    ''' it always reads ReajusteContrato. It returns the plain subtotal when subTotal is zero or
    ''' negative, when there are no index rows, or when ambienteCalc is Nothing.
    ''' </summary>
    Public Function BuscarSaldoAdContrato(item As ItemContrato, empresa As Short, contrato As Integer,
                                          obra As String, dataReajuste As String) As Double

        Dim strSQL As String = ""
        Dim strFreq As String = ""
        Dim strFinalPeriodo As String
        Dim strData As String = ""
        Dim dblSaldo As Double
        Dim intRetro As Short
        Dim oSqlClientEntity As New SqlClientEntity
        Dim rstSaldoCredito As _Recordset
        Dim planoIndex As New List(Of ItemPlanoIndexador)

        Try

            strSQL = " SELECT Retro_rc, Freq_rc FROM ReajusteContrato " &
                     " WHERE Empresa_rc = " & empresa &
                     "    AND Contrato_rc = " & contrato &
                     "    AND Cod_rc = " & item.reajuste
            rstSaldoCredito = oSqlClientEntity.LoadSqlRecordset(strSQL)

            If Not rstSaldoCredito.EOF Then
                ' intRetro is a Short here, so Retro_rc is narrowed on assignment.
                intRetro = rstSaldoCredito.Fields.Item("Retro_rc").Value
                strFreq = rstSaldoCredito.Fields.Item("Freq_rc").Value
            End If

            strSQL = " SELECT Indice_Item, DtBase_Item, Tipo_idx " &
                        "   FROM ItensReajContrato " &
                        "  INNER JOIN Indices ON Indices.Cod_idx = ItensReajContrato.Indice_item " &
                        "  WHERE Empresa_Item = " & empresa &
                        "    AND Contrato_Item = " & contrato &
                        "    AND CodReaj_item = " & Double.Parse(item.reajuste)

            rstSaldoCredito = oSqlClientEntity.LoadSqlRecordset(strSQL)

            While Not (rstSaldoCredito.EOF)
                planoIndex.Add(New ItemPlanoIndexador(rstSaldoCredito.Fields.Item("DtBase_Item").Value, rstSaldoCredito.Fields.Item("Indice_Item").Value, 1, rstSaldoCredito.Fields.Item("Tipo_idx").Value, 0, empresa, obra, 0))
                rstSaldoCredito.MoveNext()
            End While

            dblSaldo = item.subTotal

            If item.subTotal > 0 Then
                If strData = "" Then
                    If IsDate(dataReajuste) Then
                        strData = CDate(dataReajuste).ToShortDateString
                    Else
                        strData = Now.ToShortDateString
                    End If
                End If

                ' This check sits after the subtotal test, so a non-positive subtotal returns
                ' before the index plan is examined.
                If planoIndex.Count = 0 Then Return dblSaldo

                Dim planoIndexParcela = New PlanoIndexadorParcela(planoIndex)
                Dim valor As Double

                If Not (IsNothing(ambienteCalc)) Then
                    If (IsNothing(calcParcela)) Then
                        calcParcela = ambienteCalc.GetNewRotinasCalculoParcelas
                    End If

                    Dim chaveDatasReaj As String = $"INÍCIO:{planoIndex(0).Data_pidx.ToString("d")}|VENCIMENTO:{strData}|FREQUÊNCIA:{strFreq}|EMPRESA:{empresa.ToString()}|OBRA:{obra}"
                    If (_datasDeReajuste.ContainsKey(chaveDatasReaj)) Then
                        strFinalPeriodo = _datasDeReajuste(chaveDatasReaj)
                    Else
                        strFinalPeriodo = calcParcela.DataDeReajuste(CDate(planoIndex(0).Data_pidx), CDate(strData), strFreq, False, empresa, obra)
                        _datasDeReajuste.Add(chaveDatasReaj, strFinalPeriodo)
                    End If

                    Dim idxReaj As String = planoIndex(0).IdxReaj_pidx
                    Dim tipoIdx As Integer = planoIndex(0).Tipo_idx

                    valor = ObterValorAtualVetor(strFinalPeriodo, Date.Now, planoIndex(0).Data_pidx, idxReaj, tipoIdx, ValorIndiceReajuste, 0, intRetro, planoIndexParcela)
                    ' Example: subtotal 1234.56 with a rate of 0.05 adds 61.73, giving 1296.29.
                    dblSaldo += Talledex.UAU.Comp.MetodosGerais.Round(dblSaldo * valor, 2, MidpointRounding.AwayFromZero)

                End If
            End If

            Return dblSaldo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the item query for a measurement. The item table is a parameter aliased as
    ''' ItensMedicao, so the same SQL serves whichever table name the caller passes. An empty
    ''' insItemMed or a numItemCont of zero leaves that filter off. Rows are ordered by service
    ''' code.
    ''' </summary>
    Private Function RetornarSqlDadosItensContrato(ByVal empresa As Int16, ByVal contrato As Integer, ByVal medicao As Integer,
                                                   ByVal strTbItensMedicao As String, ByVal insItemMed As String,
                                                   ByVal numItemCont As Integer) As String
        Try

            ' ItensContrato is matched to the measured rows on company, contract, service and item
            ' number. Only items present in both tables are returned.
            Dim strSQL As String = String.Format("SELECT Ins_Item, Item_Itens, Reaj_Itens, TipoServMat_Itens,
                            ISNULL(CAST(ItensMedicao.Total_Item As NUMERIC(18, 2)), 0) As SubTotal,
                            ISNULL(CAST(ValDeducaoBaseISS_Item As NUMERIC(18, 6)), 0) As ValDeducaoBaseISS_Item,
                            ISNULL(CAST(ValDeducaoBaseINSS_Item As NUMERIC(18, 6)), 0) As ValDeducaoBaseINSS_Item
                       FROM ItensContrato 
                      INNER JOIN {0} As ItensMedicao 
                         ON ItensContrato.Empresa_itens = ItensMedicao.Empresa_Item 
                        AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item 
                        AND ItensContrato.Serv_itens = ItensMedicao.Ins_Item 
                        AND ItensContrato.Item_itens = ItensMedicao.ItensCont_Item 
                      WHERE Empresa_Item =  {1} 
                        AND Contrato_Item =  {2}
                        AND CodMed_Item =  {3}", strTbItensMedicao, empresa, contrato, medicao)

            If Not (insItemMed = "") Then
                strSQL &= String.Format(" AND Ins_Item = '{0}'", insItemMed.Replace("'", "''"))
            End If

            If numItemCont > 0 Then
                strSQL &= String.Format(" AND ItensCont_Item = {0}", numItemCont)
            End If

            strSQL &= " ORDER BY ItensMedicao.Ins_Item "

            Return strSQL

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds up the discounts of a measurement. From AcresDescMedicao it takes Tipo_Acd = 1 rows,
    ''' and from DescMedicao it takes rows whose type is not 2, but only when semDescMed is False.
    ''' Example: 150 from the first part and 50 from the second give 200. With semDescMed True the
    ''' result is 150.
    ''' </summary>
    Public Function retornarDescontoMedicaoMedida(ByVal empresa As Int16, ByVal contrato As Integer,
                                                  ByVal medicao As Integer, ByVal semDescMed As Boolean) As Double
        Dim implItens As New Repositorio.Medicoes
        Dim strSQL As String
        Dim ValorTotal As Double
        Try

            ' The LEFT JOIN keeps discounts that have no linked process. Their Status_proc is read
            ' as 0, so only rows linked to a status 3 process are dropped.
            strSQL = String.Format("SELECT ISNULL(SUM(DescMed), 0) AS DescMed 
                           FROM (SELECT SUM(Valor_Acd) AS DescMed 
                                   FROM AcresDescMedicao 
                              LEFT JOIN ParcProcMedicao
                                     ON NumParcFilho_Acd = NumParc_Proc
                                    AND NumProcFilho_Acd = Num_Proc
                                    AND CodMed_Acd = CodMed_Proc
                                    AND Contrato_Acd = Contrato_Proc
                                    AND Empresa_Acd = Empresa_Proc
                                  WHERE Empresa_Acd =  {0} 
                                    AND Contrato_Acd =  {1}
                                    AND CodMed_Acd =  {2}
                                    AND Tipo_Acd = 1 
                                    AND ISNULL(Status_proc,0) <> 3 ", empresa, contrato, medicao)

            ' The first part ends with a trailing space, which lets UNION ALL be appended directly
            ' after it.
            If (Not semDescMed) Then
                strSQL &= String.Format("UNION ALL 
                         SELECT SUM(Valor_DescM) as DescMed 
                           FROM DescMedicao 
                          WHERE Empresa_DescM =  {0}
                            AND Contrato_DescM =  {1}
                            AND CodMed_DescM =  {2}
                            AND ISNULL(Tipo_DescM, 0) <> 2", empresa, contrato, medicao)
            End If

            ' This closes the parenthesis opened by FROM ( and must come after the optional UNION.
            ' The outer ISNULL(SUM) returns 0 when both inner sums are null.
            strSQL &= ") AS Tbl"
            implItens.loadDefaultView(strSQL)
            ValorTotal = Double.Parse(CType(implItens, Talledex.UAU.DAL.BusinessEntity).GetColumn("DescMed"))

        Catch ex As Exception
            Throw
        End Try
        Return ValorTotal
    End Function

End Class
