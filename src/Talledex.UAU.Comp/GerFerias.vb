' Manages an employee's vacation records keyed by NumCapRH: acquisition periods (AqFerias), their
' programmings (ProgramacaoFer), computed vacations (Ferias) and their earnings and deductions
' (ProvDescFerias). Most methods build SQL text, run it through a repository entity's
' LoadDefaultView, LoadSqlRecordset or ExecuteSql, and return the entity, a Recordset, a flag or
' text. Several validation methods take a running message and return it extended through
' AdicionaErro, so checks can be chained. New periods are dated from the employee's latest period,
' with a 29 February adjustment. Several builders return SQL fragments that are spliced into
' larger statements, and some are left open for the caller to close.
Imports System.Text
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' ComClass makes Visual Basic generate a COM class interface for the public members, so these
''' methods can also be called from COM clients; public signatures therefore have to stay
''' COM-compatible.
''' </summary>
<ComClass()>
Public Class GerFerias
    Implements IDisposable

    ''' <summary>
    ''' Upper bound of vacation days one acquisition period grants. CalculaDataFinalProgramacao
    ''' rejects day counts above it. ObtenhaQtdeDiasPendentes falls back to it when the sum is not
    ''' numeric and resets sums above it to 0. ObtenhaQuantidadeMaximaDiasDireito exposes it.
    ''' </summary>
    Private Const MAXIMO_DIAS_DE_DIREITO_PERIODO As Integer = 30
    ''' <summary>
    ''' Prefix AdicionaErro writes before every error after the first in an acquisition-period
    ''' validation message: five pipes, so each later error lands after a run of empty
    ''' pipe-separated cells.
    ''' </summary>
    Private Const PIPES_MENSAGEM_VALIDACAO_AQF As String = "| | | | |"
    ''' <summary>
    ''' Same prefix for programming validations, with one pipe more than the acquisition prefix.
    ''' </summary>
    Private Const PIPES_MENSAGEM_VALIDACAO_PRGF As String = "| | | | | |"


