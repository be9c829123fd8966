' Works out how many days of a payroll month an employee did not work because of rescission,
' admission or absences, and also offers a Lei 13.982 window check and two CapRhEmpresa lookups.
' Each cause has a PorEmpresa builder and a PorPeriodoMesaMes builder. The PorEmpresa builder
' returns SQL with DiasNaoTrab, Num_CapRH and DiasAloc, filtered by company and obra. The
' PorPeriodoMesaMes builder returns Origem, DiasNaoTrab, Num_CapRH and MesReferencia for each
' month. The scalar functions format the month bounds from RetornaInicioFimMes with FormatarDataBD
' and pass them to a MesaMes builder. They then load the SQL text with
' CapacitacaoRH.LoadSqlRecordset and read only the first row. The builders splice their string
' arguments in verbatim.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.Enumeradores.Enumeradores
Imports Talledex.UAU.Repositorio.Enumeradores
Imports System.Data.SqlClient
Imports System.Data
Imports System.Text
Imports Talledex.UAU.Repositorio.Enumeradores.MetodosGerais

Partial Public Class GerCalculoFolha

#Region "COVID"

    ''' <summary>
    '''     Verifica se o período de afastamento ocorre dentro do período de vigência da lei 13.982
    ''' </summary>
    ''' <param name="dataInicio"></param>
    ''' <param name="dataRetorno"></param>
    ''' <returns>True ou False</returns>
    Public Function COVID_AfastamentoDentroDaVigenciaDaLei13982(dataInicio As DateTime, dataRetorno As DateTime) As Boolean
        ' Both bounds are inclusive. The result is True when either the start date or the return
        ' date falls inside the window held by InicioVigenciaLei13982 and TerminoVigenciaLei13982.
        ' The Catch only rethrows, so any exception reaches the caller as it was raised.
        Try
            If (dataInicio >= InicioVigenciaLei13982 And dataInicio <= TerminoVigenciaLei13982) Or
               (dataRetorno >= InicioVigenciaLei13982 And dataRetorno <= TerminoVigenciaLei13982) Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "DiasNaoTrabalhadosDemitidos"
    ''' <summary>
    ''' Filters CapRhEmpresa by payroll date and employee number, combining both with AND. The
    ''' loaded entity is returned even when no row matches, so an empty result is an entity with no
    ''' rows rather than Nothing.
    ''' </summary>
    Public Function ConsultaCapRhEmpresaFuncionarioMesFolha(infoCapRhEmpresa As CapRhEmpresaInfo) As CapRhEmpresa
        Try
            Dim capRhEmp As New CapRhEmpresa
            With capRhEmp
                .Where.DataFolha_CapEmp.Value = infoCapRhEmpresa.DataFolha_CapEmp
                .Where.NumCapRh_CapEmp.Value = infoCapRhEmpresa.NumCapRh_CapEmp
                .Query.Load("AND")
            End With

            Return capRhEmp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one CapRhEmpresa row for the company has
    ''' ContabilizaPagadora_CapEmp = 1 and a DataFolha_CapEmp inside the period. Between includes
    ''' both ends, so a payroll dated exactly dtDataFim counts.
    ''' </summary>
    Public Function ConsultaSeExisteFuncionarioComEmpContabilPorPeriodo(ByVal Empresa As Integer, dtDataInicio As DateTime, dtDataFim As DateTime) As Boolean
        Try
            Dim capRHEmp As New CapRhEmpresa
            With capRHEmp
                .Where.ContabilizaPagadora_CapEmp.Value = 1
                .Where.Empresa_CapEmp.Value = Empresa
                .Where.DataFolha_CapEmp.BetweenBeginValue = dtDataInicio
                .Where.DataFolha_CapEmp.BetweenEndValue = dtDataFim
                .Where.DataFolha_CapEmp.Operator = WhereParameter.Operand.Between
                .Query.Load("AND")
            End With

            If capRHEmp.RowCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Builds the per-company query for dismissed employees. It returns one row per employee whose
    ''' DataRescisao_CapRh lies in the range, and DiasNaoTrab counts the calendar days after the
    ''' rescission date up to the month's last day. The arguments are inserted as text, so
    ''' dataInicio and dataTermino must already be quoted SQL dates, and empresa, obras and
    ''' codigoFuncionario must be comma-separated lists.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosDemitidosNoMesPorEmpresa(dataInicio As String, dataTermino As String, empresa As String, obras As String, Optional codigoFuncionario As String = "") As String
        Dim sb As New StringBuilder
        With sb
            ' DATEADD(M, 1, d) moves to the same day of the next month, and subtracting that day
            ' number lands on the last day of d's month. For a rescission on day 10 of a 31-day
            ' month, this gives day 31 and DATEDIFF returns 21. A rescission on the last day
            ' returns 0. When the next month is shorter, DATEADD clamps the day, so day 31 goes to
            ' day 28 and then back to day 31.
            .AppendLine("   SELECT DATEDIFF(DAY, DataRescisao_CapRh, DATEADD(DD, -DAY(DATEADD(M, 1, DataRescisao_CapRh)), DATEADD(M, 1, DataRescisao_CapRh))) DiasNaoTrab")
            .AppendLine("         ,Num_CapRH")
            ' The constant DiasAloc column gives this result the same three columns as the other
            ' PorEmpresa builders for faltas, férias, atestado and DSR.
            .AppendLine("         ,0 DiasAloc")
            .AppendLine("     FROM CapacitacaoRH")
            ' Joins the company assignment whose DataFolha_CapEmp equals the expression that
            ' RetornaSQLparaPrimeiroDiaMes builds from the admission column. The Empresa_CapEmp
            ' and Obra_CapEmp filters below are taken from that row.
            .AppendFormat("     INNER JOIN CapRhEmpresa ON Num_CapRH = NumCapRh_CapEmp AND DataFolha_CapEmp = {0}", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("dtAdimissao_CapRH", False))
            .AppendLine("    WHERE DataRescisao_CapRh Is Not Null")
            .AppendFormat("    AND DataRescisao_CapRh BETWEEN {0}", dataInicio)
            .AppendFormat("                               AND {0}", dataTermino)
            .AppendFormat("    AND CapRhEmpresa.Empresa_CapEmp IN ({0})", empresa)
            ' Passing Nothing or an empty string skips the obra filter. Any other value,
            ' whitespace included, goes into the IN list exactly as given.
            If Not String.IsNullOrEmpty(obras) Or Not String.IsNullOrWhiteSpace(obras) Then
                .AppendFormat(String.Format("AND CapRhEmpresa.Obra_CapEmp IN ({0})", obras))
            End If
            ' A blank or whitespace-only codigoFuncionario leaves every employee in the range.
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat("AND Num_CapRH IN ({0})", codigoFuncionario)
            End If
        End With

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Month-by-month variant with no company filters. Each row is tagged Origem 2 and carries
    ''' MesReferencia, the first day of the rescission month, built with the DATEADD/DATEDIFF(M, 0,
    ''' ...) idiom. The date range is applied only when both bounds are non-empty, so a call with no
    ''' arguments covers every rescission on record.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosDemitidosPorPeriodoMesaMes(Optional dataInicio As String = "", Optional dataTermino As String = "", Optional codigoFuncionario As String = "") As String

        Dim sqlStringBuilder As New StringBuilder
        With sqlStringBuilder

            .AppendLine("   SELECT 2 AS Origem, DATEDIFF(DAY, DataRescisao_CapRh, DATEADD(DD, -DAY(DATEADD(M, 1, DataRescisao_CapRh)), DATEADD(M, 1, DataRescisao_CapRh))) DiasNaoTrab")
            .AppendLine("         ,Num_CapRH")
            .AppendLine("         ,DATEADD(M, DATEDIFF(M, 0, DataRescisao_CapRh), 0) AS MesReferencia")
            .AppendLine("     FROM CapacitacaoRH")
            .AppendLine("    WHERE DataRescisao_CapRh IS NOT NULL")
            If dataInicio <> "" AndAlso dataTermino <> "" Then
                .AppendFormat("    AND DataRescisao_CapRh BETWEEN {0}", dataInicio)
                .AppendFormat("                               AND {0}", dataTermino)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat("AND Num_CapRH IN ({0})", codigoFuncionario)
            End If
        End With

        Return sqlStringBuilder.ToString
    End Function


    ''' <summary>
    ''' Computes in VB the calendar days after dataRescisao up to the month's last day. With
    ''' mesComercial, the count is rescaled to a 30-day month: 28-day months add 2, 29-day months
    ''' add 1, 31-day months subtract 1, and 30-day months are left alone. For example, a rescission
    ''' on day 20 gives 11 days in a 31-day month, adjusted to 10, and 8 days in a 28-day month,
    ''' also adjusted to 10.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosDemitidosNoMes(dataRescisao As Date, mesComercial As Boolean) As Integer

        Dim intDias As Integer = 0
        Dim intDiaMes As Integer

        ' RetornaInicioFimMes with FinalMes gives the month's last day. DateDiff excludes the
        ' rescission day itself, so a rescission on that last day yields 0.
        intDias = DateDiff(DateInterval.Day, dataRescisao, MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.FinalMes, dataRescisao))

        intDiaMes = DateAndTime.Day(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.FinalMes, dataRescisao))

        ' The intDias > 0 guards keep a zero count at zero, so a rescission on the last day never
        ' becomes 2, 1 or -1 days.
        If mesComercial Then
            Select Case intDiaMes
                Case 28
                    If intDias > 0 Then
                        intDias = intDias + 2
                    End If
                Case 29
                    If intDias > 0 Then
                        intDias = intDias + 1
                    End If
                Case 31
                    If intDias > 0 Then
                        intDias = intDias - 1
                    End If
            End Select
        End If

        RetornaDiasNaoTrabalhadosDemitidosNoMes = intDias

    End Function

#End Region


#Region "DiasNaoTrabalhadosAdmitidos"


    ''' <summary>
    ''' Per-company query for admitted employees. DiasNaoTrab is the number of days from the first
    ''' day of the admission month to dtAdimissao_CapRH, so an admission on day 1 gives 0 and one on
    ''' day 15 gives 14. Rows are limited to admissions in the range and to the given companies,
    ''' obras and employees, with the same verbatim-text rules as the rescission builder.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosAdmitidosNoMesPorEmpresa(dataInicio As String, dataTermino As String, empresa As String, obras As String, Optional codigoFuncionario As String = "") As String
        Dim sb As New StringBuilder
        With sb
            .AppendLine("   SELECT DATEDIFF(DAY, DateAdd(mm, DateDiff(mm,0,dtAdimissao_CapRH), 0), dtAdimissao_CapRH)  DiasNaoTrab")
            .AppendLine("         ,Num_CapRH")
            .AppendLine("         ,0 DiasAloc")
            .AppendLine("     FROM CapacitacaoRH")
            .AppendFormat("     INNER JOIN CapRhEmpresa  ON Num_CapRH = NumCapRh_CapEmp AND DataFolha_CapEmp = {0}", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("dtAdimissao_CapRH", False))
            .AppendFormat("  WHERE dtAdimissao_CapRH BETWEEN {0}", dataInicio)
            .AppendFormat("                              AND {0}", dataTermino)
            .AppendFormat("    AND CapRhEmpresa.Empresa_CapEmp IN ({0})", empresa)
            If Not String.IsNullOrEmpty(obras) Or Not String.IsNullOrWhiteSpace(obras) Then
                .AppendFormat(String.Format("AND CapRhEmpresa.Obra_CapEmp IN ({0})", obras))
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat(" AND Num_CapRH IN ({0})", codigoFuncionario)
            End If
        End With
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Month-by-month admission rows, tagged Origem 2, with MesReferencia set to the first day of
    ''' the admission month. The admission range is applied only when both bounds are non-empty.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosAdmitidosPorPeriodoMesaMes(Optional dataInicio As String = "", Optional dataTermino As String = "", Optional codigoFuncionario As String = "") As String

        Dim sqlStringBuilder As New StringBuilder
        With sqlStringBuilder
            .AppendLine("   SELECT 2 AS Origem, DATEDIFF(DAY, DateAdd(m, DateDiff(m,0,dtAdimissao_CapRH), 0), dtAdimissao_CapRH)  DiasNaoTrab")
            .AppendLine("         ,Num_CapRH")
            .AppendLine("         ,DATEADD(M, DATEDIFF(M, 0, dtAdimissao_CapRH), 0) AS MesReferencia")
            .AppendLine("     FROM CapacitacaoRH")
            If dataInicio <> "" And dataTermino <> "" Then
                .AppendFormat("  WHERE dtAdimissao_CapRH BETWEEN {0}", dataInicio)
                .AppendFormat("                              AND {0}", dataTermino)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat(" AND Num_CapRH IN ({0})", codigoFuncionario)
            End If
        End With
        Return sqlStringBuilder.ToString
    End Function

    ''' <summary>
    ''' Calendar-day count for an admission inside mesFolha. It runs the month-by-month admission
    ''' query for one employee, bounded by the first and last day of mesFolha, and reads only the
    ''' first row. When no row comes back, the result stays 0.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosAdmitidosDiasDoMes(mesFolha As Date, codigoFuncionario As Integer, mesComercial As Boolean) As Double
        Dim CapRH As New CapacitacaoRH, radRS As New UAUADODB.Recordset, SQL As String
        Dim dtDataCalculada As Date, intDias As Integer
        Dim dblDiasNaoTrabalhados As Double

        intDias = 0

        ' FormatarDataBD turns the month's first and last day into the SQL literals that the
        ' builder splices into its BETWEEN clause.
        SQL = Me.RetornaDiasNaoTrabalhadosAdmitidosPorPeriodoMesaMes(MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesFolha), False), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.FinalMes, mesFolha), False), CStr(codigoFuncionario))

        radRS = CapRH.LoadSqlRecordset(SQL.ToString)

        If radRS.RecordCount > 0 Then
            ' Adding DiasNaoTrab to MesReferencia rebuilds the admission date. It is needed only
            ' to tell whether the admission fell after day 1.
            dtDataCalculada = DateAndTime.DateAdd("D", radRS.Fields("DiasNaoTrab").Value, radRS.Fields("MesReferencia").Value)
            intDias = radRS.Fields("DiasNaoTrab").Value

            ' Commercial-month rule: in a month longer than 30 days, one day is removed unless the
            ' admission was on day 1. For example, an admission on day 15 of a 31-day month gives
            ' 14, adjusted to 13. Months of 30 days or fewer keep the raw count.
            If mesComercial And MetodosGerais.QuantosDiasTemOMes(mesFolha) > 30 And (DateAndTime.Day(dtDataCalculada) > 1) Then
                intDias = intDias - 1
            End If

            dblDiasNaoTrabalhados = intDias
        End If

        Return dblDiasNaoTrabalhados
    End Function

    ''' <summary>
    ''' Working-day count for an admission inside mesFolha. The admission query is wrapped as
    ''' TabAdmitidos and joined to CapRhEmpresa for the admission month. As a result, the company
    ''' and obra passed to RetornarQtdeDiaUtil are the ones recorded for that month. Only the first
    ''' row is read.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosAdmitidosNoMesDiasUteis(mesFolha As Date, codigoFuncionario As Integer, SabadoUtil As Boolean) As Double

        Dim dblDiasUteis As Double
        Dim sql As New StringBuilder
        Dim CapRH As New CapacitacaoRH, angRS As New UAUADODB.Recordset
        Dim tipoVencimento As New GerTipoVencimento

        dblDiasUteis = 0

        With sql
            ' DATEADD(DAY, DiasNaoTrab, MesReferencia) turns the day offset back into the
            ' admission date, which becomes the end of the span handed to RetornarQtdeDiaUtil.
            .AppendLine("SELECT DATEADD(DAY, DiasNaoTrab, MesReferencia) AS DataAdmissao, ")
            .AppendLine("   MesReferencia, ")
            .AppendLine("   CapRhEmpresa.Empresa_CapEmp EmpresaMesAdm, CapRhEmpresa.Obra_CapEmp ObraMesAdm")
            .AppendLine("FROM (")
            .AppendLine(RetornaDiasNaoTrabalhadosAdmitidosPorPeriodoMesaMes(MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesFolha), False), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.FinalMes, mesFolha), False), CStr(codigoFuncionario)))
            .AppendLine(")TabAdmitidos")
            .AppendLine("INNER JOIN CapRhEmpresa ON TabAdmitidos.Num_CapRH = CapRhEmpresa.NumCapRh_CapEmp ")
            .AppendLine("   AND TabAdmitidos.MesReferencia = CapRhEmpresa.DataFolha_CapEmp")

        End With


        angRS = CapRH.LoadSqlRecordset(sql.ToString)

        If angRS.RecordCount > 0 Then
            dblDiasUteis = tipoVencimento.RetornarQtdeDiaUtil(CDate(angRS.Fields("MesReferencia").Value), CDate(angRS.Fields("DataAdmissao").Value), CInt(angRS.Fields("EmpresaMesAdm").Value), CStr(angRS.Fields("ObraMesAdm").Value), SabadoUtil)
            ' A positive count is reduced by one and a zero count stays zero, so the returned
            ' value is never negative.
            If dblDiasUteis > 0 Then dblDiasUteis = dblDiasUteis - 1
        End If

        Return dblDiasUteis

    End Function

    ''' <summary>
    ''' Dispatches on diasUteis. The working-day path uses sabadoUtil and ignores mesComercial; the
    ''' calendar-day path uses mesComercial and ignores sabadoUtil.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosAdmitidosNoMes(codigoFuncionario As Integer, mesFolha As Date, diasUteis As Boolean, sabadoUtil As Boolean, mesComercial As Boolean) As Double
        Dim dblDiasNaoTrabalhados As Double
        If diasUteis Then
            dblDiasNaoTrabalhados = RetornaDiasNaoTrabalhadosAdmitidosNoMesDiasUteis(mesFolha, codigoFuncionario, sabadoUtil)
        Else
            dblDiasNaoTrabalhados = RetornaDiasNaoTrabalhadosAdmitidosDiasDoMes(mesFolha, codigoFuncionario, mesComercial)
        End If
        Return dblDiasNaoTrabalhados
    End Function

#End Region

#Region "DiasNaoTrabalhadosFaltas"

    ''' <summary>
    ''' Per-company absence query with three sources. NumFalta_Cal in Calculo and NumFalta_CalM in
    ''' CalculoMes count as calculated days. Qtde_MovF movements count as launched days when their
    ''' provento code matches the absence code. Both kinds are summed per employee over the whole
    ''' range.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorFaltasPorEmpresa(dataInicio As String, dataTermino As String, empresa As String, obras As String, Optional codigoFuncionario As String = "") As String
        Dim sb As New System.Text.StringBuilder
        Dim evento As New EnProventoDesconto
        With sb
            .AppendLine("SELECT ")
            ' Calculated days win whenever their sum is above zero; otherwise the launched
            ' movements are used. For example, 2 calculated and 3 launched gives 2, while 0
            ' calculated and 3 launched gives 3.
            .AppendLine("   (CASE WHEN DiasNaoTrabCalc > 0 THEN DiasNaoTrabCalc ELSE DiasNaoTrabMov END) AS DiasNaoTrab")
            .AppendLine("   ,Num_CapRH")
            .AppendLine("   ,0 DiasAloc")
            .AppendLine("FROM (")
            .AppendLine("   SELECT SUM(DiasNaoTrabCalc)  AS DiasNaoTrabCalc,")
            .AppendLine("   SUM(DiasNaoTrabMov)   AS DiasNaoTrabMov")
            .AppendLine("   , Num_CapRH")
            .AppendLine("   FROM (")
            .AppendLine("       SELECT DiasNaoTrabCalc, DiasNaoTrabMov, Num_CapRH")
            .AppendLine("       FROM (")
            .AppendLine("           SELECT NumFalta_Cal DiasNaoTrabCalc")
            .AppendLine("               , 0 AS  DiasNaoTrabMov")
            .AppendLine("               ,NumCapRH_Cal Num_CapRH")
            .AppendLine("               ,DataFolha_Cal AS MesReferencia")
            .AppendLine("           FROM Calculo")
            .AppendLine("           WHERE NumFalta_Cal > 0")
            .AppendFormat("             AND DataFolha_Cal BETWEEN {0}", dataInicio)
            .AppendFormat("                                   AND {0}", dataTermino)
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat("         AND NumCapRH_Cal IN ({0})", codigoFuncionario)
            End If
            .AppendFormat("             AND Calculo.Empresa_Cal  IN ({0})", empresa)
            If Not String.IsNullOrEmpty(obras) Or Not String.IsNullOrWhiteSpace(obras) Then
                .AppendFormat(String.Format("        AND Calculo.Obra_Cal IN ({0})", obras))
            End If
            .AppendLine("")
            ' UNION, unlike UNION ALL, drops rows that are identical in every selected column.
            ' MesReferencia is one of those columns, so rows from different months stay distinct
            ' here.
            .AppendLine("           UNION")
            .AppendLine("           SELECT NumFalta_CalM DiasNaoTrabCalc")
            .AppendLine("               , 0 AS  DiasNaoTrabMov")
            .AppendLine("               ,NumCapRH_CalM Num_CapRH")
            .AppendLine("               ,DataFolha_CalM AS MesReferencia")
            .AppendLine("           FROM CalculoMes")
            .AppendLine("           WHERE NumFalta_CalM > 0")
            .AppendFormat("             AND DataFolha_CalM BETWEEN {0}", dataInicio)
            .AppendFormat("                                    AND {0}", dataTermino)
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat("         AND NumCapRH_CalM IN ({0})", codigoFuncionario)
            End If

            .AppendFormat("             AND CalculoMes.Empresa_CalM  IN ({0})", empresa)
            If Not String.IsNullOrEmpty(obras) Or Not String.IsNullOrWhiteSpace(obras) Then
                .AppendFormat(String.Format("        AND CalculoMes.Obra_CalM  IN ({0})", obras))
            End If
            .AppendLine("       ) TABCalculo")
            .AppendLine("")
            .AppendLine("       UNION")

            .AppendLine("       SELECT TABFaltasAux.DiasNaoTrabCalc")
            .AppendLine("           , TABFaltasAux.DiasNaoTrabMov")
            .AppendLine("           ,TABFaltasAux.NumCapRH_MovF")

            .AppendLine("       FROM(")
            .AppendLine("           SELECT 0   AS DiasNaoTrabCalc")
            .AppendLine("               , Qtde_MovF       DiasNaoTrabMov")
            .AppendLine("               , MovFunc.NumCapRH_MovF")
            .AppendLine("               , CONVERT(VARCHAR, MovFunc.CodProvDesc_MovF) AS CodProvDesc_MovF")
            ' The absence code is the ConfigGerais value stored under 'Faltas_' plus the
            ' employee's union code, with item 'EventoSindicato'. If the employee has no union or
            ' no such setting, ISNULL falls back to EnProventoDesconto.Faltas.Codigo. Both sides
            ' are converted to VARCHAR, so the comparison below is a text comparison.
            .AppendLine("               , CONVERT(VARCHAR, ISNULL(ConfigGerais.Valor_cfg, " & CStr(evento.Faltas.Codigo) & ")) As CodigoRubricaFalta")
            .AppendLine("           FROM MovFunc")
            .AppendLine("           INNER JOIN CapacitacaoRH  On  CapacitacaoRH.Num_CapRH = MovFunc.NumCapRH_MovF")
            .AppendLine("           LEFT JOIN Sindicato  On  Sindicato.CodPes_Sind = CapacitacaoRH.CodPesSind_CapRh")
            .AppendLine("           LEFT JOIN ConfigGerais  On  ConfigGerais.Configuracao_cfg = ('Faltas_' + CONVERT(nvarchar, Sindicato.CodPes_Sind))")
            .AppendLine("               AND ConfigGerais.Item_cfg = 'EventoSindicato'")
            .AppendLine("           INNER JOIN CapRhEmpresa")
            .AppendLine("               ON CapRhEmpresa.NumCapRh_CapEmp = MovFunC.NumCapRH_MovF")
            ' Movements get their company and obra filters from the CapRhEmpresa row of the
            ' movement's own month.
            .AppendLine("               AND CapRhEmpresa.DataFolha_CapEmp = MovFunc.MesMov_MovF")
            .AppendFormat("         WHERE Qtde_MovF > 0  AND CapRhEmpresa.Empresa_CapEmp  IN ({0})", empresa)
            .AppendFormat("             AND MovFunc.MesMov_MovF BETWEEN {0}", dataInicio)
            .AppendFormat("                                      AND {0}", dataTermino)
            If Not String.IsNullOrEmpty(obras) Or Not String.IsNullOrWhiteSpace(obras) Then
                .AppendFormat(String.Format("        AND CapRhEmpresa.Obra_CapEmp IN ({0})", obras))
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat("         AND NumCapRH_MovF IN ({0})", codigoFuncionario)
            End If
            .AppendLine("")
            .AppendLine("       ) TABFaltasAux")
            ' Keeps only the movements whose provento code equals the absence code resolved for
            ' the employee's union, so other movement types never count.
            .AppendLine("       WHERE  TABFaltasAux.CodigoRubricaFalta = TABFaltasAux.CodProvDesc_MovF   ")
            .AppendLine("       ) TabFaltas")
            .AppendLine("   GROUP BY TabFaltas.Num_CapRH")
            .AppendLine(") TabFaltasTotal")


        End With

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Month-by-month absence query tagged Origem 4. It uses the same three sources and the same
    ''' calculated-over-launched rule, but groups by employee and MesReferencia and has no company
    ''' or obra filters. Range clauses are added only when both bounds are non-empty.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorFaltasPorPeriodoMesaMes(Optional dataInicio As String = "", Optional dataTermino As String = "", Optional codigoFuncionario As String = "") As String

        Dim sqlStringBuilder As New StringBuilder
        Dim enProventoDesconto As New EnProventoDesconto
        With sqlStringBuilder

            .AppendLine("SELECT 4 AS Origem,")
            .AppendLine("   (CASE WHEN DiasNaoTrabCalc > 0 THEN DiasNaoTrabCalc ELSE DiasNaoTrabMov END) AS DiasNaoTrab")
            .AppendLine("   ,Num_CapRH, MesReferencia")
            .AppendLine("FROM (")
            .AppendLine("   SELECT SUM(DiasNaoTrabCalc)  AS DiasNaoTrabCalc,")
            .AppendLine("       SUM(DiasNaoTrabMov)   AS DiasNaoTrabMov")
            .AppendLine("       ,Num_CapRH")
            .AppendLine("       ,MesReferencia")
            .AppendLine("   FROM (")
            .AppendLine("       SELECT DiasNaoTrabCalc, DiasNaoTrabMov, Num_CapRH , MesReferencia")
            .AppendLine("       FROM(")
            .AppendLine("           SELECT NumFalta_Cal DiasNaoTrabCalc")
            .AppendLine("               , 0 AS  DiasNaoTrabMov")
            .AppendLine("               ,NumCapRH_Cal Num_CapRH")
            .AppendLine("               ,DataFolha_Cal AS MesReferencia")
            .AppendLine("           FROM Calculo")
            .AppendLine("           WHERE NumFalta_Cal > 0")
            If dataInicio <> "" And dataTermino <> "" Then
                .AppendFormat("             AND DataFolha_Cal BETWEEN {0}", dataInicio)
                .AppendFormat("                                   AND {0}", dataTermino)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat("         AND NumCapRH_Cal IN ({0})", codigoFuncionario)
            End If
            .AppendLine("")
            .AppendLine("           UNION")
            .AppendLine("           SELECT NumFalta_CalM DiasNaoTrabCalc")
            .AppendLine("               , 0 AS  DiasNaoTrabMov")
            .AppendLine("               ,NumCapRH_CalM Num_CapRH")
            .AppendLine("               ,DataFolha_CalM AS MesReferencia")
            .AppendLine("           FROM CalculoMes")
            .AppendLine("           WHERE NumFalta_CalM > 0")
            If dataInicio <> "" And dataTermino <> "" Then
                .AppendFormat("             AND DataFolha_CalM BETWEEN {0}", dataInicio)
                .AppendFormat("                                    AND {0}", dataTermino)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat("         AND NumCapRH_CalM IN ({0})", codigoFuncionario)
            End If
            .AppendLine("       ) TabCalculo")
            .AppendLine("       UNION")
            .AppendLine("       SELECT TABFaltasAux.DiasNaoTrabCalc")
            .AppendLine("           ,TABFaltasAux.DiasNaoTrabMov")
            .AppendLine("           ,TABFaltasAux.NumCapRH_MovF")
            .AppendLine("           ,TABFaltasAux.MesReferencia")
            .AppendLine("       FROM(")
            .AppendLine("           SELECT 0   AS DiasNaoTrabCalc")
            .AppendLine("               , Qtde_MovF       DiasNaoTrabMov")
            .AppendLine("               , MesMov_MovF  AS MesReferencia")
            .AppendLine("               , MovFunc.NumCapRH_MovF")
            .AppendLine("               , CONVERT(VARCHAR, MovFunc.CodProvDesc_MovF) AS CodProvDesc_MovF")
            .AppendLine("               , CONVERT(VARCHAR, ISNULL(ConfigGerais.Valor_cfg, " & CStr(enProventoDesconto.Faltas.Codigo) & ")) As CodigoRubricaFalta")
            .AppendLine("           FROM MovFunc")
            .AppendLine("           INNER JOIN CapacitacaoRH  On  CapacitacaoRH.Num_CapRH = MovFunc.NumCapRH_MovF")
            .AppendLine("           LEFT JOIN Sindicato  On  Sindicato.CodPes_Sind = CapacitacaoRH.CodPesSind_CapRh")
            .AppendLine("           LEFT JOIN ConfigGerais  On  ConfigGerais.Configuracao_cfg = ('Faltas_' + CONVERT(nvarchar, Sindicato.CodPes_Sind))")
            .AppendLine("                   AND ConfigGerais.Item_cfg = 'EventoSindicato'")
            If dataInicio <> "" And dataTermino <> "" Then
                .AppendFormat("         WHERE Qtde_MovF > 0 AND MovFunc.MesMov_MovF BETWEEN {0}", dataInicio)
                .AppendFormat("                                                        AND {0}", dataTermino)
            End If
            If Not String.IsNullOrWhiteSpace(codigoFuncionario) Then
                .AppendFormat("             AND NumCapRH_MovF IN ({0})", codigoFuncionario)
            End If
            .AppendLine("       ) TABFaltasAux")
            .AppendLine("       WHERE  TABFaltasAux.CodigoRubricaFalta = TABFaltasAux.CodProvDesc_MovF   ")
            .AppendLine("   )TabFaltas")
            .AppendLine("   GROUP BY    TabFaltas.Num_CapRH,  TabFaltas.MesReferencia")
            .AppendLine(")TabFaltasTotal")
        End With

        Return sqlStringBuilder.ToString
    End Function

    ''' <summary>
    ''' Absence days for one employee in mesFolha. Both bounds are the first day of the month, so
    ''' BETWEEN keeps only rows whose reference date equals that day. The first row's DiasNaoTrab is
    ''' returned, or 0 when nothing matches.
    ''' </summary>
    Public Function RetornaDiasNaoTrabalhadosPorFaltas(numCapRH As Integer, mesFolha As DateTime) As Double
        Dim CapRH As New CapacitacaoRH, RadRs As New UAUADODB.Recordset, SQL As String
        Dim DiasNaoTrabalhados As Double

        DiasNaoTrabalhados = 0

        SQL = Me.RetornaDiasNaoTrabalhadosPorFaltasPorPeriodoMesaMes(MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesFolha), False), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(TipoDataRetorno.InicioMes, mesFolha), False), CStr(numCapRH))

        RadRs = CapRH.LoadSqlRecordset(SQL.ToString)

        If RadRs.RecordCount > 0 Then
            DiasNaoTrabalhados = RadRs.Fields("DiasNaoTrab").Value
        End If

        Return DiasNaoTrabalhados

    End Function

#End Region


End Class
