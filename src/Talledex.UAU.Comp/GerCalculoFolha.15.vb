' Builds SQL and computes the days of a payroll month not worked because of vacations, medical
' certificates and DSR over absences. PorEmpresa builders return DiasNaoTrab, Num_CapRH and
' DiasAloc for a company and obra range. PorPeriodoMesaMes builders return Origem, DiasNaoTrab,
' Num_CapRH and MesReferencia. Scalar functions run a builder for one employee, passing the first
' day of mesFolha (formatted with FormatarDataBD) as both bounds or as the single date, and read
' the first row. Vacations also offer a working-day count clipped to the payroll month.
Option Strict Off
Option Explicit On

Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Extensions
Imports System.Data.SqlClient
Imports System.Collections.Concurrent
Imports Talledex.UAU.Seguranca

Partial Public Class GerCalculoFolha

    ''' <summary>
    ''' Per-company vacation total. It sums Quantidade_FerDias per employee for vacation records
    ''' with FeriasDefinit_Fer = 1 and CalculoUmTerco_Fer = 0 whose DataFolha_FerDias lies in the
    ''' range. The three-column join ties each day row to its Ferias record by employee, acquisition
    ''' year and vacation number. Empresa_Fer and Obra_Fer on that record supply the company and
    ''' obra filters.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorFeriasPorEmpresa(dataInicio As String, dataTermino As String, empresa As String, obras As String,
                                                             Optional codigoFuncionario As String = "") As String
        '------------------------------------------------------------------------
        'Alterado em 12/07/2021 para não gerar quebra de linha
        '------------------------------------------------------------------------
        Dim SQL As New StringBuilder

        SQL.AppendLine("     SELECT SUM(Quantidade_FerDias) DiasNaoTrab")
        SQL.AppendLine("           ,NumCapRH_FerDias Num_CapRH")
        SQL.AppendLine("           ,0 DiasAloc")
        SQL.AppendLine("       FROM FeriasDias")
        SQL.AppendLine(" INNER JOIN Ferias")
        SQL.AppendLine("         ON Ferias.NumCapRH_Fer  =  FeriasDias.NumCapRH_FerDias")
        SQL.AppendLine("        AND Ferias.DataAnoAq_Fer =  FeriasDias.DataAnoAq_FerDias")
        SQL.AppendLine("        AND Ferias.NumFer_Fer    =  Feriasdias.NumFer_FerDias")
        SQL.AppendLine("      WHERE FeriasDefinit_Fer    = 1")
        SQL.AppendLine("        AND CalculoUmTerco_Fer   = 0")
        SQL.AppendFormat("      AND DataFolha_FerDias BETWEEN {0}", dataInicio, False)
        SQL.AppendFormat("                                AND {0}", dataTermino, False)
        SQL.AppendFormat("      AND Ferias.Empresa_Fer IN ({0})", empresa)
        ' Any non-empty obras value, whitespace included, is inserted into the IN list. Nothing or
        ' an empty string skips the obra filter.
        If Not String.IsNullOrEmpty(obras) OrElse Not String.IsNullOrWhiteSpace(obras) Then SQL.AppendFormat(String.Format("AND Ferias.Obra_Fer IN ({0})", obras))
        If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then SQL.AppendFormat("  AND NumCapRH_FerDias IN ({0})", codigoFuncionario)
        SQL.AppendLine("   GROUP BY FeriasDias.NumCapRH_FerDias")

        Return SQL.ToString
    End Function

    ''' <summary>
    ''' Month-by-month vacation totals tagged Origem 8, grouped by employee and DataFolha_FerDias,
    ''' which also serves as MesReferencia. The range is applied only when both bounds are
    ''' non-empty.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorFeriasPorPeriodoMesaMes(Optional dataInicio As String = "", Optional dataTermino As String = "", Optional codigoFuncionario As String = "") As String
        '------------------------------------------------------------------------
        'Alterado em 12/07/2021 para não gerar quebra de linha
        '------------------------------------------------------------------------
        Dim vfinal As New StringBuilder
        With vfinal

            .AppendLine("     SELECT 8 AS Origem, SUM(Quantidade_FerDias) DiasNaoTrab")
            .AppendLine("           ,NumCapRH_FerDias Num_CapRH")
            .AppendLine("           ,DataFolha_FerDias AS MesReferencia")
            .AppendLine("       FROM FeriasDias")
            .AppendLine(" INNER JOIN Ferias")
            .AppendLine("         ON Ferias.NumCapRH_Fer  =  FeriasDias.NumCapRH_FerDias")
            .AppendLine("        AND Ferias.DataAnoAq_Fer =  FeriasDias.DataAnoAq_FerDias")
            .AppendLine("        AND Ferias.NumFer_Fer    =  Feriasdias.NumFer_FerDias")
            .AppendLine("      WHERE FeriasDefinit_Fer    = 1")
            .AppendLine("        AND CalculoUmTerco_Fer   = 0")

            If (dataInicio <> "" And dataTermino <> "") Then
                .AppendFormat("      AND DataFolha_FerDias BETWEEN {0}", dataInicio, False)
                .AppendFormat("                                AND {0}", dataTermino, False)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then .AppendFormat("  AND NumCapRH_FerDias IN ({0})", codigoFuncionario)
            .AppendLine("   GROUP BY FeriasDias.NumCapRH_FerDias, DataFolha_FerDias")

        End With

        Return vfinal.ToString
    End Function

    ''' <summary>
    ''' Working days of vacation inside one payroll month. For each vacation record with day rows
    ''' dated mesFolha, the vacation span is clipped to that month and the RetornarQtdeDiaUtil
    ''' results are summed. The company and obra come from the caller, not from the vacation record.
    ''' mesFolha must be a formatted SQL date literal.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorFeriasDiasUteis(mesFolha As String, codigoFuncionario As Integer,
                                                                sabadoUtil As Boolean, empresa As Integer, obra As String) As Double
        Dim SQL As New StringBuilder
        Dim objFAux As New Ferias
        Dim rsFerias As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim dias As Double = 0
        Dim objData As New GerTipoVencimento
        Dim obTempoServ As New ConversaoDatas

        SQL.AppendLine("SELECT ")
        ' The start is the later of the vacation start and the month's first day. For example, a
        ' vacation from day 20 of the previous month to day 9 of this one starts here on day 1.
        SQL.AppendLine("   CASE WHEN dataInicioFerias < dataInicioMesFolha ")
        SQL.AppendLine("       THEN dataInicioMesFolha 	ELSE dataInicioFerias")
        SQL.AppendLine("   END AS inicioNoMesFolha,")

        ' The end is the month's last day whenever the vacation ends after it; otherwise it is the
        ' vacation's own end. For example, a vacation from day 20 to day 9 of the next month ends
        ' here on this month's last day.
        SQL.AppendLine("   CASE WHEN ((dataInicioFerias > dataInicioMesFolha AND  dataTerminoFerias > dataTerminoMesFolha) OR (dataTerminoFerias > dataTerminoMesFolha) ) ")
        SQL.AppendLine("       THEN dataTerminoMesFolha   ELSE dataTerminoFerias")
        SQL.AppendLine("   END AS terminoNoMesFolha ")
        SQL.AppendLine("FROM (")
        SQL.AppendLine("")
        SQL.AppendLine("   SELECT ")
        SQL.AppendLine("       NumCapRH_FerDias,")
        SQL.AppendLine("       DataFolha_FerDias dataInicioMesFolha,")
        ' dataTerminoMesFolha is the expression that RetornaSQLparaUltimoDiaMes builds from
        ' DataFolha_FerDias, and it serves as the upper clip bound above.
        SQL.AppendLine(String.Format("      {0} AS dataTerminoMesFolha,", obTempoServ.RetornaSQLparaUltimoDiaMes("DataFolha_FerDias", False)))
        SQL.AppendLine("       DataInicio_Fer dataInicioFerias, DataTermino_Fer dataTerminoFerias ")
        SQL.AppendLine("   FROM FeriasDias")
        SQL.AppendLine("   INNER JOIN Ferias")
        SQL.AppendLine("       ON Ferias.NumCapRH_Fer  =  FeriasDias.NumCapRH_FerDias")
        SQL.AppendLine("       AND Ferias.DataAnoAq_Fer =  FeriasDias.DataAnoAq_FerDias")
        SQL.AppendLine("       AND Ferias.NumFer_Fer    =  Feriasdias.NumFer_FerDias")
        SQL.AppendLine("   WHERE FeriasDefinit_Fer    = 1")
        SQL.AppendLine("       AND CalculoUmTerco_Fer = 0")
        SQL.AppendFormat("     AND DataFolha_FerDias = {0}", mesFolha, False)
        SQL.AppendFormat("     AND NumCapRH_FerDias IN ({0})", codigoFuncionario)
        SQL.AppendLine("")
        SQL.AppendLine(")TabFerias   ")

        rsFerias = objFAux.LoadSqlRecordset(SQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        If rsFerias.RecordCount > 0 Then
            ' Every row adds its own clipped count, so several vacation records touching the same
            ' month add up. With no rows, the result stays 0.
            Do While Not rsFerias.EOF
                dias += objData.RetornarQtdeDiaUtil(CDate(rsFerias.Fields("inicioNoMesFolha").Value), CDate(rsFerias.Fields("terminoNoMesFolha").Value), empresa, obra, sabadoUtil)
                rsFerias.MoveNext()
            Loop
        End If

        Return dias
    End Function

    ''' <summary>
    ''' Vacation days for one employee in mesFolha. With diasUteis, the clipped working-day count is
    ''' used, and empresa, obra and sabadoUtil matter. Otherwise, the month-by-month sum is read
    ''' from the first row, with both bounds set to the first day of mesFolha so only day rows dated
    ''' that day count. The result is 0 when nothing matches.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorFerias(numCapRH As Integer, mesFolha As Date, empresa As Integer, obra As String, diasUteis As Boolean, sabadoUtil As Boolean) As Double
        Dim objFAux As New Ferias
        Dim rsFerias As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim dias As Double = 0

        If diasUteis Then
            dias = RetornaDiasNaoTrabalhadosPorFeriasDiasUteis(FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha), False),
                                                               numCapRH, sabadoUtil, empresa, obra)
        Else
            Dim SQL As String = Me.RetornaDiasNaoTrabalhadosPorFeriasPorPeriodoMesaMes(FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha), False),
                                                                                       FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha), False),
                                                                                       CStr(numCapRH))
            rsFerias = objFAux.LoadSqlRecordset(SQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            If rsFerias.RecordCount > 0 Then
                dias = CDbl(rsFerias.Fields("DiasNaoTrab").Value)
            End If
        End If

        Return dias
    End Function

    ''' <summary>
    ''' Per-company medical-certificate query. Calculated days come from ProvDescCalc and
    ''' ProvDescCalcMes rows with the AtestadoMedico code, joined to Calculo and CalculoMes for the
    ''' company and obra. Launched days come from MovFunc rows with the same code, filtered through
    ''' the CapRhEmpresa row of the movement month. Sums are per employee, and calculated days take
    ''' precedence whenever their sum is above zero.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorAtestadoPorEmpresa(dataInicio As String, dataTermino As String, empresa As String, obras As String,
                                                                   Optional codigoFuncionario As String = "") As String
        '------------------------------------------------------------------------
        'Alterado em 12/07/2021 para não gerar quebra de linha
        '------------------------------------------------------------------------
        Dim SQL As New StringBuilder
        Dim atestado As New EnProventoDesconto

        SQL.AppendLine("SELECT ")
        SQL.AppendLine("   (CASE WHEN DiasNaoTrabCalc > 0 THEN DiasNaoTrabCalc ELSE DiasNaoTrabMov END) AS DiasNaoTrab")
        SQL.AppendLine("   ,Num_CapRH")
        SQL.AppendLine("   ,0 DiasAloc")
        SQL.AppendLine("FROM (")
        SQL.AppendLine("   SELECT SUM(DiasNaoTrabCalc)  AS DiasNaoTrabCalc,")
        SQL.AppendLine("       SUM(DiasNaoTrabMov)   AS DiasNaoTrabMov")
        SQL.AppendLine("       , Num_CapRH")
        SQL.AppendLine("   FROM (")
        SQL.AppendLine("       SELECT DiasNaoTrabCalc, DiasNaoTrabMov, Num_CapRH")
        SQL.AppendLine("       FROM (")
        SQL.AppendLine("           SELECT Qtde_PDC AS DiasNaoTrabCalc")
        SQL.AppendLine("               , 0 AS DiasNaoTrabMov")
        SQL.AppendLine("               , NumCapRH_PDC AS Num_CapRH")
        SQL.AppendLine("           FROM ProvDescCalc")
        SQL.AppendLine("           INNER JOIN Calculo ON calculo.NumCapRH_Cal = ProvDescCalc.NumCapRH_PDC AND calculo.DataFolha_Cal = ProvDescCalc.DataFolha_PDC")
        ' The AtestadoMedico code is concatenated directly into the SQL. Unlike the absence code,
        ' it is not looked up per union in ConfigGerais.
        SQL.AppendLine("           WHERE Qtde_PDC > 0 AND CodProvDesc_PDC =" & atestado.AtestadoMedico.Codigo)
        SQL.AppendFormat("             AND DataFolha_PDC  BETWEEN {0}", dataInicio)
        SQL.AppendFormat("                                    AND {0}", dataTermino)
        SQL.AppendFormat("             AND Calculo.Empresa_Cal  IN ({0})", empresa)
        If Not String.IsNullOrEmpty(obras) OrElse Not String.IsNullOrWhiteSpace(obras) Then SQL.AppendFormat(String.Format("        AND Calculo.Obra_Cal IN ({0})", obras))
        If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then SQL.AppendFormat("         AND NumCapRH_PDC IN ({0})", codigoFuncionario)
        SQL.AppendLine("")
        SQL.AppendLine("           UNION")
        SQL.AppendLine("           SELECT Qtde_PDCM AS DiasNaoTrabCalc")
        SQL.AppendLine("               , 0 AS DiasNaoTrabMov")
        SQL.AppendLine("               , ProvDescCalcMes.NumCapRH_PDCM AS Num_CapRH")
        SQL.AppendLine("           FROM ProvDescCalcMes")
        SQL.AppendLine("           INNER JOIN CalculoMes ON CalculoMes.NumCapRH_CalM = ProvDescCalcMes.NumCapRH_PDCM AND CalculoMes.DataFolha_CalM = ProvDescCalcMes.DataFolha_PDCM")
        SQL.AppendLine("           WHERE Qtde_PDCM > 0 AND CodProvDesc_PDCM =" & atestado.AtestadoMedico.Codigo)
        SQL.AppendFormat("             AND DataFolha_PDCM  BETWEEN {0}", dataInicio)
        SQL.AppendFormat("                                    AND {0}", dataTermino)
        SQL.AppendFormat("             AND CalculoMes.Empresa_CalM  IN ({0})", empresa)
        If Not String.IsNullOrEmpty(obras) OrElse Not String.IsNullOrWhiteSpace(obras) Then SQL.AppendFormat(String.Format("        AND CalculoMes.Obra_CalM  IN ({0})", obras))
        If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then SQL.AppendFormat("         AND NumCapRH_PDCM IN ({0})", codigoFuncionario)
        SQL.AppendLine("       ) TABCalculo")
        SQL.AppendLine("")
        SQL.AppendLine("       UNION")
        SQL.AppendLine("       SELECT 0 DiasNaoTrabCalc")
        SQL.AppendLine("           , Qtde_MovF DiasNaoTrabMov")
        SQL.AppendLine("           ,NumCapRH_MovF Num_CapRH")
        SQL.AppendLine("       FROM MovFunc")
        SQL.AppendLine("       INNER JOIN CapRhEmpresa")
        SQL.AppendLine("           ON CapRhEmpresa.NumCapRh_CapEmp = MovFunC.NumCapRH_MovF")
        SQL.AppendLine("           AND CapRhEmpresa.DataFolha_CapEmp = MovFunc.MesMov_MovF")
        SQL.AppendLine("       WHERE CodProvDesc_MovF = " & atestado.AtestadoMedico.Codigo)
        SQL.AppendFormat("         AND CapRhEmpresa.Empresa_CapEmp  IN ({0})", empresa)
        SQL.AppendFormat("         AND CapRhEmpresa.DataFolha_CapEmp BETWEEN {0}", dataInicio)
        SQL.AppendFormat("                                                AND {0}", dataTermino)
        If Not String.IsNullOrEmpty(obras) OrElse Not String.IsNullOrWhiteSpace(obras) Then SQL.AppendFormat(String.Format("    AND CapRhEmpresa.Obra_CapEmp IN ({0})", obras))
        If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then SQL.AppendFormat("     AND NumCapRH_MovF IN ({0})", codigoFuncionario)
        SQL.AppendLine("")
        SQL.AppendLine("       ) TabAtestado")
        SQL.AppendLine("   GROUP BY TabAtestado.Num_CapRH")
        SQL.AppendLine(") TabAtestadoTotal")

        Return SQL.ToString
    End Function

    ''' <summary>
    ''' Month-by-month certificate query tagged Origem 64, with totals per employee and month. No
    ''' company filters are needed here, so ProvDescCalc and ProvDescCalcMes are read without
    ''' Calculo or CalculoMes, and MovFunc is read without CapRhEmpresa. Range clauses appear only
    ''' when both bounds are non-empty.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorAtestadoPorPeriodoMesaMes(Optional dataInicio As String = "", Optional dataTermino As String = "", Optional codigoFuncionario As String = "") As String
        '------------------------------------------------------------------------
        'Alterado em 12/07/2021 para não gerar quebra de linha
        '------------------------------------------------------------------------
        Dim vfinal As New StringBuilder
        Dim atestado As New EnProventoDesconto
        With vfinal

            .AppendLine("SELECT 64 AS Origem,")
            ' For example, 1 calculated day and 2 launched days give 1, while 0 calculated and 2
            ' launched give 2.
            .AppendLine("   (CASE WHEN DiasNaoTrabCalc > 0 THEN DiasNaoTrabCalc ELSE DiasNaoTrabMov END) AS DiasNaoTrab")
            .AppendLine("   ,Num_CapRH, MesReferencia")
            .AppendLine("FROM (")
            .AppendLine("   SELECT SUM(DiasNaoTrabCalc)  AS DiasNaoTrabCalc,")
            .AppendLine("       SUM(DiasNaoTrabMov)   AS DiasNaoTrabMov")
            .AppendLine("       ,Num_CapRH")
            .AppendLine("       ,MesReferencia")
            .AppendLine("   FROM (")
            .AppendLine("       SELECT DiasNaoTrabCalc, DiasNaoTrabMov, Num_CapRH, MesReferencia")
            .AppendLine("       FROM (")
            .AppendLine("           SELECT Qtde_PDC AS DiasNaoTrabCalc")
            .AppendLine("               , 0 AS DiasNaoTrabMov")
            .AppendLine("               , NumCapRH_PDC AS Num_CapRH")
            .AppendLine("               , DataFolha_PDC AS MesReferencia")
            .AppendLine("           FROM ProvDescCalc")
            .AppendLine("           WHERE Qtde_PDC > 0 AND CodProvDesc_PDC = " & atestado.AtestadoMedico.Codigo)
            If (dataInicio <> "" And dataTermino <> "") Then
                .AppendFormat("             AND DataFolha_PDC  BETWEEN {0}", dataInicio)
                .AppendFormat("                                    AND {0}", dataTermino)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then .AppendFormat("         AND NumCapRH_PDC IN ({0})", codigoFuncionario)
            .AppendLine("")
            .AppendLine("           UNION")
            .AppendLine("           SELECT Qtde_PDCM AS DiasNaoTrabCalc")
            .AppendLine("               , 0 AS DiasNaoTrabMov")
            .AppendLine("               , ProvDescCalcMes.NumCapRH_PDCM AS Num_CapRH")
            .AppendLine("               , DataFolha_PDCM AS MesReferencia")
            .AppendLine("           FROM ProvDescCalcMes")
            .AppendLine("           WHERE Qtde_PDCM > 0 AND CodProvDesc_PDCM =" & atestado.AtestadoMedico.Codigo)
            If (dataInicio <> "" And dataTermino <> "") Then
                .AppendFormat("             AND DataFolha_PDCM  BETWEEN {0}", dataInicio)
                .AppendFormat("                                    AND {0}", dataTermino)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then .AppendFormat("         AND NumCapRH_PDCM IN ({0})", codigoFuncionario)
            .AppendLine("       ) TabCalculo")
            .AppendLine("")
            .AppendLine("   UNION")
            .AppendLine("   SELECT 0 AS DiasNaoTrabCalc")
            .AppendLine("       , Qtde_MovF AS DiasNaoTrabMov")
            .AppendLine("       ,NumCapRH_MovF Num_CapRH")
            .AppendLine("       ,MesMov_MovF AS MesReferencia")
            .AppendLine("   FROM MovFunc")
            .AppendLine("   WHERE Qtde_MovF > 0 AND CodProvDesc_MovF = " & atestado.AtestadoMedico.Codigo)
            If (dataInicio <> "" And dataTermino <> "") Then
                .AppendFormat("     AND MovFunc.MesMov_MovF BETWEEN {0}", dataInicio)
                .AppendFormat("                                 AND {0}", dataTermino)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then .AppendFormat(" AND NumCapRH_MovF IN ({0})", codigoFuncionario)
            .AppendLine("")
            .AppendLine("   ) TabAtestado")
            .AppendLine("   GROUP BY TabAtestado.Num_CapRH, TabAtestado.MesReferencia")
            .AppendLine(") TabAtestadoTotal")
        End With

        Return vfinal.ToString
    End Function

    ''' <summary>
    ''' Certificate days for one employee in mesFolha. Both bounds are the first day of the month.
    ''' The first row's DiasNaoTrab is returned, or 0 when nothing matches.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorAtestado(numCapRH As Integer, mesFolha As Date) As Double
        Dim objCRH As New CapacitacaoRH
        Dim rsCalculo As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim dias As Double = 0

        Dim SQL As String = Me.RetornaDiasNaoTrabalhadosPorAtestadoPorPeriodoMesaMes(FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha), False),
                                                                                     FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha), False),
                                                                                     CStr(numCapRH))

        rsCalculo = objCRH.LoadSqlRecordset(SQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        If rsCalculo.RecordCount > 0 Then
            dias = CDbl(rsCalculo.Fields("DiasNaoTrab").Value)
        End If

        Return dias
    End Function

    ''' <summary>
    ''' Returns SQL only; RetornaDiasNaoTrabalhadosPorDSRFaltas runs it. For one employee and
    ''' payroll date, it totals DSR-over-absence days from ProvDescCalc and ProvDescCalcMes
    ''' (calculated) and from MovFunc (launched). A row is kept only when its code equals the
    ''' union's 'FaltasSobreDSR_' setting, and calculated days win when they are above zero. The
    ''' constant DiasAloc gives it the PorEmpresa shape.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorDSRSobreFaltasNoMes(mesFolha As String, codigoFuncionario As Integer) As String
        '------------------------------------------------------------------------
        'Alterado em 12/07/2021 para não gerar quebra de linha
        '------------------------------------------------------------------------
        Dim SQL As New StringBuilder
        Dim proventos As New EnProventoDesconto

        SQL.AppendLine("SELECT ")
        SQL.AppendLine("   (CASE WHEN DiasNaoTrabCalc > 0 THEN DiasNaoTrabCalc ELSE DiasNaoTrabMov END) AS DiasNaoTrab")
        SQL.AppendLine("   ,Num_CapRH, 0 As DiasAloc")
        SQL.AppendLine("FROM (")
        SQL.AppendLine("   SELECT SUM(DiasNaoTrabCalc)  AS DiasNaoTrabCalc,")
        SQL.AppendLine("       SUM(DiasNaoTrabMov)   AS DiasNaoTrabMov")
        SQL.AppendLine("       ,Num_CapRH")
        SQL.AppendLine("   FROM (")
        SQL.AppendLine("       SELECT DiasNaoTrabCalc, DiasNaoTrabMov, Num_CapRH ")
        SQL.AppendLine("       FROM(")
        SQL.AppendLine("           SELECT DiasNaoTrabCalc,")
        SQL.AppendLine("               DiasNaoTrabMov,")
        SQL.AppendLine("               CapacitacaoRH.Num_CapRH,")
        SQL.AppendLine("               CONVERT(VARCHAR, CodProvDesc) AS CodProvDesc,")
        ' When the union has no setting, calculated rows fall back to the literal 954, while the
        ' movement branch below falls back to FaltasSobreDSR.Codigo.
        SQL.AppendLine("               CONVERT(VARCHAR, ISNULL(ConfigGerais.Valor_cfg, 954)) AS CodigoRubricaDSRFalta")
        SQL.AppendLine("           FROM (")
        SQL.AppendLine("               SELECT Qtde_PDC AS DiasNaoTrabCalc,")
        SQL.AppendLine("                   0 AS DiasNaoTrabMov,")
        SQL.AppendLine("                    NumCapRH_PDC AS Num_CapRH,")
        SQL.AppendLine("                    ProvDescCalc.CodProvDesc_PDC AS CodProvDesc")
        SQL.AppendLine("               FROM ProvDescCalc")
        SQL.AppendLine("               INNER JOIN Calculo	ON  calculo.NumCapRH_Cal = ProvDescCalc.NumCapRH_PDC")
        SQL.AppendLine("                   AND calculo.DataFolha_Cal = ProvDescCalc.DataFolha_PDC")
        ' Calculated rows are fetched for every code and filtered only after the union lookup,
        ' because the code to match depends on each employee's union.
        SQL.AppendLine("               WHERE Qtde_PDC > 0")
        SQL.AppendFormat("                 AND DataFolha_PDC = {0}", mesFolha)
        SQL.AppendFormat("             AND NumCapRH_PDC IN ({0})", codigoFuncionario)
        SQL.AppendLine("")
        SQL.AppendLine("               UNION")
        SQL.AppendLine("               SELECT Qtde_PDCM AS DiasNaoTrabCalc,")
        SQL.AppendLine("                   0 AS DiasNaoTrabMov,")
        SQL.AppendLine("                   ProvDescCalcMes.NumCapRH_PDCM AS Num_CapRH,")
        SQL.AppendLine("                   ProvDescCalcMes.CodProvDesc_PDCM AS CodProvDesc")
        SQL.AppendLine("               FROM ProvDescCalcMes")
        SQL.AppendLine("               INNER JOIN CalculoMes ON  CalculoMes.NumCapRH_CalM = ProvDescCalcMes.NumCapRH_PDCM")
        SQL.AppendLine("                   AND CalculoMes.DataFolha_CalM = ProvDescCalcMes.DataFolha_PDCM")
        SQL.AppendLine("               WHERE Qtde_PDCM > 0")
        SQL.AppendFormat("                 AND DataFolha_PDCM = {0}", mesFolha)
        SQL.AppendFormat("             AND NumCapRH_PDCM IN ({0})", codigoFuncionario)
        SQL.AppendLine("           ) TabCalculo")
        SQL.AppendLine("               INNER JOIN CapacitacaoRH	ON  CapacitacaoRH.Num_CapRH = TabCalculo.Num_CapRH")
        SQL.AppendLine("               LEFT JOIN Sindicato	ON  Sindicato.CodPes_Sind = CapacitacaoRH.CodPesSind_CapRh")
        SQL.AppendLine("               LEFT JOIN ConfigGerais ON  ConfigGerais.Configuracao_cfg = ('FaltasSobreDSR_' + CONVERT(nvarchar, Sindicato.CodPes_Sind))")
        SQL.AppendLine("                           AND ConfigGerais.Item_cfg = 'EventoSindicato'")
        SQL.AppendLine("       ) TabCalculoAux WHERE TabCalculoAux.CodProvDesc = TabCalculoAux.CodigoRubricaDSRFalta")
        SQL.AppendLine("       UNION")
        SQL.AppendLine("       SELECT TABFaltasAux.DiasNaoTrabCalc")
        SQL.AppendLine("           ,TABFaltasAux.DiasNaoTrabMov")
        SQL.AppendLine("           ,TABFaltasAux.NumCapRH_MovF")
        SQL.AppendLine("       FROM(")
        SQL.AppendLine("           SELECT 0   AS DiasNaoTrabCalc")
        SQL.AppendLine("               , Qtde_MovF       DiasNaoTrabMov")
        SQL.AppendLine("               , MovFunc.NumCapRH_MovF")
        SQL.AppendLine("               , CONVERT(VARCHAR, MovFunc.CodProvDesc_MovF) AS CodProvDesc_MovF")
        SQL.AppendLine("               , CONVERT(VARCHAR, ISNULL(ConfigGerais.Valor_cfg, " & proventos.FaltasSobreDSR.Codigo & ")) As CodigoRubricaFalta")
        SQL.AppendLine("           FROM MovFunc")
        SQL.AppendLine("           INNER JOIN CapacitacaoRH  On  CapacitacaoRH.Num_CapRH = MovFunc.NumCapRH_MovF")
        SQL.AppendLine("           LEFT JOIN Sindicato  On  Sindicato.CodPes_Sind = CapacitacaoRH.CodPesSind_CapRh")
        SQL.AppendLine("           LEFT JOIN ConfigGerais  On  ConfigGerais.Configuracao_cfg = ('FaltasSobreDSR_' + CONVERT(nvarchar, Sindicato.CodPes_Sind))")
        SQL.AppendLine("                   AND ConfigGerais.Item_cfg = 'EventoSindicato'")
        SQL.AppendFormat("         WHERE Qtde_MovF > 0 AND MovFunc.MesMov_MovF = {0}", mesFolha)
        SQL.AppendFormat("             AND NumCapRH_MovF IN ({0})", codigoFuncionario)
        SQL.AppendLine("       ) TABFaltasAux")
        SQL.AppendLine("       WHERE  TABFaltasAux.CodigoRubricaFalta = TABFaltasAux.CodProvDesc_MovF   ")
        SQL.AppendLine("   )TabFaltas")
        SQL.AppendLine("   GROUP BY    TabFaltas.Num_CapRH")
        SQL.AppendLine(")TabFaltasTotal")

        Return SQL.ToString
    End Function

    ''' <summary>
    ''' DSR-over-absence days for one employee, using the first day of mesFolha as the single
    ''' payroll date. The first row's DiasNaoTrab is returned, or 0 when nothing matches.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorDSRFaltas(numCapRH As Integer, mesFolha As Date) As Double
        Dim objCRH As New CapacitacaoRH
        Dim rsCalculo As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim dias As Double = 0

        Dim SQL As String = Me.RetornaDiasNaoTrabalhadosPorDSRSobreFaltasNoMes(FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha), False),
                                                                               numCapRH)

        rsCalculo = objCRH.LoadSqlRecordset(SQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        If rsCalculo.RecordCount > 0 Then
            dias = CDbl(rsCalculo.Fields("DiasNaoTrab").Value)
        End If

        Return dias
    End Function

End Class
