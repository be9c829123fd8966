' Builds SQL query text for employees' hour-bank entries, balances and union links, then hands it
' to repository objects (CapRHBancoHoras, CapacitacaoRH) to load the rows. Callers pass company,
' work, employee and bank-code filters as comma-separated strings, and the numeric ones pass
' through ListaNumerica before being spliced into IN clauses. Dates come in as strings and are
' reformatted first, with FormatarDataBD or as MM/dd/yyyy text, because every later filter is
' built from the reformatted value. Each method builds one statement, loads it, and lets any
' exception propagate to the caller.
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Partial Public Class GerBancoHoras

    ''' <summary>
    ''' Returns one row per hour-bank entry, with employee, company, work, union and bank data, plus
    ''' the paycheck item chosen by entry type. With only inicioPeriodo, filtering uses the first
    ''' day of that month, either exactly or cumulatively depending on filtraPorMesFolha. With both
    ''' dates, it uses a BETWEEN range.
    ''' </summary>
    Public Function ConsultarFuncionarioLancamento(ByVal empresa As String, ByVal inicioPeriodo As String, Optional ByVal fimPeriodo As String = "",
                                      Optional ByVal funcionarios As String = "", Optional agrupaDados As Boolean = False,
                                      Optional ByVal bancoHoras As String = "", Optional filtraPorMesFolha As Boolean = True) As CapRHBancoHoras
        Dim objCapRHBanHora As New CapRHBancoHoras
        Dim SQL As New System.Text.StringBuilder
        Dim DataBanco As String = ""

        Try

            With SQL
                If inicioPeriodo <> "" Then
                    If fimPeriodo = "" Then
                        ' Single-month mode: DataBanco becomes the first day of inicioPeriodo's
                        ' month (for example, any date in March gives March 1st), and the range
                        ' variables stay untouched.
                        DataBanco = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(inicioPeriodo)), False)
                    ElseIf inicioPeriodo <> "" And fimPeriodo <> "" Then
                        ' Range mode overwrites the parameters with database-formatted text. They
                        ' stay non-empty, so the BETWEEN check further down still fires, while
                        ' DataBanco stays empty.
                        inicioPeriodo = FormatarDataBD(CDate(inicioPeriodo), False)
                        fimPeriodo = FormatarDataBD(CDate(fimPeriodo), False)
                    End If
                End If

                ' The Saldo_BancoHoras expression turns decimal hours into text. For 2.5, the
                ' whole part is FLOOR(2.5) = 2 and the minute remainder is ROUND(2.5*60 - 2*60) =
                ' 30. That remainder is scaled by 0.1, its decimal point removed and the first two
                ' characters kept after the colon. ABS drops the sign, so the text shows magnitude
                ' only.
                .AppendLine("SELECT DISTINCT Num_CapRH,
                                    Num_CapRH AS NumFunc_CapRH,
                                    NumSeq_CapRhBh,
                                    CodPes_CapRH, 
                                    CodSitF_CapRH,
                                    Empresa_CapRH,
                                    StatusBanco_CapRhBh,
                                    Desc_emp,
                                    Obra_CapRH,
                                    Descr_obr,
                                    MatFunc_CapRH,
                                    dtAdimissao_CapRH,
                                    dtDemissao_CapRH, 
                                    BancoHora_CapRh,
                                    Num_bhs,
                                    CodPesSind_CapRh, 
                                    (SELECT nome_pes FROM Pessoas WHERE cod_pes = CodPesSind_CapRh) AS Descr_Sindicato,
		                            Nome_pes AS Nome_Funcionario, 
                                    Codigo_bch AS Cod_BancoHoras,
                                    Descricao_bch, 
                                    DataFolha_CapRhBh,
                                    TipoLanc_CapRhBH,
                                    UsrAlt_CapRhBh,
                                    DataAlt_CapRhBh,
                                    Quantidade_CapRhBH,
                                    CASE WHEN TipoLanc_CapRhBH = 1 THEN ProvDescDesconto_bch ELSE ProvDescPagto_bch END  RubricaCalculada,    
                                    CAST(FLOOR(ABS(ISNULL((Quantidade_CapRhBH), 0))) As VARCHAR) + ':' + SUBSTRING(REPLACE( (ROUND(ABS(ISNULL((Quantidade_CapRhBH), 0)) * 60 - (FLOOR(ABS(ISNULL((Quantidade_CapRhBH), 0))) * 60),0)) * 0.1, '.', ''), 1, 2) AS Saldo_BancoHoras
                               FROM CapacitacaoRH 
                         INNER JOIN Pessoas 
                                 ON Cod_pes = CodPes_CapRH
						 INNER JOIN CapRHBancoHoras
                                 ON NumCapRh_CapRhBH = Num_CapRH
						 INNER JOIN BancoHoraSindicato
                                 ON NumBhs_CapRhBH = Num_Bhs
                         INNER JOIN Empresas
                                 ON Codigo_emp = Empresa_CapRH
                         INNER JOIN Obras 
                                 ON Obra_CapRH = cod_obr AND Obras.Empresa_obr = Empresas.Codigo_emp
		                  LEFT JOIN BancoHoras 
                                 ON CodBch_bhs = Codigo_bch
                              WHERE 1 = 1 ")


                ' Codes go through ListaNumerica, which rejects any non-numeric item with an
                ' ArgumentException before the query is built.
                If bancoHoras <> "" Then
                    .AppendLine(String.Format(" AND Codigo_bch IN ({0}) ", ListaNumerica(bancoHoras)))
                End If
                If empresa <> "" Then
                    .AppendLine(String.Format(" AND Codigo_emp IN ({0}) ", ListaNumerica(empresa)))
                End If

                ' DataBanco is set only when fimPeriodo was empty, so this block and the BETWEEN
                ' block below never both apply. filtraPorMesFolha = True keeps only entries of
                ' that exact month. False keeps every entry up to and including it.
                If DataBanco <> "" Then
                    If Not filtraPorMesFolha Then
                        .AppendLine(String.Format(" AND DataFolha_CapRhBh <= {0} ", DataBanco))
                    Else
                        .AppendLine(String.Format(" AND DataFolha_CapRhBh = {0} ", DataBanco))
                    End If
                End If

                If inicioPeriodo <> "" And fimPeriodo <> "" Then
                    .AppendLine(String.Format(" AND DataFolha_CapRhBh BETWEEN {0} AND {1} ", inicioPeriodo, fimPeriodo))
                End If
                If funcionarios <> "" Then
                    .AppendLine(String.Format(" AND Num_CapRH IN ({0}) ", ListaNumerica(funcionarios)))
                End If

                ' Nome_Funcionario is a select-list alias, which ORDER BY may use in SQL Server.
                .AppendLine(" ORDER BY Empresa_CapRH, Obra_CapRH, Nome_Funcionario, CodSitF_CapRH, dtAdimissao_CapRH ")
            End With

            ' The finished text is loaded into the same object that is returned, so callers read
            ' the rows from that object.
            objCapRHBanHora.LoadDefaultView(SQL.ToString)

            Return objCapRHBanHora

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns one row per employee with the net hour-bank balance: the sum of type-0 entries minus
    ''' the sum of type-1 entries, each summed in its own derived table under the same date filter.
    ''' For example, credits of 10 and debits of 12.5 give -2.5, which yields TipoLanc_CapRhBH = 1
    ''' and a Saldo_BancoHoras built from 2.5.
    ''' </summary>
    Public Function ConsultarFuncionarioBH(ByVal empresaObra As String, ByVal inicioPeriodo As String, Optional ByVal fimPeriodo As String = "",
                                      Optional ByVal funcionarios As String = "", Optional ByVal bancoHoras As String = "", Optional somenteAtivos As Boolean = False) As CapRHBancoHoras
        Dim objCapRHBanHora As New CapRHBancoHoras
        Dim SQL As New System.Text.StringBuilder
        Dim DataBanco As String = ""

        Try

            With SQL
                If inicioPeriodo <> "" Then
                    If fimPeriodo = "" Then
                        ' As in ConsultarFuncionarioLancamento, a missing fimPeriodo selects
                        ' single-month mode. Here, though, the month filter is always cumulative
                        ' (<=).
                        DataBanco = FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(inicioPeriodo)), False)
                    ElseIf inicioPeriodo <> "" And fimPeriodo <> "" Then
                        inicioPeriodo = FormatarDataBD(CDate(inicioPeriodo), False)
                        fimPeriodo = FormatarDataBD(CDate(fimPeriodo), False)
                    End If
                End If

                ' The select list is left open, without FROM, so the optional DataFolha column
                ' below can still be appended. A missing credit or debit sum counts as 0 through
                ' ISNULL.
                .AppendLine("SELECT DISTINCT Num_CapRH,
                                    Num_CapRH As NumFunc_CapRH, 
                                    CodPes_CapRH, 
                                    CodSitF_CapRH,
                                    Empresa_CapRH, 
                                    Desc_emp,
                                    Obra_CapRH,
                                    Obras.descr_obr,
                                    Num_bhs,
                                    MatFunc_CapRH,
                                    dtAdimissao_CapRH,
                                    dtDemissao_CapRH, 
                                    BancoHora_CapRh, 
                                    CodPesSind_CapRh, 
                                    CASE WHEN (ISNULL(BHCredito.Quantidade,0) - ISNULL(BHDebito.Quantidade,0)) >= 0 THEN 0 ELSE 1 END TipoLanc_CapRhBH,
                                    Sindicato.nome_pes AS Descr_Sindicato,
		                            Pessoas.Nome_pes, 
                                    Codigo_bch AS Cod_BancoHoras,
                                    Codigo_bch,
                                    LimiteHora_bch,
                                    QtdeLimiteSaldo_bch AS LimiteSaldoHoras,
                                    Descricao_bch, 
                                    ISNULL(BHCredito.Quantidade,0) - ISNULL(BHDebito.Quantidade,0) AS Quantidade_CapRhBH,
		                            CAST(FLOOR(ABS(ISNULL((ISNULL(BHCredito.Quantidade,0) - ISNULL(BHDebito.Quantidade,0)), 0))) As VARCHAR) + ':' + SUBSTRING(REPLACE( (ROUND(ABS(ISNULL((ISNULL(BHCredito.Quantidade,0) - ISNULL(BHDebito.Quantidade,0)), 0)) * 60 - (FLOOR(ABS(ISNULL((ISNULL(BHCredito.Quantidade,0) - ISNULL(BHDebito.Quantidade,0)), 0))) * 60),0)) * 0.1, '.', ''), 1, 2) AS Saldo_BancoHoras
		                            ")

                ' In single-month mode, the month-start date is returned as a constant column on
                ' every row, since no entry column is selected.
                If DataBanco <> "" Then
                    .AppendLine(String.Format(", {0} AS DataFolha_CapRhBh ", DataBanco))
                End If

                ' None of the columns from the final LEFT JOIN on CapRhBancoHoras are selected, so
                ' the duplicate rows it produces per entry collapse under SELECT DISTINCT.
                .AppendLine("       FROM CapacitacaoRH 
		                      INNER JOIN Pessoas 
		                              ON Cod_pes = CodPes_CapRH
                              INNER JOIN Empresas
                                      ON Codigo_emp = Empresa_CapRH
		                      INNER JOIN BancoHoraSindicato
		                              ON CodSind_bhs = CodPesSind_CapRH
                                     AND CodEmp_bhs = Codigo_emp
                               INNER JOIN Obras			
                                     ON cod_obr = Obra_CapRH 
                                    AND Empresa_obr = Empresa_CapRH
	                           LEFT JOIN Pessoas AS Sindicato 
                                      ON Sindicato.cod_pes = CodPesSind_CapRh
		                       LEFT JOIN BancoHoras 
		                              ON CodBch_bhs = Codigo_bch
                               LEFT JOIN CapRhBancoHoras 
                                      ON Num_CapRH = NumCapRH_CapRhBh
                                     AND Num_bhs = NumBhs_CapRhBH")

                ' Credit subquery: the date conditions must be appended before the GROUP BY line
                ' that closes it, so the sum covers only the chosen period.
                .AppendLine(" LEFT JOIN 
		                        (SELECT NumCapRh_CapRhBH, SUM(Quantidade_CapRhBH) AS Quantidade 
                                   FROM CapRHBancoHoras 
                                  WHERE TipoLanc_CapRhBH = 0")

                If DataBanco <> "" Then
                    .AppendLine(String.Format(" AND DataFolha_CapRhBh <= {0} ", DataBanco))
                End If

                If inicioPeriodo <> "" And fimPeriodo <> "" Then
                    .AppendLine(String.Format(" AND DataFolha_CapRhBh BETWEEN {0} AND {1} ", inicioPeriodo, fimPeriodo))
                End If

                .AppendLine(" GROUP BY NumCapRh_CapRhBH) As BHCredito
		                        ON BHCredito.NumCapRh_CapRhBH = Num_CapRH")

                ' Debit subquery: it mirrors the credit one with TipoLanc_CapRhBH = 1 and must
                ' receive the same date conditions, or the difference would mix periods.
                .AppendLine(" LEFT JOIN 
		                        (SELECT NumCapRh_CapRhBH, SUM(Quantidade_CapRhBH) AS Quantidade 
                                   FROM CapRHBancoHoras 
                                  WHERE TipoLanc_CapRhBH = 1")

                If DataBanco <> "" Then
                    .AppendLine(String.Format(" AND DataFolha_CapRhBh <= {0} ", DataBanco))
                End If

                If inicioPeriodo <> "" And fimPeriodo <> "" Then
                    .AppendLine(String.Format(" AND DataFolha_CapRhBh BETWEEN {0} And {1} ", inicioPeriodo, fimPeriodo))
                End If

                .AppendLine(" GROUP BY NumCapRh_CapRhBH) As BHDebito
		                      ON BHDebito.NumCapRh_CapRhBH = Num_CapRH")

                ' empresaObra is passed as one quoted string with single quotes doubled. The inner
                ' join keeps only employees whose company and work match a row yielded by
                ' Fn_ListEmpObr, so an empty result there yields no employees.
                .AppendLine(" INNER JOIN( SELECT * FROM Fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',') ) EmpObr ON CapacitacaoRH.Empresa_CapRH = EmpObr.Empresa AND CapacitacaoRH.Obra_CapRH = EmpObr.obra ")

                ' Every condition below starts with AND, so this fixed condition must come first.
                .AppendLine(" WHERE Funcionario_CapRH = 1 ")

                If bancoHoras <> "" Then
                    .AppendLine(String.Format(" AND Codigo_bch IN ({0}) ", ListaNumerica(bancoHoras)))
                End If
                If funcionarios <> "" Then
                    .AppendLine(String.Format(" AND Num_CapRH IN ({0}) ", ListaNumerica(funcionarios)))
                End If
                ' Situation codes 1, 5, 7 and 8 are the same set ConsultarFuncionarioAtivo
                ' excludes.
                If somenteAtivos Then
                    .AppendLine(" AND CodSitF_CapRH NOT IN (1,5,7,8) ")
                End If

                .AppendLine(" ORDER BY Empresa_CapRH, Obra_CapRH, Nome_pes, CodSitF_CapRH, dtAdimissao_CapRH ")
            End With

            objCapRHBanHora.LoadDefaultView(SQL.ToString)

            Return objCapRHBanHora

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists distinct (date, union, employee) triples from history rows and from hour-bank entries
    ''' for one union code. UNION removes duplicates between and within the two sources. An empty
    ''' dataFim makes the range open-ended from dataInicio.
    ''' </summary>
    Public Function ConsultarBncHorasPorSindicato(ByVal codSindicato As Integer, ByVal codEmpresa As Integer, ByVal dataInicio As String, ByVal dataFim As String) As CapRHBancoHoras

        Dim Banco As New CapRHBancoHoras
        Dim SQL As New System.Text.StringBuilder

        Try
            ' dataInicio must parse under the current culture, or Date.Parse throws and the
            ' exception propagates. The date is then rewritten as MM/dd/yyyy and quoted in the SQL
            ' literal.
            dataInicio = Date.Parse(dataInicio).ToString("MM/dd/yyyy")
            If Not "".Equals(dataFim) Then dataFim = Date.Parse(dataFim).ToString("MM/dd/yyyy")

            With SQL
                ' Wraps both halves in a derived table named tabela, so the result is a single
                ' SELECT * over the union.
                .AppendLine("SELECT * FROM (")

                .AppendLine("SELECT crh.DataFolha_CapRhHist AS DataFolha, crh.CodSind_CapRhHist AS CodSind, crh.NumCapRH_CapRhHist AS NumCapRH")
                .AppendLine("FROM CapRhHistorico AS crh")
                .AppendLine("WHERE crh.CodSind_CapRhHist = " & codSindicato)
                ' The two dataFim checks are exact opposites, so each half gets either a closed
                ' BETWEEN range or an open >= start, never both.
                If Not "".Equals(dataFim) Then
                    .AppendLine("AND crh.DataFolha_CapRhHist BETWEEN " & "'" & dataInicio & "'" & " AND " & "'" & dataFim & "'")
                End If

                If "".Equals(dataFim) Then
                    .AppendLine("And crh.DataFolha_CapRhHist >= " & "'" & dataInicio & "'")
                End If

                ' Second half: entries joined to employees, matched by the employee's current
                ' union code and not by any history value.
                .AppendLine("UNION")
                .AppendLine("Select crh.DataFolha_CapRhBH As DataFolha, cr.CodPesSind_CapRh As CodSind, cr.Num_CapRH As NumCapRH")
                .AppendLine("FROM CapacitacaoRH As cr")
                .AppendLine("INNER JOIN CapRHBancoHoras As crh")
                .AppendLine("On crh.NumCapRh_CapRhBH = cr.Num_CapRH")
                .AppendLine("WHERE cr.CodPesSind_CapRh = " & codSindicato)
                If Not "".Equals(dataFim) Then
                    .AppendLine("And crh.DataFolha_CapRhBH BETWEEN " & "'" & dataInicio & "'" & " AND " & "'" & dataFim & "'")
                End If

                If "".Equals(dataFim) Then
                    .AppendLine("And crh.DataFolha_CapRhBH >= " & "'" & dataInicio & "'")
                End If

                .AppendLine(") AS tabela")

            End With

            Banco.LoadDefaultView(SQL.ToString)

            Return Banco

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns entries of one company's employees, joined to banks linked to each employee's union
    ''' code. The bank matches on its validity-end date equal to dataFim when given, otherwise on
    ''' its validity-start date equal to dataInicio. An empty result means no such entries exist.
    ''' </summary>
    Public Function VerificarLancamentosDeSindicatoPorEmpresa(empresa As Integer, dataInicio As String, dataFim As String) As CapRHBancoHoras

        Dim strSql As New System.Text.StringBuilder
        Dim bh As New CapRHBancoHoras
        Try
            dataInicio = Date.Parse(dataInicio).ToString("MM/dd/yyyy")
            If Not "".Equals(dataFim) Then dataFim = Date.Parse(dataFim).ToString("MM/dd/yyyy")
            strSql.Append(String.Format(" SELECT * 
                        FROM CapacitacaoRH AS cr 
                        INNER JOIN BancoHoraSindicato AS bhs ON bhs.CodSind_bhs = cr.CodPesSind_CapRh 
                        INNER JOIN CapRHBancoHoras AS crh ON crh.NumCapRh_CapRhBH = cr.Num_CapRH 
                        INNER JOIN BancoHoras AS bh ON bh.Codigo_bch = bhs.CodBch_bhs 
                        WHERE crh.NumCapRh_CapRhBH = cr.Num_CapRH AND cr.Empresa_CapRH = {0}
                       ", empresa))


            ' These are exact equality tests on the vigency dates, not ranges, so a bank is
            ' matched only when its boundary equals the given date.
            If Not "".Equals(dataFim) Then strSql.Append(String.Format(" And bh.TerminoVigencia_bch = '{0}'", dataFim))
            If "".Equals(dataFim) Then strSql.Append(String.Format(" And bh.InicioVigencia_bch = '{0}'", dataInicio))

            bh.LoadDefaultView(strSql.ToString)
            Return bh
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Like VerificarLancamentosDeSindicatoPorEmpresa, but it reaches the bank through the link
    ''' recorded on each entry (NumBhs_CapRhBH), not through the employee's union. It returns only
    ''' entry sequence, employee number and person code.
    ''' </summary>
    Public Function ConsultarBncHorasPorEmpresa(empresa As Integer, dataInicio As String, dataFim As String) As CapRHBancoHoras

        Dim strSql As New System.Text.StringBuilder
        Dim bh As New CapRHBancoHoras
        Try
            dataInicio = Date.Parse(dataInicio).ToString("MM/dd/yyyy")
            If Not "".Equals(dataFim) Then dataFim = Date.Parse(dataFim).ToString("MM/dd/yyyy")
            strSql.Append(String.Format(" 
                          SELECT crh.NumSeq_CapRhBH, cr.Num_CapRH, cr.CodPes_CapRH
                          FROM CapacitacaoRH AS cr
                          INNER JOIN CapRHBancoHoras AS crh ON crh.NumCapRh_CapRhBH = cr.Num_CapRH
                          INNER JOIN BancoHoraSindicato AS bhs ON bhs.Num_bhs = crh.NumBhs_CapRhBH
                          INNER JOIN BancoHoras AS bh ON bh.Codigo_bch = bhs.CodBch_bhs
                          WHERE cr.Empresa_CapRH = {0}
                       ", empresa))


            ' With dataFim, the bank's validity end must equal it. Without it, the validity start
            ' must equal dataInicio.
            If Not "".Equals(dataFim) Then strSql.Append(String.Format(" And bh.TerminoVigencia_bch = '{0}'", dataFim))
            If "".Equals(dataFim) Then strSql.Append(String.Format(" And bh.InicioVigencia_bch = '{0}'", dataInicio))

            bh.LoadDefaultView(strSql.ToString)
            Return bh
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the employee row only if a notice-period record exists whose span, from notice date
    ''' to expected termination, contains the mesFolha date. Otherwise the result is empty.
    ''' </summary>
    Public Function ConsultarFuncionarioAvisoPrevio(numCapRh As Integer, mesFolha As String) As Talledex.UAU.Repositorio.CapacitacaoRH

        Dim strSql As New System.Text.StringBuilder
        Dim cap As New CapacitacaoRH

        Try

            ' The date literal is matched with BETWEEN, so both endpoint dates count as inside the
            ' notice period.
            strSql.Append(String.Format("SELECT * FROM CapacitacaoRH 
                        INNER JOIN AvisoPrevio
                        ON CapacitacaoRH.Num_CapRH = AvisoPrevio.NumCapRH_AvPr
                        AND ('{0}' BETWEEN AvisoPrevio.DataAviso_AvPr AND AvisoPrevio.DataPrevDeslig_AvPr)
                        WHERE CapacitacaoRH.Num_CapRH = {1}", Date.Parse(mesFolha).ToString("MM/dd/yyyy"), numCapRh))

            cap.LoadDefaultView(strSql.ToString)

            Return cap

        Catch ex As Exception

            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Loads the employee row only when its situation code is not 1, 5, 7 or 8, so an empty result
    ''' means the employee is missing or excluded.
    ''' </summary>
    Public Function ConsultarFuncionarioAtivo(numCapRh As Integer) As CapacitacaoRH

        Dim strSql As New System.Text.StringBuilder
        Dim cap As New CapacitacaoRH

        Try

            strSql.Append(String.Format("SELECT * FROM CapacitacaoRH 
                        WHERE CodSitF_CapRH NOT IN(1,5,7,8)
                        AND Num_CapRH = {0}", numCapRh))

            cap.LoadDefaultView(strSql.ToString)

            Return cap

        Catch ex As Exception

            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Returns an ADO Recordset of employees eligible for an hour bank in a given month, each
    ''' paired with one bank and that month's net entries. Only employees of the listed company and
    ''' work pairs who are person type 0, Funcionario_CapRH = 1, situation 0 and BancoHora_CapRh = 1
    ''' are kept. A positive numCapRh narrows the result to one employee.
    ''' </summary>
    Public Function ConsultarFuncionariosVinculadosBancoHorasPorMes(empresaObra As String, mesBancoHoras As Date, Optional numCapRh As Integer = 0) As Recordset

        Dim strSql As New System.Text.StringBuilder
        Dim cap As New CapacitacaoRH

        Try

            ' CROSS APPLY drops employees with no qualifying bank. A link qualifies when it
            ' belongs to the employee's union and company, started on or before the month, and its
            ' end (the link end, else the bank's validity end, else the month itself) is on or
            ' after the month. A null end therefore always passes. LimiteSaldoHoras takes weekly
            ' hours when LimiteHora_bch is 1, the bank limit when it is 2, and 0 otherwise. In
            ' TabLancBancoHoras, type-1 entries count negative, so 8 credited and 3 debited give
            ' 5. Only status-0 entries count, and an employee without entries in that month gets
            ' nulls.
            strSql.Append(String.Format("SELECT CapacitacaoRH.Num_CapRH,
                                CapacitacaoRH.Empresa_CapRH,
                                Obra_CapRH,
                                Empresas.Desc_emp,
                                Obras.Descr_obr,
                                CapacitacaoRH.MatFunc_CapRH,
                                CapacitacaoRH.CodPes_CapRH,
                                CapacitacaoRH.dtAdimissao_CapRH,
                                CapacitacaoRH.HoraTrabSem_CapRh,
                                Pessoas.Cod_Pes,
                                Pessoas.Nome_Pes,
                                Pessoas.Tipo_Pes,
                                CapacitacaoRH.CodSitF_CapRH,
                                TabBancoHoras.*,
                                TabLancBancoHoras.*,
                                CASE WHEN TabBancoHoras.LimiteHora_bch = 1 THEN CapacitacaoRH.HoraTrabSem_CapRh
                                     WHEN TabBancoHoras.LimiteHora_bch = 2 THEN TabBancoHoras.QtdeLimiteSaldo_bch
                                     ELSE 0
                                END AS LimiteSaldoHoras
                        FROM   CapacitacaoRH
                                INNER JOIN Pessoas
                                    ON  CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes
                                INNER JOIN Empresas
                                    ON  CapacitacaoRH.Empresa_CapRH = Empresas.Codigo_Emp
                                INNER JOIN Obras
                                    ON  Obras.Empresa_obr = Empresas.Codigo_emp
                                    AND Obras.Cod_Obr = CapacitacaoRH.Obra_CapRH
                                INNER JOIN (
                                        SELECT *
                                        FROM   fn_ListEmpObr('{0}', ',')
                                    ) EmpObr
                                    ON  CapacitacaoRH.Empresa_CapRH = EmpObr.Empresa
                                    AND CapacitacaoRH.Obra_CapRH = EmpObr.Obra
                                LEFT OUTER JOIN SituacaoFunc
                                    ON  CapacitacaoRH.CodSitF_CapRH = SituacaoFunc.Codigo_SitF
                                LEFT JOIN Sindicato
                                    ON  Sindicato.CodPes_Sind = CapacitacaoRH.CodPesSind_CapRh
                                LEFT JOIN (
                                        SELECT pessoas.nome_pes  AS NomeSindicato,
                                                pessoas.cod_pes   AS CodPesSindicato
                                        FROM   Pessoas
                                    )  AS PesSind
                                    ON  Sindicato.CodPes_Sind = PesSind.CodPesSindicato
                                 CROSS APPLY (
                            SELECT TOP 1 *  FROM(SELECT BancoHoras.*, CodSind_bhs , ISNULL((MAX(CodSind_bhs) OVER(PARTITION BY CapacitacaoRH.Num_CapRH)),0) AS NumVincSindPorCap
                            FROM   BancoHoras
                                    INNER JOIN (
                                            SELECT bhs.DataInicio_bhs AS DataInicioVinc,
                                                    bhs.DataTermino_bhs AS DataTerminoVinc,
                                                    bhs.CodBch_bhs AS codBancoHR,
                                                    bhs.CodSind_bhs, bhs.Num_bhs
                                              FROM BancoHoraSindicato bhs
                                             WHERE bhs.CodSind_bhs = CapacitacaoRH.CodPesSind_CapRh
                                               AND bhs.CodEmp_bhs = CapacitacaoRH.Empresa_CapRh 
                                        ) AS TabVinculo
                                        ON  BancoHoras.Codigo_bch = TabVinculo.codBancoHR
                            WHERE  DataInicioVinc <= '{1}'
                                    AND ISNULL(ISNULL(DataTerminoVinc, BancoHoras.TerminoVigencia_bch),'{2}') >= '{3}'                                   
                        )              AS TabBancoHoras
                        WHERE CodSind_bhs > 0 OR NumVincSindPorCap = 0) AS TabBancoHoras
                        LEFT JOIN (SELECT SUM(CASE 
                                                    WHEN crh.TipoLanc_CapRhBH = 1 THEN -1
                                                    ELSE 1
                                               END * crh.Quantidade_CapRhBH
                                           ) AS Qtdelancada,
                                           NumCapRh_CapRhBH,
                                           DataFolha_CapRhBH
                                    FROM   CapRHBancoHoras  AS crh
                                    WHERE  StatusBanco_CapRhBH = 0
                                    GROUP BY
                                           NumCapRh_CapRhBH,
                                           DataFolha_CapRhBH
                                )  AS TabLancBancoHoras
                                ON  TabLancBancoHoras.NumCapRh_CapRhBH = CapacitacaoRH.Num_CapRH
                                AND TabLancBancoHoras.DataFolha_CapRhBH = '{4}'
                        WHERE  Pessoas.tipo_pes = 0
                                AND CapacitacaoRH.Funcionario_CapRH = 1
                                AND CodSitF_CapRH = 0
                                AND BancoHora_CapRh = 1 ", Replace(empresaObra, "'", "''"), mesBancoHoras.ToString("MM/dd/yyyy"), mesBancoHoras.ToString("MM/dd/yyyy"),
                                mesBancoHoras.ToString("MM/dd/yyyy"), mesBancoHoras.ToString("MM/dd/yyyy")))

            ' Zero or negative values add no filter, so the default returns every eligible
            ' employee.
            If numCapRh > 0 Then
                strSql.Append(String.Format(" AND CapacitacaoRH.Num_CapRH = {0} ", numCapRh))
            End If

            strSql.Append(" ORDER BY
                        Empresa_CapRH,
                        Obra_CapRH,
                        Nome_Pes,
                        CodSitF_CapRH,
                        dtAdimissao_CapRH ")

            ' Unlike the other methods, this returns the recordset from LoadSqlRecordset directly,
            ' with adCmdText marking the text as a plain SQL statement.
            Return cap.LoadSqlRecordset(strSql.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Normalizes a comma-separated code list into digits joined by commas, for use inside IN
    ''' (...). For example, "12, '34'" becomes "12,34".
    ''' </summary>
    Private Function ListaNumerica(ByVal valores As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        ' An empty item, as in "1,,2" or a trailing comma, fails to parse and aborts the whole
        ' list.
        For Each item As String In valores.Split(","c)
            Dim numero As Long
            ' Trimming spaces first and then single quotes accepts quoted items.
            ' NumberStyles.Integer with the invariant culture allows a leading sign but no
            ' thousands separators or decimals.
            If Not Long.TryParse(item.Trim().Trim("'"c), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de códigos inválida: " & valores)
            End If
            ' The parsed Long is written back rather than the raw item, so leading zeros and the
            ' '+' sign are dropped, as in "007" becoming "7".
            itens.Add(numero.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", itens)
    End Function

End Class
