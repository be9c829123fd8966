' Builds, without running it, the text of a SQL Server query for the schedule grid of one budget.
' For each budget item and service, the query yields one row per enabled view, with one column per
' selected month, a Total, a remaining amount and descriptive fields. ConsultaCronograma first
' loops over the months to build column fragments for each view and a column list for the outer
' query. It then appends one SELECT per enabled VetPar flag, chained with UNION, and wraps them
' all in an outer SELECT. The fragment arrays and blnCondUnionAll carry state between these steps,
' so the month loop must run before any SELECT is assembled, and only the first enabled view keeps
' item-level rows.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Type
Imports System.Math
Imports UAU.Obras.MemberInfoGetting
Imports UAUADODB
Imports Newtonsoft.Json
Imports UAU.Comp
Imports UAU.Helpers
Imports UAU.Fiscal.Model
Imports UAU.Fiscal.Saida
Imports UAU.Dal.Interfaces.DALMySQL
Imports UAU.TeldeLin
Imports System.Text.RegularExpressions

Partial Public Class GerGestaoOrcamento


    ''' <summary>
    ''' VetPar is read by index 0 to 7, and each index is the flag for one view: 0 '% Distribuir', 1
    ''' 'Qt. Distribuir', 2 'Valor', 3 '% Acompanhar', 4 'Qt. Acompanhar', 5 '% Acomp.', 6 'Qt.
    ''' Acomp.' and 7 'Valor Acomp.', so it needs at least eight entries. strMesesSelecionados is a
    ''' comma-separated list of dates. A bytTipoCronograma of 2 changes the month column prefix from
    ''' P to P01. vetItemFilho and VetItemPai are read only when blnServ is on and strItemServ is
    ''' not empty.
    ''' </summary>
    Public Function ConsultaCronograma(lngEmpresa As Integer, strObra As String, intNumOrca As Integer, strMesesSelecionados As String, bytTipoCronograma As Byte, blnItem As Boolean, blnServ As Boolean, strItemServ As String, VetPar As Object, Optional vetItemFilho As Object = Nothing, Optional VetItemPai As Object = Nothing, Optional strWhereFiltroGrid As String = "") As String

        ' The three arrays hold column fragments per view. strSumCasePlm holds percentages (0
        ' planned, 1 accompanied, 2 tracking), strSUMCASEPCP holds quantities (0 planned, 1
        ' accompanied, 2 tracking) and strSumCaseValor holds values (0 planned, 1 accompanied).
        ' Each slot starts as an empty string because the month loop only appends to it.
        Dim strSQL As String : Dim i As Integer, strSQLPrincipal = "", strWhereFWIA = "", blnCondUnionAll As Boolean : Dim strSumCasePlm(2), strSUMCASEPCP(2), strSumCaseValor(2) As String : strSumCasePlm(0) = "" : strSumCasePlm(1) = "" : strSumCasePlm(2) = ""
        strSUMCASEPCP(0) = "" : strSUMCASEPCP(1) = "" : strSUMCASEPCP(2) = "" : strSumCaseValor(0) = "" : strSumCaseValor(1) = "" : strSumCaseValor(2) = "" : Dim strConcSUMCASE As String = ""
        ' The work code is placed inside single-quoted SQL literals throughout, so each single
        ' quote in it is doubled; for example, O'X becomes O''X.
        strObra = Replace(strObra, "'", "''")
        ' In service mode, strItemServ is rewritten as a list for an IN clause. Each
        ' comma-separated entry is trimmed, loses its surrounding quotes, has doubled quotes
        ' collapsed and then doubled again, and is wrapped in quotes. For example, 10, 'A' becomes
        ' '10', 'A'. In item mode the string is left as it is, because it serves as a LIKE prefix
        ' instead.
        If Not blnItem And blnServ And strItemServ <> "" Then strItemServ = String.Join(", ", strItemServ.Split(","c).Select(Function(serv) "'" & serv.Trim().Trim("'"c).Replace("''", "'").Replace("'", "''") & "'"))
        ' strWhereFWIA drops item-level rows (service -1). It is appended only to views built
        ' after the first enabled one, so item rows enter the UNION once. The month list is split
        ' on commas with no trimming.
        strWhereFWIA = " AND Serv_pla <> '-1' " : Dim strMesesFiltrados() As String = Split(strMesesSelecionados, ",")
        ' Each month adds one column to every enabled view. UNION lines columns up by position, so
        ' every enabled view must get exactly one column per month, in the same order and under
        ' the same alias: P, or P01 when bytTipoCronograma is 2, followed by the month text
        ' without its slashes. The WHEN literal instead uses the month parsed with the current
        ' culture and written back as MM/dd/yyyy.
        For i = 0 To UBound(strMesesFiltrados)
            ' Planned percentage per month is the month's planned quantity times 100, divided by
            ' the service quantity. For example, 25 planned of 200 gives 25 * 100 / 200 = 12.5.
            ' When qdade_pla is 0 or null, the CASE yields null, so that row adds nothing to the
            ' SUM.
            If VetPar(0) Then
                strSumCasePlm(0) = strSumCasePlm(0) & ", SUM(  Case PlanilhaCronograma.Periodo_plm      WHEN '" & Format(Date.Parse(strMesesFiltrados(i)), "MM/dd/yyyy") & "' THEN        ((PlanilhaCronograma.Qtde_plm * 100) /         CASE WHEN planilha.qdade_pla > 0 THEN            planilha.qdade_pla         END )      ELSE 0  END  ) AS " & If(bytTipoCronograma = 2, "P01" & Replace(strMesesFiltrados(i), "/", ""), "P" & Replace(strMesesFiltrados(i), "/", ""))
            End If
            ' Accompanied percentage per month is read from the PlanilhaAcServico join, whose
            ' period is aliased Periodo_plm. Unlike view 0, the divisor falls back to 1 when
            ' qdade_pla is not positive, and COALESCE turns an empty sum into 0.
            If VetPar(5) Then
                strSumCasePlm(1) = strSumCasePlm(1) & ", COALESCE(SUM(  Case PlanilhaAcServico.Periodo_plm      WHEN '" & Format(Date.Parse(strMesesFiltrados(i)), "MM/dd/yyyy") & "' THEN        ((COALESCE(PlanilhaAcServico.Qtde_pas,0) * 100) /         CASE WHEN Planilha.qdade_pla > 0 THEN            Planilha.qdade_pla         ELSE            1         END )      ELSE 0  END  ), 0) AS " & If(bytTipoCronograma = 2, "P01" & Replace(strMesesFiltrados(i), "/", ""), "P" & Replace(strMesesFiltrados(i), "/", ""))
            End If
            ' The tracking percentage view has no monthly data. A 0 column per month keeps its
            ' column count and positions equal to those of the other views in the UNION.
            If VetPar(3) Then
                strSumCasePlm(2) = strSumCasePlm(2) & ",0 " & If(bytTipoCronograma = 2, "P01" & Replace(strMesesFiltrados(i), "/", ""), "P" & Replace(strMesesFiltrados(i), "/", ""))
            End If
            ' Planned quantity per month is summed straight from the schedule rows of that period.
            If VetPar(1) Then
                strSUMCASEPCP(0) = strSUMCASEPCP(0) & ", SUM(  Case PlanilhaCronograma.Periodo_plm      WHEN '" & Format(Date.Parse(strMesesFiltrados(i)), "MM/dd/yyyy") & "' THEN         PlanilhaCronograma.Qtde_plm      ELSE 0  END  ) AS " & If(bytTipoCronograma = 2, "P01" & Replace(strMesesFiltrados(i), "/", ""), "P" & Replace(strMesesFiltrados(i), "/", ""))
            End If
            ' Accompanied quantity per month counts missing accompaniment as 0.
            If VetPar(6) Then
                strSUMCASEPCP(1) = strSUMCASEPCP(1) & ", SUM(  Case PlanilhaAcServico.Periodo_plm      WHEN '" & Format(Date.Parse(strMesesFiltrados(i)), "MM/dd/yyyy") & "' THEN         COALESCE(PlanilhaAcServico.Qtde_pas, 0)      ELSE 0  END  ) AS " & If(bytTipoCronograma = 2, "P01" & Replace(strMesesFiltrados(i), "/", ""), "P" & Replace(strMesesFiltrados(i), "/", ""))
            End If
            ' As with view 3, tracking quantity gets a 0 placeholder for each month.
            If VetPar(4) Then
                strSUMCASEPCP(2) = strSUMCASEPCP(2) & ", 0 " & If(bytTipoCronograma = 2, "P01" & Replace(strMesesFiltrados(i), "/", ""), "P" & Replace(strMesesFiltrados(i), "/", ""))
            End If
            ' Planned value per month is the period's planned quantity times the unit cost; for
            ' example, 10 units at 4.5 give 45.
            If VetPar(2) Then
                strSumCaseValor(0) = strSumCaseValor(0) & ", SUM(  Case PlanilhaCronograma.Periodo_plm      WHEN '" & Format(Date.Parse(strMesesFiltrados(i)), "MM/dd/yyyy") & "' THEN         (PlanilhaCronograma.Qtde_plm * planilha.CustoUnit_pla)      ELSE 0  END  ) AS " & If(bytTipoCronograma = 2, "P01" & Replace(strMesesFiltrados(i), "/", ""), "P" & Replace(strMesesFiltrados(i), "/", ""))
            End If
            ' Accompanied value per month is the accompanied quantity of the period times the unit
            ' cost.
            If VetPar(7) Then
                strSumCaseValor(1) = strSumCaseValor(1) & ", SUM(  Case PlanilhaAcServico.Periodo_plm      WHEN '" & Format(Date.Parse(strMesesFiltrados(i)), "MM/dd/yyyy") & "' THEN         (COALESCE(PlanilhaAcServico.Qtde_pas, 0) * planilha.CustoUnit_pla)      ELSE 0  END  ) AS " & If(bytTipoCronograma = 2, "P01" & Replace(strMesesFiltrados(i), "/", ""), "P" & Replace(strMesesFiltrados(i), "/", ""))
            End If
            ' strConcSUMCASE names the month columns for the outer SELECT using the same aliases
            ' as the inner views. It must match those aliases, or the outer query refers to a
            ' column that does not exist.
            If bytTipoCronograma = 2 Then
                strConcSUMCASE = strConcSUMCASE & ", P01" & Replace(strMesesFiltrados(i), "/", "")
            Else
                strConcSUMCASE = strConcSUMCASE & ", P" & Replace(strMesesFiltrados(i), "/", "")
            End If
        Next i
        ' After the months, each enabled view gets a Total column, which the outer query reads for
        ' Falta_plm and TotalDistrib_plm. Here Total is a fraction, not a percentage: 150 planned
        ' of 200 gives 0.75, which the outer query turns into a remaining (1 - 0.75) * 100 = 25.
        If VetPar(0) Then
            strSumCasePlm(0) = strSumCasePlm(0) & " ,SUM(((PlanilhaCronograma.Qtde_plm) / CASE  WHEN planilha.qdade_pla > 0 THEN planilha.qdade_pla END)) Total "
        End If
        ' The accompanied share of the service quantity is kept as a fraction, with a divisor of 1
        ' when qdade_pla is 0 or null.
        If VetPar(5) Then
            strSumCasePlm(1) = strSumCasePlm(1) & " ,SUM(COALESCE(PlanilhaAcServico.Qtde_pas, 0))/ ISNULL(NULLIF(Planilha.qdade_pla,0),1)  Total "
        End If
        ' The tracking Total compares planned and accompanied quantities, using the planned sum
        ' from the OUTER APPLY of view 3. With 100 planned and 40 accompanied it gives 1 - (100 -
        ' 40) / 100 = 0.4. With 0 planned, the leading term is 0 and the divisor is 1, so 40
        ' accompanied gives 0 - (0 - 40) / 1 = 40. A negative planned quantity gives 0.
        If VetPar(3) Then
            strSumCasePlm(2) = strSumCasePlm(2) & " ,CASE WHEN (COALESCE(PlanilhaCronograma.Qtde_plm ,0)) >= 0 THEN CASE WHEN  (COALESCE(PlanilhaCronograma.Qtde_plm, 0))  > 0 THEN 1 ELSE 0 END -((COALESCE(PlanilhaCronograma.Qtde_plm ,0)) - SUM(COALESCE(PlanilhaAcServico.Qtde_pas ,0))) / ISNULL(NULLIF((PlanilhaCronograma.Qtde_plm),0),1) ELSE 0 END AS Total"
        End If
        ' The planned quantity Total is the sum of all schedule rows, so the outer query can show
        ' the quantity still to distribute.
        If VetPar(1) Then
            strSUMCASEPCP(0) = strSUMCASEPCP(0) & " ,SUM(PlanilhaCronograma.Qtde_plm) Total "
        End If
        ' For accompanied quantity, Total is the service quantity itself, and the outer query
        ' subtracts the accompanied sum held in Total_plm from it.
        If VetPar(6) Then
            strSUMCASEPCP(1) = strSUMCASEPCP(1) & " ,COALESCE(qdade_pla, 0) Total "
        End If
        ' The tracking quantity Total is the accompanied sum per service from view 4's join, which
        ' is why Qtde_pas appears in that view's GROUP BY.
        If VetPar(4) Then
            strSUMCASEPCP(2) = strSUMCASEPCP(2) & " ,(COALESCE(PlanilhaAcServico.Qtde_pas ,0)) Total"
        End If
        ' The planned value Total is the whole planned quantity times the unit cost.
        If VetPar(2) Then
            strSumCaseValor(0) = strSumCaseValor(0) & " ,SUM((PlanilhaCronograma.Qtde_plm * planilha.CustoUnit_pla)) Total "
        End If
        ' The accompanied value Total is the service quantity times the unit cost, which is the
        ' full value that the accompanied value is measured against.
        If VetPar(7) Then
            strSumCaseValor(1) = strSumCaseValor(1) & " ,(COALESCE(qdade_pla, 0) * planilha.CustoUnit_pla) Total"
        End If
        ' The outer SELECT adds company, work and budget descriptions through subqueries and names
        ' the schedule period: 0 is Semanal, 1 is Quinzenal and any other value is Mensal.
        ' Falta_plm depends on Opcao_plm. For the three percentage views it is (1 - Total) * 100;
        ' for 'Qt. Acomp.' and 'Valor Acomp.' it is Total - Total_plm; for the other options it is
        ' Total_plm - Total. Item rows, whose option is empty, get 0. TotalDistrib_plm carries
        ' Total only on 'Qt. Distribuir' rows.
        strSQL = " SELECT Item_plm, Serv_plm, Descr_plm, Unid_plm, Dini_plm, Dfim_plm, Opcao_plm, Total_plm,  CustoUnit, ValorTotal, ValorPercent, Qtdetotal, ItemQtdeUnid_pla, TipoVisao, SeqLinhaColuna,  empresa, (SELECT Desc_emp FROM empresas WHERE Codigo_emp = " & lngEmpresa & ") descrEmp,  obra, (SELECT descr_obr FROM Obras WHERE cod_obr = '" & strObra & "' AND Empresa_obr = " & lngEmpresa & ") descrObra,   orcamento, (SELECT Desc_orc FROM Orcamento WHERE Empresa_orc = " & lngEmpresa & " AND Obra_orc = '" & strObra & "'  AND Cod_orc = " & intNumOrca & ") descrOrc,  (SELECT (CASE WHEN PeriodoCronograma_orc  = 0 THEN 'Semanal' ELSE (CASE WHEN PeriodoCronograma_orc  = 1 THEN 'Quinzenal' ELSE 'Mensal' END) END)  FROM Orcamento WHERE Empresa_orc = " & lngEmpresa & " AND Obra_orc = '" & strObra & "'  AND Cod_orc = " & intNumOrca & ") PeriodoOrc,  CASE  WHEN Opcao_plm <> '' THEN CASE WHEN Opcao_plm in ('% Distribuir','% Acompanhar', '% Acomp.') THEN (1 - COALESCE(TabCronog.Total ,0)) * 100  WHEN opcao_plm IN ('Qt. Acomp.','Valor Acomp.') THEN  (COALESCE(TabCronog.Total, 0) - COALESCE(Total_plm, 0)) ELSE (Total_plm - COALESCE(TabCronog.Total, 0))  END ELSE 0 END Falta_plm, CASE WHEN Opcao_plm = 'Qt. Distribuir' THEN COALESCE(Total, 0) ELSE 0 END AS TotalDistrib_plm" & strConcSUMCASE & " FROM   ( "

        ' View 0 is the planned percentage. Dates are rebuilt as dd/MM/yyyy text, or empty text
        ' when null, and Opcao_plm is empty for item rows. TipoVisao is -1 for item rows, 0 for
        ' planned views, 1 for tracking views and 2 for accompanied views. SeqLinhaColuna is -1
        ' for item rows and otherwise the view's index, 0 to 7.
        If VetPar(0) Then
            strSQLPrincipal = "SELECT Empresa_pla empresa," &
            "         Obra_pla obra," &
            "         NumOrca_pla orcamento," &
            "         Item_pla   AS Item_plm," &
            "         Serv_pla   AS Serv_plm," &
            "         Descr_pla  AS Descr_plm," &
            "         COALESCE(Unid_pla, '') AS Unid_plm," &
            "         CASE" &
            "              WHEN CAST(dini_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                    (RIGHT('0' + CAST(DAY(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + (RIGHT('0' + CAST(MONTH(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + CAST(YEAR(dini_pla) AS VARCHAR(4))" &
            "         END                     AS Dini_plm," &
            "         CASE" &
            "              WHEN CAST(dfim_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                  (RIGHT('0' + CAST(DAY(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' + (RIGHT('0' + CAST(MONTH(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' +  CAST(YEAR(dfim_pla) AS VARCHAR(4))" &
            "         END                     AS Dfim_plm, " &
            "        (CASE WHEN Serv_pla <> '-1' THEN '% Distribuir' ELSE '' END) AS Opcao_plm," &
            "         CustoPorcent_pla AS Total_plm," &
            "         CustoUnit_pla      AS CustoUnit, " &
            "         CustoTot_pla      AS ValorTotal, " &
            "         CustoPorcent_pla  AS ValorPercent, " &
            "         qdade_pla         AS Qtdetotal, COALESCE(Planilha.ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 0 END TipoVisao, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 0 END SeqLinhaColuna " & strSumCasePlm(0)

            ' With a service filter, Planilha is replaced by a derived table under the same alias,
            ' so later references to Planilha still resolve. vetItemFilho and VetItemPai must then
            ' be supplied, and VetItemPai needs at least as many entries as vetItemFilho, because
            ' both are read by the same index up to vetItemFilho.UpperBound(1).
            If blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " FROM ( SELECT * FROM ( SELECT * FROM Planilha "
                ' The inner filter keeps rows whose item code is no longer than some entry of
                ' vetItemFilho. Because the conditions are joined by OR, the longest entry sets
                ' the limit.
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as TabPlanAux "

                ' The outer filter keeps rows whose item code starts with a child code cut to the
                ' length of its parent. For example, child 01.02.03 with parent 01.02 gives LIKE
                ' '01.02%'.
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as Planilha "
            Else
                strSQLPrincipal = strSQLPrincipal & " FROM Planilha "
            End If

            ' The LEFT JOIN keeps services that have no schedule rows. Their period is null, so
            ' every month CASE falls through to ELSE 0 and they still appear, with zero columns.
            ' The WHERE then limits the rows to the requested company, work and budget.
            strSQLPrincipal = strSQLPrincipal & "  LEFT JOIN PlanilhaCronograma " &
            "                 ON  Empresa_pla = Empresa_plm" &
            "                 AND Obra_pla = Obra_plm" &
            "                 AND NumOrca_pla = NumOrca_plm" &
            "                 AND Serv_pla = Serv_plm" &
            "                 AND Item_pla = Item_plm " &
            "      WHERE  Empresa_pla = " & lngEmpresa &
            "        AND Obra_pla = '" & strObra & "'" & _
            "        AND NumOrca_pla = " & intNumOrca


            ' The item filter takes precedence over the service filter and works as a code prefix,
            ' with quotes removed from strItemServ rather than doubled. The service filter adds
            ' '-1' to the IN list, so item rows stay with their services.
            If blnItem And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Item_pla LIKE '" & Replace(strItemServ, "'", "") & "%'"
            ElseIf blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Serv_pla IN (" & strItemServ & ", '-1')"
            End If
            ' Every column outside an aggregate is grouped, so the month SUMs collapse the
            ' schedule rows into one row per item and service.
            strSQLPrincipal = strSQLPrincipal & " GROUP BY Empresa_pla, Obra_pla, NumOrca_pla, Item_pla, Serv_pla, Descr_pla, Unid_pla, Dini_pla, Dfim_pla, CustoPorcent_pla, CustoUnit_pla, " &
                                                "CustoTot_pla , CustoPorcent_pla, qdade_pla, ItemQtdeUnid_pla "
            ' From here on, each later view appends strWhereFWIA and leaves item rows out.
            blnCondUnionAll = True
        End If

        ' View 1 is the planned quantity. It uses the same source and filters as view 0, and its
        ' Total_plm is the service quantity, so Falta_plm becomes the quantity not yet
        ' distributed.
        If VetPar(1) Then
            ' Views are chained with UNION, which also drops identical rows. Service rows from
            ' different views never match, because SeqLinhaColuna holds each view's own index.
            If Trim(strSQLPrincipal) <> "" Then
                strSQLPrincipal = strSQLPrincipal & " UNION "
            End If

            strSQLPrincipal = strSQLPrincipal &
            " SELECT Empresa_pla empresa, Obra_pla obra, NumOrca_pla orcamento, " &
            "Item_pla   AS Item_plm," &
            "         Serv_pla   AS Serv_plm," &
            "         Descr_pla  AS Descr_plm," &
            "         COALESCE(Unid_pla, '') AS Unid_plm," &
            "         CASE" &
            "              WHEN CAST(dini_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                    (RIGHT('0' + CAST(DAY(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + (RIGHT('0' + CAST(MONTH(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + CAST(YEAR(dini_pla) AS VARCHAR(4))" &
            "         END                     AS Dini_plm," &
            "         CASE" &
            "              WHEN CAST(dfim_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                  (RIGHT('0' + CAST(DAY(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' + (RIGHT('0' + CAST(MONTH(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' +  CAST(YEAR(dfim_pla) AS VARCHAR(4))" &
            "         END                     AS Dfim_plm, " &
            "        (CASE WHEN Serv_pla <> '-1' THEN 'Qt. Distribuir' ELSE '' END) AS Opcao_plm," &
            "         qdade_pla AS Total_plm," &
            "         CustoUnit_pla     AS CustoUnit," &
            "         CustoTot_pla      AS ValorTotal," &
            "         CustoPorcent_pla  AS ValorPercent," &
            "         qdade_pla         AS Qtdetotal, COALESCE(Planilha.ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla," &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 0 END TipoVisao, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 1 END SeqLinhaColuna" & strSUMCASEPCP(0)


            ' The derived table for the service filter is rebuilt for each view, because each
            ' SELECT in the UNION has its own FROM.
            If blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " FROM ( SELECT * FROM ( SELECT * FROM Planilha "
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as TabPlanAux "

                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as Planilha "
            Else
                strSQLPrincipal = strSQLPrincipal & " FROM Planilha "
            End If

            strSQLPrincipal = strSQLPrincipal & "  LEFT JOIN PlanilhaCronograma " &
            "                 ON  Empresa_pla = Empresa_plm" &
            "                 AND Obra_pla = Obra_plm" &
            "                 AND NumOrca_pla = NumOrca_plm" &
            "                 AND Serv_pla = Serv_plm" &
            "                 AND Item_pla = Item_plm" &
            "      WHERE  Empresa_pla = " & lngEmpresa &
            "        AND Obra_pla = '" & strObra & "'" & _
            "        AND NumOrca_pla = " & intNumOrca

            ' This applies only when an earlier view was added; if this is the first enabled view,
            ' it keeps its item rows.
            If blnCondUnionAll = True Then
                strSQLPrincipal = strSQLPrincipal & strWhereFWIA
            End If

            If blnItem And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Item_pla LIKE '" & Replace(strItemServ, "'", "") & "%'"
            ElseIf blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Serv_pla IN (" & strItemServ & ", '-1')"
            End If

            ' Grouping by qdade_pla lets Total_plm read the service quantity outside any
            ' aggregate.
            strSQLPrincipal = strSQLPrincipal & " GROUP BY Empresa_pla, Obra_pla, NumOrca_pla, Item_pla, Serv_pla, Descr_pla, Unid_pla, Dini_pla, Dfim_pla, qdade_pla, CustoUnit_pla, " &
                                                "CustoTot_pla, CustoPorcent_pla, qdade_pla, ItemQtdeUnid_pla "

            blnCondUnionAll = True
        End If

        ' View 2 is the planned value. Total_plm is the budgeted total cost, so Falta_plm is that
        ' cost minus the planned value held in Total.
        If VetPar(2) Then

            If Trim(strSQLPrincipal) <> "" Then
                strSQLPrincipal = strSQLPrincipal & " UNION "
            End If

            strSQLPrincipal = strSQLPrincipal & "    SELECT Empresa_pla empresa, Obra_pla obra, NumOrca_pla orcamento, Item_pla   AS Item_plm," &
            "         Serv_pla   AS Serv_plm," &
            "         Descr_pla  AS Descr_plm," &
            "         COALESCE(Unid_pla, '') AS Unid_plm," &
            "         CASE" &
            "              WHEN CAST(dini_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                    (RIGHT('0' + CAST(DAY(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + (RIGHT('0' + CAST(MONTH(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + CAST(YEAR(dini_pla) AS VARCHAR(4))" &
            "         END                     AS Dini_plm," &
            "         CASE" &
            "              WHEN CAST(dfim_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                  (RIGHT('0' + CAST(DAY(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' + (RIGHT('0' + CAST(MONTH(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' +  CAST(YEAR(dfim_pla) AS VARCHAR(4))" &
            "         END                     AS Dfim_plm, " &
            "        (CASE WHEN Serv_pla <> '-1' THEN 'Valor' ELSE '' END) AS Opcao_plm," &
            "         CustoTot_pla AS Total_plm," &
            "         CustoUnit_pla     AS CustoUnit," &
            "         CustoTot_pla      AS ValorTotal," &
            "         CustoPorcent_pla  AS ValorPercent," &
            "         qdade_pla         AS Qtdetotal, COALESCE(Planilha.ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla," &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 0 END TipoVisao, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 2 END SeqLinhaColuna " & strSumCaseValor(0)


            If blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " FROM ( SELECT * FROM ( SELECT * FROM Planilha "
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as TabPlanAux "

                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as Planilha "
            Else
                strSQLPrincipal = strSQLPrincipal & " FROM Planilha "
            End If

            strSQLPrincipal = strSQLPrincipal & "  LEFT JOIN PlanilhaCronograma " &
            "                 ON  Empresa_pla = Empresa_plm" &
            "                 AND Obra_pla = Obra_plm" &
            "                 AND NumOrca_pla = NumOrca_plm" &
            "                 AND Serv_pla = Serv_plm" &
            "                 AND Item_pla = Item_plm" &
            "      WHERE  Empresa_pla = " & lngEmpresa &
            "        AND Obra_pla = '" & strObra & "'" & _
            "        AND NumOrca_pla = " & intNumOrca

            If blnCondUnionAll = True Then
                strSQLPrincipal = strSQLPrincipal & strWhereFWIA
            End If

            If blnItem And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Item_pla LIKE '" & Replace(strItemServ, "'", "") & "%'"
            ElseIf blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Serv_pla IN (" & strItemServ & ", '-1')"
            End If

            strSQLPrincipal = strSQLPrincipal & " GROUP BY Empresa_pla, Obra_pla, NumOrca_pla, Item_pla, Serv_pla, Descr_pla, Unid_pla, Dini_pla, Dfim_pla, CustoTot_pla, CustoUnit_pla, " &
                                                "CustoTot_pla, CustoPorcent_pla, qdade_pla, ItemQtdeUnid_pla "

            blnCondUnionAll = True
        End If

        ' View 3 is the tracking percentage. Its month columns are zero placeholders, and only
        ' Total_plm and Total carry data. Total_plm is the planned share of the service quantity
        ' in percent, or 0 when qdade_pla is not positive; for example, 80 planned of 200 gives
        ' 40.
        If VetPar(3) Then
            If strSQLPrincipal <> "" Then
                strSQLPrincipal = strSQLPrincipal & " UNION "
            End If

            strSQLPrincipal = strSQLPrincipal &
            " SELECT Empresa_pla empresa," &
            "         Obra_pla obra," &
            "         NumOrca_pla orcamento," &
            "         Item_pla   AS Item_plm," &
            "         Serv_pla   AS Serv_plm," &
            "         Descr_pla  AS Descr_plm," &
            "         COALESCE(Unid_pla, '') AS Unid_plm," &
            "         CASE" &
            "              WHEN CAST(dini_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                    (RIGHT('0' + CAST(DAY(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + (RIGHT('0' + CAST(MONTH(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + CAST(YEAR(dini_pla) AS VARCHAR(4))" &
            "         END                     AS Dini_plm," &
            "         CASE" &
            "              WHEN CAST(dfim_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                  (RIGHT('0' + CAST(DAY(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' + (RIGHT('0' + CAST(MONTH(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' +  CAST(YEAR(dfim_pla) AS VARCHAR(4))" &
            "         END                     AS Dfim_plm, " &
            "        (CASE WHEN Serv_pla <> '-1' THEN '% Acompanhar' ELSE '' END) AS Opcao_plm," &
            "         CASE WHEN Planilha.qdade_pla > 0 THEN ((COALESCE(PlanilhaCronograma.Qtde_plm ,0)) / Planilha.qdade_pla) * 100 ELSE 0 END AS Total_plm," &
            "         CustoUnit_pla    AS CustoUnit," &
            "         CustoTot_pla     AS ValorTotal," &
            "         CustoPorcent_pla AS ValorPercent," &
            "         Planilha.Qdade_pla AS Qtdetotal, COALESCE(Planilha.ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla," &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 1 END TipoVisao, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 3 END SeqLinhaColuna " & strSumCasePlm(2)


            If blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " FROM ( SELECT * FROM ( SELECT * FROM Planilha "
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as TabPlanAux "

                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as Planilha "
            Else
                strSQLPrincipal = strSQLPrincipal & " FROM Planilha "
            End If

            ' PlanilhaAcServico is summed per service and period before the join, so a service
            ' gets one row per accompanied period. The OUTER APPLY sums every schedule row of the
            ' service into a single Qtde_plm. That planned total is therefore the same on each of
            ' those rows and is not multiplied by them.
            strSQLPrincipal = strSQLPrincipal & " LEFT JOIN (SELECT Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas AS Periodo_plm , SUM(PlanilhaAcServico.Qtde_pas) Qtde_pas" &
            "                         FROM PlanilhaAcServico" &
            "                       WHERE PlanilhaAcServico.Empresa_pas = " & lngEmpresa &
            "                        AND PlanilhaAcServico.Obra_pas = '" & strObra & "'" &
            "                        AND PlanilhaAcServico.NumOrca_pas = " & intNumOrca & _
            "                      GROUP BY Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas) PlanilhaAcServico " &
            "            ON PlanilhaAcServico.Empresa_pas = Planilha.Empresa_pla " &
            "           AND PlanilhaAcServico.Obra_pas = Planilha.Obra_pla " &
            "           AND PlanilhaAcServico.NumOrca_pas = Planilha.NumOrca_pla " &
            "           AND PlanilhaAcServico.Serv_pas = Planilha.Serv_pla " &
            "           AND PlanilhaAcServico.Item_pas = Planilha.Item_pla " &
            " OUTER APPLY(SELECT SUM(Qtde_plm) AS Qtde_plm " &
            "               FROM PlanilhaCronograma " &
            "              WHERE Empresa_pla = Empresa_plm " &
            "                AND Obra_pla = Obra_plm " &
            "                AND NumOrca_pla = NumOrca_plm " &
            "                AND Serv_pla = Serv_plm " &
            "                AND Item_pla = Item_plm) AS PlanilhaCronograma " &
            "         WHERE Empresa_pla = " & lngEmpresa &
            "          AND Obra_pla = '" & strObra & "'" &
            "          AND NumOrca_pla = " & intNumOrca
            If blnCondUnionAll = True Then
                strSQLPrincipal = strSQLPrincipal & strWhereFWIA
            End If

            If blnItem And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Item_pla LIKE '" & Replace(strItemServ, "'", "") & "%'"
            ElseIf blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Serv_pla IN (" & strItemServ & ", '-1')"
            End If
            ' Qtde_plm from the OUTER APPLY is grouped on, because Total_plm and Total read it
            ' outside any aggregate.
            strSQLPrincipal = strSQLPrincipal & " GROUP BY Empresa_pla, Obra_pla, NumOrca_pla, Item_pla, Serv_pla, Descr_pla, Unid_pla, Dini_pla, Dfim_pla, " &
                                                "Qdade_pla, CustoUnit_pla, CustoTot_pla, CustoPorcent_pla, ItemQtdeUnid_pla, Qtde_plm "
            blnCondUnionAll = True
        End If

        ' View 4 is the tracking quantity. Total_plm sums the planned schedule rows, and the
        ' accompanied quantity, summed per service without periods, becomes Total. The outer query
        ' then gives Falta_plm as planned minus accompanied.
        If VetPar(4) Then

            If Trim(strSQLPrincipal) <> "" Then
                strSQLPrincipal = strSQLPrincipal & " UNION "
            End If

            strSQLPrincipal = strSQLPrincipal &
            " SELECT Empresa_pla empresa, Obra_pla obra, NumOrca_pla orcamento, Item_pla   AS Item_plm," &
            "         Serv_pla   AS Serv_plm," &
            "         Descr_pla  AS Descr_plm," &
            "         COALESCE(Unid_pla, '') AS Unid_plm," &
            "         CASE" &
            "              WHEN CAST(dini_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                    (RIGHT('0' + CAST(DAY(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + (RIGHT('0' + CAST(MONTH(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + CAST(YEAR(dini_pla) AS VARCHAR(4))" &
            "         END                     AS Dini_plm," &
            "         CASE" &
            "              WHEN CAST(dfim_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                  (RIGHT('0' + CAST(DAY(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' + (RIGHT('0' + CAST(MONTH(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' +  CAST(YEAR(dfim_pla) AS VARCHAR(4))" &
            "         END                     AS Dfim_plm, " &
            "        (CASE WHEN Serv_pla <> '-1' THEN 'Qt. Acompanhar' ELSE '' END) AS Opcao_plm," &
            "         SUM(COALESCE(PlanilhaCronograma.Qtde_plm, 0)) AS Total_plm," &
            "         CustoUnit_pla    AS CustoUnit," &
            "         CustoTot_pla     AS ValorTotal," &
            "         CustoPorcent_pla AS ValorPercent," &
            "         Planilha.Qdade_pla AS Qtdetotal, COALESCE(Planilha.ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla," &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 1 END TipoVisao, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 4 END SeqLinhaColuna " & strSUMCASEPCP(2)

            If blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " FROM ( SELECT * FROM ( SELECT * FROM Planilha "
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as TabPlanAux "

                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as Planilha "
            Else
                strSQLPrincipal = strSQLPrincipal & " FROM Planilha "
            End If

            ' Here the accompanied subquery has no period column, unlike in views 3, 5, 6 and 7.
            ' It adds one matching row per service, so it does not multiply the schedule rows
            ' before the SUM.
            strSQLPrincipal = strSQLPrincipal & "  LEFT JOIN PlanilhaCronograma " &
            "             ON  Empresa_pla = Empresa_plm" &
            "             AND Obra_pla = Obra_plm" &
            "             AND NumOrca_pla = NumOrca_plm" &
            "             AND Serv_pla = Serv_plm" &
            "             AND Item_pla = Item_plm " &
            "  LEFT JOIN (SELECT Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, SUM(PlanilhaAcServico.Qtde_pas) Qtde_pas" &
            "                        FROM PlanilhaAcServico" &
            "                       WHERE PlanilhaAcServico.Empresa_pas = " & lngEmpresa &
            "                        AND PlanilhaAcServico.Obra_pas = '" & strObra & "'" &
            "                        AND PlanilhaAcServico.NumOrca_pas = " & intNumOrca & _
            "                      GROUP BY Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas) PlanilhaAcServico " &
            "            ON PlanilhaAcServico.Empresa_pas = Empresa_pla " &
            "           AND PlanilhaAcServico.Obra_pas = Obra_pla " &
            "           AND PlanilhaAcServico.NumOrca_pas = NumOrca_pla " &
            "           AND PlanilhaAcServico.Serv_pas = Serv_pla " &
            "           AND PlanilhaAcServico.Item_pas = Item_pla " &
            "          WHERE Empresa_pla = " & lngEmpresa &
            "           AND Obra_pla = '" & strObra & "'" &
            "           AND NumOrca_pla = " & intNumOrca

            If blnCondUnionAll = True Then
                strSQLPrincipal = strSQLPrincipal & strWhereFWIA
            End If

            If blnItem And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Item_pla LIKE '" & Replace(strItemServ, "'", "") & "%'"
            ElseIf blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Serv_pla IN (" & strItemServ & ", '-1')"
            End If

            ' Qtde_pas is grouped on because Total reads it outside any aggregate.
            strSQLPrincipal = strSQLPrincipal & " GROUP BY Empresa_pla, Obra_pla, NumOrca_pla, Item_pla, Serv_pla, Descr_pla, Unid_pla, Dini_pla, Dfim_pla, Qdade_pla, CustoUnit_pla, " &
                                                "CustoTot_pla, CustoPorcent_pla, ItemQtdeUnid_pla, Qtde_pas "

            blnCondUnionAll = True
        End If

        ' View 5 is the accompanied percentage. Total_plm is the accompanied share in percent,
        ' with a divisor of 1 when the quantity is 0 or null; for example, 50 of 200 gives 25. The
        ' month columns split the same share by accompanied period.
        If VetPar(5) Then

            If Trim(strSQLPrincipal) <> "" Then
                strSQLPrincipal = strSQLPrincipal & " UNION "
            End If


            strSQLPrincipal = strSQLPrincipal &
            " SELECT Empresa_pla empresa," &
            "         Obra_pla obra," &
            "         NumOrca_pla orcamento," &
            "         Item_pla   AS Item_plm," &
            "         Serv_pla   AS Serv_plm," &
            "         Descr_pla  AS Descr_plm," &
            "         COALESCE(Unid_pla, '') AS Unid_plm," &
            "         CASE" &
            "              WHEN CAST(dini_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                    (RIGHT('0' + CAST(DAY(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + (RIGHT('0' + CAST(MONTH(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + CAST(YEAR(dini_pla) AS VARCHAR(4))" &
            "         END                     AS Dini_plm," &
            "         CASE" &
            "              WHEN CAST(dfim_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                  (RIGHT('0' + CAST(DAY(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' + (RIGHT('0' + CAST(MONTH(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' +  CAST(YEAR(dfim_pla) AS VARCHAR(4))" &
            "         END                     AS Dfim_plm, " &
            "        (CASE WHEN Serv_pla <> '-1' THEN '% Acomp.' ELSE '' END) AS Opcao_plm," &
            "         (SUM(COALESCE(PlanilhaAcServico.Qtde_pas ,0)) / ISNULL(NULLIF(ISNULL(Planilha.qdade_pla,0),0),1)) * 100 AS Total_plm," &
            "         CustoUnit_pla AS CustoUnit," &
            "         CustoTot_pla AS ValorTotal," &
            "         CustoPorcent_pla AS ValorPercent," &
            "         Qdade_pla AS Qtdetotal, COALESCE(Planilha.ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla," &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 2 END TipoVisao, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 5 END SeqLinhaColuna " & strSumCasePlm(1)

            If blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " FROM ( SELECT * FROM ( SELECT * FROM Planilha "
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as TabPlanAux "

                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as Planilha "
            Else
                strSQLPrincipal = strSQLPrincipal & " FROM Planilha "
            End If

            ' Accompaniment is summed per service and period, and the period is aliased
            ' Periodo_plm so that the month CASE fragments built for this view can match it.
            strSQLPrincipal = strSQLPrincipal & " LEFT JOIN (SELECT Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas,Item_pas, SUM(PlanilhaAcServico.Qtde_pas) Qtde_pas, PlanilhaAcServico.Periodo_pas AS Periodo_plm " &
                                "               FROM PlanilhaAcServico " &
                                "              WHERE PlanilhaAcServico.Empresa_pas = " & lngEmpresa &
                                "               AND PlanilhaAcServico.Obra_pas = '" & strObra & "'" &
                                "               AND PlanilhaAcServico.NumOrca_pas = " & intNumOrca & _
                                "           GROUP BY Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas) PlanilhaAcServico " &
                                "            ON PlanilhaAcServico.Empresa_pas = Planilha.Empresa_pla " &
                                "           AND PlanilhaAcServico.Obra_pas = Planilha.Obra_pla " &
                                "           AND PlanilhaAcServico.NumOrca_pas = Planilha.NumOrca_pla " &
                                "           AND PlanilhaAcServico.Serv_pas = Planilha.Serv_pla " &
                                "           AND PlanilhaAcServico.Item_pas = Planilha.Item_pla " &
                                "         WHERE Empresa_pla = " & lngEmpresa &
                                "          AND Obra_pla = '" & strObra & "'" &
                                "          AND NumOrca_pla = " & intNumOrca

            If blnCondUnionAll = True Then
                strSQLPrincipal = strSQLPrincipal & strWhereFWIA
            End If

            If blnItem And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Item_pla LIKE '" & Replace(strItemServ, "'", "") & "%'"
            ElseIf blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Serv_pla IN (" & strItemServ & ", '-1')"
            End If
            ' No accompanied column is grouped here, because both the month columns and Total
            ' aggregate it.
            strSQLPrincipal = strSQLPrincipal & " GROUP BY Empresa_pla, Obra_pla, NumOrca_pla, Item_pla, Serv_pla, Descr_pla, Unid_pla, Dini_pla, Dfim_pla, CustoUnit_pla, CustoTot_pla, CustoPorcent_pla, Qdade_pla, ItemQtdeUnid_pla "
            blnCondUnionAll = True
        End If

        ' View 6 is the accompanied quantity. Total_plm is the accompanied sum and Total is the
        ' service quantity, so Falta_plm becomes the quantity still to accompany: 200 budgeted
        ' with 50 accompanied gives 150.
        If VetPar(6) Then
            If Trim(strSQLPrincipal) <> "" Then
                strSQLPrincipal = strSQLPrincipal & " UNION "
            End If


            strSQLPrincipal = strSQLPrincipal &
            " SELECT Empresa_pla empresa, Obra_pla obra, NumOrca_pla orcamento, Item_pla   AS Item_plm," &
            "         Serv_pla   AS Serv_plm," &
            "         Descr_pla  AS Descr_plm," &
            "         COALESCE(Unid_pla, '') AS Unid_plm," &
            "         CASE" &
            "              WHEN CAST(dini_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                    (RIGHT('0' + CAST(DAY(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + (RIGHT('0' + CAST(MONTH(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + CAST(YEAR(dini_pla) AS VARCHAR(4))" &
            "         END                     AS Dini_plm," &
            "         CASE" &
            "              WHEN CAST(dfim_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                  (RIGHT('0' + CAST(DAY(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' + (RIGHT('0' + CAST(MONTH(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' +  CAST(YEAR(dfim_pla) AS VARCHAR(4))" &
            "         END                     AS Dfim_plm, " &
            "        (CASE WHEN Serv_pla <> '-1' THEN 'Qt. Acomp.' ELSE '' END) AS Opcao_plm," &
            "         COALESCE(SUM(PlanilhaAcServico.Qtde_pas), 0) AS Total_plm," &
            "         CustoUnit_pla AS CustoUnit," &
            "         CustoTot_pla AS ValorTotal," &
            "         CustoPorcent_pla AS ValorPercent," &
            "         Qdade_pla AS Qtdetotal, COALESCE(Planilha.ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla," &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 2 END TipoVisao, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 6 END SeqLinhaColuna " & strSUMCASEPCP(1)

            If blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " FROM ( SELECT * FROM ( SELECT * FROM Planilha "
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as TabPlanAux "

                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as Planilha "
            Else
                strSQLPrincipal = strSQLPrincipal & " FROM Planilha "
            End If

            ' As in view 5, accompaniment is joined per period, so each month column picks up only
            ' its own period's quantity.
            strSQLPrincipal = strSQLPrincipal & " LEFT JOIN (SELECT Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas AS Periodo_plm , SUM(PlanilhaAcServico.Qtde_pas) Qtde_pas" &
            "                         FROM PlanilhaAcServico" &
            "                       WHERE PlanilhaAcServico.Empresa_pas = " & lngEmpresa &
            "                        AND PlanilhaAcServico.Obra_pas = '" & strObra & "'" &
            "                        AND PlanilhaAcServico.NumOrca_pas = " &
             intNumOrca & _
            "                      GROUP BY Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas) PlanilhaAcServico " &
            "            ON PlanilhaAcServico.Empresa_pas = Planilha.Empresa_pla " &
            "           AND PlanilhaAcServico.Obra_pas = Planilha.Obra_pla " &
            "           AND PlanilhaAcServico.NumOrca_pas = Planilha.NumOrca_pla " &
            "           AND PlanilhaAcServico.Serv_pas = Planilha.Serv_pla " &
            "           AND PlanilhaAcServico.Item_pas = Planilha.Item_pla " &
            "         WHERE Empresa_pla = " & lngEmpresa &
            "          AND Obra_pla = '" & strObra & "'" &
            "          AND NumOrca_pla = " & intNumOrca

            If blnCondUnionAll = True Then
                strSQLPrincipal = strSQLPrincipal & strWhereFWIA
            End If

            If blnItem And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Item_pla LIKE '" & Replace(strItemServ, "'", "") & "%'"
            ElseIf blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Serv_pla IN (" & strItemServ & ", '-1')"
            End If

            strSQLPrincipal = strSQLPrincipal & " GROUP BY Empresa_pla, Obra_pla, NumOrca_pla, Item_pla, Serv_pla, Descr_pla, Unid_pla, Dini_pla, Dfim_pla, qdade_pla, CustoUnit_pla, CustoTot_pla, CustoPorcent_pla, ItemQtdeUnid_pla "
            blnCondUnionAll = True
        End If

        ' View 7 is the accompanied value. Total_plm is the accompanied quantity times the unit
        ' cost, and Total is the service quantity times the unit cost, so Falta_plm is the value
        ' still to accompany. For example, 200 units at 3 with 50 accompanied give 600 - 150 =
        ' 450.
        If VetPar(7) Then
            If Trim(strSQLPrincipal) <> "" Then
                strSQLPrincipal = strSQLPrincipal & " UNION "
            End If


            strSQLPrincipal = strSQLPrincipal &
            "    SELECT Empresa_pla empresa, Obra_pla obra, NumOrca_pla orcamento, Item_pla   AS Item_plm," &
            "         Serv_pla   AS Serv_plm," &
            "         Descr_pla  AS Descr_plm," &
            "         COALESCE(Unid_pla, '') AS Unid_plm," &
            "         CASE" &
            "              WHEN CAST(dini_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                    (RIGHT('0' + CAST(DAY(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + (RIGHT('0' + CAST(MONTH(dini_pla) AS VARCHAR(2)), 2))" &
            "                   + '/' + CAST(YEAR(dini_pla) AS VARCHAR(4))" &
            "         END                     AS Dini_plm," &
            "         CASE" &
            "              WHEN CAST(dfim_pla AS VARCHAR) IS NULL THEN ''" &
            "              ELSE" &
            "                  (RIGHT('0' + CAST(DAY(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' + (RIGHT('0' + CAST(MONTH(dfim_pla) AS VARCHAR(2)), 2))" &
            "                  + '/' +  CAST(YEAR(dfim_pla) AS VARCHAR(4))" &
            "         END                     AS Dfim_plm, " &
            "        (CASE WHEN Serv_pla <> '-1' THEN 'Valor Acomp.' ELSE '' END) AS Opcao_plm," &
            "         COALESCE(SUM(PlanilhaAcServico.Qtde_pas), 0) * planilha.CustoUnit_pla AS Total_plm," &
            "         CustoUnit_pla     AS CustoUnit," &
            "         CustoTot_pla      AS ValorTotal," &
            "         CustoPorcent_pla  AS ValorPercent," &
            "         Qdade_pla         AS Qtdetotal, COALESCE(Planilha.ItemQtdeUnid_pla, 0) ItemQtdeUnid_pla," &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 2 END TipoVisao, " &
            " CASE WHEN Serv_pla = '-1' THEN -1 ELSE 7 END SeqLinhaColuna " & strSumCaseValor(1)


            If blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " FROM ( SELECT * FROM ( SELECT * FROM Planilha "
                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR LEN(item_pla) <= (LEN('" & vetItemFilho(i) & "'))"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as TabPlanAux "

                For i = 0 To vetItemFilho.UpperBound(1)
                    If i = 0 Then
                        strSQLPrincipal = strSQLPrincipal & " WHERE Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    Else
                        strSQLPrincipal = strSQLPrincipal & " OR Item_pla LIKE '" & Mid(vetItemFilho(i), 1, Len(VetItemPai(i))) & "%'"
                    End If
                Next
                strSQLPrincipal = strSQLPrincipal & " ) as Planilha "
            Else
                strSQLPrincipal = strSQLPrincipal & " FROM Planilha "
            End If

            strSQLPrincipal = strSQLPrincipal & " LEFT JOIN (SELECT Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas AS Periodo_plm , SUM(PlanilhaAcServico.Qtde_pas) Qtde_pas" &
            "                         FROM PlanilhaAcServico" &
            "                       WHERE PlanilhaAcServico.Empresa_pas = " & lngEmpresa &
            "                        AND PlanilhaAcServico.Obra_pas = '" & strObra & "'" &
            "                        AND PlanilhaAcServico.NumOrca_pas = " &
             intNumOrca & "                      GROUP BY Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas) PlanilhaAcServico " &
            "            ON PlanilhaAcServico.Empresa_pas = Planilha.Empresa_pla " &
            "           AND PlanilhaAcServico.Obra_pas = Planilha.Obra_pla " &
            "           AND PlanilhaAcServico.NumOrca_pas = Planilha.NumOrca_pla " &
            "           AND PlanilhaAcServico.Serv_pas = Planilha.Serv_pla " &
            "           AND PlanilhaAcServico.Item_pas = Planilha.Item_pla " &
            "         WHERE  Empresa_pla = " & lngEmpresa &
            "          AND Obra_pla = '" & strObra & "'" &
            "          AND NumOrca_pla = " & intNumOrca
            If blnCondUnionAll = True Then
                strSQLPrincipal = strSQLPrincipal & strWhereFWIA
            End If

            If blnItem And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Item_pla LIKE '" & Replace(strItemServ, "'", "") & "%'"
            ElseIf blnServ And strItemServ <> "" Then
                strSQLPrincipal = strSQLPrincipal & " AND Serv_pla IN (" & strItemServ & ", '-1')"
            End If

            ' Both the unit cost and the service quantity are grouped on, because Total_plm and
            ' Total multiply them outside any aggregate.
            strSQLPrincipal = strSQLPrincipal & " GROUP BY Empresa_pla, Obra_pla, NumOrca_pla, Item_pla, Serv_pla, Descr_pla, Unid_pla, Dini_pla, Dfim_pla, CustoTot_pla, CustoUnit_pla, " &
                                                "CustoTot_pla, CustoPorcent_pla, qdade_pla, ItemQtdeUnid_pla "

            blnCondUnionAll = True
        End If

        ' The grid filter is appended right after the TabCronog alias, so it must be a complete
        ' clause, such as a WHERE over the TabCronog columns, including the P month columns. At
        ' least one VetPar flag must be on, or the parentheses after FROM stay empty. Sorting by
        ' Item_plm and then TipoVisao puts each item row (-1) ahead of the planned, tracking and
        ' accompanied rows that share its code.
        If strWhereFiltroGrid <> "" Then
            strSQL = strSQL & strSQLPrincipal & " ) AS TabCronog " & strWhereFiltroGrid & " ORDER BY Item_plm, TipoVisao, Opcao_plm "
        Else
            strSQL = strSQL & strSQLPrincipal & " ) AS TabCronog ORDER BY Item_plm, TipoVisao, Opcao_plm "
        End If

        ' Only the text is returned. Running it, and reading the month columns by the aliases
        ' built above, is left to the caller.
        ConsultaCronograma = strSQL
    End Function


End Class
