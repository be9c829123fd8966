' Builds and runs database queries over paired tables for closed months (Calculo, ProvDescCalc and
' their apportionment children) and open months (CalculoMes, ProvDescCalcMes and theirs). It also
' wraps single-record insert, update and delete on ProvDescCalc. Raw SQL methods append text to a
' StringBuilder and hand it to a repository object's loadDefaultView or LoadFromSqlRepository; the
' other queries set typed Where values and call Query.Load("AND"), which joins every set condition
' with AND. Each method creates its own repository object, so no state is shared between calls and
' none needs to be called first. Every Catch rethrows with a bare Throw, which keeps the original
' stack trace.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.Util
Imports System.Text
Imports Talledex.UAU.Infra

Partial Public Class GerCalculoFolha

    ''' <summary>
    ''' Adds up the quantity for one employee code and one rubric code across both the closed table
    ''' ProvDescCalc and the open table ProvDescCalcMes, with the date range inclusive at both ends.
    ''' For example, quantity 1 in each table gives 2.
    ''' </summary>
    Public Function ObterQtdePagaPorAntecipacao(ByVal numCapRH As Integer, ByVal dataInicio As Date, ByVal dataFinal As Date, ByVal rubrica As Integer) As Double
        Dim AvosPagos As Double = 0
        Dim provDescCalcMesQuery As New ProvDescCalcMes()
        Dim sql As New StringBuilder
        Try

            ' An aggregate with no GROUP BY always yields exactly one row, and SUM is NULL when
            ' neither table matched, so the result then depends on how Dbl converts a null column.
            sql.AppendLine("SELECT SUM(Qtde_PDC) AS AvosPagos FROM (")

            sql.AppendLine("   Select Qtde_PDC FROM ProvDescCalc")
            sql.AppendLine($"     WHERE NumCapRH_PDC = {numCapRH}")
            sql.AppendLine($"     AND CodProvDesc_PDC = {rubrica}")
            sql.AppendLine($"     AND DataFolha_PDC BETWEEN {FormatarDataBD(dataInicio, False)} AND {FormatarDataBD(dataFinal, False)}")

            ' UNION ALL keeps equal values from both tables; plain UNION would collapse two rows
            ' of quantity 1 into one and return 1 instead of 2.
            sql.AppendLine("   UNION ALL ")

            sql.AppendLine("   SELECT Qtde_PDCM FROM ProvDescCalcMes")
            sql.AppendLine($"     WHERE NumCapRH_PDCM = {numCapRH}")
            sql.AppendLine($"     AND CodProvDesc_PDCM = {rubrica}")
            sql.AppendLine($"     AND DataFolha_PDCM BETWEEN {FormatarDataBD(dataInicio, False)} AND {FormatarDataBD(dataFinal, False)}")

            sql.AppendLine(") AvosPagos")
            ' The ProvDescCalcMes object only carries the query here; the SQL reads both tables
            ' and returns the single AvosPagos column.
            provDescCalcMesQuery.loadDefaultView(sql.ToString)
            If provDescCalcMesQuery.RowCount > 0 Then
                AvosPagos = Dbl(provDescCalcMesQuery.GetColumn("AvosPagos"))
            End If

            Return AvosPagos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' empresas is pasted directly inside IN (...), so the caller must pass an already formatted
    ''' SQL list such as "1,2". Returns the total count of rows tied to the open-month headers of
    ''' those companies for that date.
    ''' </summary>
    Public Function RetornarQtdeRegistrosFolhaMesAberto(ByVal empresas As String, ByVal dataMesReferencia As Date) As Integer
        Dim query As New CalculoMes()
        Dim sql As New StringBuilder

        Try
            ' Each branch counts one table, joined back to CalculoMes so that only rows whose
            ' header matches the company list and date are counted. For example, 3 headers, 40
            ' ProvDescCalcMes rows, 3 RateioCalcMensal rows, 40 RateioCalcPDMes rows and 2 bank
            ' rows give 88.
            sql.AppendLine("SELECT SUM(TotalMes) AS QtdeRegistros FROM (")
            sql.AppendLine("   SELECT COUNT(NumCapRH_CalM) as TotalMes FROM CalculoMes")
            sql.AppendLine($"    WHERE Empresa_CalM IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_CalM = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("   UNION ALL ")
            sql.AppendLine("   SELECT COUNT(NumCapRH_CalM) as TotalMes FROM ProvDescCalcMes")
            ' The join matches on both employee code and payroll date, so items from other months
            ' of the same employee are not counted.
            sql.AppendLine("      INNER JOIN CalculoMes")
            sql.AppendLine("        ON NumCapRH_CalM = NumCapRH_PDCM")
            sql.AppendLine("        AND DataFolha_CalM = DataFolha_PDCM")
            sql.AppendLine($"    WHERE Empresa_CalM IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_CalM = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("   UNION ALL ")
            sql.AppendLine("   SELECT COUNT(NumCapRH_CalM) as TotalMes FROM RateioCalcMensal")
            sql.AppendLine("      INNER JOIN CalculoMes")
            sql.AppendLine("        ON CalculoMes.NumCapRH_CalM = RateioCalcMensal.NumCapRH_RatCalcM")
            sql.AppendLine("        AND CalculoMes.DataFolha_CalM = RateioCalcMensal.DataFolha_RatCalcM")
            sql.AppendLine($"    WHERE Empresa_CalM IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_CalM = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("   UNION ALL ")
            sql.AppendLine("   SELECT COUNT(NumCapRH_CalM) as TotalMes FROM RateioCalcPDMes")
            ' RateioCalcPDMes has no direct link to CalculoMes, so it is reached through
            ' RateioCalcMensal by its apportionment number.
            sql.AppendLine("      INNER JOIN RateioCalcMensal")
            sql.AppendLine("        ON RateioCalcMensal.Num_RatCalcM = RateioCalcPDMes.NumRat_RatPdMes")
            sql.AppendLine("      INNER JOIN CalculoMes")
            sql.AppendLine("        ON CalculoMes.NumCapRH_CalM = RateioCalcMensal.NumCapRH_RatCalcM")
            sql.AppendLine("        AND CalculoMes.DataFolha_CalM = RateioCalcMensal.DataFolha_RatCalcM")
            sql.AppendLine($"    WHERE Empresa_CalM IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_CalM = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("   UNION ALL ")
            ' PgtoFuncBanco is joined on employee code only, and Tipo_Pgto = 0 restricts which
            ' payment rows take part. An employee with several such payment rows contributes each
            ' bank row once per payment row.
            sql.AppendLine("   SELECT COUNT(NumCapRH_CalM) as TotalMes FROM RateioCalcMensalPgtoBco")
            sql.AppendLine("      INNER JOIN PgtoFuncBanco")
            sql.AppendLine("        ON NumCapRH_Pgto = RateioCalcMensalPgtoBco.NumCapRH_RatCMPgto")
            sql.AppendLine("      INNER JOIN RateioCalcMensal")
            sql.AppendLine("        ON RateioCalcMensal.Num_RatCalcM = RateioCalcMensalPgtoBco.NumRat_RatCMPgto")
            sql.AppendLine("      INNER JOIN CalculoMes")
            sql.AppendLine("        ON CalculoMes.NumCapRH_CalM = RateioCalcMensal.NumCapRH_RatCalcM")
            sql.AppendLine("        AND CalculoMes.DataFolha_CalM = RateioCalcMensal.DataFolha_RatCalcM")
            sql.AppendLine($"    WHERE Empresa_CalM IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_CalM = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("     AND Tipo_Pgto = 0")
            sql.AppendLine(") TabQtdeRegistros")
            query.loadDefaultView(sql.ToString)
            If query.RowCount > 0 Then
                ' COUNT returns 0 for a branch with no matches, so the outer SUM of the five
                ' counts is 0 rather than NULL when nothing exists.
                Return CInt(query.GetColumn("QtdeRegistros"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Has the same five-branch shape as the open-month count but reads the closed tables; any
    ''' change to one query's joins or filters needs the matching change in the other, or the two
    ''' totals stop being comparable.
    ''' </summary>
    Public Function RetornarQtdeRegistrosFolhaMesFechado(ByVal empresas As String, ByVal dataMesReferencia As Date) As Integer
        Dim query As New Calculo()
        Dim sql As New StringBuilder

        Try
            sql.AppendLine("SELECT SUM(TotalMes) AS QtdeRegistros FROM (")
            sql.AppendLine("   SELECT COUNT(NumCapRH_Cal) as TotalMes FROM Calculo")
            sql.AppendLine($"    WHERE Empresa_Cal IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_Cal = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("   UNION ALL ")
            sql.AppendLine("   SELECT COUNT(NumCapRH_Cal) as TotalMes FROM ProvDescCalc")
            sql.AppendLine("      INNER JOIN Calculo")
            sql.AppendLine("        ON NumCapRH_Cal = NumCapRH_PDC")
            sql.AppendLine("        AND DataFolha_Cal = DataFolha_PDC")
            sql.AppendLine($"    WHERE Empresa_Cal IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_Cal = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("   UNION ALL ")
            sql.AppendLine("   SELECT COUNT(NumCapRH_Cal) as TotalMes FROM RateioCalculo")
            sql.AppendLine("      INNER JOIN Calculo")
            sql.AppendLine("        ON Calculo.NumCapRH_Cal = RateioCalculo.NumCapRH_RatCalc")
            sql.AppendLine("        AND Calculo.DataFolha_Cal = RateioCalculo.DataFolha_RatCalc")
            sql.AppendLine($"    WHERE Empresa_Cal IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_Cal = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("   UNION ALL ")
            sql.AppendLine("   SELECT COUNT(NumCapRH_Cal) as TotalMes FROM RateioCalcPD")
            sql.AppendLine("      INNER JOIN RateioCalculo")
            sql.AppendLine("        ON RateioCalculo.Num_RatCalc = RateioCalcPD.NumRat_RatPDCalc")
            sql.AppendLine("      INNER JOIN Calculo")
            sql.AppendLine("        ON Calculo.NumCapRH_Cal = RateioCalculo.NumCapRH_RatCalc")
            sql.AppendLine("        AND Calculo.DataFolha_Cal = RateioCalculo.DataFolha_RatCalc")
            sql.AppendLine($"    WHERE Empresa_Cal IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_Cal = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("   UNION ALL ")
            sql.AppendLine("   SELECT COUNT(NumCapRH_Cal) as TotalMes FROM RateioCalculoPgtoBco")
            sql.AppendLine("      INNER JOIN PgtoFuncBanco")
            sql.AppendLine("        ON NumCapRH_Pgto = RateioCalculoPgtoBco.NumCapRH_RatCPgto")
            sql.AppendLine("      INNER JOIN RateioCalculo")
            sql.AppendLine("        ON RateioCalculo.Num_RatCalc = RateioCalculoPgtoBco.NumRat_RatCPgto")
            sql.AppendLine("      INNER JOIN Calculo")
            sql.AppendLine("        ON Calculo.NumCapRH_Cal = RateioCalculo.NumCapRH_RatCalc")
            sql.AppendLine("        AND Calculo.DataFolha_Cal = RateioCalculo.DataFolha_RatCalc")
            sql.AppendLine($"    WHERE Empresa_Cal IN ({empresas})")
            sql.AppendLine($"    AND DataFolha_Cal = {FormatarDataBD(dataMesReferencia, False)}")
            sql.AppendLine("     AND Tipo_Pgto = 0")
            sql.AppendLine(") TabQtdeRegistros")
            query.loadDefaultView(sql.ToString)
            If query.RowCount > 0 Then
                Return CInt(query.GetColumn("QtdeRegistros"))
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works as an upsert keyed by rubric code, payroll date and employee code. It loads by primary
    ''' key first, then updates if a row came back and inserts otherwise, taking two round trips to
    ''' the database.
    ''' </summary>
    Public Sub InserindoProvDescCalc(ByVal infoProvDesc As ProvDescCalcInfo)
        Dim provDescCalc As New ProvDescCalc()
        Try
            provDescCalc.LoadByPrimaryKey(infoProvDesc.CodProvDesc_PDC, infoProvDesc.DataFolha_PDC, infoProvDesc.NumCapRH_PDC)
            If provDescCalc.RowCount > 0 Then
                provDescCalc.Alter(infoProvDesc)
            Else
                provDescCalc.Insert(infoProvDesc)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Inserts with no existence check; use InserindoProvDescCalc when a row with the same key may
    ''' already exist.
    ''' </summary>
    Public Sub InserirProvDescCalc(ByVal infoProvDesc As ProvDescCalcInfo)
        Dim provDescCalc As New ProvDescCalc()
        Try
            provDescCalc.Insert(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarProvDescCalc(ByVal infoProvDesc As ProvDescCalcInfo)
        Dim provDescCalc As New ProvDescCalc()
        Try
            provDescCalc.Alter(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' The record to delete is identified through the info object passed to the repository's
    ''' Delete.
    ''' </summary>
    Public Sub ExcluirProvDescCalc(ByVal infoProvDesc As ProvDescCalcInfo)
        Dim provDescCalc As New ProvDescCalc()
        Try
            provDescCalc.Delete(infoProvDesc)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Filters by employee and payroll date. A codProvDesc of 0 or less leaves the rubric
    ''' unfiltered, returning every rubric of that date. The loaded object is returned for the
    ''' caller to read.
    ''' </summary>
    Public Function ConsultaProvDescCalc(ByVal numCapRH As Integer, ByVal dataFolha As Date, Optional ByVal codProvDesc As Integer = 0) As ProvDescCalc
        Dim provDesc As New ProvDescCalc()
        Try
            With provDesc
                .Where.NumCapRH_PDC.Value = numCapRH
                .Where.DataFolha_PDC.Value = dataFolha
                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PDC.Value = codProvDesc
                End If
            End With
            provDesc.Query.Load("AND")
            Return provDesc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns all rubrics of the employee with payroll dates inside the inclusive range.
    ''' </summary>
    Public Function ConsultaProvDescCalcNoPeriodo(ByVal numCapRH As Integer, ByVal dataInicial As Date, ByVal dataFinal As Date) As ProvDescCalc
        Dim provDesc As New ProvDescCalc()
        Try
            With provDesc
                .Where.NumCapRH_PDC.Value = numCapRH
                .Where.DataFolha_PDC.BetweenBeginValue = dataInicial
                .Where.DataFolha_PDC.BetweenEndValue = dataFinal
                .Where.DataFolha_PDC.Operator = DAL.WhereParameter.Operand.Between
                .Query.Load("AND")
            End With
            Return provDesc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports whether the employee has any vacation record overlapping the given range.
    ''' </summary>
    Public Function ConsultaSeExisteFeriasCalcNoPeriodo(ByVal funcionario As Integer, ByVal dataInicio As Date, ByVal dataFinal As Date) As Boolean
        Dim ferias As New Ferias()
        Dim sql As New System.Text.StringBuilder
        Try
            With sql
                .AppendLine("SELECT NumFer_Fer  ")
                .AppendLine("FROM Ferias")
                .AppendLine($"WHERE NumCapRH_Fer = {funcionario}")
                ' The OR group is wrapped in parentheses so the employee filter applies to all
                ' three conditions. For example, a vacation of 10 to 30 May against a range of 1
                ' to 31 May matches by its start, and a vacation of 1 January to 31 March against
                ' February matches by the last condition.
                .AppendLine($"AND (DataFimFerias_Fer BETWEEN {FormatarDataBD(dataInicio)} AND {FormatarDataBD(dataFinal)}")
                .AppendLine($"  OR DataIniFerias_Fer BETWEEN {FormatarDataBD(dataInicio)} AND {FormatarDataBD(dataFinal)}")
                .AppendLine($"  OR (DataIniFerias_Fer <= {FormatarDataBD(dataFinal)}  AND DataFimFerias_Fer >= {FormatarDataBD(dataInicio)}))")
            End With
            ' Only the row count is used; the NumFer_Fer values loaded are not read.
            ferias.LoadFromSqlRepository(sql.ToString)
            Return ferias.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Finds rubric rows of the employee whose payroll date is strictly later than dataFinal; a row
    ''' dated exactly dataFinal is excluded.
    ''' </summary>
    Public Function ConsultaProvDescCalcDataSuperior(ByVal numCapRH As Integer, ByVal dataFinal As Date) As ProvDescCalc
        Dim provDesc As New ProvDescCalc()
        Try
            With provDesc
                .Where.NumCapRH_PDC.Value = numCapRH
                .Where.DataFolha_PDC.Operator = DAL.WhereParameter.Operand.GreaterThan
                .Where.DataFolha_PDC.Value = dataFinal
                .Query.Load("AND")
            End With
            Return provDesc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' When codProvDesc is 0 or less, no Where value is set before the load.
    ''' </summary>
    Public Function ConsultaProvDescCalcPorCodigo(ByVal codProvDesc As Integer) As ProvDescCalc
        Dim provDesc As New ProvDescCalc()
        Try
            With provDesc
                If codProvDesc > 0 Then
                    .Where.CodProvDesc_PDC.Value = codProvDesc
                End If
            End With
            provDesc.Query.Load("AND")
            Return provDesc
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Open-month headers of one employee in the inclusive date range that have at least one
    ''' absence; months with NumFalta_CalM equal to 0 are left out.
    ''' </summary>
    Public Function ConsultarFaltasNoMesAbertoNoPeriodoPorFuncionario(ByVal NumCapRh As Integer, ByVal DataInicio As Date, ByVal DataFinal As Date) As CalculoMes

        Try
            Dim calc As New CalculoMes()
            With calc
                .Where.NumCapRH_CalM.Value = NumCapRh
                .Where.NumFalta_CalM.Operator = DAL.WhereParameter.Operand.GreaterThan
                .Where.NumFalta_CalM.Value = 0
                .Where.DataFolha_CalM.BetweenBeginValue = DataInicio
                .Where.DataFolha_CalM.BetweenEndValue = DataFinal
                .Where.DataFolha_CalM.Operator = DAL.WhereParameter.Operand.Between
                .Query.Load("AND")
                Return calc
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Closed-month counterpart of the open-month absence query, reading Calculo instead of
    ''' CalculoMes.
    ''' </summary>
    Public Function ConsultarFaltasNoMesFechadoNoPeriodoPorFuncionario(ByVal NumCapRh As Integer, ByVal DataInicio As Date, ByVal DataFinal As Date) As Calculo

        Try
            Dim calc As New Calculo()
            With calc
                .Where.NumCapRH_Cal.Value = NumCapRh
                .Where.NumFalta_Cal.Operator = DAL.WhereParameter.Operand.GreaterThan
                .Where.NumFalta_Cal.Value = 0
                .Where.DataFolha_Cal.BetweenBeginValue = DataInicio
                .Where.DataFolha_Cal.BetweenEndValue = DataFinal
                .Where.DataFolha_Cal.Operator = DAL.WhereParameter.Operand.Between
                .Query.Load("AND")
                Return calc
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sums absences across closed months in the range. For example, months with 2 and 1 absences
    ''' give 3.
    ''' </summary>
    Public Function RetornarQtdeFaltasNoMesFechadoPorFuncionario(ByVal NumCapRH As Integer, ByVal PeriodoInicio As Date, ByVal PeriodoFim As Date) As Integer
        Dim qtdeFaltas As Integer = 0
        Dim calc As New Calculo()
        Try
            With calc
                ' The SUM is aliased to NumFalta_Cal so the typed property on the repository reads
                ' the aggregate value.
                .Query.AddResultExpression("SUM(NumFalta_Cal)", "NumFalta_Cal")
                .Query.AddResultColumn("NumCapRH_Cal")
                .Where.NumCapRH_Cal.Value = NumCapRH
                .Where.DataFolha_Cal.BetweenBeginValue = PeriodoInicio
                .Where.DataFolha_Cal.BetweenEndValue = PeriodoFim
                .Where.DataFolha_Cal.Operator = DAL.WhereParameter.Operand.Between
                ' Grouping by the single filtered employee gives at most one row; with no months
                ' in range no row is returned, and 0 is kept.
                .Query.AddGroupBy("NumCapRH_Cal")
                .Query.Load("AND")
                If .RowCount > 0 Then
                    qtdeFaltas = .NumFalta_Cal
                End If
                Return qtdeFaltas
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The Using block disposes the repository once Alter returns or throws.
    ''' </summary>
    Private Sub AlterarProvDescCalcReajuste(ByVal infoProvDescCalcReajuste As ProvDescCalcReajusteInfo)
        Try
            Using repositorio As New ProvDescCalcReajuste
                repositorio.Alter(infoProvDescCalcReajuste)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The primary key is passed in the order code, date, employee, which differs from this
    ''' method's parameter order. Returning inside Using still disposes the repository after
    ''' GetInfoData is read.
    ''' </summary>
    Private Function PreencheInfoProvDescCalcReajuste(ByVal codProvDesc As Short, ByVal numCap As Integer, ByVal dataFolha As Date) As ProvDescCalcReajusteInfo
        Try
            Using repositorio As New ProvDescCalcReajuste
                repositorio.LoadByPrimaryKey(codProvDesc, dataFolha, numCap)
                Return repositorio.GetInfoData
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Does a read-modify-write, so every other field of the reajuste record is written back with
    ''' the values just loaded.
    ''' </summary>
    Public Sub AtualizaCodEsocialProvDescCalcReajuste(ByVal codProvDesc As Short, ByVal numCap As Integer, ByVal dataFolha As Date, ByVal codESocial As String)
        Dim infoProvDescCalcReajuste As New ProvDescCalcReajusteInfo
        Try
            ' A null or empty code leaves the record untouched and skips both database calls.
            If String.IsNullOrEmpty(codESocial) Then Exit Sub
            ' The empty info object created at declaration is replaced by the loaded one, so only
            ' CodESocial_PDCReaj changes.
            infoProvDescCalcReajuste = PreencheInfoProvDescCalcReajuste(codProvDesc, numCap, dataFolha)
            infoProvDescCalcReajuste.CodESocial_PDCReaj = codESocial
            AlterarProvDescCalcReajuste(infoProvDescCalcReajuste)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
