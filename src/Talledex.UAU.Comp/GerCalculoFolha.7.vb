' Fills a work table named by the caller with one row per employee, category and year, spreading
' that year's net amounts across twelve month columns. The one method runs eleven INSERT ...
' SELECT statements in a fixed sequence, one after another, each reading a single source: closed
' payroll, open payroll, thirteenth-salary records, vacations, terminations and fortnightly
' advances. TIPO and Descr tell the categories apart in the target table. Every statement reuses
' the same INSERT header and builds one correlated subquery per month from a shared Criterio
' string. For some categories a join held in JoinTPD keeps only records that carry a given
' earning/deduction code.
Option Strict Off
Option Explicit On

Imports UAU.Comp.CalcFolha
Imports Talledex.UAU.Rule
Imports Talledex.UAU.Infra
Imports System.Data.SqlClient
Imports UAU.Comp.RG
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.CalcFolha.Estrutura
Imports UAU.Utils.Enumeradores

Partial Public Class GerCalculoFolha
    Implements IDisposable

    ''CS_29096_U23
    Public Sub MontaSelectBuscaTodosCalculos_VisInc(ByVal strTabCalculo As String, ByVal intAno As Integer)


        ' Holds the full statement being built. It is reset to strInsert before each category so
        ' the previous SELECT is never carried into the next one.
        Dim strSql As String
        ' Shared INSERT header for all eleven statements. SQL Server maps INSERT ... SELECT
        ' columns by position, so the SELECT aliases below (FolhaJan in some blocks, DataFolhaJan
        ' in others) do not need to match the target column names. Only the count and the order of
        ' the eighteen columns must match.
        Dim strInsert As String
        ' Source of the earning/deduction code taken from PrimeiraParcela13Sal.Codigo. That code
        ' is joined into the filters of the "com 13º" and "Adiant. 13º Salário" categories, so all
        ' of them filter on the same value.
        Dim proVENDE As EnProventoDesconto = New EnProventoDesconto
        ' Optional INNER JOIN text placed in front of Criterio inside each monthly subquery. When
        ' it is set, a month only gets a value if a matching earning/deduction row with the
        ' filtered code exists for that record.
        Dim JoinTPD As String
        ' Correlation filter for the monthly subqueries. It ties the inner alias CAL back to the
        ' outer row's employee (company, site and employee number) and year, so each subquery
        ' looks at the same person's records only.
        Dim Criterio As String

        ' Any failing statement stops the sequence at that point. The categories after it are not
        ' inserted, and the rows already inserted stay in the table as far as this method is
        ' concerned.
        Try


            'Sprint_16372 inserindo criterio para apresentar valores somente do 13 salario

            strInsert = " INSERT INTO " & strTabCalculo & " (TIPO, Descr, Empresa, Obra, NumCapRH, AnoDataFolha, " & _
                " FolhaJan, FolhaFev, FolhaMar, FolhaAbr, FolhaMai, FolhaJun, " & _
                " FolhaJul, FolhaAgo, FolhaSet, FolhaOut, FolhaNov, FolhaDez) " & vbCrLf
        
            ''U_23
            Criterio = " WHERE Calculo.Empresa_Cal = CAL.Empresa_Cal AND Calculo.Obra_Cal = CAL.Obra_Cal AND Calculo.NumCapRH_Cal = CAL.NumCapRH_Cal AND YEAR(CAL.DataFolha_Cal) = YEAR(Calculo.DataFolha_Cal) "
            ' Starts the closed-payroll category (TIPO 1) from a fresh copy of the INSERT header.
            strSql = strInsert

            ' The outer query visits every Calculo row in intAno. Each monthly subquery returns
            ' ValLiquido_Cal for the same employee and year in that month, or NULL when there is
            ' none. Example: net pay of 1500 in March and 1600 in April gives two outer rows, both
            ' with FolhaMar=1500, FolhaAbr=1600 and other months NULL. DISTINCT collapses them
            ' into one row. A scalar subquery must return at most one row, so two Calculo rows for
            ' one employee in the same month make SQL Server raise an error. intAno is
            ' concatenated as a number.
            strSql = strSql & " SELECT DISTINCT 1 AS TIPO, 'Folha fechada' AS Descr, Empresa_Cal as Empresa, Obra_Cal as Obra, NumCapRH_Cal as NumCapRH, YEAR( Calculo.DataFolha_Cal) AS AnoDataFolha" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 1) as FolhaJan" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 2) as FolhaFev" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 3) as FolhaMar" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 4) as FolhaAbr" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 5) as FolhaMai" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 6) as FolhaJun" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 7) as FolhaJul" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 8) as FolhaAgo" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 9) as FolhaSet" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 10) as FolhaOut" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 11) as FolhaNov" & vbCrLf & _
            " , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 12) as FolhaDez" & vbCrLf & _
            " FROM Calculo WHERE YEAR(DataFolha_Cal) = " & intAno

            ' Executes the closed-payroll insert. Each Execute call is a separate statement run
            ' through Cnuau.
            Cnuau.Execute(strSql)

            ' Keeps only payroll records that have an earning/deduction row in ProvDescCalc for
            ' the same employee number and payroll date. The match does not use company or site.
            JoinTPD = " INNER JOIN ProvDescCalc ON ProvDescCalc.NumCapRH_PDC = CAL.NumCapRH_Cal AND ProvDescCalc.DataFolha_PDC = CAL.DataFolha_Cal "
            ' Same correlation as for TIPO 1, plus the code filter on the joined ProvDescCalc row.
            ' If the join matches more than one row with that code for a record, the monthly
            ' subquery returns several values and the statement fails.
            Criterio = " WHERE Calculo.Empresa_Cal = CAL.Empresa_Cal AND Calculo.Obra_Cal = CAL.Obra_Cal AND Calculo.NumCapRH_Cal = CAL.NumCapRH_Cal " & _
                       " AND YEAR(CAL.DataFolha_Cal) = YEAR(Calculo.DataFolha_Cal) AND ProvDescCalc.CodProvDesc_PDC = " & proVENDE.PrimeiraParcela13Sal.Codigo

            ' Resets the statement to the INSERT header for the "Folha fechada com 13º" category
            ' (TIPO 6).
            strSql = strInsert

            ' The outer query still runs over every Calculo row of the year, including employees
            ' with no matching code. Their monthly subqueries all yield NULL. The derived table
            ' TABCALC and its OR chain drop any row whose twelve months are all NULL. Without that
            ' wrapper, every employee with any payroll in the year would get an empty TIPO 6 row.
            strSql = strSql & " SELECT * FROM (" & vbCrLf & _
            "   SELECT DISTINCT 6 AS TIPO, 'Folha fechada com 13º' AS Descr, Empresa_Cal as Empresa, Obra_Cal as Obra, NumCapRH_Cal as NumCapRH, YEAR( Calculo.DataFolha_Cal) AS AnoDataFolha" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 1) as FolhaJan" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 2) as FolhaFev" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 3) as FolhaMar" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 4) as FolhaAbr" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 5) as FolhaMai" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 6) as FolhaJun" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 7) as FolhaJul" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 8) as FolhaAgo" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 9) as FolhaSet" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 10) as FolhaOut" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 11) as FolhaNov" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_Cal FROM Calculo CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_Cal) = 12) as FolhaDez" & vbCrLf & _
            "   FROM Calculo WHERE YEAR(DataFolha_Cal) = " & intAno & vbCrLf & _
            " ) AS TABCALC WHERE FolhaJan IS NOT NULL OR FolhaFev IS NOT NULL OR FolhaMar IS NOT NULL OR FolhaAbr IS NOT NULL OR FolhaMai IS NOT NULL OR FolhaJun IS NOT NULL " & vbCrLf & _
            " OR FolhaJul IS NOT NULL OR FolhaAgo IS NOT NULL OR FolhaSet IS NOT NULL OR FolhaOut IS NOT NULL OR FolhaNov IS NOT NULL OR FolhaDez IS NOT NULL"


            ' Executes the closed-payroll-with-code insert.
            Cnuau.Execute(strSql)

            ' The open-payroll block below does not use JoinTPD. Clearing it has no effect on the
            ' next statement.
            JoinTPD = ""
            ' Correlation for open payrolls in CalculoMes. It mirrors the closed-payroll filter,
            ' using the _CalM columns.
            Criterio = " WHERE CalculoMes.Empresa_CalM = CAL.Empresa_CalM AND CalculoMes.Obra_CalM = CAL.Obra_CalM AND CalculoMes.NumCapRH_CalM = CAL.NumCapRH_CalM AND YEAR(CAL.DataFolha_CalM) = YEAR(CalculoMes.DataFolha_CalM) "
            ' Resets the statement for the "Folha aberta" category (TIPO 2).
            strSql = strInsert

            ' Same pivot as TIPO 1 but over CalculoMes, reading ValorLiquido_CalM. No NOT NULL
            ' wrapper is needed: each outer row's own month always matches itself, so every
            ' emitted row has at least that month's column from a real record. The same
            ' one-row-per-employee-per-month limit applies to the scalar subqueries.
            strSql = strSql & " SELECT DISTINCT 2 AS TIPO, 'Folha aberta' AS Descr, Empresa_CalM as Empresa, Obra_CalM as Obra, NumCapRH_CalM as NumCapRH, YEAR(CalculoMes.DataFolha_CalM) AS AnoDataFolha" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 1) as DataFolhaJan" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 2) as DataFolhaFev" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 3) as DataFolhaMar" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 4) as DataFolhaAbr" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 5) as DataFolhaMai" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 6) as DataFolhaJun" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 7) as DataFolhaJul" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 8) as DataFolhaAgo" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 9) as DataFolhaSet" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 10) as DataFolhaOut" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 11) as DataFolhaNov" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 12) as DataFolhaDez" & vbCrLf & _
                " FROM CalculoMes WHERE YEAR(CalculoMes.DataFolha_CalM) = " & intAno & vbCrLf

            ' Executes the open-payroll insert.
            Cnuau.Execute(strSql)

            ' Join to ProvDescCalcMes on employee number and payroll date. This is the
            ' open-payroll counterpart of the ProvDescCalc join.
            JoinTPD = " INNER JOIN ProvDescCalcMes ON ProvDescCalcMes.NumCapRH_PDCM = CAL.NumCapRH_CalM AND ProvDescCalcMes.DataFolha_PDCM = CAL.DataFolha_CalM "
            ' Adds the same PrimeiraParcela13Sal code filter, applied to the open-payroll
            ' earning/deduction rows.
            Criterio = " WHERE CalculoMes.Empresa_CalM = CAL.Empresa_CalM AND CalculoMes.Obra_CalM = CAL.Obra_CalM AND CalculoMes.NumCapRH_CalM = CAL.NumCapRH_CalM " & _
                       " AND YEAR(CAL.DataFolha_CalM) = YEAR(CalculoMes.DataFolha_CalM) AND ProvDescCalcMes.CodProvDesc_PDCM = " & proVENDE.PrimeiraParcela13Sal.Codigo

            ' Resets the statement for the "Folha aberta com 13º" category (TIPO 7).
            strSql = strInsert

            ' Open-payroll pivot restricted to records carrying the code. As with TIPO 6, the
            ' TABCALC wrapper removes employees whose twelve months all came back NULL because
            ' none of their open payrolls in the year has the code.
            strSql = strSql & " SELECT * FROM (" & vbCrLf & _
            "   SELECT DISTINCT 7 AS TIPO, 'Folha aberta com 13º' AS Descr, Empresa_CalM as Empresa, Obra_CalM as Obra, NumCapRH_CalM as NumCapRH, YEAR(CalculoMes.DataFolha_CalM) AS AnoDataFolha" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 1) as DataFolhaJan" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 2) as DataFolhaFev" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 3) as DataFolhaMar" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 4) as DataFolhaAbr" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 5) as DataFolhaMai" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 6) as DataFolhaJun" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 7) as DataFolhaJul" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 8) as DataFolhaAgo" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 9) as DataFolhaSet" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 10) as DataFolhaOut" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 11) as DataFolhaNov" & vbCrLf & _
            "   , (SELECT CAL.ValorLiquido_CalM FROM CalculoMes CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_CalM) = 12) as DataFolhaDez" & vbCrLf & _
            "   FROM CalculoMes WHERE YEAR(CalculoMes.DataFolha_CalM) = " & intAno & vbCrLf & _
            " ) AS TABCALC WHERE DataFolhaJan IS NOT NULL OR DataFolhaFev IS NOT NULL OR DataFolhaMar IS NOT NULL OR DataFolhaAbr IS NOT NULL OR DataFolhaMai IS NOT NULL OR DataFolhaJun IS NOT NULL " & vbCrLf & _
            " OR DataFolhaJul IS NOT NULL OR DataFolhaAgo IS NOT NULL OR DataFolhaSet IS NOT NULL OR DataFolhaOut IS NOT NULL OR DataFolhaNov IS NOT NULL OR DataFolhaDez IS NOT NULL"

            ' Executes the open-payroll-with-code insert.
            Cnuau.Execute(strSql)

            ' Join from DecimoTerceiro records to their ProvDescDTer rows by employee number and
            ' payroll date. It is reused unchanged for TIPO 8 below.
            JoinTPD = " INNER JOIN ProvDescDTer ON ProvDescDTer.NumCapRH_PDDTer = CAL.NumCapRH_DTer AND ProvDescDTer.DataFolha_PDDTer = CAL.DataFolha_DTer "
            ' Filters thirteenth-salary records to those whose earning/deduction row carries the
            ' PrimeiraParcela13Sal code. TIPO 3 uses this filter.
            Criterio = " WHERE DecimoTerceiro.Empresa_DTer = CAL.Empresa_DTer AND DecimoTerceiro.Obra_DTer = CAL.Obra_DTer AND DecimoTerceiro.NumCapRH_DTer = CAL.NumCapRH_DTer " & _
                       " AND YEAR(CAL.DataFolha_DTer) = YEAR(DecimoTerceiro.DataFolha_DTer) AND ProvDescDTer.CodProvDesc_PDDTer = " & proVENDE.PrimeiraParcela13Sal.Codigo

            ' Resets the statement for the "Adiant. 13º Salário" category (TIPO 3).
            strSql = strInsert

            ' Pivots ValLiquido_DTer by the month of DataFolha_DTer for records with the code. The
            ' NOT NULL wrapper discards employees whose thirteenth-salary records in the year lack
            ' it.
            strSql = strSql & " SELECT * FROM (" & vbCrLf & _
            "   SELECT DISTINCT 3 AS TIPO, 'Adiant. 13º Salário' AS Descr, Empresa_DTer as Empresa, Obra_DTer as Obra, NumCapRH_DTer as NumCapRH, YEAR(DecimoTerceiro.DataFolha_DTer) AS AnoDataFolha" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 1 ) as DataFolhaJan" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 2 ) as DataFolhaFev" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 3 ) as DataFolhaMar" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 4 ) as DataFolhaAbr" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 5 ) as DataFolhaMai" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 6 ) as DataFolhaJun" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 7 ) as DataFolhaJul" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 8 ) as DataFolhaAgo" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 9 ) as DataFolhaSet" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 10 ) as DataFolhaOut" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 11 ) as DataFolhaNov" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 12 ) as DataFolhaDez" & vbCrLf & _
            "   FROM DecimoTerceiro WHERE YEAR(DecimoTerceiro.DataFolha_DTer) = " & intAno & vbCrLf & _
            " ) AS TABCALC WHERE DataFolhaJan IS NOT NULL OR DataFolhaFev IS NOT NULL OR DataFolhaMar IS NOT NULL OR DataFolhaAbr IS NOT NULL OR DataFolhaMai IS NOT NULL OR DataFolhaJun IS NOT NULL " & vbCrLf & _
            " OR DataFolhaJul IS NOT NULL OR DataFolhaAgo IS NOT NULL OR DataFolhaSet IS NOT NULL OR DataFolhaOut IS NOT NULL OR DataFolhaNov IS NOT NULL OR DataFolhaDez IS NOT NULL"

            ' Executes the TIPO 3 insert.
            Cnuau.Execute(strSql)

            ' Same join as TIPO 3. It is reassigned to identical text before the next statement.
            JoinTPD = " INNER JOIN ProvDescDTer ON ProvDescDTer.NumCapRH_PDDTer = CAL.NumCapRH_DTer AND ProvDescDTer.DataFolha_PDDTer = CAL.DataFolha_DTer "
            ' Identical correlation to TIPO 3 except the code is the literal 911 instead of the
            ' PrimeiraParcela13Sal code. TIPO 3 and TIPO 8 read the same DecimoTerceiro table and
            ' are separated only by this code. A record with both codes can appear in both
            ' categories.
            Criterio = " WHERE DecimoTerceiro.Empresa_DTer = CAL.Empresa_DTer AND DecimoTerceiro.Obra_DTer = CAL.Obra_DTer AND DecimoTerceiro.NumCapRH_DTer = CAL.NumCapRH_DTer " & _
                       " AND YEAR(CAL.DataFolha_DTer) = YEAR(DecimoTerceiro.DataFolha_DTer) AND ProvDescDTer.CodProvDesc_PDDTer = 911"

            ' Resets the statement for the "13º Salário" category (TIPO 8).
            strSql = strInsert

            ' Same structure as TIPO 3 with the 911 filter. The TABCALC wrapper keeps only
            ' employees with at least one month holding a value.
            strSql = strSql & " SELECT * FROM (" & vbCrLf & _
            "   SELECT DISTINCT 8 AS TIPO, '13º Salário' AS Descr, Empresa_DTer as Empresa, Obra_DTer as Obra, NumCapRH_DTer as NumCapRH, YEAR(DecimoTerceiro.DataFolha_DTer) AS AnoDataFolha" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 1 ) as DataFolhaJan" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 2 ) as DataFolhaFev" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 3 ) as DataFolhaMar" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 4 ) as DataFolhaAbr" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 5 ) as DataFolhaMai" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 6 ) as DataFolhaJun" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 7 ) as DataFolhaJul" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 8 ) as DataFolhaAgo" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 9 ) as DataFolhaSet" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 10 ) as DataFolhaOut" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 11 ) as DataFolhaNov" & vbCrLf & _
            "   , (SELECT CAL.ValLiquido_DTer FROM DecimoTerceiro CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataFolha_DTer) = 12 ) as DataFolhaDez" & vbCrLf & _
            "   FROM DecimoTerceiro WHERE YEAR(DecimoTerceiro.DataFolha_DTer) = " & intAno & vbCrLf & _
            " ) AS TABCALC WHERE DataFolhaJan IS NOT NULL OR DataFolhaFev IS NOT NULL OR DataFolhaMar IS NOT NULL OR DataFolhaAbr IS NOT NULL OR DataFolhaMai IS NOT NULL OR DataFolhaJun IS NOT NULL " & vbCrLf & _
            " OR DataFolhaJul IS NOT NULL OR DataFolhaAgo IS NOT NULL OR DataFolhaSet IS NOT NULL OR DataFolhaOut IS NOT NULL OR DataFolhaNov IS NOT NULL OR DataFolhaDez IS NOT NULL"

            ' Executes the TIPO 8 insert.
            Cnuau.Execute(strSql)

            ' Vacations are grouped by the year of the acquisition period (DataAnoAq_Fer), not by
            ' the payment date. So the employee match and the intAno filter both use
            ' DataAnoAq_Fer.
            Criterio = " WHERE Ferias.Empresa_Fer = CAL.Empresa_Fer AND Ferias.Obra_Fer = CAL.Obra_Fer AND Ferias.NumCapRH_Fer = CAL.NumCapRH_Fer AND YEAR(CAL.DataAnoAq_Fer) = YEAR(Ferias.DataAnoAq_Fer)"
            ' Resets the statement for the "Férias" category (TIPO 4).
            strSql = strInsert

            ' Within the acquisition year, Valor_Fer is placed in the month the vacation starts
            ' (DataInicio_Fer). Example: an acquisition period in intAno with a vacation starting
            ' in month 2 puts its value in the February column of that year's row, even if
            ' DataInicio_Fer falls in another calendar year. Two vacations of one acquisition year
            ' starting in the same month make the scalar subquery fail.
            strSql = strSql & " SELECT DISTINCT 4 AS TIPO, 'Férias' AS Descr, Empresa_Fer as Empresa, Obra_Fer as Obra, NumCapRH_Fer as NumCapRH, YEAR(Ferias.DataAnoAq_Fer) AS AnoDataFolha" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 1 ) as DataFolhaJan" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 2 ) as DataFolhaFev" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 3 ) as DataFolhaMar" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 4 ) as DataFolhaAbr" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 5 ) as DataFolhaMai" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 6 ) as DataFolhaJun" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 7 ) as DataFolhaJul" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 8 ) as DataFolhaAgo" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 9 ) as DataFolhaSet" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 10 ) as DataFolhaOut" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 11 ) as DataFolhaNov" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 12 ) as DataFolhaDez" & vbCrLf & _
                " FROM Ferias WHERE YEAR(Ferias.DataAnoAq_Fer) = " & intAno & vbCrLf


            ' Executes the vacation insert.
            Cnuau.Execute(strSql)

            ' The vacation earning/deduction rows are matched on employee number, vacation number
            ' and acquisition date. That links each ProvDescFerias row to one specific vacation
            ' record.
            JoinTPD = " INNER JOIN ProvDescFerias ON ProvDescFerias.NumCapRH_PDFer = CAL.NumCapRH_Fer AND ProvDescFerias.NumFer_PDFer = CAL.NumFer_Fer AND ProvDescFerias.DataAnoAq_PDFer = CAL.DataAnoAq_Fer "
            ' Adds the PrimeiraParcela13Sal code filter on the vacation earning/deduction rows for
            ' the "Férias com 13º" category.
            Criterio = " WHERE Ferias.Empresa_Fer = CAL.Empresa_Fer AND Ferias.Obra_Fer = CAL.Obra_Fer AND Ferias.NumCapRH_Fer = CAL.NumCapRH_Fer " & _
                       " AND YEAR(CAL.DataAnoAq_Fer) = YEAR(Ferias.DataAnoAq_Fer) AND ProvDescFerias.CodProvDesc_PDFer = " & proVENDE.PrimeiraParcela13Sal.Codigo


            ' Resets the statement for TIPO 9.
            strSql = strInsert

            ' The NOT NULL wrapper removes the all-NULL rows of employees whose vacation periods
            ' in that acquisition year lack the code.
            strSql = strSql & " SELECT * FROM (" & vbCrLf & _
                "   SELECT DISTINCT 9 AS TIPO, 'Férias com 13º' AS Descr, Empresa_Fer as Empresa, Obra_Fer as Obra, NumCapRH_Fer as NumCapRH, YEAR(Ferias.DataAnoAq_Fer) AS AnoDataFolha" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 1 ) as DataFolhaJan" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 2 ) as DataFolhaFev" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 3 ) as DataFolhaMar" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 4 ) as DataFolhaAbr" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 5 ) as DataFolhaMai" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 6 ) as DataFolhaJun" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 7 ) as DataFolhaJul" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 8 ) as DataFolhaAgo" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 9 ) as DataFolhaSet" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 10 ) as DataFolhaOut" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 11 ) as DataFolhaNov" & vbCrLf & _
                " , (SELECT CAL.Valor_Fer FROM Ferias CAL " & JoinTPD & Criterio & " AND MONTH(CAL.DataInicio_Fer) = 12 ) as DataFolhaDez" & vbCrLf & _
                " FROM Ferias WHERE YEAR(Ferias.DataAnoAq_Fer) = " & intAno & vbCrLf & _
                " ) AS TABCALC WHERE DataFolhaJan IS NOT NULL OR DataFolhaFev IS NOT NULL OR DataFolhaMar IS NOT NULL OR DataFolhaAbr IS NOT NULL OR DataFolhaMai IS NOT NULL OR DataFolhaJun IS NOT NULL " & vbCrLf & _
                " OR DataFolhaJul IS NOT NULL OR DataFolhaAgo IS NOT NULL OR DataFolhaSet IS NOT NULL OR DataFolhaOut IS NOT NULL OR DataFolhaNov IS NOT NULL OR DataFolhaDez IS NOT NULL"


            ' Executes the vacation-with-code insert.
            Cnuau.Execute(strSql)

            ' Terminations correlate on employee number, termination number (Num_Res) and year
            ' only. Company and site for the output come from CapacitacaoRH, not from Rescisao.
            Criterio = " WHERE Rescisao.NumCapRH_Res = CAL.NumCapRH_Res AND Rescisao.Num_Res = CAL.Num_Res AND YEAR(CAL.DataRescisao_Res) = YEAR(Rescisao.DataRescisao_Res)"
            ' Resets the statement for the termination category (TIPO 5).
            strSql = strInsert

            ' Descr is 'Rescisao' when Num_Res is 1 and 'Rescisao Complementar' otherwise. Because
            ' Num_Res is part of the correlation, each termination number of an employee forms its
            ' own row. The outer WHERE keeps only rows with NumReintegracao_Res NULL. The monthly
            ' subqueries do not repeat that condition, so they read ValorLiquido_Res from any
            ' Rescisao row with the same employee, number and year.
            strSql = strSql & " SELECT DISTINCT 5 AS TIPO, (CASE Num_Res WHEN 1 THEN 'Rescisao' ELSE 'Rescisao Complementar' END) AS Descr, Empresa_CapRH as Empresa, Obra_CapRH as Obra, NumCapRH_Res as NumCapRH, YEAR(Rescisao.DataRescisao_Res) AS AnoDataFolha " & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 1 ) as DataFolhaJan" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 2 ) as DataFolhaFev" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 3 ) as DataFolhaMar" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 4 ) as DataFolhaAbr" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 5 ) as DataFolhaMai" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 6 ) as DataFolhaJun" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 7 ) as DataFolhaJul" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 8 ) as DataFolhaAgo" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 9 ) as DataFolhaSet" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 10 ) as DataFolhaOut" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 11 ) as DataFolhaNov" & vbCrLf & _
                " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 12 ) as DataFolhaDez" & vbCrLf & _
                " FROM Rescisao INNER JOIN CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH" & vbCrLf & _
                " WHERE Rescisao.NumReintegracao_Res IS NULL AND YEAR(Rescisao.DataRescisao_Res) = " & intAno

            ' Executes the termination insert.
            Cnuau.Execute(strSql)

            ' Same correlation text as TIPO 5, assigned again for the cancelled-termination
            ' statement.
            Criterio = " WHERE Rescisao.NumCapRH_Res = CAL.NumCapRH_Res AND Rescisao.Num_Res = CAL.Num_Res AND YEAR(CAL.DataRescisao_Res) = YEAR(Rescisao.DataRescisao_Res)"
            ' Resets the statement for the cancelled-termination category (TIPO 11).
            strSql = strInsert

            ' Mirrors TIPO 5 with 'Cancelada' descriptions. Only terminations whose
            ' NumReintegracao_Res equals 1 are selected. Rows with other non-NULL values fall into
            ' neither TIPO 5 nor TIPO 11.
            strSql = strSql & " SELECT DISTINCT 11 AS TIPO, (CASE Num_Res WHEN 1 THEN 'Rescisao Cancelada' ELSE 'Rescisao Complementar Cancelada' END) AS Descr, Empresa_CapRH as Empresa, Obra_CapRH as Obra, NumCapRH_Res as NumCapRH, YEAR(Rescisao.DataRescisao_Res) AS AnoDataFolha " & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 1 ) as DataFolhaJan" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 2 ) as DataFolhaFev" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 3 ) as DataFolhaMar" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 4 ) as DataFolhaAbr" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 5 ) as DataFolhaMai" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 6 ) as DataFolhaJun" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 7 ) as DataFolhaJul" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 8 ) as DataFolhaAgo" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 9 ) as DataFolhaSet" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 10 ) as DataFolhaOut" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 11 ) as DataFolhaNov" & vbCrLf & _
               " , (SELECT CAL.ValorLiquido_Res FROM Rescisao CAL " & Criterio & " AND MONTH(CAL.DataRescisao_Res) = 12 ) as DataFolhaDez" & vbCrLf & _
               " FROM Rescisao INNER JOIN CapacitacaoRH ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH" & vbCrLf & _
               " WHERE Rescisao.NumReintegracao_Res = 1 AND YEAR(Rescisao.DataRescisao_Res) = " & intAno

            ' Executes the cancelled-termination insert.
            Cnuau.Execute(strSql)

            ' Correlation for fortnightly advances by company, site, employee number and year of
            ' DataFolha_AdQ.
            Criterio = " WHERE AdiantamentoQuinz.Empresa_AdQ = CAL.Empresa_AdQ AND AdiantamentoQuinz.Obra_AdQ = CAL.Obra_AdQ AND AdiantamentoQuinz.NumCapRH_AdQ = CAL.NumCapRH_AdQ AND YEAR(CAL.DataFolha_AdQ) = YEAR(AdiantamentoQuinz.DataFolha_AdQ) "
            ' Resets the statement for the "Adiantamento Quinzenal" category (TIPO 10).
            strSql = strInsert

            ' Pivots ValorAdiant_AdQ by the month of DataFolha_AdQ. There is no wrapper, since
            ' every outer row fills at least its own month. If an employee has more than one
            ' advance dated in the same month, the scalar subquery returns several rows and the
            ' statement fails.
            strSql = strSql & " SELECT DISTINCT 10 AS TIPO, 'Adiantamento Quinzenal' AS Descr, Empresa_AdQ as Empresa, Obra_AdQ as Obra, NumCapRH_AdQ as NumCapRH, YEAR(AdiantamentoQuinz.DataFolha_AdQ) AS AnoDataFolha " & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 1 ) as DataFolhaJan" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 2 ) as DataFolhaFev" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 3 ) as DataFolhaMar" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 4 ) as DataFolhaAbr" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 5 ) as DataFolhaMai" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 6 ) as DataFolhaJun" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 7 ) as DataFolhaJul" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 8 ) as DataFolhaAgo" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 9 ) as DataFolhaSet" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 10 ) as DataFolhaOut" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 11 ) as DataFolhaNov" & vbCrLf & _
               " , (SELECT CAL.ValorAdiant_AdQ FROM AdiantamentoQuinz CAL " & Criterio & " AND MONTH(CAL.DataFolha_AdQ) = 12 ) as DataFolhaDez" & vbCrLf & _
               " FROM AdiantamentoQuinz WHERE YEAR(AdiantamentoQuinz.DataFolha_AdQ) = " & intAno

            ' Executes the last insert. After this call the target table holds the rows of all
            ' eleven categories for intAno.
            Cnuau.Execute(strSql)

        Catch ex As Exception
            ' Rethrows with Throw alone, which keeps the original exception and its stack trace. A
            ' failure in any statement reaches the caller unchanged.
            Throw
        End Try

    End Sub


End Class
