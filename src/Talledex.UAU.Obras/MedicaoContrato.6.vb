' Builds and runs SQL for contract measurements. It totals two kinds of measurement discounts for
' a batch of measurements, and it composes SELECT text that reports advance totals, linked amounts
' and balances, first per service-item row and then per item. It also records how far the advances
' linked to a measurement exceed that measurement's value. RetornarSqlSaldoPorItemDeAdiant embeds
' the text from RetornarSqlSaldoPorSiDeAdiant as a derived table and regroups it, so the inner
' column list and GROUP BY must stay in step with the outer query. GravarExcedenteMedicao uses
' retornarSqlAdiantamentoDaMedicao to total the linked advances, then inserts, updates or deletes
' the ExcedenteMed row and writes the same value to Medicoes. Every query is text assembled from
' numeric keys and caller-supplied fragments.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Aspose.Cells
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Dal.Interfaces
Imports System.Net.Http
Imports UAUADODB

Partial Public Class MedicaoContrato

    Implements IDisposable

    ''' <summary>
    ''' Returns a map keyed "empresa|contrato|medicao" to a two-element list. Index 0 is the sum of
    ''' DescMedicao values with Tipo_DescM = 2, index 1 the sum with Tipo_DescM = 0, and other types
    ''' are not counted. The whole batch is resolved in one round trip through an inline VALUES
    ''' table.
    ''' </summary>
    Private Function RetornarValDescMedicaoLote(listaMedicoes As List(Of MedicoesInfo)) As Dictionary(Of String, List(Of Double))
        Dim medicoesEntidade = New Medicoes()
        Dim sql As String
        Dim result = New Dictionary(Of String, List(Of Double))

        Try
            ' Empty or Nothing input returns an empty dictionary without querying, since an empty
            ' VALUES list would not be valid SQL.
            If listaMedicoes Is Nothing OrElse listaMedicoes.Count = 0 Then
                Return result
            End If

            ' Each measurement becomes a literal tuple, for example (1, 250, 3), which the CTE
            ' exposes as columns Empresa, Contrato and Medicao.
            Dim valuePlaceholders = String.Join(", ", listaMedicoes.Select(Function(m) $"({m.Empresa_med}, {m.Contrato_med}, {m.Cod_med})"))

            ' The LEFT JOIN plus ISNULL gives measurements with no discount rows a row with 0 and
            ' 0. ChaveMedicao is built in SQL with the same pipe-separated layout as the key
            ' rebuilt in the loop below, so both sides must keep that format.
            sql = $"
        WITH TempMedicoes AS (
            SELECT * FROM (VALUES {valuePlaceholders}) AS T(Empresa, Contrato, Medicao)
        )
        SELECT 
            tm.Empresa,
            tm.Contrato,
            tm.Medicao,
            CAST(CAST(tm.Empresa AS VARCHAR(5)) + '|' + CAST(tm.Contrato AS VARCHAR(10)) + '|' + CAST(tm.Medicao AS VARCHAR(10)) AS VARCHAR(50)) AS ChaveMedicao,
            ISNULL(SUM(CASE WHEN dm.Tipo_DescM = 2 THEN dm.Valor_DescM ELSE 0 END), 0) AS Valor_DescM,
            ISNULL(SUM(CASE WHEN dm.Tipo_DescM = 0 THEN dm.Valor_DescM ELSE 0 END), 0) AS ValorDescNormal
        FROM TempMedicoes tm
        LEFT JOIN DescMedicao dm 
            ON dm.Empresa_DescM = tm.Empresa 
            AND dm.Contrato_DescM = tm.Contrato 
            AND dm.CodMed_DescM = tm.Medicao
        GROUP BY tm.Empresa, tm.Contrato, tm.Medicao
        ORDER BY tm.Empresa, tm.Contrato, tm.Medicao"
            medicoesEntidade.loadDefaultView(sql)

            While (Not medicoesEntidade.DefaultView.EOF)
                Dim chaveMedicao As String
                Dim valores As List(Of Double)

                chaveMedicao = medicoesEntidade.DefaultView.Fields("ChaveMedicao").Value

                valores = New List(Of Double)
                valores.Add(medicoesEntidade.DefaultView.Fields("Valor_DescM").Value)
                valores.Add(medicoesEntidade.DefaultView.Fields("ValorDescNormal").Value)

                ' Assigning by index overwrites instead of throwing, so a key returned twice keeps
                ' the last row read.
                result(chaveMedicao) = valores

                medicoesEntidade.DefaultView.MoveNext()
            End While

            ' Guarantees an entry for every requested measurement even if its key never came back
            ' from the query. For example, 1|250|3 with no match ends up as {0.0, 0.0}, so callers
            ' can index the result without checking.
            For Each med In listaMedicoes
                Dim chave = $"{med.Empresa_med}|{med.Contrato_med}|{med.Cod_med}"
                If Not result.ContainsKey(chave) Then
                    result(chave) = New List(Of Double) From {0.0, 0.0}
                End If
            Next

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns, but does not run, a SELECT over the AdContSi rows of one company and contract,
    ''' left-joined to their measurement links. It yields TotalAdiantPorSi, SaldoPorSi and
    ''' VinculadoPorSi per row. With no As clause the declared return type is Object, although the
    ''' value assigned is a string.
    ''' </summary>
    Public Function RetornarSqlSaldoPorSiDeAdiant(empresa As Short, contrato As Integer, Optional medicao As Integer = 0, Optional strCampoAuxiliar As String = "",
                                                 Optional strCriterio As String = "", Optional blnGroupByUsaCampoAux As Boolean = True, Optional blnNaoCalcDesc As Boolean = False)
        Dim str As String = ""
        Dim strTabAdcontMed As String = ""
        Dim strVinculoAd As String = ""
        Dim aux As GerMedicao = New GerMedicao()
        Try
            ' When blnNaoCalcDesc is set, an inner join keeps only advances whose
            ' AdiantamentoContrato header has CalcDesc_AdCont = 1.
            If (blnNaoCalcDesc) Then
                strVinculoAd = " INNER JOIN AdiantamentoContrato AdCont    ON AdCont.Empresa_AdCont = AdContSi.Empresa_AdSi   AND AdCont.Contrato_AdCont = AdContSi.NumContrato_AdSi   AND AdCont.Num_AdCont = AdContSi.NumAd_AdSi   AND CalcDesc_AdCont = 1 "
            End If
            ' A positive measurement joins AdContSiMed directly. Otherwise a union of the
            ' AdContSiMed rows from other measurements and the matching rows of the table named by
            ' GetNomeTabelaAdContSIMed(True) is used. With the default 0, that union is CodMed <>
            ' 0 from the first table plus CodMed = 0 from the second. Both cases are aliased
            ' AdContSiMed so the outer column references still resolve.
            If (medicao > 0) Then
                strTabAdcontMed = "AdContSiMed"
            Else
                strTabAdcontMed = " ( SELECT NumAdContSi_AdSiMed, Empresa_AdSiMed, Obra_AdSiMed, Contrato_AdSiMed, CodMed_AdSiMed, " &
                               "  InsMed__AdSiMed, Prod_AdSiMed, ContratoPl_AdSiMed, ItemPl_AdSiMed, Comp_AdSiMed,  InsumoPl_AdSiMed, ItemContrato_AdSiMed, Valor_AdSiMed " &
                               " FROM   AdContSiMed " &
                               " WHERE  CodMed_AdSiMed <> " & CStr(medicao) &
                               " UNION " &
                               " SELECT numadcontsi_adsimed, empresa_adsimed, obra_adsimed, contrato_adsimed, codmed_adsimed," &
                               " insmed__adsimed, prod_adsimed, contratopl_adsimed, itempl_adsimed, comp_adsimed," &
                               " insumopl_adsimed, itemcontrato_adsimed, valor_adsimed " &
                               String.Format(" FROM   {0} ", aux.GetNomeTabelaAdContSIMed(True)) &
                               " WHERE  codmed_adsimed = " & CStr(medicao) &
                               " ) AS AdContSiMed "
            End If

            ' str is still empty here, so concatenating it adds nothing. A non-empty
            ' strCampoAuxiliar must end with a comma because it sits directly before NumAd_AdSi.
            ' TotalAdiantPorSi adds Preco_AdSi to the prices of advances on the same company,
            ' work, contract, process and item whose header has DescontoVinc_AdCont = 1, filtered
            ' by the NOT EXISTS test. SaldoPorSi is Preco_AdSi minus the linked measurement
            ' values, and Preco_AdSi can stay unaggregated because it is in the GROUP BY.
            str = " SELECT " & strCampoAuxiliar & " NumAd_AdSi, Empresa_AdSi, obra_adsi," &
                 "Contrato_AdSi, ItemCont_AdSi, ItemContrato_AdSiMed, InsMed__AdSiMed, InsumoPl_AdSiMed," &
                 "InsumoPl_AdSi, NumProc_AdSi, NumContrato_AdSi, " &
                 str & " /*sum*/(Preco_AdSi) +          (ISNULL((SELECT sum(preco_adsi )  FROM adcontsi ad " &
                                  "                 INNER JOIN AdiantamentoContrato ac ON ac.Empresa_AdCont = ad.Empresa_AdSi AND ac.Contrato_AdCont = ad.NumContrato_AdSi AND ac.Num_AdCont = ad.NumAd_AdSi " &
                                  "      WHERE ad.Empresa_AdSi = AdContSi.Empresa_AdSi  AND ad.Obra_AdSi = adcontsi.Obra_AdSi " &
                                  "      AND ad.NumContrato_AdSi = adcontsi.NumContrato_AdSi AND ad.NumProc_AdSi = adcontsi.NumProc_AdSi " &
                                  "     AND ac.DescontoVinc_AdCont = 1 AND ad.ItemCont_AdSi = adcontsi.ItemCont_AdSi " &
                                  "  AND NOT EXISTS(SELECT * FROM AdContSi adsi WHERE adsi.Empresa_AdSi = ad.Empresa_AdSi AND adsi.Obra_AdSi = ad.Obra_AdSi AND adsi.NumContrato_AdSi = ad.NumContrato_AdSi AND adsi.NumAd_AdSi = ad.NumAd_AdSi)" &
                                  "                  ),0))     AS TotalAdiantPorSi," &
                 " (/*sum(*/Preco_AdSi/*)*/ - ISNULL(SUM(Valor_AdSiMed),0)) AS SaldoPorSi, " &
                 " ISNULL(SUM(Valor_AdSiMed),0)  +          (ISNULL((SELECT sum(acsm.Valor_AdSiMed ) " &
                                  " FROM adcontsi ad " &
                                  " INNER JOIN AdContSiMed acsm ON acsm.NumAdContSi_AdSiMed = ad.Num_AdSi " &
                                  "                    INNER JOIN AdiantamentoContrato ac ON ac.Empresa_AdCont = ad.Empresa_AdSi AND ac.Contrato_AdCont = ad.NumContrato_AdSi AND ac.Num_AdCont = ad.NumAd_AdSi " &
                                  "      WHERE ad.Empresa_AdSi = AdContSi.Empresa_AdSi" &
                                  " AND ad.Obra_AdSi = adcontsi.Obra_AdSi " &
                                  "      AND ad.NumContrato_AdSi = adcontsi.NumContrato_AdSi AND ad.NumProc_AdSi = adcontsi.NumProc_AdSi " &
                                  "      AND ac.DescontoVinc_AdCont = 1 AND ad.ItemCont_AdSi = adcontsi.ItemCont_AdSi" &
                                  "  AND NOT EXISTS(SELECT * FROM AdContSi adsi WHERE adsi.Empresa_AdSi = ad.Empresa_AdSi AND adsi.Obra_AdSi = ad.Obra_AdSi AND adsi.NumContrato_AdSi = ad.NumContrato_AdSi AND adsi.NumAd_AdSi = ad.NumAd_AdSi)" &
                                  "        ),0))    AS VinculadoPorSi, NumAdContSi_AdSiMed, InsumoProc_AdSi, Num_AdSi" &
                                  " FROM AdContSi " &
                                  " LEFT JOIN " & strTabAdcontMed & " ON Num_AdSi = AdContSiMed.NumAdContSi_AdSiMed " & strVinculoAd &
                                  " WHERE Empresa_AdSi = " & CStr(empresa) &
                                  " AND NumContrato_AdSi = " & CStr(contrato)

            ' strCriterio is appended straight after the WHERE keys, so it must begin with AND or
            ' be empty. Passing blnGroupByUsaCampoAux as False leaves strCampoAuxiliar out of the
            ' GROUP BY, for auxiliary fields that are aggregates.
            str = str & strCriterio & " GROUP BY  " & If(blnGroupByUsaCampoAux, strCampoAuxiliar, "") &
                                      " NumAd_AdSi, NumContrato_AdSi, Empresa_AdSi, Contrato_AdSi, InsumoPl_AdSiMed, InsumoPl_AdSi, " &
                                      "Preco_AdSi,NumProc_AdSi, Obra_AdSi, ItemCont_AdSi , ItemContrato_AdSiMed, InsMed__AdSiMed, NumAdContSi_AdSiMed, InsumoProc_AdSi, Num_AdSi, NumContrato_AdSi"

            ' Assigning to the function name sets the return value, which is handed back when the
            ' Try block ends.
            RetornarSqlSaldoPorSiDeAdiant = str

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rolls the per-service-item query up to item level by summing TotalAdiantPorSi and
    ''' VinculadoPorSi, with SaldoPorItem as their difference. For example, rows with totals 1000
    ''' and 500 and linked values 300 and 200 give 1500, 500 and 1000. VincNessaMedicao adds this
    ''' measurement's links for the row's NumAdContSi to this measurement's links on DescontoVinc
    ''' advances for the same item. The inner query is requested with its auxiliary fields grouped.
    ''' </summary>
    Private Function RetornarSqlSaldoPorItemDeAdiant(ByVal empresa As Short, ByVal contrato As Integer, Optional ByVal medicao As Integer = 0, Optional ByVal strCampoAuxiliar As String = "",
                                                 Optional ByVal strCriterio As String = "", Optional ByVal blnNaoCalcDesc As Boolean = False, Optional ByVal blnMntAdiantMed As Boolean = False) As String
        Dim str As String = ""
        Dim campoAdPai As String = ""

        Try

            ' With blnMntAdiantMed the query gains NumAdiantPai, the highest Num_AdCont for the
            ' same company, work, process and contract. The fragment ends with a comma because it
            ' is spliced between two select expressions.
            If blnMntAdiantMed Then
                campoAdPai = " (SELECT MAX(AdCont.Num_AdCont) FROM AdiantamentoContrato AdCont WHERE AdCont.Empresa_AdCont = TabTotAdiantPorItem.Empresa_AdSi AND AdCont.Obra_AdCont = TabTotAdiantPorItem.Obra_AdSi AND AdCont.NumProc_AdCont = TabTotAdiantPorItem.NumProc_AdSi AND AdCont.Contrato_AdCont = TabTotAdiantPorItem.NumContrato_AdSi) AS NumAdiantPai, "
            End If

            str = " SELECT NumAd_AdSi, Empresa_AdSi,Contrato_AdSi, NumProc_AdSi, Obra_AdSi,ItemCont_AdSi, ItemContrato_AdSiMed, InsMed__AdSiMed, " &
                  " SUM(TotalAdiantPorSi) AS TotalAdiantPorItem, SUM(VinculadoPorSi) AS VinculadoPorItem, " &
                  " (SUM(TotalAdiantPorSi) - SUM(VinculadoPorSi)) AS SaldoPorItem ," & campoAdPai &
                  " ISNULL((SELECT SUM(acsm.Valor_AdSiMed) FROM AdContSiMed acsm WHERE acsm.NumAdContSi_AdSiMed = TabTotAdiantPorItem.NumAdContSi_AdSiMed and acsm.CodMed_AdSiMed = " & CStr(medicao) & "),0) " &
                  "      + " &
                  "  (ISNULL((SELECT sum(acsm.Valor_AdSiMed ) " &
                                  " FROM adcontsi ad " &
                                  " INNER JOIN AdContSiMed acsm ON acsm.NumAdContSi_AdSiMed = ad.Num_AdSi " &
                                  "                    INNER JOIN AdiantamentoContrato ac ON ac.Empresa_AdCont = ad.Empresa_AdSi AND ac.Contrato_AdCont = ad.NumContrato_AdSi AND ac.Num_AdCont = ad.NumAd_AdSi " &
                                  "      WHERE ad.Empresa_AdSi = TabTotAdiantPorItem.Empresa_AdSi" &
                                  " AND ad.Obra_AdSi = TabTotAdiantPorItem.Obra_AdSi " &
                                  "      AND ad.NumContrato_AdSi = TabTotAdiantPorItem.NumContrato_AdSi AND ad.NumProc_AdSi = TabTotAdiantPorItem.NumProc_AdSi " &
                                  "      AND ac.DescontoVinc_AdCont = 1 AND ad.ItemCont_AdSi = TabTotAdiantPorItem.ItemCont_AdSi AND acsm.CodMed_AdSiMed  = " & CStr(medicao) &
                                  "  AND NOT EXISTS(SELECT * FROM AdContSi adsi WHERE adsi.Empresa_AdSi = TabTotAdiantPorItem.Empresa_AdSi AND adsi.Obra_AdSi = TabTotAdiantPorItem.Obra_AdSi AND adsi.NumContrato_AdSi = TabTotAdiantPorItem.NumContrato_AdSi AND adsi.NumAd_AdSi = TabTotAdiantPorItem.NumAd_AdSi)" &
                                  " ), 0)    VincNessaMedicao  " &
                  " FROM ( " & RetornarSqlSaldoPorSiDeAdiant(empresa, contrato, medicao, strCampoAuxiliar, strCriterio, True, blnNaoCalcDesc) & " ) AS TabTotAdiantPorItem " &
                 " GROUP BY NumAd_AdSi, Empresa_AdSi, Contrato_AdSi,NumProc_AdSi, Obra_AdSi,ItemCont_AdSi, ItemContrato_AdSiMed, InsMed__AdSiMed, NumAdContSi_AdSiMed, NumContrato_AdSi "

            Return str
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a SELECT of strCampos over VincAdiantMedicao joined to its AdiantamentoContrato
    ''' header for one measurement. strCampos may be an aggregate such as the SUM used by
    ''' GravarExcedenteMedicao.
    ''' </summary>
    Function retornarSqlAdiantamentoDaMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal strCampos As String, Optional ByVal tipoCalculo As Integer = -1) As String
        Dim str As String = ""

        Try

            str = " SELECT " & strCampos &
                  "   FROM VincAdiantMedicao " &
                  "   INNER JOIN AdiantamentoContrato " &
                  "      ON Empresa_AdCont = Empresa_AdMed  " &
                  "    AND Contrato_AdCont = Contrato_AdMed  " &
                  "    AND Num_AdCont = NumAdiant_AdMed " &
                  "   WHERE Empresa_AdMed = " & empresa &
                  "    AND Contrato_AdMed = " & contrato &
                  "    AND CodMed_AdMed = " & medicao
            ' The default tipoCalculo of -1 means no filter; any value of 0 or more restricts the
            ' rows to that CalcDesc_AdCont.
            If tipoCalculo > -1 Then
                str = str & " AND CalcDesc_AdCont = " & CStr(tipoCalculo)
            End If

            Return str
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Computes the measurement's excess, meaning linked advances beyond the measured value net of
    ''' linked discounts, then stores it in ExcedenteMed and in Medicoes.ValorExcedente_med after
    ''' refreshing the item-level excess through GerMedicao.
    ''' </summary>
    Sub GravarExcedenteMedicao(empresa As Short, contrato As Integer, medicao As Integer, acrescimo As Double, Optional status As Short = -1)
        Dim sql As String
        Dim sqlEntity As SqlClientEntity = New SqlClientEntity
        Dim rsEx As Recordset
        Dim itensSIItemMedicao As ItensContSi
        Dim temItem As Boolean
        Dim valorMed As Double, total_Med As Double
        Dim soma As Double, valDescVinc As Double

        itensSIItemMedicao = New ItensContSi()

        itensSIItemMedicao.ConsultarItensContSIPorContrato(empresa, contrato)

        ' temItem is true when the contract has ItensContSi rows. In that case a positive excess
        ' is not written to ExcedenteMed, though Medicoes still receives it.
        temItem = (itensSIItemMedicao.RowCount <> 0)

        Try
            sql = "SELECT Valor_med, ISNULL(Desc_med, 0) Desc_med, ISNULL(DescVinc_med, 0) DescVinc_med " &
                  " FROM Medicoes" &
                  " WHERE Empresa_med = " & empresa &
                  " AND Contrato_med = " & contrato &
                  " AND Cod_med = " & medicao
            ' Any status other than 0, including the default -1, skips measurements whose
            ' Status_med is 2 or 3. Passing 0 includes them.
            If status <> 0 Then
                sql = sql & " AND Status_med NOT IN (2, 3) "
            End If

            rsEx = sqlEntity.LoadSqlRecordset(sql)

            ' If no measurement matches, the method returns without writing anything, so the
            ' ExcedenteMed and Medicoes rows are left as they were.
            If rsEx.EOF Then Exit Sub

            valorMed = rsEx.Fields("Valor_med").Value
            valDescVinc = rsEx.Fields("DescVinc_med").Value

            sql = retornarSqlAdiantamentoDaMedicao(empresa, contrato, medicao, "ISNULL(SUM(Valor_AdMed), 0) AS Total")
            rsEx = sqlEntity.LoadSqlRecordset(sql)
            ' The ISNULL in the requested field turns an empty link set into 0, so the aggregate
            ' row always has a value to parse.
            total_Med = Double.Parse(rsEx.Fields("Total").Value)

            Dim gerMedicaoExcedente As GerMedicao = New GerMedicao()
            ' The item-level excess is recorded before the measurement-level figure is worked out.
            gerMedicaoExcedente.GravarExcedenteItensMedicao(empresa, contrato, medicao)

            ' For example, linked advances 12000, Valor_med 10000, acrescimo 500 and DescVinc_med
            ' 1000 give 12000 - (10000 + 500 - 1000) = 2500.
            soma = total_Med - (valorMed + acrescimo - valDescVinc)

            If soma > 0 Then
                If Not temItem Then
                    ' Counting first decides between insert and update, which keeps a single
                    ' ExcedenteMed row per company, contract and measurement.
                    sql = "SELECT COUNT(*) AS Reg FROM ExcedenteMed" &
                        " WHERE Empresa_exmed = " & empresa &
                        " AND Contrato_exmed = " & contrato &
                        " AND CodMed_exmed = " & medicao
                    rsEx = sqlEntity.LoadSqlRecordset(sql)

                    If rsEx.Fields("Reg").Value = 0 Then
                        ' Str is used for the amount because it always writes a period as the
                        ' decimal separator, whatever the current culture, which keeps the SQL
                        ' literal valid.
                        sql = String.Format("INSERT INTO ExcedenteMed(Empresa_exmed, Contrato_exmed, CodMed_exmed, Valor_exmed)
                             VALUES({0}, {1}, {2}, {3})", empresa, contrato, medicao, Str(soma))
                        sqlEntity.ExecuteSql(sql)
                    Else
                        sql = "UPDATE ExcedenteMed Set Valor_exmed = " & Str(soma) &
                               " WHERE Empresa_exmed = " & empresa &
                               " And Contrato_exmed = " & contrato &
                               " And CodMed_exmed = " & medicao
                        sqlEntity.ExecuteSql(sql)
                    End If
                End If
            Else
                ' A zero or negative excess removes any stored row, and soma is reset so Medicoes
                ' never records a negative excess.
                sql = "DELETE FROM ExcedenteMed " &
                         "WHERE Empresa_exmed = " & empresa &
                             " And Contrato_exmed = " & contrato &
                              " And CodMed_exmed = " & medicao
                sqlEntity.ExecuteSql(sql)
                soma = 0
            End If
            ' Reached on every path that gets past the early exit, including the item-contract
            ' case where ExcedenteMed was left untouched.
            sql = "UPDATE Medicoes Set ValorExcedente_med = " & Str(soma) &
            " WHERE Empresa_med = " & empresa &
              "   AND Contrato_med = " & contrato &
              "   AND Cod_med = " & medicao

            sqlEntity.ExecuteSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
