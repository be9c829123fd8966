' Computes a service's unit cost by summing the costs of its inputs into three groups: labour and
' equipment, materials and auxiliary services, and transport. The inputs come either from the
' general composition tables (intOnde 1) or from a budget's own composition tables (intOnde 2). In
' the second case the caller can instead pass ready totals through blnCalcServ. The labour and
' equipment group is divided by the team productivity before the three groups are added and
' rounded through strSubFormat. A private holder class is also declared, with per-item cost and
' quantity fields for several cost views and periods.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class GerGestaoOrcamento

    ''' <summary>
    ''' The result is TotalMaoEquip divided by dblPEquipe, plus TotalTrans, plus TotalMatServAux,
    ''' with the sum formatted by strSubFormat. For example, with format "0.00", labour 100,
    ''' dblPEquipe 4, transport 10.5 and materials 30, the result is 25.00 + 10.50 + 30 = 65.50.
    ''' Format returns a String, so each step depends on implicit conversion back to Double.
    ''' </summary>
    Public Function CustoUnitarioDoServico(ByVal strObra As String, ByVal intOnde As Integer, ByVal intOrcamento As Integer, ByVal strServico As String, ByVal dblPEquipe As Double, strSubFormat As String, Optional strItem As String = "", Optional lngEmpresa As Integer = 0, Optional ByVal blnCalcServ As Boolean = False, Optional dblTotMaoEquip As Double = 0, Optional dblTotMatServAux As Double = 0, Optional dblTotTrans As Double = 0) As Double
        Dim loadSql As Double
        Dim sqlRS As UAUADODB.Recordset
        Dim lngLenDesc As Integer
        Dim mySqlText As String
        Dim dalEntity As New Talledex.UAU.DAL.SqlClientEntity()

        ' Any intOnde value other than 1 or 2 matches no case, so loadSql keeps its default of 0
        ' and the function returns 0.
        Select Case intOnde
            Case 1
                ' lngLenDesc counts the characters after the first "." in strSubFormat and becomes
                ' the scale of the NUMERIC casts. With "#,##0.0000", InStr finds the dot at
                ' position 6 of 10 characters, so the scale is 4. With no dot, InStr returns 0 and
                ' the whole format's length is used instead.
                lngLenDesc = Len(Microsoft.VisualBasic.Right(strSubFormat, (Len(strSubFormat) - InStr(strSubFormat, ".", CompareMethod.Binary))))

                ' Each input row is cast to lngLenDesc decimals before it is summed. When
                ' CivilPes_comp is 0, types 1 and 2 count as labour and equipment at coef times
                ' price. When it is 1, a type 2 input with Encargo_cins 0 is split into a
                ' productive part and an unproductive part, each with its own coefficient and
                ' price. Types 0, 3 and 4 count as materials in both cases. Type 5 is transport,
                ' and under flag 1 it is scaled by DMT_cins. A flag other than 0 or 1 yields NULL,
                ' which SUM ignores. Quotes in strServico are doubled.
                mySqlText = " SELECT " _
                            & " SUM( " _
                            & "    Case CivilPes_comp " _
                            & "       WHEN 0 " _
                            & "          THEN " _
                            & "             Case " _
                            & "                WHEN Tipo_ins=1 OR Tipo_ins=2 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cins * Preco_ins), 0) " _
                            & "                ELSE 0 " _
                            & "             End " _
                            & "       WHEN 1 " _
                            & "          THEN " _
                            & "             Case Tipo_ins " _
                            & "                WHEN 1 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cins * Preco_ins), 0) " _
                            & "                WHEN 2 THEN " _
                            & "                      CASE WHEN Encargo_cins = 0 THEN " _
                            & "                           CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cins * CoefProd_cins * Preco_ins) " _
                            & "                + (coef_cins * CoefImProd_cins * PrecoImProd_ins), 0) " _
                            & "                      ELSE CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cins * Preco_ins), 0) END " _
                            & "                ELSE 0 " _
                            & "             End " _
                            & "    End " _
                            & " ) AS TotalMaoEquip, " _
                            & " SUM( " _
                            & "    Case CivilPes_comp " _
                            & "       WHEN 0 " _
                            & "          THEN " _
                            & "             Case " _
                            & "                WHEN Tipo_ins=0 OR Tipo_ins=3 OR Tipo_ins=4 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cins * Preco_ins), 0) " _
                            & "                ELSE 0" _
                            & "             End" _
                            & "       WHEN 1" _
                            & "          THEN" _
                            & "             Case" _
                            & "                WHEN Tipo_ins=0 OR Tipo_ins=3 OR Tipo_ins=4 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cins * Preco_ins), 0)" _
                            & "                ELSE 0" _
                            & "             End" _
                            & "    End" _
                            & " ) AS TotalMatServAux," _
                            & " SUM( " _
                            & "    Case CivilPes_comp " _
                            & "       WHEN 0 " _
                            & "          THEN " _
                            & "             Case " _
                            & "                WHEN Tipo_ins = 5 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cins * Preco_ins), 0) " _
                            & "                ELSE 0" _
                            & "             End" _
                            & "       WHEN 1" _
                            & "          THEN" _
                            & "             Case" _
                            & "                WHEN Tipo_ins = 5 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (((coef_cins * CoefProd_cins * Preco_ins) " _
                            & "                + (coef_cins * CoefImProd_cins * PrecoImProd_ins)) * DMT_cins),0)" _
                            & "                ELSE 0" _
                            & "             End" _
                            & "    End" _
                            & " ) AS TotalTrans" _
                            & " FROM CompInsGeral" _
                            & " INNER JOIN InsumosGeral ON Ins_cins = Cod_Ins" _
                            & " INNER JOIN Composicoes ON Comp_cins = Cod_Comp" _
                            & " WHERE comp_cins = '" & Replace(strServico, "'", "''") & "'"

                ' The query returns one aggregate row. If the composition has no inputs, all three
                ' sums come back NULL.
                sqlRS = dalEntity.LoadSqlRecordset(mySqlText, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                ' The labour quotient is formatted first and the transport total is formatted
                ' separately, so each is rounded before the addition. The materials total is added
                ' unrounded, and only the final sum is formatted again. A dblPEquipe of 0 is
                ' replaced by 1, which avoids division by zero.
                loadSql = Format(Format(MetodosGerais.Dbl(sqlRS.Fields("TotalMaoEquip").Value) / IIf(dblPEquipe = 0, 1, dblPEquipe), strSubFormat) + MetodosGerais.Dbl(Format(MetodosGerais.Dbl(sqlRS.Fields("TotalTrans").Value), strSubFormat)) + MetodosGerais.Dbl(sqlRS.Fields("TotalMatServAux").Value), strSubFormat)
            Case 2
                ' When blnCalcServ is False, the totals are read from the budget tables. When it
                ' is True, no query runs and the caller's three totals are used.
                If blnCalcServ = False Then
                    lngLenDesc = Len(Microsoft.VisualBasic.Right(strSubFormat, (Len(strSubFormat) - InStr(strSubFormat, ".", CompareMethod.Binary))))

                    ' This has the same three-group logic as the general case, but over the
                    ' budget's input rows in CInsOrca. For transport, the distance factor comes
                    ' from the PlanilhaCInsOrca row matching company, work, budget, composition,
                    ' input and the item strItem. Because the join is a LEFT JOIN, inputs without
                    ' such a row are kept, and ISNULL makes their factor 1.
                    mySqlText = " SELECT" _
                        & " SUM(" _
                        & "    Case CivilPes_cio" _
                        & "       WHEN 0" _
                        & "          THEN" _
                        & "             Case" _
                        & "                WHEN Tipo_cio=1 OR Tipo_cio=2 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cio * Preco_cio), 0)" _
                        & "                ELSE 0" _
                        & "             End" _
                        & "       WHEN 1" _
                        & "          THEN" _
                        & "             Case Tipo_cio" _
                        & "                WHEN 1 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cio * Preco_cio), 0)" _
                        & "                WHEN 2 THEN " _
                        & "                     CASE WHEN Encargo_cio = 0 THEN " _
                        & "                          CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cio * CoefProd_cio * Preco_cio)" _
                        & "                + (coef_cio * CoefImProd_cio * PrecoImProd_cio), 0)" _
                        & "                     ELSE CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cio * Preco_cio), 0) END " _
                        & "                ELSE 0" _
                        & "             End" _
                        & "    End" _
                        & " ) AS TotalMaoEquip," _
                        & " SUM(" _
                        & "    Case CivilPes_cio" _
                        & "       WHEN 0" _
                        & "          THEN" _
                        & "          Case" _
                        & "             WHEN Tipo_cio=0 OR Tipo_cio=3 OR Tipo_cio=4 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cio * Preco_cio), 0)" _
                        & "             ELSE 0" _
                        & "          End" _
                        & "       WHEN 1" _
                        & "          THEN" _
                        & "          Case" _
                        & "             WHEN Tipo_cio=0 OR Tipo_cio=3 OR Tipo_cio=4 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cio * Preco_cio), 0)" _
                        & "             ELSE 0" _
                        & "          End" _
                        & "    End" _
                        & " ) AS TotalMatServAux," _
                        & " SUM(" _
                        & "    Case CivilPes_cio" _
                        & "       WHEN 0" _
                        & "          THEN" _
                        & "          Case" _
                        & "             WHEN Tipo_cio = 5 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (coef_cio * Preco_cio), 0)" _
                        & "             ELSE 0" _
                        & "          End" _
                        & "       WHEN 1" _
                        & "          THEN" _
                        & "          Case" _
                        & "             WHEN Tipo_cio = 5 THEN CONVERT(NUMERIC(18, " & lngLenDesc & "), (((coef_cio * CoefProd_cio * Preco_cio)" _
                        & "                + (coef_cio * CoefImProd_cio * PrecoImProd_cio)) * ISNULL(DMT_placio, 1)), 0)" _
                        & "             ELSE 0" _
                        & "          End" _
                        & "    End" _
                        & " ) AS TotalTrans" _
                        & " FROM CInsOrca" _
                        & " LEFT JOIN ( SELECT  Empresa_PlaCIo, Obra_PlaCIo, NumOrca_PlaCio, Comp_PlaCio, " _
                        & "     Ins_PlaCio, Item_placio, DMT_placio FROM PlanilhaCInsOrca) AS DadosDmt " _
                        & "     ON DadosDmt.Empresa_PlaCIo = CInsOrca.Empresa_cio  AND DadosDmt.Obra_PlaCIo = CInsOrca.Obra_cio " _
                        & "     AND DadosDmt.NumOrca_PlaCio = CInsOrca.NumOrca_cio AND DadosDmt.Comp_PlaCio = CInsOrca.Comp_cio " _
                        & "     AND DadosDmt.Ins_PlaCio = CInsOrca.Ins_cio AND DadosDmt.Item_PlaCio = '" & Replace(strItem, "'", "''") & "' "

                    ' The numeric filters are concatenated directly and the text ones are
                    ' quote-doubled. lngEmpresa defaults to 0 when the caller omits it.
                    mySqlText = mySqlText & " WHERE Empresa_cio = " & lngEmpresa
                    mySqlText = mySqlText & "   AND Obra_cio = '" & Replace(strObra, "'", "''") & "'"
                    mySqlText = mySqlText & "   AND NumOrca_cio = " & intOrcamento
                    mySqlText = mySqlText & "   AND comp_cio = '" & Replace(strServico, "'", "''") & "'"

                    sqlRS = dalEntity.LoadSqlRecordset(mySqlText, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                    ' This is the same formula as the general case, except that the formatted
                    ' transport total is converted with CDbl rather than MetodosGerais.Dbl.
                    loadSql = Format(Format(MetodosGerais.Dbl(sqlRS.Fields("TotalMaoEquip").Value) / IIf(dblPEquipe = 0, 1, dblPEquipe), strSubFormat) + CDbl(Format(MetodosGerais.Dbl(sqlRS.Fields("TotalTrans").Value), strSubFormat)) + MetodosGerais.Dbl(sqlRS.Fields("TotalMatServAux").Value), strSubFormat)

                Else
                    ' The rounding order matches the query path. For example, with "0.00",
                    ' dblTotMaoEquip 90, dblPEquipe 3, dblTotTrans 12.345 and dblTotMatServAux
                    ' 7.1, the steps give 30.00 + 12.35 (12.345 rounded) + 7.1 = 49.45.
                    loadSql = Format(Format(dblTotMaoEquip / IIf(dblPEquipe = 0, 1, dblPEquipe), strSubFormat) + CDbl(Format(dblTotTrans, strSubFormat)) + dblTotMatServAux, strSubFormat)

                End If
        End Select

        ' A path that skipped every assignment returns the Double default of 0.
        CustoUnitarioDoServico = loadSql
    End Function

    ''' <summary>
    ''' This class holds one row of budget management data: the item and service identity, its unit,
    ''' a period, and cost and quantity figures.
    ''' </summary>
    Private Class DadosBaseGestaoOrcamento

        Public Property Item As String
        Public Property Servico As String
        Public Property DescricaoServico As String
        Public Property Unidade As String

        Public Property Periodo As Date

        ''' <summary>
        ''' The costs come in three views (current, management, realized), each with a matching
        ''' "Anterior" value.
        ''' </summary>
        Public Property CustoAtual As Double
        Public Property CustoGestao As Double
        Public Property CustoRealizado As Double
        Public Property CustoAnteriorAtual As Double
        Public Property CustoAnteriorGestao As Double
        Public Property CustoAnteriorRealizado As Double

        ''' <summary>
        ''' The quantities mirror the cost properties one for one, with the same three views and
        ''' "Anterior" counterparts.
        ''' </summary>
        Public Property QtdeAtual As Double
        Public Property QtdeGestao As Double
        Public Property QtdeRealizado As Double
        Public Property QtdeAnteriorAtual As Double
        Public Property QtdeAnteriorGestao As Double
        Public Property QtdeAnteriorRealizado As Double

    End Class

End Class