#Region "Enumeradores"

    ''' <summary>
    ''' Situation codes that block editing or deleting vacations in ValideSeFuncionarioDemitido.
    ''' ConsultaMsgFuncionarioComFeriasSemUmTerco excludes the same two codes, written as the
    ''' literals 1 and 5.
    ''' </summary>
    Public Enum SituacaoFuncionario
        DEMITIDO = 1
        EM_DEMISSAO = 5
    End Enum

#End Region

#Region "Aquisição de Férias"

    ''' <summary>
    ''' Loads one acquisition period by its primary key, acquisition date and NumCapRH. anoAquisicao
    ''' goes through DateTime.Parse under the current culture, so an unparseable string raises
    ''' FormatException.
    ''' </summary>
    Public Function BuscaAquisicaoFerias(ByVal numCapRH As Integer, ByVal anoAquisicao As String) As AqFerias
        Try
            Using aqFerias As New AqFerias
                aqFerias.LoadByPrimaryKey(DateTime.Parse(anoAquisicao), numCapRH)
                Return aqFerias
            End Using
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace. Most methods of the class wrap
            ' their body in this same pass-through Catch.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads all acquisition periods of one employee. No ORDER BY is given, so rows come in the
    ''' database's order. RetornaUltimoAnoAquisicao reads the last row of this result.
    ''' </summary>
    Public Function BuscaAquisicoesFerias(ByVal numCapRH As Integer) As AqFerias
        Try
            Dim sql As String = String.Format("SELECT * FROM AqFerias WHERE NumCapRH_AqF = {0}", numCapRH)

            Using aqFerias = New AqFerias
                aqFerias.LoadDefaultView(sql)
                Return aqFerias
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row for the period: its start and end dates, the total of programmed days, and
    ''' the licence-paid and not-considered day totals of the period's vacations. The LEFT JOINs
    ''' keep the period row even when there is no programming or vacation, and leave those totals
    ''' NULL.
    ''' </summary>
    Public Function ConsultaInformacoesPeriodo(ByVal numCapRH As Integer, ByVal anoAquisicao As String) As AqFerias
        Dim SQL As New StringBuilder()
        Try
            SQL.AppendLine("    SELECT AqFerias.DataIni_AqF ")
            SQL.AppendLine("          ,AqFerias.DataFim_AqF ")
            SQL.AppendLine("          ,SUM(ProgramacaoFer.QtdeDias_PrgF) AS Quantidade ")
            SQL.AppendLine("          ,QtdeDiasLicRemunerada AS DiasLicRemunerada")
            SQL.AppendLine("          ,QtdeDiasNConsiderados")
            SQL.AppendLine("      FROM AqFerias ")
            SQL.AppendLine(" LEFT JOIN ProgramacaoFer ")
            SQL.AppendLine("        ON ProgramacaoFer.DataAnoAq_PrgF   =  AqFerias.DataAnoAq_AqF ")
            SQL.AppendLine("       AND ProgramacaoFer.NumCapRH_PrgF    =  AqFerias.NumCapRH_AqF ")
            ' The derived table sums licence-paid and not-considered days per acquisition date for
            ' this employee. It joins Ferias to ProgramacaoFer on the vacation number, so it
            ' counts only vacations tied to a programming, once per matching programming row.
            SQL.AppendLine(" LEFT JOIN  (    SELECT SUM(QtdeDiasLicRemunerada_Fer) AS QtdeDiasLicRemunerada, SUM(QtdeDiasNConsiderados_fer) AS QtdeDiasNConsiderados, Ferias.DataAnoAq_Fer")
            SQL.AppendLine("                   FROM Ferias")
            SQL.AppendLine("             INNER JOIN ProgramacaoFer")
            SQL.AppendLine("                     ON ProgramacaoFer.NumCapRH_PrgF = ferias.NumCapRH_Fer")
            SQL.AppendLine("                    AND ProgramacaoFer.DataAnoAq_PrgF = Ferias.DataAnoAq_Fer")
            SQL.AppendLine("                    AND ProgramacaoFer.NumFer_PrgF = Ferias.NumFer_Fer")
            SQL.AppendLine(String.Format("                  WHERE NumCapRH_Fer = {0}", numCapRH))
            ' FormatarDataBD's result is written unquoted, so it must yield a complete SQL date
            ' literal. The same acquisition date filters both the derived table and the outer
            ' query.
            SQL.AppendLine(String.Format("                    AND DataAnoAq_Fer = {0}", FormatarDataBD(CDate(anoAquisicao), False)))
            SQL.AppendLine("               GROUP BY Ferias.DataAnoAq_Fer")
            SQL.AppendLine("             ) AS Ferias ON AqFerias.DataAnoAq_AqF = ferias.DataAnoAq_Fer")
            SQL.AppendLine(String.Format("     WHERE AqFerias.NumCapRH_AqF           =  {0} ", numCapRH))
            SQL.AppendLine(String.Format("       AND AqFerias.DataAnoAq_AqF          =  {0} ", FormatarDataBD(CDate(anoAquisicao), False)))
            ' The derived-table sums are in the GROUP BY, so they pass through unchanged while
            ' only the programmed days are summed. For example, programmings of 10 and 20 days
            ' give one period row with Quantidade 30.
            SQL.AppendLine("   GROUP BY AqFerias.DataIni_AqF ,AqFerias.DataFim_AqF, QtdeDiasLicRemunerada, QtdeDiasNConsiderados ")

            Using aqFerias = New AqFerias
                aqFerias.LoadDefaultView(SQL.ToString())
                Return aqFerias
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Search behind the vacation management screen. It returns one row per acquisition period,
    ''' with the employee, company and site, flags shown as Sim/Não, total programmed days, days
    ''' actually taken, and counts of computed and issued vacations. numCapRH may be a comma list;
    ''' when it is empty, limpeGridSeCapRHVazio decides whether the result is empty or unfiltered.
    ''' </summary>
    Public Function PeriodoAquisitivoComFuncionario(ByVal numCapRH As String, ByVal anoAquisicao As String,
                                                    ByVal dataIniPeriodo As String, ByVal dataFimPeriodo As String,
                                                    ByVal empObraSelecionada As String, ByVal limpeGridSeCapRHVazio As Boolean) As AqFerias
        Dim sql As New StringBuilder
        Try
            ' The same column list is both selected and grouped by. A plain column added to the
            ' SELECT has to be added to this list, or the GROUP BY rejects the query.
            Dim novoGroupBy As String
            'usado nas pesquisas do form GerenciarFerias
            'para garantir a flexibilidade, não foi carregado campos de entidade (AqFerias) de sistema
            novoGroupBy = "  NumCapRH_AqF " & _
                          ",Empresa_CapRH " & _
                          ",Obra_CapRH " & _
                          ",DataAnoAq_AqF " & _
                          ",PagarAbono_AqF " & _
                          ",AbonoAntesDepois_AqF " & _
                          ",AbonoIntegral_AqF " & _
                          ",AntecipaDecTerc_AqF " & _
                          ",DataIni_AqF " & _
                          ",DataFim_AqF " & _
                          ",QtdeDiasPend_AqF " & _
                          ",Anexos_AqF " & _
                          ",Cod_Pes " & _
                          ",Nome_Pes " & _
                          ",NumCapRH_PrgF " & _
                          ",DataAnoAq_PrgF " & _
                          ",DataCad_AqF " & _
                          ",UsrCad_AqF " & _
                          ",DataAlt_AqF " & _
                          ",UsrAlt_AqF"

            With sql
                ' The order of the pieces matters for commas. The list, GerouPerda and
                ' QtdeDiasEfetivados get their comma from these format strings, and the counting
                ' fragment carries its own trailing comma, so AnoAq follows directly.
                .AppendLine(String.Format("SELECT {0}, ", novoGroupBy))
                ' GerouPerda is 1 when the period has any LicFuncPerdaAqFerias row, else 0.
                .AppendLine(String.Format("{0}       AS GerouPerda, ", ObtenhaConsultaGerouPerda))
                .AppendLine(String.Format("{0}   AS QtdeDiasEfetivados, ", ObtenhaConsultaDiasEfetivados()))
                .AppendLine(String.Format("{0} ", ObtenhaCamposContagemFeriasCalculadasEfetivadas))

                .AppendLine("  YEAR(DataAnoAq_AqF)               AS AnoAq, ")
                ' SUM over the LEFT-joined programmings; it is NULL for a period with no
                ' programming.
                .AppendLine("    SUM(QtdeDias_PrgF)               AS TotalDiasProgramados, ")
                .AppendLine("   CASE PagarAbono_AqF              WHEN 0 THEN 'Não' ELSE 'Sim' END AS PagarAbono, ")
                .AppendLine("   CASE AntecipaDecTerc_AqF         WHEN 0 THEN 'Não' ELSE 'Sim' END AS AntecipaDecTerc, ")
                .AppendLine("   CASE AbonoAntesDepois_AqF        WHEN 0 THEN 'Não' ELSE 'Sim' END AS AbonoAntesDepois, ")
                ' ISNULL turns a NULL AbonoIntegral_AqF into 0, so it shows Não. The other three
                ' flags have no such guard: a NULL matches no WHEN and falls to the ELSE, Sim.
                .AppendLine("   CASE ISNULL(AbonoIntegral_AqF,0) WHEN 0 THEN 'Não' ELSE 'Sim' END AS AbonoIntegral")
                .AppendLine("      FROM AqFerias ")
                .AppendLine("INNER JOIN CapacitacaoRH ")
                .AppendLine("        ON NumCapRH_AqF   =  Num_CapRH ")
                .AppendLine("INNER JOIN Pessoas ")
                .AppendLine("        ON CodPes_CapRH   =  Cod_Pes ")
                .AppendLine(" LEFT JOIN  ProgramacaoFer ")
                .AppendLine("        ON NumCapRH_PrgF  =  NumCapRH_AqF ")
                .AppendLine("       AND DataAnoAq_PrgF =  DataAnoAq_AqF ")
                If empObraSelecionada <> "" Then
                    ' Single quotes in the selected company/site string are doubled before it goes
                    ' into the literal. The Empresa/Obra rows returned by fn_ListEmpObr restrict
                    ' employees to those pairs.
                    .AppendLine(String.Format("INNER JOIN (SELECT * from fn_ListEmpObr('{0}', ',')) AS EmpObr", Replace(empObraSelecionada, "'", "''")))
                    .AppendLine("    ON CapacitacaoRH.Empresa_CapRH  = EmpObr.Empresa")
                    .AppendLine("   AND CapacitacaoRH.Obra_CapRH     = EmpObr.Obra")
                End If

                ' This is the only place a WHERE is written. The year and date filters below
                ' start with AND and need one of these lines to have been emitted. WHERE 0
                ' = 1 returns no rows but keeps the column set, so a grid bound to the result
                ' is emptied.
                If numCapRH <> "" Then
                    ' SomenteListaNumerica strips everything except digits, commas, slashes, dots
                    ' and whitespace before the list goes inside IN.
                    .AppendLine(String.Format(" WHERE Num_CapRH IN ({0}) ", SomenteListaNumerica(numCapRH)))
                ElseIf limpeGridSeCapRHVazio Then
                    .AppendLine("  WHERE 0 = 1 ")
                Else
                    .AppendLine("  WHERE 1 = 1 ")
                End If

                If anoAquisicao <> "" Then
                    ' Year() is the Visual Basic function, so anoAquisicao must convert to a date.
                    ' Its year is compared with YEAR(DataAnoAq_AqF).
                    .AppendLine(String.Format(" AND YEAR(DataAnoAq_AqF) = '{0}' ", Year(anoAquisicao)))
                End If

                ' Filters by period start only, and only when both bounds are given; BETWEEN
                ' includes both ends.
                If dataIniPeriodo <> "" AndAlso dataFimPeriodo <> "" Then
                    .AppendLine("      AND DataIni_AqF ")
                    .AppendLine(String.Format(" BETWEEN {0}", FormatarDataBD(CDate(dataIniPeriodo), False)))
                    .AppendLine(String.Format("     AND {0}", FormatarDataBD(CDate(dataFimPeriodo), False)))
                End If
                novoGroupBy = String.Format(" GROUP BY {0} ", novoGroupBy)
                .AppendLine(novoGroupBy)
                ' Newest acquisition date first.
                .AppendLine(" ORDER BY DataAnoAq_AqF DESC")

            End With

            Using aqFerias As New AqFerias()
                aqFerias.LoadDefaultView(sql.ToString())
                Return aqFerias
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when a row exists for the employee and acquisition date. The parsed date is written
    ''' inside quotes in DateTime's default text form.
    ''' </summary>
    Public Function ExisteAquisicaoFerias(ByVal numCapRH As Integer, ByVal anoAquisicao As String) As Boolean
        Try
            Dim sql As String = String.Concat(String.Format("SELECT NumCapRH_AqF FROM AqFerias WHERE NumCapRH_AqF =   {0}", numCapRH),
                                              String.Format("  AND DataAnoAq_AqF = '{0}'", DateTime.Parse(anoAquisicao)))

            Using aqFerias As New AqFerias
                Return aqFerias.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0).RecordCount > 0
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stamps the creation date and user on the passed info object just before the insert.
    ''' </summary>
    Public Sub InsiraAquisicaoFerias(ByVal infoAquisicao As AqFeriasInfo, ByVal usuarioLogado As String)
        Try
            Using aqFerias As New AqFerias
                infoAquisicao.DataCad_AqF = DateTime.Now
                infoAquisicao.UsrCad_AqF = usuarioLogado

                aqFerias.Insert(infoAquisicao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the stored creation date and user from the current row into the info before altering,
    ''' so those two fields keep their stored values; only the alteration date and user are new.
    ''' </summary>
    Public Sub AtualizeAquisicaoFerias(ByVal infoAquisicao As AqFeriasInfo, ByVal usuarioLogado As String)
        Try
            Using aqFerias As New AqFerias
                Dim aqFeriasExistente As AqFerias = BuscaAquisicaoFerias(infoAquisicao.NumCapRH_AqF,
                                                           infoAquisicao.DataAnoAq_AqF)

                infoAquisicao.DataCad_AqF = aqFeriasExistente.DataCad_AqF
                infoAquisicao.UsrCad_AqF = aqFeriasExistente.UsrCad_AqF

                infoAquisicao.DataAlt_AqF = DateTime.Now
                infoAquisicao.UsrAlt_AqF = usuarioLogado

                aqFerias.Alter(infoAquisicao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one period per employee from three comma lists matched by position. The start date
    ''' comes from RetornadataCriacaoPeriodoAq, the end date from RetornaDataFimCriacaoPeriodoAq,
    ''' and the acquisition date from periodos. The same infoAquisicao object is reused, so fields
    ''' not set in the loop carry the caller's values into every insert. Lists shorter than
    ''' funcionarios raise IndexOutOfRangeException.
    ''' </summary>
    Public Sub GraveAquisicoesFerias(ByVal infoAquisicao As AqFeriasInfo, ByVal funcionarios As String,
                                     ByVal periodos As String, ByVal datasBaseFerias As String, ByVal usuarioLogado As String)
        Try
            Dim funcionariosSeparados As String() = Split(funcionarios, ",")
            Dim datasSeparadas As String() = Split(datasBaseFerias, ",")
            Dim periodosSeparados As String() = Split(periodos, ",")

            For i = 0 To funcionariosSeparados.Count - 1
                infoAquisicao.NumCapRH_AqF = Integer.Parse(funcionariosSeparados(i))
                ' Each insert runs before the next iteration computes its dates. An employee
                ' listed twice therefore gets a second period that starts the day after the one
                ' just inserted, not at its base date.
                infoAquisicao.DataIni_AqF = RetornadataCriacaoPeriodoAq(CInt(funcionariosSeparados(i)), CDate(datasSeparadas(i)))
                infoAquisicao.DataFim_AqF = RetornaDataFimCriacaoPeriodoAq(infoAquisicao.DataIni_AqF, Integer.Parse(funcionariosSeparados(i)))
                infoAquisicao.DataAnoAq_AqF = DateTime.Parse(periodosSeparados(i))
                InsiraAquisicaoFerias(infoAquisicao, usuarioLogado)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Programmings for the same employee and date are deleted first, so none remain for a removed
    ''' period.
    ''' </summary>
    Public Sub ExcluaAquisicaoFerias(ByVal numCapRH As Integer, ByVal anoAquisicao As String)
        Try
            ExcluaProgramacoesFerias(numCapRH, anoAquisicao)
            Using aqFerias As New AqFerias
                aqFerias.Delete(DateTime.Parse(anoAquisicao), numCapRH)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Programação de Férias"

    ''' <summary>
    ''' Loads one programming by employee, acquisition date and sequence number. The values are set
    ''' into T-SQL variables declared at the top of the same batch, and the SELECT compares against
    ''' those variables.
    ''' </summary>
    Public Function BuscaProgramacaoFerias(ByVal numCapRH As Integer, ByVal anoAquisicao As String, ByVal numProgramacao As Short) As ProgramacaoFer
        Dim sqlConsultaProgramacao As New StringBuilder()
        Try
            Using progFerias As New ProgramacaoFer()
                With sqlConsultaProgramacao
                    .AppendLine("DECLARE @NumCapRh AS INT")
                    .AppendLine("DECLARE @NumProgramacao AS INT")
                    .AppendLine("DECLARE @AnoAquisicao AS DATETIME")
                    .AppendLine(String.Format("SET @NumCapRh = {0}", numCapRH))
                    .AppendLine(String.Format("SET @NumProgramacao = {0}", numProgramacao))
                    .AppendLine(String.Format("SET @AnoAquisicao = {0}", FormatarDataBD(CDate(anoAquisicao), False)))

                    .AppendLine("SELECT *")
                    .AppendLine("FROM   ProgramacaoFer")
                    .AppendLine("WHERE  NumCapRH_PrgF          = @NumCapRh")
                    .AppendLine("       AND DataAnoAq_PrgF     = @AnoAquisicao")
                    .AppendLine("       AND Num_PrgF           = @NumProgramacao ")
                End With

                progFerias.LoadDefaultView(sqlConsultaProgramacao.ToString())
                Return progFerias
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' numCapRH may be a comma list. anoAquisicao chooses the filter: empty means all periods, a
    ''' single date means an exact acquisition date, and a comma list is read as years. For example,
    ''' '2021,2022' gives YEAR(DataAnoAq_PrgF) IN (2021,2022). AnoAq and MatFunc_CapRH are added to
    ''' the programming columns.
    ''' </summary>
    Public Function BuscaProgramacoesFerias(ByVal numCapRH As String, ByVal anoAquisicao As String) As ProgramacaoFer
        Try
            Dim sqlConsultaFuncionarios As New StringBuilder()

            Using progFerias = New ProgramacaoFer()
                sqlConsultaFuncionarios.AppendLine("SELECT ProgramacaoFer.*,YEAR(DataAnoAq_PrgF) AS AnoAq,MatFunc_CapRH FROM ProgramacaoFer INNER JOIN CapacitacaoRH " +
                                                   String.Format("ON Num_CapRH = NumCapRH_PrgF WHERE NumCapRH_PrgF IN ({0}) ", SomenteListaNumerica(numCapRH)))

                If anoAquisicao <> "" Then
                    If Not anoAquisicao.Contains(",") Then
                        sqlConsultaFuncionarios.AppendLine(String.Format("AND DataAnoAq_PrgF = {0}", FormatarDataBD(CDate(anoAquisicao), False)))
                    Else
                        sqlConsultaFuncionarios.AppendLine(String.Format("AND YEAR(DataAnoAq_PrgF) IN ({0})", SomenteListaNumerica(anoAquisicao)))
                    End If
                End If

                progFerias.LoadDefaultView(sqlConsultaFuncionarios.ToString())
                Return progFerias
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same existence check as ExisteAquisicaoFerias, with the sequence number added to the key.
    ''' </summary>
    Public Function ExisteProgramacaoFerias(ByVal numCapRH As Integer, ByVal anoAquisicao As String, ByVal numProgramacao As Integer) As Boolean
        Try
            Using progFerias As New ProgramacaoFer
                Dim sql As String = String.Concat(String.Format("SELECT NumCapRH_PrgF FROM ProgramacaoFer WHERE NumCapRH_PrgF =  {0}", numCapRH),
                                                   String.Format(" AND DataAnoAq_PrgF = '{0}'", DateTime.Parse(anoAquisicao)),
                                                   String.Format(" AND Num_PrgF =  {0}", numProgramacao))

                Return progFerias.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0).RecordCount > 0
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets the creation stamps, then inserts.
    ''' </summary>
    Public Sub InsiraProgramacaoFerias(ByVal infoProgramacao As ProgramacaoFerInfo, ByVal usuarioLogado As String)
        Try
            Using progFerias As New ProgramacaoFer
                infoProgramacao.DataCad_PrgF = DateTime.Now
                infoProgramacao.UsrCad_PrgF = usuarioLogado

                progFerias.Insert(infoProgramacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one programming per employee. Every insert uses the same acquisition date and the
    ''' sequence number at the same position in numerosSequencia. infoProgramacao is reused, so its
    ''' other fields are identical in every insert.
    ''' </summary>
    Public Sub GraveProgramacoesFerias(ByVal infoProgramacao As ProgramacaoFerInfo, ByVal funcionarios As String, ByVal anoAquisicao As String,
                                       ByVal numerosSequencia As String, ByVal usuarioLogado As String)
        Try
            Dim funcionariosSeparados As String() = Split(funcionarios, ",")
            Dim numerosSequenciaSeparados As String() = Split(numerosSequencia, ",")

            For i = 0 To funcionariosSeparados.Count - 1
                infoProgramacao.NumCapRH_PrgF = Integer.Parse(funcionariosSeparados(i))
                infoProgramacao.DataAnoAq_PrgF = DateTime.Parse(anoAquisicao)
                infoProgramacao.Num_PrgF = Short.Parse(numerosSequenciaSeparados(i))
                InsiraProgramacaoFerias(infoProgramacao, usuarioLogado)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the alteration stamp is set here. Unlike AtualizeAquisicaoFerias, the creation fields
    ''' go through as the caller passed them.
    ''' </summary>
    Public Sub AtualizeProgramacaoFerias(ByVal infoProgramacao As ProgramacaoFerInfo, ByVal usuarioLogado As String)
        Try
            Using progFerias As New ProgramacaoFer
                infoProgramacao.DataAlt_PrgF = DateTime.Now
                infoProgramacao.UsrAlt_PrgF = usuarioLogado

                progFerias.Alter(infoProgramacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a single programming by its full key.
    ''' </summary>
    Public Sub ExcluaProgramacaoFerias(ByVal numCapRH As Integer, ByVal anoAquisicao As String, ByVal numProgramacao As Short)
        Try
            Using progFerias As New ProgramacaoFer
                progFerias.Delete(DateTime.Parse(anoAquisicao), numCapRH, numProgramacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every programming of the employee for that acquisition date in one statement.
    ''' ExcluaAquisicaoFerias calls it before removing the period row.
    ''' </summary>
    Public Sub ExcluaProgramacoesFerias(ByVal numCapRH As Integer, ByVal anoAquisicao As String)
        Try
            Dim sql As String
            Using progFerias As New ProgramacaoFer
                sql = String.Concat(String.Format("DELETE FROM ProgramacaoFer WHERE NumCapRH_PrgF =  {0}", numCapRH),
                                       String.Format(" AND DataAnoAq_PrgF = '{0}'", DateTime.Parse(anoAquisicao)))

                progFerias.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Calculo de Férias"

    ''' <summary>
    ''' Consulta as férias pela pessoa, data do periodo aquisitivo e numero das férias e numero do periodo.
    ''' </summary>
    ''' <param name="numCapRh">Número da Pessoa</param>
    ''' <param name="dataAnoAq">Data Ano do periodo aquisitivo.</param>
    ''' <param name="numFerias">Número das férias do ano correspondente.</param>
    ''' <returns>Retorna uma instancia de férias.</returns>
    ''' <history>
    ''' Versão 10.6.0.664.
    ''' Metodo criado para ser usado no recibo de sistema EV00011 e EV00012.
    ''' 24/03/2023
    ''' </history>
    Public Function ConsultaFeriasPorChave(ByVal numCapRh As Integer, ByVal dataAnoAq As Date, ByVal numFerias As Integer) As Ferias
        ' The Ferias instance is returned without disposal, so the caller owns it. Query.Load
        ' combines the three Where values with AND.
        Dim ferias As New Ferias
        Try
            With ferias
                .Where.NumCapRH_Fer.Value = numCapRh
                .Where.DataAnoAq_Fer.Value = dataAnoAq
                .Where.NumFer_Fer.Value = numFerias
                .Query.Load("AND")
            End With
            Return ferias
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns only the opening of a SQL CASE that maps vacation earning and deduction codes to
    ''' their payroll codes, one WHEN per pair. There is no ELSE or END: the caller must append
    ''' them, as ValidaProvDescFeriasComMovFunc does. The compared column defaults to
    ''' CodProvDesc_PDFer. SQL takes the first matching WHEN, so a code listed twice keeps its first
    ''' mapping.
    ''' </summary>
    Public Function SqlDeparaProvDescFeriasParaFolha(Optional ByVal descricaoCampoDePara As String = "") As String
        Dim SQL As New StringBuilder
        Dim enProvDesc As New EnProventoDesconto

        Try
            With SQL
                .AppendLine(String.Format(" CASE {0}", If(String.IsNullOrEmpty(descricaoCampoDePara), "CodProvDesc_PDFer", descricaoCampoDePara)))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaLicencaRemunerada.Codigo, enProvDesc.MediaLicencaRemuneradaFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaFerias.Codigo, enProvDesc.MediaFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaDsrFerias.Codigo, enProvDesc.MediaDsrFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaDsrLicencaRemunerada.Codigo, enProvDesc.MediaDsrLicencaRemuneradaFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.AdicionalTercoFerias.Codigo, enProvDesc.AdicionalTercoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.DescontoRemuneracaoFerias.Codigo, enProvDesc.DescontoRemuneracaoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.RemuneracaoFerias.Codigo, enProvDesc.RemuneracaoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.GratificacaoAdicFerias.Codigo, enProvDesc.GratificacaoAdicFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.LicencaRemunerada.Codigo, enProvDesc.LicencaRemuneradaFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.EmprestimoFerias.Codigo, enProvDesc.EmprestimoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.DevolucaoEmprestimoFerias.Codigo, enProvDesc.DevolucaoEmprestimoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.ArredondamentoFerias.Codigo, enProvDesc.ArredondamentoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.InssFerias.Codigo, enProvDesc.InssFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.IrrfFerias.Codigo, enProvDesc.IrrfFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaFeriasDobro.Codigo, enProvDesc.MediaFeriasDobroFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaTercoFeriasDobro.Codigo, enProvDesc.MediaTercoFeriasDobroFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaDsrFeriasDobro.Codigo, enProvDesc.MediaDsrFeriasDobroFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaDsrTercoFeriasDobro.Codigo, enProvDesc.MediaDsrTercoFeriasDobroFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.FeriasDobro.Codigo, enProvDesc.FeriasDobroFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.AdicTercoFeriasDobro.Codigo, enProvDesc.AdicTercoFeriasDobroFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaTercoFerias.Codigo, enProvDesc.MediaTercoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaDsrTercoFerias.Codigo, enProvDesc.MediaDsrTercoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaAbonoFerias.Codigo, enProvDesc.MediaAbonoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaTercoAbonoFerias.Codigo, enProvDesc.MediaTercoAbonoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaDsrAbonoFerias.Codigo, enProvDesc.MediaDsrAbonoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.MediaDsrTercoAbonoFerias.Codigo, enProvDesc.MediaDsrTercoAbonoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.AbonoPecuniario.Codigo, enProvDesc.AbonoPecuniarioFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.AdicTercoAbonoFerias.Codigo, enProvDesc.AdicTercoAbonoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.Abono5Dias.Codigo, enProvDesc.Abono5DiasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.AntecipacaoDescRemuneracaoEUmTercoFerias.Codigo, enProvDesc.AntecipacaoDescRemuneracaoEUmTercoFeriasFolha.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.PensaoAlimenticiaFerias.Codigo, enProvDesc.PensaoAlimenticiaFeriasFolha.Codigo))

                '    De-Para adicionando codigos de provisão aos provenientes de licença maternidade e acidente de trabalho, para que ocorra o de para adequado com para a folha de pagamento:
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.PrimeiraParcela13SalFolha.Codigo, enProvDesc.PrimeiraParcela13Sal.Codigo))
                ' Like the WHEN above, this one and the next four map a payroll code to its
                ' non-payroll code, the reverse of the earlier pairs. The consignado WHEN after
                ' them maps forward again.
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.DecTercSalarioLicencasFolha.Codigo, enProvDesc.DecTercSalarioLicencas.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.DevolucaoDecTercSalarioLicencasFolha.Codigo, enProvDesc.DevolucaoDecTercSalarioLicencas.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.PrimeiraParcela13SalLicMaternidadeFolha.Codigo, enProvDesc.PrimeiraParcela13SalLicMaternidade.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.DevolucaoAcidenteTrabalho13SalFolha.Codigo, enProvDesc.DevolucaoAcidenteTrabalho13Sal.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.AcidenteTrabalho13SalFolha.Codigo, enProvDesc.AcidenteTrabalho13Sal.Codigo))
                .AppendLine(String.Format("  WHEN {0} THEN {1}", enProvDesc.ProvisaoDoeConsignado.Codigo, enProvDesc.ProvisaoDoeConsignadoFolha.Codigo))

            End With

            Return SQL.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the same open CASE with a single WHEN, for one rubric and the payroll counterpart
    ''' that GerProventoDesconto.DeParaRubricasFeriasParaFolha returns. The caller has to append
    ''' ELSE and END.
    ''' </summary>
    Public Function SqlDeParaProvDescEspecificoFeriasParaFolha(ByVal rubrica As Integer, Optional ByVal descricaoCampoDePara As String = "") As String
        Dim SQL As New StringBuilder
        Dim gerProvDesc As New GerProventoDesconto
        Dim rubricaFolha As Object = gerProvDesc.DeParaRubricasFeriasParaFolha(rubrica)
        Try
            With SQL
                .AppendLine(String.Format(" CASE {0}", If(String.IsNullOrEmpty(descricaoCampoDePara), "CodProvDesc_PDFer", descricaoCampoDePara)))
                .AppendLine(String.Format(" WHEN {0} THEN {1}", rubrica, rubricaFolha))
            End With

            Return SQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the given vacation has the payroll code of codigoRubrica among its mapped earnings
    ''' and deductions, and there is a MovFunc row of type 1 for the same employee and payroll
    ''' month. The mapping runs inside a derived table, so the WHERE compares mapped codes.
    ''' </summary>
    Public Function ValidaProvDescFeriasComMovFunc(ByVal codigoRubrica As Integer, ByVal numCapRh As Integer, ByVal dataAnoAq As Date, ByVal numFerias As Integer) As Boolean
        Dim SQL As New StringBuilder
        Dim enProvDesc As New EnProventoDesconto
        Dim gerProvDesc As New GerProventoDesconto

        Try
            Using feriasObj As New Ferias
                With SQL
                    .AppendLine("     SELECT 1")
                    .AppendLine("       FROM Ferias")
                    .AppendLine(String.Format("INNER JOIN (SELECT {0}", SqlDeparaProvDescFeriasParaFolha("")))
                    ' Closes the CASE opened by SqlDeparaProvDescFeriasParaFolha. Codes not in
                    ' the map keep their own code as their mapped value.
                    .AppendLine("                      ELSE CodProvDesc_PDFer END AS CodProvDesc_PDFer")
                    .AppendLine("                      ,NumCapRH_PDFer, DataAnoAq_PDFer, NumFer_PDFer, DataFolha_PDFer")
                    .AppendLine("               FROM ProvDescFerias")
                    .AppendLine("            ) AS ProvDescFerias")
                    .AppendLine("         ON provDescFerias.NumCapRH_PDFer    = Ferias.NumCapRH_Fer")
                    .AppendLine("        AND ProvDescFerias.DataAnoAq_PDFer   = Ferias.DataAnoAq_Fer")
                    .AppendLine("        AND ProvDescFerias.NumFer_PDFer      = Ferias.NumFer_Fer")
                    .AppendLine(" INNER JOIN MovFunc")
                    .AppendLine("         ON ProvDescFerias.NumCapRH_PDFer    = MovFunc.NumCapRH_MovF")
                    .AppendLine("        AND ProvDescFerias.DataFolha_PDFer   = MovFunc.MesMov_MovF")
                    .AppendLine(String.Format("       AND MovFunc.TipoMov_MovF             = {0}", 1))
                    .AppendLine(String.Format("     WHERE Ferias.DataAnoAq_Fer             = {0}", FormatarDataBD(dataAnoAq, False)))
                    ' The derived table exposes mapped codes, so the rubric is translated with
                    ' DeParaRubricasFeriasParaFolha first; both sides then hold payroll codes.
                    .AppendLine(String.Format("       AND ProvDescFerias.CodProvDesc_PDFer = {0}", gerProvDesc.DeParaRubricasFeriasParaFolha(codigoRubrica)))
                    .AppendLine(String.Format("       AND Ferias.NumCapRH_Fer              = {0}", numCapRh))
                    .AppendLine(String.Format("       AND ferias.NumFer_Fer                = {0}", numFerias))
                End With

                feriasObj.loadDefaultView(SQL.ToString)
                Return feriasObj.RowCount > 0
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Validações"

    ''' <summary>
    ''' Compares years only. With admission on 10/05/2020, an acquisition date of 01/01/2020 passes
    ''' and 01/01/2019 adds the error. ehExclusao is fixed to False, so the error gets the pipe
    ''' prefix chosen by validando.
    ''' </summary>
    Public Function ValideSeAnoMenorQueAdmissao(ByVal mensagemAlerta As String, ByVal dataAdmissao As Date, ByVal anoAquisicao As String, ByVal validando As Byte) As String
        Try

            If (Year(dataAdmissao) > CDate(anoAquisicao).Year) Then
                Return AdicionaErro(mensagemAlerta, "O ano de aquisição de férias não pode ser menor que o ano de admissão do funcionário (" & Year(dataAdmissao) & ").", validando, False)
            Else
                Return mensagemAlerta
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds the loss error when PeriodoGerouPerdaFerias finds any loss record for the period;
    ''' otherwise the message comes back unchanged.
    ''' </summary>
    Public Function ValidaSeGerouPerdaFerias(ByVal mensagemAlerta As String, ByVal numCapRH As Integer, ByVal anoAquisicao As String, ByVal validando As Byte, ByVal ehExclusao As Boolean) As String
        Try
            If PeriodoGerouPerdaFerias(numCapRH, anoAquisicao) Then
                Return AdicionaErro(mensagemAlerta, "Não é possível alterar ou excluir um período que foi afetado por perda de férias", validando, ehExclusao)
            Else
                Return mensagemAlerta
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds the error for situation DEMITIDO (1) or EM_DEMISSAO (5); any other code leaves the
    ''' message unchanged.
    ''' </summary>
    Public Function ValideSeFuncionarioDemitido(ByVal mensagemAlerta As String, ByVal situacaoFunc As Integer, ByVal validando As Byte, ByVal ehExclusao As Boolean) As String

        If (situacaoFunc = SituacaoFuncionario.DEMITIDO OrElse situacaoFunc = SituacaoFuncionario.EM_DEMISSAO) Then
            Return AdicionaErro(mensagemAlerta, "Não é permitido alterar ou excluir férias de um funcionário demitido ou em demissão.", validando, ehExclusao)
        Else
            Return mensagemAlerta
        End If

    End Function

    ''' <summary>
    ''' True from the third programming on: three programmings in the year give True, two give
    ''' False. anoAquisicao accepts the same single date or year list as BuscaProgramacoesFerias.
    ''' </summary>
    Public Function SeFeriasJaFracionadasTresParcelas(ByVal numCapRH As Integer, ByVal anoAquisicao As String) As Boolean
        Try
            Dim progs As New ProgramacaoFer
            If BuscaProgramacoesFerias(numCapRH, anoAquisicao).RowCount >= 3 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one non-collective vacation of the employee ends before the start of the
    ''' acquisition period it belongs to. EOF on the grouped result means there is none.
    ''' </summary>
    Public Function ValidaFeriasEmPeriodoAqAberto(ByVal numCapRh As Integer) As Boolean

        Dim RS As New Recordset
        Dim SQL As String

        With New AqFerias
            Try
                SQL = "SELECT 1 FROM AqFerias " & vbCrLf & _
                "   INNER JOIN Ferias ON NumCapRH_AqF = NumCapRH_Fer AND DataAnoAq_AqF = DataAnoAq_Fer" & vbCrLf & _
                "WHERE NumCapRH_AqF = " & numCapRh & vbCrLf & _
                "   AND Coletiva_Fer = 0" & vbCrLf & _
                "   AND DataTermino_Fer < DataIni_AqF" & vbCrLf & _
                "GROUP BY NumCapRH_AqF" & vbCrLf & _
                "ORDER BY NumCapRH_AqF"

                If Not .LoadSqlRecordset(SQL, Nothing, CommandTypeEnum.adCmdText).EOF Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
        End With

    End Function

    ''' <summary>
    ''' Fetches the employee's company links for the date range. It returns False at the first row
    ''' whose ContabilizaPagadora_CapEmp differs from the first row's value. An empty result, or
    ''' rows that all agree, give True.
    ''' </summary>
    Public Function ValidarEmpresaContabPeriodoFerias(ByVal numCapRh As Integer, ByVal dataInicio As DateTime, ByVal dataTermino As DateTime) As Boolean
        Dim objGerCapacitacao As New GerCapacitacao
        Dim RS As CapRhEmpresa = objGerCapacitacao.RetornaCapRhEmpresaPorFunc_E_PorPeríodo(numCapRh, dataInicio, dataTermino)

        Try
            Dim contabilizaPagadoraInicio As Boolean
            Dim rowCount As Byte

            With RS
                If .RowCount > 0 Then
                    contabilizaPagadoraInicio = .ContabilizaPagadora_CapEmp
                    rowCount = CByte(.RowCount - 1)
                    ' rowCount holds RowCount - 1, so the loop visits each row once starting from
                    ' the first, and the first comparison always matches.
                    For i As Byte = 0 To rowCount
                        If (contabilizaPagadoraInicio <> .ContabilizaPagadora_CapEmp) Then
                            Return False
                        End If
                        .MoveNext()
                    Next
                End If
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos Retorno de Períodos"

    ''' <summary>
    ''' Retornar todos os períodos aquisitivos que contenham um mês específico em seu intervalo entre a data inicial e a final.
    ''' </summary>
    ''' <param name="numCapRh">Número da pessoa</param>
    ''' <param name="mes">Data mês ano do período aquisitivo a ser carregado.</param>
    ''' <returns>Retorna uma recordset com os períodos aquisitivos do mês informado.</returns>
    ''' <history>
    ''' Versão 10.6.0.500.
    ''' 09/08/2021.
    ''' </history>
    Public Function RetornaAqFeriasNoMes(ByVal numCapRh As Integer, ByVal mes As Date) As Recordset

        ' Returns the periods that overlap the month of mes: those starting in it, ending in it,
        ' or containing its InicioMes bound. The three tests share one parenthesis, so the
        ' NumCapRH filter applies to all of them. For example, a period from 01/06/2023 to
        ' 31/05/2024 matches any month inside it through the third test, though it neither starts
        ' nor ends there.
        Dim AqFerias As New AqFerias
        Dim SQL As New System.Text.StringBuilder
        Dim RS As New Recordset

        Try

            With SQL
                .AppendLine("SELECT DataAnoAq_AqF,DataIni_AqF,DataFim_AqF")
                .AppendLine("FROM AqFerias")
                .AppendLine(String.Format("WHERE NumCapRH_AqF = {0}", numCapRh))
                .AppendLine(String.Format(" AND  (DataIni_AqF BETWEEN  {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mes), False)))
                .AppendLine(String.Format("      AND {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mes), False)))
                .AppendLine(String.Format("      OR  Datafim_AqF BETWEEN {0} ", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mes), False)))
                .AppendLine(String.Format("      AND {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mes), False)))
                .AppendLine(String.Format("      OR {0} BETWEEN DataIni_AqF  AND Datafim_AqF)", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mes), False)))
                .AppendLine("ORDER BY DataAnoAq_AqF ASC")

            End With

            RS = AqFerias.LoadSqlRecordset(SQL.ToString(), Nothing, CommandTypeEnum.adCmdText)

            Return RS
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Buscar férias sem terço de cálculos efetivado"

    ''' <summary>        
    ''' Retorna sql que deve ser usado para buscar as férias SEM o terço de um determinado período e capacitação.
    ''' </summary>
    ''' <param name="numCapRh">Número(s) das capacitações. Caso buscar mais de uma, usar vírgula ( 1, 2, ...).</param>
    ''' <param name="anoAquisitivo">Ano aquisitivo da férias SEM o terço.</param>
    ''' <param name="validaEfetivadas">Válida se as férias foram efetivadas</param>
    ''' <returns>String contendo o sql para buscar na base de dados.</returns>
    ''' <history>
    ''' 29/08/2022
    ''' Criação do método.
    ''' </history>
    Public Function RetornaSqlFeriasSemUmTerco(ByVal numCapRh As String, Optional ByVal anoAquisitivo As String = "", Optional ByVal validaEfetivadas As Boolean = False) As String
        ' Builds a DISTINCT query for definitive vacations paid with vacation remuneration but
        ' lacking the one-third addition. It covers non-intern employees in numCapRh (a comma
        ' list) and, when anoAquisitivo is given, only acquisition date 1 January of that year.
        ' The closing parenthesis added at the end closes the last NOT EXISTS that
        ' RetornaCondicaoSqlFeriasSemUmTerco leaves open.
        Dim SQL As New StringBuilder
        Dim gerProvDesc As New GerProventoDesconto
        Dim dataPeriodo As Date
        Try

            'Verificando se o parâmetro Ano Aquisitivo foi informado.
            If (Trim(anoAquisitivo) <> "") Then
                ' Converts the string to a Date. '01/01/' plus a year such as 2022 reads as 1
                ' January 2022 whether the culture puts the day or the month first.
                dataPeriodo = "01/01/" & anoAquisitivo
            End If

            With SQL
                .AppendLine("SELECT DISTINCT NumFer_Fer AS NumFerSemUmTerco_Fer ,DataInicio_Fer, DataTermino_Fer , DataAnoAq_Fer, NumCapRH_Fer  ")
                .AppendLine("FROM Ferias ")
                .AppendLine("INNER JOIN ProvDescFerias  ")
                .AppendLine("	ON NumCapRH_Fer  = ProvDescFerias.NumCapRH_PDFer  ")
                .AppendLine("  AND DataAnoAq_Fer = ProvDescFerias.DataAnoAq_PDFer  ")
                .AppendLine("  AND NumFer_Fer    = ProvDescFerias.NumFer_PDFer  ")
                .AppendLine("INNER JOIN CapacitacaoRH ON Ferias.NumCapRH_Fer = CapacitacaoRH.Num_CapRH")
                .AppendLine(String.Format("WHERE NumCapRH_Fer IN({0})", SomenteListaNumerica(numCapRh)))
                .AppendLine("   AND Estagiario_CapRH = 0")
                If (Trim(anoAquisitivo) <> "") Then
                    .AppendLine(String.Format(" AND DataAnoAq_Fer = {0}", FormatarDataBD(dataPeriodo, False)))
                End If
                'Condições para férias SEM terço.
                .AppendLine(RetornaCondicaoSqlFeriasSemUmTerco(validaEfetivadas))
                .AppendLine(")")
            End With

            'Retornar sql de busca de férias SEM o terço.
            Return SQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>        
    ''' Retorna sql da condição que deve ser usado para buscar as férias SEM o terço
    ''' </summary>
    ''' <returns>String contendo o sql para buscar na base de dados.</returns>
    ''' <history>
    ''' 30/08/2022       
    ''' Criação do método.
    ''' </history>
    Private Function RetornaCondicaoSqlFeriasSemUmTerco(Optional ByVal validaEfetivadas As Boolean = False) As String
        ' Condition shared by both one-third queries. The vacation must be definitive and have a
        ' RemuneracaoFerias entry. It must not point to itself through NumFerSemUmTerco_Fer or be
        ' referenced by another vacation of the period computed for the one-third
        ' (CalculoUmTerco_Fer = 1). It must also have no AdicionalTercoFerias entry. The last NOT
        ' EXISTS is left unclosed, and both callers append the ')'.
        Dim SQL As New StringBuilder
        Dim enProvDesc As New EnProventoDesconto
        Try

            'Adicionando condições comuns.
            With SQL
                .AppendLine("	AND FeriasDefinit_Fer = 1  ")
                .AppendLine(String.Format("  AND ProvDescFerias.CodProvDesc_PDFer IN ({0})", enProvDesc.RemuneracaoFerias.Codigo))
                ' ISNULL turns a missing reference into 0, so a vacation without a reference is
                ' kept unless its own number is 0.
                .AppendLine("	AND Ferias.NumFer_Fer <> ISNULL(Ferias.NumFerSemUmTerco_Fer, 0)  ")
                .AppendLine("	AND NOT EXISTS(")
                .AppendLine("					SELECT 1 FROM Ferias AS Fer")
                .AppendLine("						WHERE Fer.DataAnoAq_Fer = Ferias.DataAnoAq_Fer ")
                .AppendLine("						AND Fer.NumCapRH_Fer  = Ferias.NumCapRH_Fer")
                .AppendLine("						AND fer.NumFerSemUmTerco_Fer = Ferias.NumFer_Fer")
                .AppendLine("						AND fer.CalculoUmTerco_Fer	= 1	")
                'Condição sql ao ser importação.
                If (validaEfetivadas = True) Then
                    .AppendLine("					AND fer.FeriasDefinit_Fer = 1	")
                End If
                .AppendLine("	)")
                .AppendLine("	AND NOT EXISTS( SELECT 1 FROM ProvDescFerias  ")
                .AppendLine("					WHERE DataAnoAq_PDFer = DataAnoAq_Fer ")
                .AppendLine("						AND NumCapRH_PDFer  = NumCapRH_Fer ")
                .AppendLine("						AND NumFer_PDFer    = NumFer_Fer ")
                .AppendLine(String.Format("						AND CodProvDesc_PDFer IN ({0})", enProvDesc.AdicionalTercoFerias.Codigo))
            End With

            'Retornar sql de busca de férias SEM o terço.
            Return SQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>        
    ''' Retorna as férias SEM o terço para um determinado período
    ''' </summary>
    ''' <param name="numCapRh">Número da capacitação.</param>
    ''' <param name="anoAquisitivo">Ano aquisitivo da férias COM o terço.</param>
    ''' <param name="validaEfetivadas">Válida se as férias foram efetivadas</param>
    ''' <returns>Recordset contendo registros com informações das férias com terço</returns>
    ''' <history>
    ''' 30/08/2022   
    ''' Criação do método.
    ''' </history> 
    Public Function RetornaFeriasSemUmtercoNoPeriodoAq(ByVal numCapRh As String, Optional ByVal anoAquisitivo As String = "", Optional ByVal validaEfetivadas As Boolean = False) As Recordset
        ' Runs the SQL from RetornaSqlFeriasSemUmTerco with the same arguments and returns the
        ' Recordset from ExecuteSql.
        Dim feriasObj As New Ferias

        Try
            Return feriasObj.ExecuteSql(RetornaSqlFeriasSemUmTerco(numCapRh, anoAquisitivo, validaEfetivadas), Nothing, CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>        
    ''' Válida e retorna uma mensagem com informações dos funcionários que possuem férias SEM um terço.
    ''' </summary>
    ''' <param name="strEmpresas">Número das empresas carregadas na tela de férias SEM tercço.</param>
    ''' <returns>String contendo mensagens dos funcionários que possuem férias sem o terço, tabuladas em colunas.</returns>
    ''' <history>
    ''' 30/08/2022   
    ''' Criação do método.
    ''' </history>
    Public Function ConsultaMsgFuncionarioComFeriasSemUmTerco(ByVal strEmpresas As String) As String
        ' For the given companies, lists employees who are not interns and not in situation 1 or 5
        ' and who have definitive vacations without the one-third addition. It uses the
        ' definitive-only variant of the condition. Returns an empty string when there are none.
        ' Otherwise it returns a heading, a pipe-separated header and one pipe-separated line per
        ' vacation, laid out by DevolveMensagensEmColunas.
        Dim sqlMensagem As New StringBuilder
        ' Declared as Object, so DevolveMensagensEmColunas is resolved by late binding at run
        ' time.
        Dim gerCalculo As Object = New GerCalculoFolha
        Dim feriasObj As New Ferias
        Dim RSferias As New Recordset

        Try
            With sqlMensagem
                .AppendLine("    SELECT DISTINCT Ferias.Empresa_Fer, Ferias.Obra_Fer, CapacitacaoRH.CodPes_CapRH, CapacitacaoRH.MatFunc_CapRh, Pessoas.nome_pes, Ferias.NumFer_Fer")
                .AppendLine("      FROM Ferias")
                .AppendLine("INNER JOIN ProvDescFerias")
                .AppendLine("	ON NumCapRH_Fer  = ProvDescFerias.NumCapRH_PDFer  ")
                .AppendLine("  AND DataAnoAq_Fer = ProvDescFerias.DataAnoAq_PDFer  ")
                .AppendLine("  AND NumFer_Fer    = ProvDescFerias.NumFer_PDFer  ")
                .AppendLine("INNER JOIN CapacitacaoRH ON Ferias.NumCapRH_Fer = CapacitacaoRH.Num_CapRH")
                .AppendLine("INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
                .AppendLine(String.Format("    WHERE Empresa_Fer IN ({0})", SomenteListaNumerica(strEmpresas)))
                .AppendLine("        AND Estagiario_CapRH = 0")
                .AppendLine("        AND CapacitacaoRH.CodSitF_CapRH NOT IN (1,5)")
                .AppendLine(RetornaCondicaoSqlFeriasSemUmTerco(True))
                .AppendLine(")")
            End With

            RSferias = feriasObj.LoadSqlRecordset(sqlMensagem.ToString, Nothing, CommandTypeEnum.adCmdText)

            If (RSferias.EOF) Then
                'Não existem férias SEM um terço.
                Return ""
            Else
                'Limpando para reutilização.
                sqlMensagem.Clear()
            End If

            ' The builder is reused for the message text, which starts with a line break.
            sqlMensagem.AppendLine()

            sqlMensagem.AppendLine("Funcionários que não possuem adicional de 1/3 pagos na concessão de férias:")
            'Cabeçalho que será tabulado em colunas
            sqlMensagem.AppendLine("EMPRESA|OBRA|FUNCIONÁRIO|MATRÍCULA|NOME|NUM. FÉRIAS")

            'Preenchendo com detalhes
            While RSferias.EOF() = False
                ' Fields are joined with '|' in the same order as the header, one line per
                ' recordset row.
                sqlMensagem.AppendLine(RSferias.Fields("Empresa_Fer").Value & "|" & RSferias.Fields("Obra_Fer").Value & "|" & RSferias.Fields("CodPes_CapRH").Value & "|" &
                                        RSferias.Fields("MatFunc_CapRh").Value & "|" & RSferias.Fields("nome_pes").Value & "|" & RSferias.Fields("NumFer_Fer").Value)
                RSferias.MoveNext()
            End While

            'Adicionando tabulação das colunas da string criada
            Return gerCalculo.DevolveMensagensEmColunas(sqlMensagem.ToString, "9;7;16;16;60")
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Validando a data inicial de férias com base a data admissão da pessoa."

    ''' <summary>
    ''' Returns one 'code - description' line for each earning or deduction code of the employee's
    ''' vacation entries in payroll month mesFolha whose definition has AtInat_PD = 1. An empty
    ''' string means none qualify. The full search is loaded once into RSvalidacao, then each code
    ''' is looked up by a second call that receives it.
    ''' </summary>
    Public Function ValidaRubricasInativasNasFerias(ByVal numCapRH As Integer, ByVal empresa As Integer, ByVal mesFolha As Date) As String

        Dim provDesc As Integer
        Dim mensagem As String
        Dim profdesc As New GerProventoDesconto
        Dim RSvalidacao As New Recordset
        Dim RsBuscaProvDesc As New Recordset

        Try

            mensagem = ""

            With New ProvDescFerias
                .Where.DataFolha_PDFer.Value = mesFolha
                .Where.NumCapRH_PDFer.Value = numCapRH
                .Query.Load("AND")
                ' Without vacation entries for that month, both searches are skipped and the empty
                ' message is returned.
                If .RowCount > 0 Then

                    RSvalidacao = profdesc.CarregaBuscaProvDescTotal(0, RSvalidacao, numCapRH, empresa, "", False, True, True, True, "", False, "", True)

                    ' Reads the current entry's code on each pass and advances with MoveNext at
                    ' the end, so the entries are visited in load order.
                    For provDesc = 0 To .RowCount - 1

                        RsBuscaProvDesc = profdesc.CarregaBuscaProvDescTotal(5, RSvalidacao, numCapRH, empresa, .CodProvDesc_PDFer, True, True, True, True, "", False, "", True)

                        If RsBuscaProvDesc.EOF = False Then
                            If RsBuscaProvDesc.Fields("AtInat_PD").Value = 1 Then
                                mensagem = mensagem & String.Format("{0} - {1}{2}", .CodProvDesc_PDFer, RsBuscaProvDesc.Fields("Descricao_PD").Value, vbCrLf)
                            End If
                        End If

                        .MoveNext()
                        RsBuscaProvDesc = Nothing

                    Next provDesc

                    RSvalidacao = Nothing

                End If

            End With

            Return mensagem

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks only at the employee's latest definitive vacation not computed for the one-third,
    ''' ordered by acquisition date, then start date, descending. True only when dataReferencia is
    ''' that vacation's start and its end is 29 days later; a vacation from 01/03/2024 to 30/03/2024
    ''' checked with 01/03/2024 gives True. With no such vacation both differences stay 0 and the
    ''' result is False.
    ''' </summary>
    Public Function VerificarSeFeriasNaDataReferencia(ByVal numCapRh As Integer, ByVal dataReferencia As Date) As Boolean
        Dim SQL As New StringBuilder
        Dim feriasObj As New Ferias
        Dim RSferias As Recordset
        Dim dataInicioFerias, dataFimFerias As Date
        Dim diferencaMesInicio, diferencaMesFim As Integer

        Try

            SQL.AppendLine("SELECT *")
            SQL.AppendLine("FROM Ferias ")
            SQL.AppendLine(String.Format("WHERE NumCapRH_Fer = {0}", numCapRh))
            SQL.AppendLine(String.Format(" AND FeriasDefinit_Fer = {0}", CByte(enumSimNao.Sim)))
            SQL.AppendLine(String.Format("AND CalculoUmTerco_Fer = {0}", CByte(enumSimNao.Nao)))
            SQL.AppendLine("ORDER BY DataAnoAq_Fer DESC, DataInicio_Fer DESC")

            RSferias = feriasObj.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            If Not RSferias.EOF Then
                dataInicioFerias = CDate(RSferias.Fields("DataInicio_Fer").Value)
                dataFimFerias = CDate(RSferias.Fields("DataTermino_Fer").Value)

                'Talvez esteja o inicio ou o final de férias.
                diferencaMesInicio = DateDiff(DateInterval.Day, dataReferencia, dataInicioFerias)
                diferencaMesFim = DateDiff(DateInterval.Day, dataReferencia, dataFimFerias)

            End If

            Return diferencaMesInicio = 0 And diferencaMesFim = 29
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Métodos Privados"

    Public Function AdicionaMensagemInicio(ByVal mensagemAlerta As String, ByVal mensagemInicio As String) As String
        Return mensagemInicio & vbCrLf & mensagemAlerta
    End Function

    ''' <summary>
    ''' Appends novoErro to the running message; an empty novoErro returns the message untouched.
    ''' For exclusions the error goes on a new line with no pipes. Otherwise line breaks inside
    ''' novoErro are removed, and from the second error on it is preceded by a line break and the
    ''' pipe prefix for validando; a value outside TipoValidacao gives no prefix. Example for an
    ''' acquisition check: adding 'A' to '' gives 'A', then adding 'B' gives 'A', a line break and
    ''' '| | | | |B'.
    ''' </summary>
    Public Function AdicionaErro(ByVal mensagemAlerta As String, ByVal novoErro As String, ByVal validando As Byte, ByVal ehExclusao As Boolean) As String
        Dim pipesAPartirDoSegundoErro As String = "", pipesPrimeiroErro As String = ""

        If novoErro = "" Then
            Return mensagemAlerta
        ElseIf ehExclusao Then 'qdo exclusão, os erros não tem pipe e são sempre exibidos
            Return mensagemAlerta & vbCrLf & novoErro
        Else

            If validando = TipoValidacao.AQUISICAO Then      'em validação de aquisição de férias
                pipesAPartirDoSegundoErro = PIPES_MENSAGEM_VALIDACAO_AQF
            ElseIf validando = TipoValidacao.PROGRAMACAO Then
                pipesAPartirDoSegundoErro = PIPES_MENSAGEM_VALIDACAO_PRGF
            End If

            If mensagemAlerta <> "" Then
                pipesPrimeiroErro = vbCrLf & pipesAPartirDoSegundoErro
            End If

            Return mensagemAlerta & pipesPrimeiroErro & Replace(novoErro, vbCrLf, "")
        End If
    End Function

    ''' <summary>
    ''' AQUISICAO is 0 and PROGRAMACAO is 1 by the Visual Basic enum defaults; AdicionaErro compares
    ''' them with a Byte argument.
    ''' </summary>
    Public Enum TipoValidacao
        AQUISICAO
        PROGRAMACAO
    End Enum

    Public Function ObtenhaQuantidadeMaximaDiasDireito() As Integer
        Return MAXIMO_DIAS_DE_DIREITO_PERIODO
    End Function

    ''' <summary>
    ''' Returns an inclusive end date: a start of 01/07/2024 with 10 days gives 10/07/2024. Day
    ''' counts below 1 or above 30 return an empty string instead of a date. A valid date is
    ''' returned as text in the current culture's default format.
    ''' </summary>
    Public Function CalculaDataFinalProgramacao(ByVal dataInicioProgramacao As Date, ByVal quantidadeDiasFerias As Integer) As String

        If (quantidadeDiasFerias > 0 And quantidadeDiasFerias <= MAXIMO_DIAS_DE_DIREITO_PERIODO) Then
            'primeiro dia já esta contado, por isso tira-se 1 do total de dias a somar a data inicial
            Return dataInicioProgramacao.AddDays(quantidadeDiasFerias - 1).ToString()
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Indica se algum dia do aquisitivo informado gerou perda
    ''' </summary>
    ''' <param name="numCapRH">Número da pessoa</param>
    ''' <param name="anoAquisicao">Ano aquisitivo que pode ter gerado perda de férias</param>
    ''' <returns>Verdadeiro caso tenha gerado perda e Falso caso não tenha gerado perda</returns>
    ''' <history>
    ''' Versão 10.6.0.
    ''' 29/04/2021.
    ''' </history>
    Public Function PeriodoGerouPerdaFerias(ByVal numCapRH As Integer, ByVal anoAquisicao As String) As Boolean
        ' ValidaSeGerouPerdaFerias relies on this check. The acquisition date is converted with
        ' CDate and written in quotes in its default text form.
        Dim sql As String

        Try

            Using licFuncPerdaAqFerias As New LicFuncPerdaAqFerias
                sql = "SELECT * " &
                      "  FROM LicFuncPerdaAqFerias" &
                      String.Format(" WHERE DataAnoAq_LfPAqF = '{0}' ", CDate(anoAquisicao)) &
                      String.Format("   AND NumCapRH_LfPAqF  =  {0} ", numCapRH)

                licFuncPerdaAqFerias.loadDefaultView(sql)

                If licFuncPerdaAqFerias.RowCount > 0 Then
                    'Caso tenha gerado perda, retorna verdadeiro
                    Return True
                Else
                    Return False
                End If

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts the employee's periods with pending days whose end lies more than 12 calendar months
    ''' before now, and writes that count to FeriasVenc_CapRH. DateDiff by month counts month
    ''' boundaries. An end of 31/01/2023 checked on 01/02/2024 gives 13 and is counted; an end of
    ''' 01/02/2023 gives 12 and is not.
    ''' </summary>
    Private Sub AtualizaQuantidadeFeriasVencidasCapRH(ByVal numCapRH As Integer)
        Dim qtdeFeriasVencidas As Double = 0
        Dim strSql As String
        Dim rsAqFerias As New Recordset
        Try

            Using AqFeriasObj As New AqFerias

                strSql = "SELECT *  " & _
                         "FROM AqFerias " & _
                         String.Format(" WHERE NumCapRH_AqF = {0} ", numCapRH) & _
                         "   AND QtdeDiasPend_AqF > 0 "

                rsAqFerias = AqFeriasObj.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdStoredProc)

                If Not rsAqFerias.EOF Then
                    rsAqFerias.MoveFirst()
                    ' Loops RecordCount times from the first row, moving forward once per pass.
                    For Ctrl As Integer = 0 To rsAqFerias.RecordCount - 1
                        Dim dtFinAq As Date = rsAqFerias.Fields("DataFim_AqF").Value
                        If CInt(DateDiff(DateInterval.Month, dtFinAq, Now)) > 12 Then
                            qtdeFeriasVencidas += 1
                        End If
                        rsAqFerias.MoveNext()
                    Next
                End If

                ' When no period qualifies, the UPDATE writes 0 to FeriasVenc_CapRH.
                strSql = String.Format("UPDATE CapacitacaoRH SET FeriasVenc_CapRH = {0} ", qtdeFeriasVencidas) &
                         String.Format("                     WHERE Num_CapRH      = {0} ", numCapRH)
                AqFeriasObj.ExecuteSql(strSql, Nothing, CommandTypeEnum.adCmdText, 0)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Start date for the employee's next acquisition period: the day after the latest period's
    ''' end, or dataBaseFerias when the employee has no period yet. When the latest end is 27
    ''' February and the next day falls in a leap year, VerificaInicioPeriodoAnoBissexto may move
    ''' the start to 29 February. For example, a latest end of 27/02/2024, with some period having
    ''' started on a 29th, gives 29/02/2024 instead of 28/02/2024.
    ''' </summary>
    Public Function RetornadataCriacaoPeriodoAq(ByVal numCapRH As Integer, ByVal dataBaseFerias As Date) As Date
        Dim sql As String

        Try

            Using aqFerias As New AqFerias
                sql = " SELECT DataAnoAq_AqF, DataIni_AqF, DataFim_AqF FROM AqFerias " &
                      String.Format(" WHERE NumCapRH_AqF = {0}", numCapRH) &
                      " ORDER BY DataFim_AqF DESC "

                aqFerias.LoadDefaultView(sql)
                If aqFerias.RowCount > 0 Then
                    Dim dataFinal As Date

                    ' Rows are ordered by end date descending, so GetColumn reads the latest
                    ' period here.
                    dataFinal = DateAdd("d", 1, CDate(aqFerias.GetColumn("DataFim_AqF")))
                    If CDate(aqFerias.GetColumn("DataFim_AqF")).Month = 2 And CDate(aqFerias.GetColumn("DataFim_AqF")).Day = 27 And VerificaAnoBissexto(dataFinal.Year) Then
                        VerificaInicioPeriodoAnoBissexto(dataFinal, aqFerias)
                    End If
                    Return dataFinal
                Else
                    Return dataBaseFerias
                End If
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The end date is the start plus twelve months minus one day: 01/03/2023 gives 29/02/2024 and
    ''' 15/06/2023 gives 14/06/2024. If it lands on 27 February of a leap year, the employee's
    ''' periods are loaded newest first for VerificaInicioPeriodoAnoBissexto. For example, a start
    ''' of 28/02/2023 gives 27/02/2024, which becomes 28/02/2024 when some period started on a 29th.
    ''' </summary>
    Public Function RetornaDataFimCriacaoPeriodoAq(ByVal dataCriacaoPeriodo As Date, ByVal numCapRH As Integer) As Date
        Dim dataFinal As Date
        Dim aqFerias As New AqFerias

        Try
            dataFinal = DateAdd("m", 12, dataCriacaoPeriodo)
            dataFinal = DateAdd("d", -1, dataFinal)

            If dataFinal.Month = 2 And dataFinal.Day = 27 And VerificaAnoBissexto(dataFinal.Year) Then
                aqFerias.Where.NumCapRH_AqF.Value = numCapRH
                aqFerias.Query.AddOrderBy("DataFim_AqF", WhereParameter.Dir.DESC)
                aqFerias.Query.Load("AND")
                If (aqFerias.RowCount > 0) Then
                    VerificaInicioPeriodoAnoBissexto(dataFinal, aqFerias)
                End If
            End If

            Return dataFinal

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds one day to data in place, through ByRef, when a period from the current row onward
    ''' started on day 29 of any month and the next day is still in February. It stops at the first
    ''' such period. This turns 27/02/2024 into 28/02/2024, which makes the next period start on
    ''' 29/02/2024. It also moves the cursor of the aqFerias passed in.
    ''' </summary>
    Public Sub VerificaInicioPeriodoAnoBissexto(ByRef data As Date, ByVal aqFerias As AqFerias)

        Try

            For i As Integer = 0 To aqFerias.RowCount - 1
                ' GetColumn reads the current row; the MoveNext at the end of each pass moves on
                ' to the next period.
                If CDate(aqFerias.GetColumn("DataIni_AqF")).Day = 29 Then
                    If DateAdd("d", 1, data).Month = 2 Then
                        data = DateAdd("d", 1, data)
                        Exit For
                    End If
                End If
                aqFerias.MoveNext()
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sums the employee's programmed days in the acquisition year. Only programmings linked to a
    ''' computed vacation count, through the inner join to Ferias on the vacation number. When the
    ''' summed value is not numeric, it returns the 30-day maximum; for example, a sum of 20 returns
    ''' 20 and a sum of 35 returns 0.
    ''' </summary>
    Public Function ObtenhaQtdeDiasPendentes(ByVal numCapRH As Integer, ByVal anoAquisicao As String) As Integer
        Dim sql As String
        Dim qtdeAtual As Integer = 0

        Try
            sql = " SELECT SUM(QtdeDias_PrgF) AS QuantidadeDias " &
                  " FROM ProgramacaoFer " &
                  " INNER JOIN AqFerias ON AqFerias.NumCapRH_AqF = ProgramacaoFer.NumCapRH_PrgF AND AqFerias.DataAnoAq_AqF = ProgramacaoFer.DataAnoAq_PrgF" &
                  " INNER JOIN Ferias ON ProgramacaoFer.NumCapRH_PrgF = Ferias.NumCapRH_Fer AND ProgramacaoFer.DataAnoAq_PrgF = Ferias.DataAnoAq_Fer AND ProgramacaoFer.NumFer_PrgF = Ferias.NumFer_Fer" &
                  String.Format(" WHERE    NumCapRH_PrgF   = {0} ", numCapRH) &
                  String.Format(" AND YEAR(DataAnoAq_PrgF) = {0}", Year(anoAquisicao))

            Using aqFerias As New AqFerias
                aqFerias.LoadDefaultView(sql)
                If aqFerias.RowCount > 0 Then
                    ' IsNumeric is False for the DBNull that SUM yields when no programming
                    ' matches, so that case returns the maximum.
                    If IsNumeric(aqFerias.GetColumn("QuantidadeDias")) Then
                        qtdeAtual = CInt(aqFerias.GetColumn("QuantidadeDias"))
                    Else
                        Return ObtenhaQuantidadeMaximaDiasDireito()
                    End If
                End If

                'se qtde for inválida, deixa o total de dias do direito fora do Ano Aquisição para que o usuário pode ser obrigado a informar algum número
                If qtdeAtual > MAXIMO_DIAS_DE_DIREITO_PERIODO Then qtdeAtual = 0

            End Using

            Return qtdeAtual

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Correlated expression for QtdeDiasEfetivados: days of the period's definitive vacations plus
    ''' the AbonoPecuniario quantity of definitive vacations in the same acquisition year, such as
    ''' 20 + 10 = 30. Only the abono part is wrapped in ISNULL, so the result is NULL when the
    ''' period has no definitive vacation. It needs an outer query that exposes NumCapRH_AqF and
    ''' DataAnoAq_AqF.
    ''' </summary>
    Private Function ObtenhaConsultaDiasEfetivados() As String
        Try
            Return "    ((SELECT SUM(Fer1.QtdeDias_Fer) AS DiasFeriasDefinitivas " &
                   "      FROM Ferias Fer1 " &
                   "     WHERE Fer1.NumCapRH_Fer = NumCapRH_AqF " &
                   "       AND Fer1.DataAnoAq_Fer = DataAnoAq_AqF " &
                   "       AND Fer1.FeriasDefinit_Fer = 1)  + " &
                   " ISNULL((SELECT SUM(Qtde_PDFer) AS DiasAbono " &
                   "           FROM Ferias Fer2 " &
                   "     INNER JOIN ProvDescFerias " &
                   "             ON Fer2.NumCapRH_Fer = NumCapRH_PDFer " &
                   "            AND Fer2.DataAnoAq_Fer = DataAnoAq_PDFer " &
                   "           AND Fer2.NumFer_Fer = NumFer_PDFer " &
                   "         WHERE Fer2.NumCapRH_Fer = NumCapRH_AqF " &
                   "            AND YEAR(Fer2.DataAnoAq_Fer) = YEAR(DataAnoAq_AqF) " &
                   "           AND Fer2.FeriasDefinit_Fer = 1 " &
                   String.Format("            AND CodProvDesc_PDFer = {0}),0)) ", New EnProventoDesconto().AbonoPecuniario.Codigo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Two correlated counts per period. ContFerCalc counts all of its vacations; ContFerEmit
    ''' counts the definitive ones not computed for the one-third. The trailing comma after
    ''' ContFerEmit lets the caller's select list continue directly.
    ''' </summary>
    Private Function ObtenhaCamposContagemFeriasCalculadasEfetivadas() As String
        Dim SQL As New StringBuilder

        Try

            With SQL
                .AppendLine("(SELECT COUNT(*) ")
                .AppendLine("   FROM Ferias")
                .AppendLine("  WHERE Ferias.NumCapRH_Fer  = AqFerias.NumCapRH_AqF")
                .AppendLine("    AND Ferias.DataAnoAq_Fer = AqFerias.DataAnoAq_AqF) AS ContFerCalc,")
                .AppendLine(" (SELECT COUNT(*) FROM Ferias")
                .AppendLine("  WHERE Ferias.NumCapRH_Fer  = AqFerias.NumCapRH_AqF")
                .AppendLine("  AND Ferias.DataAnoAq_Fer   = AqFerias.DataAnoAq_AqF")
                .AppendLine("  AND Ferias.CalculoUmTerco_Fer = 0")
                .AppendLine("  AND FeriasDefinit_Fer      = 1) As ContFerEmit,")

                Return SQL.ToString()
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Yields 1 if the period has any loss record, and 0 through COALESCE when the subquery returns
    ''' no row.
    ''' </summary>
    Private Function ObtenhaConsultaGerouPerda() As String
        Try
            Return "COALESCE((SELECT TOP 1 1" &
                   "    FROM LicFuncPerdaAqFerias" &
                   "   WHERE NumCapRH_LfPAqF  = NumCapRH_AqF " &
                   "    AND DataAnoAq_LfPAqF = DataAnoAq_AqF),0)"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps only digits, commas, slashes, dots and whitespace, so '12, 34);x' becomes '12, 34'.
    ''' Nothing or an empty string is returned as given. Applied to the comma lists placed inside IN
    ''' (...).
    ''' </summary>
    Private Function SomenteListaNumerica(ByVal valor As String) As String
        If String.IsNullOrEmpty(valor) Then Return valor
        Return Regex.Replace(valor, "[^0-9,/\.\s]", "")
    End Function

    ''' <summary>
    ''' Builds '01/01/year' for each year from anoAqInicio to anoAqFim, newest first because each
    ''' one is prepended: 2020 and 2022 give '01/01/2022,01/01/2021,01/01/2020'. Mid then drops the
    ''' trailing comma. If the start year is after the end year, the list stays empty and Mid gets
    ''' length -1, which raises ArgumentException.
    ''' </summary>
    Public Function ObtenhaAnosDoPeriodoInformado(ByVal anoAqInicio As String, ByVal anoAqFim As String) As String
        Dim listaAnos As String
        Dim i As Integer
        Try

            listaAnos = ""

            For i = Integer.Parse(anoAqInicio) To Integer.Parse(anoAqFim)
                listaAnos = String.Format("01/01/{0},", i.ToString) & listaAnos
            Next

            Return Mid(listaAnos, 1, Len(listaAnos) - 1)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o primeiro número de sequencia de programação de férias para o período informado
    ''' Exemplo: para período de férias que possui programações 1 e 2, retorna 3
    ''' </summary>
    ''' <param name="numCapRH">Número da capacitação da pessoa</param>
    ''' <param name="anoAquisicao">Ano aquisitivo onde deverá ser verificado o número de programação livre</param>
    ''' <returns>O primeiro número de programação sequencial livre para o período de férias</returns>
    Public Function RetornaPrimeiroNumeroLivreProgramacao(ByVal numCapRH As Integer, ByVal anoAquisicao As String) As Integer
        ' The candidates are sequence numbers 1 to 4. Each existing programming removes its
        ' number, and the smallest one left is returned: programmings 1 and 3 leave 2. When all
        ' four exist the result is 0.
        Dim RS As New Recordset
        Dim sequenciaSugerida As Integer
        Dim listaNumeros As New List(Of Integer) From {1, 2, 3, 4}

        Try
            RS = BuscaProgramacoesFerias(CStr(numCapRH), anoAquisicao).DefaultView
            While Not RS.EOF
                ' List.Remove returns False and changes nothing for numbers outside 1 to 4.
                listaNumeros.Remove(RS.Fields("Num_PrgF").Value)
                RS.MoveNext()
            End While

            sequenciaSugerida = If(listaNumeros.Count > 0, listaNumeros.First, 0)

            Return sequenciaSugerida
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o último ano aquisitivo de férias da pessoa informada
    ''' </summary>
    ''' <param name="numCapRH">Número da capacitação da pessoa</param>
    ''' <returns>Último ano aquisitivo de férias da pessoa</returns>
    ''' <history>
    ''' Versão 10.3.0.178.
    ''' 10/03/2019.
    ''' </history>
    Public Function RetornaUltimoAnoAquisicao(ByVal numCapRH As Integer) As String
        ' Returns DataAnoAq_AqF from the last row of BuscaAquisicoesFerias' result, or an empty
        ' string when the employee has no period.
        Dim RS As Recordset
        Dim retorno As String

        Try
            RS = New Recordset
            RS = BuscaAquisicoesFerias(numCapRH).DefaultView
            If Not RS.EOF Then
                RS.MoveLast()
                retorno = RS.Fields("DataAnoAq_AqF").Value
            Else
                retorno = ""
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos para cálculo do terço da concessão de férias da folha do mês de concessão"
    ''' <summary>
    ''' Retorna o valor do Adic de 1/3 com Remuneração da Concessão de Férias para determinado funcionário
    ''' </summary>
    ''' <param name="numCapRh">Número da capacitação do funcionário.</param>
    ''' <param name="numFer">Número das férias selecionado for referência de pagamento.</param>
    ''' <param name="DataAnoAquisicao">Ano aquisitivo do férias paga.</param>
    ''' <returns>Recordset com as Rubricas.</returns>
    ''' <history>
    ''' Versão 10.6.0.663.
    ''' 17/03/2023.
    ''' </history>
    Public Function RetornarValorAdicUmTercomComRemuneracaoDaConcessao(ByVal numCapRh As Integer, ByVal numFer As Integer, ByVal DataAnoAquisicao As Date) As Recordset
        ' Returns one row per rubric and quantity, with a third of the summed value: a sum of 3000
        ' gives ValorUmTerco 1000. The values come from three sources merged with UNION: the
        ' vacation's ProvDescFerias entries, and the ProvDescCalcMes and ProvDescCalc entries tied
        ' to this vacation through MovFunc. UNION drops rows that are identical in all three
        ' columns across sources.
        Dim objFerias As New Ferias
        Dim SQL As New StringBuilder
        Dim gerProvDesc As New GerProventoDesconto
        Dim enProvDesc As New EnProventoDesconto
        ' Comma-separated fixed-event code lists. The list for 50 filters the ProvDescFerias
        ' branch, and the list for 51 filters both payroll branches.
        Dim RubricasDespLicença As String = gerProvDesc.GetEventosFixos(50, False, ",")
        Dim RubricasDespLicançaDevolução As String = gerProvDesc.GetEventosFixos(51, False, ",")

        Try
            With SQL
                .AppendLine("SELECT Rubrica, QtdeRubrica, ISNULL(SUM (Valor), 0)/3 AS ValorUmTerco")
                .AppendLine("FROM (")
                .AppendLine("       SELECT CodProvDesc_PDFer AS Rubrica,  ISNULL(SUM(Qtde_PDFer), 0) As QtdeRubrica, ISNULL(SUM(Valor_PDFer),0) AS Valor	")
                .AppendLine("       FROM ProvDescFerias")
                .AppendLine(String.Format("      WHERE ProvDescFerias.CodProvDesc_PDFer IN ( {0} )", RubricasDespLicença))
                .AppendLine(String.Format("          AND NumCapRH_PDFer = {0}", numCapRh))
                .AppendLine(String.Format("          AND DataAnoAq_PDFer =  {0}", FormatarDataBD(DataAnoAquisicao, False)))
                .AppendLine(String.Format("          AND NumFer_PDFer = {0}", numFer))
                .AppendLine("       GROUP BY CodProvDesc_PDFer")
                .AppendLine("       UNION")
                ' Difference codes are renamed to the payroll remuneration and abono codes, so
                ' they group with the matching rubric in the outer query; other codes pass through
                ' through ELSE.
                .AppendLine(String.Format("      SELECT CASE WHEN CodProvDesc_PDCM = {0} THEN {1}", enProvDesc.DifRemuneracaoFerias.Codigo, enProvDesc.RemuneracaoFeriasFolha.Codigo))
                .AppendLine(String.Format("                  WHEN CodProvDesc_PDCM = {0}   THEN {1}", enProvDesc.DifAbonoPecuniario.Codigo, enProvDesc.AbonoPecuniarioFolha.Codigo))
                .AppendLine("              ELSE CodProvDesc_PDCM END AS Rubrica, ISNULL(SUM(Qtde_PDCM), 0) AS QtdeRubrica, ISNULL(SUM(Valor_PDCM), 0) AS Valor")
                .AppendLine("       FROM ProvDescCalcMes ")
                .AppendLine("       INNER JOIN MovFunc ON MovFunc.NumCapRH_MovF = ProvDescCalcMes.NumCapRH_PDCM")
                .AppendLine("           AND  MovFunc.CodProvDesc_MovF = ProvDescCalcMes.CodProvDesc_PDCM")
                .AppendLine("           AND MovFunc.MesMov_MovF = ProvDescCalcMes.DataFolha_PDCM")
                .AppendLine(String.Format("      WHERE NumCapRH_PDCM = {0}", numCapRh))
                .AppendLine(String.Format("          AND DataAnoAq_MovF = {0}", FormatarDataBD(DataAnoAquisicao, False)))
                .AppendLine(String.Format("          AND NumFer_MovF = {0}", numFer))
                .AppendLine(String.Format("          AND CodProvDesc_PDCM IN ({0}) ", RubricasDespLicançaDevolução))
                .AppendLine("       GROUP BY CodProvDesc_PDCM")
                .AppendLine("       UNION")
                .AppendLine(String.Format("      SELECT CASE WHEN CodProvDesc_PDC = {0} THEN {1}", enProvDesc.DifRemuneracaoFerias.Codigo, enProvDesc.RemuneracaoFeriasFolha.Codigo))
                .AppendLine(String.Format("                  WHEN CodProvDesc_PDC = {0}   THEN {1}", enProvDesc.DifAbonoPecuniario.Codigo, enProvDesc.AbonoPecuniarioFolha.Codigo))
                .AppendLine("              ELSE CodProvDesc_PDC END AS Rubrica, ISNULL(SUM(Qtde_PDC), 0) AS QtdeRubrica, ISNULL(SUM(Valor_PDC), 0) AS Valor")
                .AppendLine("       FROM ProvDescCalc")
                .AppendLine("       INNER JOIN MovFunc ON MovFunc.NumCapRH_MovF = ProvDescCalc.NumCapRH_PDC")
                .AppendLine("           AND MovFunc.MesMov_MovF = ProvDescCalc.DataFolha_PDC")
                .AppendLine("           AND  MovFunc.CodProvDesc_MovF = ProvDescCalc.CodProvDesc_PDC")
                .AppendLine(String.Format("      WHERE NumCapRH_PDC = {0}", numCapRh))
                .AppendLine(String.Format("          AND DataAnoAq_MovF =  {0}", FormatarDataBD(DataAnoAquisicao, False)))
                .AppendLine(String.Format("          AND NumFer_MovF = {0}", numFer))
                .AppendLine(String.Format("          AND CodProvDesc_PDC IN ({0})", RubricasDespLicançaDevolução))
                .AppendLine("        GROUP BY CodProvDesc_PDC")
                .AppendLine("   ) TabTotalUmTerco")
                ' Grouping by quantity as well keeps rows of the same rubric with different
                ' quantities apart.
                .AppendLine("GROUP BY  Rubrica, QtdeRubrica")

                Return objFerias.LoadSqlRecordset(.ToString(), Nothing, CommandTypeEnum.adCmdText)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when another vacation of the same employee and acquisition date points to numFer
    ''' through NumFerSemUmTerco_Fer.
    ''' </summary>
    Public Function ValidarSeFeriasTemVinculoComAdicUmterco(ByVal numCapRh As Integer, ByVal numFer As Integer, ByVal DataAnoAquisicao As Date) As Boolean
        Dim objFerias As New Ferias
        Dim RSFerias As New Recordset
        Dim SQL As New StringBuilder

        Try

            With SQL
                .AppendLine("SELECT NumFer_Fer")
                .AppendLine("FROM ferias")
                .AppendLine(String.Format("WHERE NumCapRH_Fer = {0}", numCapRh))
                .AppendLine(String.Format("AND DataAnoAq_Fer =  {0}", FormatarDataBD(DataAnoAquisicao, False)))
                .AppendLine(String.Format("AND NumFerSemUmTerco_Fer = {0}", numFer))

                Return objFerias.LoadSqlRecordset(.ToString, Nothing, CommandTypeEnum.adCmdText).RecordCount > 0
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the employee's vacations whose start (DataIniFerias_Fer) is not after the FinalMes
    ''' bound of dataFolha and that have no AdicionalTercoFerias entry. They must also not be
    ''' referenced by another vacation's NumFerSemUmTerco_Fer and must not reference one themselves.
    ''' The LEFT JOIN to the union of paid and referenced keys, followed by IS NULL, keeps only
    ''' vacations missing from that union.
    ''' </summary>
    Public Function RetornaFeriasSemUmTercoPorDataReferencia(ByVal numCapRh As Integer, ByVal dataFolha As Date) As Recordset
        Dim objFerias As New Ferias
        Dim SQL As New StringBuilder
        Dim RSFerias As New Recordset
        Dim enProvDesc As New EnProventoDesconto

        Try

            With SQL
                .AppendLine("SELECT NumCapRH_Fer, DataAnoAq_Fer, NumFer_Fer, QtdeDias_Fer AS QtdeDias, QtdeDiasAbono_Fer AS QtdeDiasAbono FROM Ferias")
                .AppendLine("LEFT JOIN(")
                .AppendLine("        SELECT NumCapRH_PDFer, DataAnoAq_PDFer, NumFer_PDFer FROM ProvDescFerias")
                .AppendLine(String.Format("        WHERE CodProvDesc_PDFer = {0}", enProvDesc.AdicionalTercoFerias.Codigo))
                .AppendLine("            UNION")
                .AppendLine("        SELECT NumCapRH_Fer, DataAnoAq_Fer, NumFerSemUmTerco_Fer FROM Ferias")
                .AppendLine("        WHERE NumFerSemUmTerco_Fer IS NOT NULL")
                .AppendLine("    ) AS FeriasComUmTerco ON NumCapRH_Fer = NumCapRH_PDFer AND DataAnoAq_Fer = DataAnoAq_PDFer AND NumFer_Fer = NumFer_PDFer")
                .AppendLine("WHERE NumCapRH_PDFer IS NULL")
                .AppendLine(String.Format("AND NumFerSemUmTerco_Fer IS NULL AND DataIniFerias_Fer <= {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, dataFolha), False)))
                .AppendLine(String.Format("AND NumCapRH_Fer = {0}", numCapRh))

                Return objFerias.LoadSqlRecordset(.ToString, Nothing, CommandTypeEnum.adCmdText)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns, per acquisition period of the employee, the pending days, the days taken plus abono
    ''' (QtdeFer) and the definitive flag, along with employee name and dates. The derived table
    ''' combines periods with definitive vacations, summed, and periods without any, with zero days,
    ''' kept only if they start by the FinalMes bound of DataFinal. Years in PeriodoAqPerdido are
    ''' left out. AnoPeriodoAquisitivo 0 means all years with a vacation start limit; any other
    ''' value keeps that one year.
    ''' </summary>
    Public Function FeriasEfetivadasPorPeriodo(ByVal numCapRh As Integer, ByVal AnoPeriodoAquisitivo As Integer, ByVal PeriodoAqPerdido As String, ByVal DataFinal As Date, ByVal calculoUmTerco As Boolean) As Recordset
        Dim SQL As New StringBuilder
        Dim enProvDesc As New EnProventoDesconto
        Dim RSFerias As New Recordset
        Dim objFerias As New Ferias

        Try

            With SQL

                .AppendLine(" SELECT p.nome_pes, cr.CodPes_CapRH, cr.dtAdimissao_CapRH, cr.DataFerias_CapRh, NumCapRH_AqF, DataAnoAq_AqF, DataIni_AqF, DataFim_AqF")
                If calculoUmTerco = True Then
                    ' With calculoUmTerco, days of vacations still lacking the one-third move from
                    ' taken back to pending. Pending 10, taken 25 and 15 such days give pending 25
                    ' and taken 10; periods without such vacations keep their figures.
                    .AppendLine(",CASE WHEN TabSemUmTerco.QtdeDias IS NOT NULL THEN (QtdeDiasPend_AqF + TabSemUmTerco.QtdeDias) ELSE QtdeDiasPend_AqF END AS QtdeDiasPend_AqF")
                    .AppendLine(",CASE WHEN TabSemUmTerco.QtdeDias IS NOT NULL THEN Coalesce(SUM((QtdeDias_Fer + COALESCE(QtdeDiasAbono_Fer,0)) ) - TabSemUmTerco.QtdeDias,0) ELSE Coalesce(SUM((QtdeDias_Fer + COALESCE(QtdeDiasAbono_Fer,0)) ),0) END AS QtdeFer")
                Else
                    .AppendLine(",QtdeDiasPend_AqF, Coalesce(SUM((QtdeDias_Fer + COALESCE(QtdeDiasAbono_Fer,0)) ),0) AS QtdeFer")
                End If

                .AppendLine(" ,FeriasDefinit_Fer FROM (")

                .AppendLine("       SELECT AQ.NumCapRH_AqF, AQ.DataAnoAq_AqF, AQ.DataIni_AqF, AQ.DataFim_AqF, AQ.QtdeDiasPend_AqF, AQ.Anexos_AqF, ")
                .AppendLine("              AQ.PagarAbono_AqF, AQ.AntecipaDecTerc_AqF, AQ.AbonoAntesDepois_AqF, AQ.AbonoIntegral_AqF, AQ.QtdeDiasTotal_AqF, ")
                ' Sums come from the TabAbono self-join, which matches each vacation to itself on
                ' the full key, giving the period's totals of days and abono days.
                .AppendLine("              SUM(TabAbono.QtdeDias_Fer) AS QtdeDias_Fer, SUM(TabAbono.QtdeDiasAbono_Fer) AS QtdeDiasAbono_Fer,F.FeriasDefinit_Fer ")
                .AppendLine("       FROM AqFerias AQ")
                .AppendLine("       INNER JOIN Ferias F ")
                .AppendLine("             ON AQ.NumCapRH_AqF = F.NumCapRH_Fer ")
                .AppendLine("             AND AQ.DataAnoAq_AqF = F.DataAnoAq_Fer ")
                .AppendLine("             AND F.FeriasDefinit_Fer = 1")

                'Caso seja a aba do Ano Aquisitivo, seguir a regra já existente.
                If AnoPeriodoAquisitivo = 0 Then
                    ' On the acquisition-year tab (AnoPeriodoAquisitivo 0), only vacations
                    ' starting by the FinalMes bound of DataFinal count; a specific year takes all
                    ' of its vacations.
                    .AppendLine(String.Format(" AND F.DataIniFerias_Fer <= {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataFinal), False)))
                End If

                .AppendLine("       LEFT  JOIN (SELECT NumCapRH_Fer, DataAnoAq_Fer, NumFer_Fer, QtdeDias_Fer, QtdeDiasAbono_Fer")
                .AppendLine("                  FROM Ferias ) AS TabAbono ")
                .AppendLine("             ON TabAbono.NumCapRH_Fer = F.NumCapRH_Fer ")
                .AppendLine("             AND TabAbono.DataAnoAq_Fer = F.DataAnoAq_Fer ")
                .AppendLine("             AND TabAbono.NumFer_Fer = F.NumFer_Fer")

                If PeriodoAqPerdido <> "" Then
                    ' This WHERE belongs to the first branch of the UNION ALL; the second branch
                    ' repeats the year exclusion with AND after its own WHERE.
                    .AppendLine(String.Format(" WHERE YEAR(AQ.DataAnoAq_AqF) NOT IN ({0})", SomenteListaNumerica(PeriodoAqPerdido)))
                End If

                .AppendLine("       GROUP BY AQ.NumCapRH_AqF, AQ.DataAnoAq_AqF, AQ.DataIni_AqF, AQ.DataFim_AqF, AQ.QtdeDiasPend_AqF, AQ.Anexos_AqF, ")
                .AppendLine("          AQ.PagarAbono_AqF, AQ.AntecipaDecTerc_AqF, AQ.AbonoAntesDepois_AqF, AQ.AbonoIntegral_AqF, AQ.QtdeDiasTotal_AqF, f.FeriasDefinit_Fer ")
                .AppendLine("       UNION ALL ")
                .AppendLine("       SELECT AQ.NumCapRH_AqF, AQ.DataAnoAq_AqF, AQ.DataIni_AqF, AQ.DataFim_AqF, AQ.QtdeDiasPend_AqF, AQ.Anexos_AqF, ")
                .AppendLine("              AQ.PagarAbono_AqF, AQ.AntecipaDecTerc_AqF, AQ.AbonoAntesDepois_AqF, AQ.AbonoIntegral_AqF, AQ.QtdeDiasTotal_AqF, ")
                ' Zero placeholders. A UNION ALL takes its column names from the first branch, so
                ' Quantidade_FerDias is read as QtdeDias_Fer.
                .AppendLine("              0 AS Quantidade_FerDias, 0 AS QtdeDiasAbono_Fer, 0 as FeriasDefinit_Fer ")
                .AppendLine("       FROM AqFerias AQ")
                .AppendLine("       LEFT  JOIN Ferias F ")
                .AppendLine("             ON AQ.NumCapRH_AqF = F.NumCapRH_Fer ")
                .AppendLine("             AND AQ.DataAnoAq_AqF = F.DataAnoAq_Fer ")
                .AppendLine("             AND F.FeriasDefinit_Fer = 1 ")
                ' Only periods with no definitive vacation, so no period appears in both branches.
                .AppendLine("       WHERE F.NumCapRH_Fer IS NULL ")
                .AppendLine(String.Format("             AND AQ.DataIni_AqF <= {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataFinal), False)))

                If PeriodoAqPerdido <> "" Then
                    .AppendLine(String.Format(" AND YEAR(AQ.DataAnoAq_AqF) NOT IN ({0})", SomenteListaNumerica(PeriodoAqPerdido)))
                End If

                .AppendLine("       GROUP BY AQ.NumCapRH_AqF, AQ.DataAnoAq_AqF, AQ.DataIni_AqF, AQ.DataFim_AqF, AQ.QtdeDiasPend_AqF, AQ.Anexos_AqF, ")
                .AppendLine("          AQ.PagarAbono_AqF, AQ.AntecipaDecTerc_AqF, AQ.AbonoAntesDepois_AqF, AQ.AbonoIntegral_AqF, AQ.QtdeDiasTotal_AqF")
                .AppendLine(" ) AS TabFerias ")

                If calculoUmTerco = True Then
                    .AppendLine("LEFT JOIN (")
                    .AppendLine("     SELECT NumCapRH_Fer, DataAnoAq_Fer, SUM(QtdeDias_Fer) AS QtdeDias, SUM(QtdeDiasAbono_Fer) AS QtdeDiasAbono FROM Ferias")
                    .AppendLine("        LEFT JOIN(")
                    .AppendLine("              SELECT NumCapRH_PDFer, DataAnoAq_PDFer, NumFer_PDFer FROM ProvDescFerias")
                    .AppendLine(String.Format("              WHERE CodProvDesc_PDFer = {0}", enProvDesc.AdicionalTercoFerias.Codigo))
                    .AppendLine("                 UNION")
                    .AppendLine("              SELECT NumCapRH_Fer, DataAnoAq_Fer, NumFerSemUmTerco_Fer FROM Ferias")
                    .AppendLine("              WHERE NumFerSemUmTerco_Fer IS NOT NULL")
                    .AppendLine("              AND Ferias.FeriasDefinit_Fer = 1")


                    ' Inside the inner union, this date limit applies only to the branch of
                    ' vacations referenced through NumFerSemUmTerco_Fer; paid AdicionalTercoFerias
                    ' entries are not limited by date.
                    .AppendLine(String.Format("             AND DataInicio_Fer <= {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataFinal), False)))


                    .AppendLine("           ) AS FeriasComUmTerco ON NumCapRH_Fer = NumCapRH_PDFer AND DataAnoAq_Fer = DataAnoAq_PDFer AND NumFer_Fer = NumFer_PDFer")
                    .AppendLine("     WHERE NumCapRH_PDFer IS NULL")
                    .AppendLine("     AND NumFerSemUmTerco_Fer IS NULL")

                    'Caso seja a aba do Ano Aquisitivo, seguir a regra já existente.
                    If AnoPeriodoAquisitivo = 0 Then
                        .AppendLine(String.Format(" AND DataIniFerias_Fer <= {0}", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, DataFinal), False)))
                    End If


                    .AppendLine(" GROUP BY NumCapRH_Fer, DataAnoAq_Fer")
                    ' Summed per employee and acquisition date, so it joins to exactly one
                    ' TabFerias row per period.
                    .AppendLine(") AS TabSemUmTerco ON TabSemUmTerco.NumCapRH_Fer = TabFerias.NumCapRH_AqF AND TabSemUmTerco.DataAnoAq_Fer = TabFerias.DataAnoAq_AqF")

                End If

                .AppendLine(" INNER JOIN CapacitacaoRH cr ")
                .AppendLine("       ON TabFerias.NumCapRH_AqF = cr.Num_CapRH ")
                .AppendLine(" INNER JOIN Pessoas p ")
                .AppendLine("       ON p.cod_pes = cr.CodPes_CapRH ")
                .AppendLine(String.Format(" WHERE NumCapRH_AqF = {0}", numCapRh))

                If AnoPeriodoAquisitivo <> 0 Then
                    .AppendLine(String.Format(" AND YEAR(TabFerias.DataAnoAq_AqF) = {0}", AnoPeriodoAquisitivo))
                End If

                .AppendLine(" GROUP BY p.nome_pes, cr.CodPes_CapRH, cr.dtAdimissao_CapRH, cr.DataFerias_CapRh, ")
                ' Each period carries one FeriasDefinit_Fer value, 1 from the first branch or 0
                ' from the second, so grouping by it still keeps one row per period.
                .AppendLine("       NumCapRH_AqF, DataAnoAq_AqF, DataIni_AqF, DataFim_AqF, QtdeDiasPend_AqF, FeriasDefinit_Fer")

                If calculoUmTerco = True Then
                    .AppendLine(", TabSemUmTerco.QtdeDias, TabSemUmTerco.QtdeDiasAbono")
                End If

                .AppendLine(" ORDER BY DataAnoAq_AqF")

            End With

            Return objFerias.LoadSqlRecordset(SQL.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Interface IDisposable"

    ''' <summary>
    ''' The class holds no instance fields, so Dispose only suppresses finalization; it exists so
    ''' instances can sit in a Using block.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Take yourself off the finalization queue
        ' to prevent finalization code for this object
        ' from executing a second time.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
