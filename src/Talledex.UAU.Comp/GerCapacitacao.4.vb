' Builds SQL text listing employees for event codes S2200, S2205, S2206, S2300, S2306, S2230 and
' S2299 of TipoEvento.EnumeradorEventosEsocial, and runs two direct lookups that return
' recordsets. Each employee comes from a CapacitacaoRH row joined to people, company, obra and the
' user's obra access. The three private builders return an unexecuted StringBuilder and share the
' same column list and aliases. They differ in where they take the company, obra and date window
' from. The two public queries pass their text to Repositorio.CapacitacaoRH.LoadSqlRecordset.
' Company codes and id lists go through FormatarNumeroSql, and user and obra text has its single
' quotes doubled before being placed in the SQL.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Globalization
Imports System.Text

Partial Public Class GerCapacitacao
    Inherits _GerCapacitacao

    ''' <summary>
    ''' Dados cadastrais do colaborador
    ''' </summary>
    Private Function RetornaDadosFuncionario_S2200(usuario As String, strTipoEvento As String, empresa As String, Optional strObra As String = "", Optional strMesReferencia As String = "01/01/1900") As StringBuilder
        ' The Catch only rethrows with Throw, which keeps the original stack trace, so any
        ' exception from the date or number helpers reaches the caller unchanged; the other
        ' methods follow the same pattern.
        Try

            Dim strSQL As New StringBuilder

            ' Every hyphen is removed, so a code passed as "S-2200" becomes "S2200" before the
            ' comparisons with the TipoEvento codes at the end of the method.
            strTipoEvento = Replace(strTipoEvento, "-", "")

            With strSQL
                ' DISTINCT collapses rows the joins repeat. For example, two succession transfers
                ' in the same window for one capacitação both match the derived table at 53. No
                ' transfer column is selected, so the two result rows are identical and become
                ' one.
                .AppendLine("SELECT DISTINCT CapacitacaoRH.CodPes_CapRH [CodPessoa] ")
                .AppendLine("      ,nome_pes [Nome]  ")
                .AppendLine("      ,CapacitacaoRH.dtAdimissao_CapRH [Admissao]  ")
                .AppendLine("      ,CapacitacaoRH.dtDemissao_CapRH [Demissao]  ")
                .AppendLine("      ,CapRhEmpresa.Empresa_CapEmp [Empresa] ")
                .AppendLine("      ,Desc_emp [DescEmpresa]  ")
                .AppendLine("      ,CapRhEmpresa.Obra_CapEmp [Obra]  ")
                .AppendLine("      ,descr_obr [DescObra]  ")
                .AppendLine("      ,CapacitacaoRH.CodSitF_CapRH [CodSituacao]  ")
                .AppendLine("      ,CapacitacaoRH.Num_CapRH [NumCap]  ")
                .AppendLine("      ,cargos.Cod_cad [CodCargo]  ")
                .AppendLine("      ,cargos.Descr_cad [DescCargo]  ")
                .AppendLine("      ,Funcao.Num_Func [CodFuncao]   ")
                .AppendLine("      ,Funcao.Descricao_Func [DescFuncao]  ")
                .AppendLine("      ,SituacaoFunc.Descricao_SitF [DescSituacao]  ")
                ' Cod_Pes always equals CodPessoa here, since the Pessoas join at 38 requires
                ' CodPes_CapRH = Cod_Pes.
                .AppendLine("      ,Cod_Pes  ")
                .AppendLine("FROM   CapacitacaoRH ")
                .AppendLine("       INNER JOIN Pessoas               ON  CapacitacaoRH.CodPes_CapRH   = Pessoas.Cod_Pes  ")
                .AppendLine("       INNER JOIN PesFis                ON  PesFis.Cod_Pf                = Pessoas.Cod_Pes  ")
                ' Company and obra come from CapRhEmpresa, not from CapacitacaoRH. The filter at
                ' 68 keeps only rows whose DataFolha_CapEmp equals the reference date, so the
                ' listed allocation is the one recorded for that payroll date.
                .AppendLine("       INNER JOIN CapRhEmpresa			 ON  CapRhEmpresa.NumCapRh_CapEmp = CapacitacaoRH.Num_CapRH ")
                .AppendLine("       INNER JOIN Empresas              ON  CapRhEmpresa.Empresa_CapEmp  = Empresas.Codigo_Emp  ")
                .AppendLine("       INNER JOIN EmpRH                 ON  EmpRH.Empresa_erh            = Empresas.Codigo_emp  ")
                .AppendLine("       INNER JOIN Obras                 ON  Obras.Empresa_obr            = Empresas.Codigo_emp  ")
                .AppendLine("             AND Obras.Cod_Obr = CapRhEmpresa.Obra_CapEmp ")
                ' The ObrUsr join keeps only obras for which the given user has an access row, and
                ' the status condition at 48 narrows which obras qualify. Doubling single quotes
                ' keeps a user value containing ' inside one string literal.
                .AppendLine("       INNER JOIN ObrUsr                ON  Empresas.Codigo_emp          = ObrUsr.emp_uo  ")
                .AppendLine("             AND Obras.Cod_Obr = ObrUsr.Obr_uo  ")
                .AppendLine("             AND ObrUsr.usr_uo = '" & Replace(usuario, "'", "''") & "' ")
                .AppendLine("             AND (Obras.status_obr < 1 OR Obras.status_obr = 3)  ")
                .AppendLine("       LEFT OUTER JOIN SituacaoFunc     ON  CapacitacaoRH.CodSitF_CapRH  = SituacaoFunc.Codigo_SitF  ")
                .AppendLine("       LEFT OUTER JOIN Departamentos    ON  CapacitacaoRH.codDep_CapRH   = Departamentos.Cod_cad  ")
                .AppendLine("       LEFT JOIN Funcao                 ON  Funcao.Num_Func              = CapacitacaoRH.NumFunc_CapRh  ")
                .AppendLine("       LEFT JOIN Cargos                 ON  Cargos.Cod_Cad               = CapacitacaoRH.CodCargo_CapRh ")
                ' Keeps succession transfers whose DataInicio falls between strMesReferencia
                ' itself and the last day of its month, as RetornaInicioFimMes returns it. The ON
                ' clause at 60 also requires the destination company to equal the listed
                ' CapRhEmpresa company, so only a transfer into that company marks the row.
                ' Unmatched rows get NULL in NumCapRH_CapRhTra, which the S2200 filter at 77
                ' tests.
                .AppendLine("       LEFT JOIN (")
                .AppendLine("          SELECT NumCapRH_CapRhTra, EmpDestino_CapRhTra ")
                .AppendLine("          FROM CapRHTransferencia ")
                .AppendLine(String.Format("         WHERE DataInicio_CapRhTra BETWEEN {0} AND {1} ", FormatarDataBD(strMesReferencia),
                                      FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, strMesReferencia))))
                ' GetHashCode writes the enum member's hash code into the SQL; for an
                ' Integer-backed enum this is its numeric value. The same idiom is used for every
                ' enum below.
                .AppendLine(String.Format("               AND TipoTrans_CapRhTra = {0}", EnTipoTransferencia.Sucessao.GetHashCode))
                .AppendLine("       ) CapRHTransferencia ON CapacitacaoRH.Num_CapRH = NumCapRH_CapRhTra ")
                .AppendLine("                            AND EmpDestino_CapRhTra = CapRhEmpresa.Empresa_CapEmp ")
                .AppendLine("WHERE  CapacitacaoRH.Funcionario_CapRH = 1 AND Pessoas.tipo_pes = 0 ")
                ' FormatarNumeroSql throws instead of returning when empresa is not a whole
                ' number, so the company filter only receives digits and an optional minus sign.
                .AppendLine("       AND Codigo_emp = " & FormatarNumeroSql(empresa))

                ' A blank or empty obra adds no obra filter, so all of the user's qualifying obras
                ' in the company are listed. A strObra of Nothing would fail at .Trim.
                If strObra.Trim <> "" Then
                    .AppendLine("       AND cod_obr = '" & Replace(strObra, "'", "''") & "'")
                End If

                ' This is an exact equality: DataFolha_CapEmp must equal the date in
                ' strMesReferencia, including its day. With the default argument, only rows
                ' stamped with that same default date match.
                .AppendLine("       AND CapRhEmpresa.DataFolha_CapEmp = " & FormatarDataBD(strMesReferencia))

                ' The event code chooses the population. S2200, S2205 and S2206 exclude the
                ' ProLabore and RPA salary types and interns, S2300 and S2306 keep only those, and
                ' any other code adds neither filter. Only S2200 and S2300 also require a date in
                ' the month, so S2205 or S2206 list every qualifying employee allocated on that
                ' date.
                If strTipoEvento = TipoEvento.EnumeradorEventosEsocial.S2200.Codigo OrElse
                        strTipoEvento = TipoEvento.EnumeradorEventosEsocial.S2205.Codigo OrElse
                        strTipoEvento = TipoEvento.EnumeradorEventosEsocial.S2206.Codigo Then
                    .AppendLine(String.Format("       AND NOT( (CapacitacaoRH.TipoSal_CapRh IN ({0},{1}) OR CapacitacaoRH.Estagiario_CapRH = 1)) ",
                                              enumTipoSal.ProLabore.GetHashCode,
                                              enumTipoSal.RPA.GetHashCode))
                    If strTipoEvento = TipoEvento.EnumeradorEventosEsocial.S2200.Codigo Then
                        ' An employee admitted in an earlier month still qualifies when a
                        ' succession transfer into this company starts in the window, through the
                        ' LEFT JOIN at 53. The parentheses are needed, because without them the OR
                        ' would bypass every earlier AND in the WHERE clause.
                        .AppendLine(String.Format("       AND (dtAdimissao_CapRH BETWEEN {0} AND {1} OR CapRHTransferencia.NumCapRH_CapRhTra IS NOT NULL)",
                                                  FormatarDataBD(strMesReferencia),
                                                  FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, strMesReferencia))))
                    End If
                ElseIf strTipoEvento = TipoEvento.EnumeradorEventosEsocial.S2300.Codigo OrElse
                        strTipoEvento = TipoEvento.EnumeradorEventosEsocial.S2306.Codigo Then
                    .AppendLine(String.Format("       AND (TipoSal_CapRh IN ({0},{1}) OR Estagiario_CapRH = 1) ",
                                              enumTipoSal.ProLabore.GetHashCode,
                                              enumTipoSal.RPA.GetHashCode))
                    If strTipoEvento = TipoEvento.EnumeradorEventosEsocial.S2300.Codigo Then
                        .AppendLine(String.Format("       AND dtAdimissao_CapRH BETWEEN {0} AND {1}",
                                                  FormatarDataBD(strMesReferencia),
                                                  FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, strMesReferencia))))
                    End If
                End If

            End With
            Return strSQL

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists employees whose leave (LicFunc) covers the reference month, taking company and obra
    ''' from the allocation in the month the leave started. The first day of the reference month,
    ''' formatted by FormatarDataBD, feeds both the open-leave fallback and the exact DataFolha
    ''' match at the end.
    ''' </summary>
    Private Function RetornaDadosFuncionario_S2230(usuario As String, empresa As String, mesReferencia As String) As StringBuilder
        Try

            Dim strDataInicioMes = FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia))
            Dim strSQL As New StringBuilder
            With strSQL

                .AppendLine("SELECT DISTINCT CapacitacaoRH.CodPes_CapRH [CodPessoa] ")
                .AppendLine("      ,nome_pes [Nome]  ")
                .AppendLine("      ,CapacitacaoRH.dtAdimissao_CapRH [Admissao]  ")
                .AppendLine("      ,CapacitacaoRH.dtDemissao_CapRH [Demissao]  ")
                ' Company and obra columns come from CapRhEmpInicio, the allocation for the
                ' leave's starting month, not from the reference month's allocation.
                .AppendLine("      ,CapRhEmpInicio.Empresa_CapEmp [Empresa]  ")
                .AppendLine("      ,Desc_emp [DescEmpresa]  ")
                .AppendLine("      ,CapRhEmpInicio.Obra_CapEmp [Obra]  ")
                .AppendLine("      ,descr_obr [DescObra]  ")
                .AppendLine("      ,CapacitacaoRH.CodSitF_CapRH [CodSituacao]  ")
                .AppendLine("      ,CapacitacaoRH.Num_CapRH [NumCap]  ")
                .AppendLine("      ,cargos.Cod_cad [CodCargo]  ")
                .AppendLine("      ,cargos.Descr_cad [DescCargo]  ")
                .AppendLine("      ,Funcao.Num_Func [CodFuncao]   ")
                .AppendLine("      ,Funcao.Descricao_Func [DescFuncao]  ")
                .AppendLine("      ,SituacaoFunc.Descricao_SitF [DescSituacao]  ")
                .AppendLine("      ,Cod_Pes  ")
                .AppendLine(" FROM CapacitacaoRH ")
                ' The derived CapRHEmpresa adds one synthetic allocation row for each
                ' complementary rescission (Complementar_Res = 1) whose SEFIP month is later than
                ' its rescission month. That row is dated on the first day of the SEFIP month and
                ' uses the capacitação's own company and obra. SELECT DISTINCT then removes rows
                ' that the UNION ALL duplicates.
                .AppendLine("       INNER JOIN ( ")
                .AppendLine("            SELECT DISTINCT * FROM (  ")
                .AppendLine("               SELECT NumCapRh_CapEmp, DataFolha_CapEmp, Empresa_CapEmp, Obra_CapEmp FROM CapRHEmpresa ")
                .AppendLine("               UNION ALL ")
                ' DateAdd(Day, -(Day(d) - 1), d) moves d back to day 1 of its month, so a date on
                ' day 17 goes back 16 days. Converting to char(10) with style 126 keeps only the
                ' yyyy-mm-dd part, so the cast back yields that first day at midnight.
                .AppendLine("               SELECT Num_CapRH As NumCapRh_CapEmp, CAST(Convert(Char(10), DateAdd(Day, -(Day(DataSefip_Res) - 1), DataSefip_Res), 126) As DATETIME)  As DataFolha_CapEmp  ")
                .AppendLine("               , Empresa_CapRH As Empresa_CapEmp, Obra_CapRH As Obra_CapEmp ")
                ' Rescission and SEFIP dates are compared by month only, with the same
                ' first-of-month expression on both sides, so a SEFIP date later in the same month
                ' as the rescission does not qualify.
                .AppendLine("               FROM CapacitacaoRH INNER JOIN Rescisao On NumCapRH_Res = Num_CapRH And ( Complementar_Res = 1 And  CAST(CONVERT(Char(10), DateAdd(Day, -(Day(DataSefip_Res) - 1), DataSefip_Res), 126) As DATETIME)  >  CAST(CONVERT(Char(10),DATEADD(DAY,-(DAY(DataRescisao_Res)-1),DataRescisao_Res)  ,126) As DATETIME) )")
                .AppendLine("           ) As TabCapRH ")
                .AppendLine("       ) AS CapRHEmpresa ON CapacitacaoRH.Num_CapRH = CapRHEmpresa.NumCapRh_CapEmp ")
                ' CapRhEmpInicio pairs each leave with the CapRhEmpresa row of the month the leave
                ' started. DATEADD(MONTH, DATEDIFF(MONTH, 0, d), 0) counts whole months from base
                ' date 0 and adds them back, giving day 1 of d's month at midnight. It joins the
                ' outer rows on NumCapRh only, so a capacitação with several leaves yields one
                ' candidate per leave.
                .AppendLine("       INNER JOIN( ")
                .AppendLine("          SELECT DISTINCT NumCapRh_CapEmp , DataFolha_CapEmp, Empresa_CapEmp, Obra_CapEmp, DataIni_LF, DataRet_LF, NumCapRH_LF FROM LicFunc ")
                .AppendLine("                INNER JOIN CapRhEmpresa On CapRhEmpresa.NumCapRh_CapEmp = LicFunc.NumCapRH_LF ")
                .AppendLine("                       AND DATEADD(MONTH, DATEDIFF(MONTH, 0, DataIni_LF), 0) = DataFolha_CapEmp ")
                .AppendLine("          ) CapRhEmpInicio On CapRhEmpInicio.NumCapRh_CapEmp = CapRhEmpresa.NumCapRh_CapEmp ")
                ' Only leaves whose starting-month allocation is in the requested company are
                ' kept. Empresas, Obras and ObrUsr below are joined to that same allocation.
                .AppendLine(String.Format("          AND CapRhEmpInicio.Empresa_CapEmp = {0} ", FormatarNumeroSql(empresa)))
                .AppendLine("       INNER JOIN Pessoas               On  CapacitacaoRH.CodPes_CapRH   = Pessoas.Cod_Pes  ")
                .AppendLine("       INNER JOIN PesFis                On  PesFis.Cod_Pf                = Pessoas.Cod_Pes  ")
                .AppendLine("       INNER JOIN Empresas              On  Empresas.Codigo_Emp		  = CapRhEmpInicio.Empresa_CapEmp  ")
                .AppendLine("       INNER JOIN EmpRH                 On  EmpRH.Empresa_erh            = Empresas.Codigo_emp  ")
                .AppendLine("       INNER JOIN Obras                 On  Obras.Empresa_obr            = Empresas.Codigo_emp  ")
                .AppendLine("             AND Obras.Cod_Obr = CapRhEmpInicio.Obra_CapEmp ")
                .AppendLine("       INNER JOIN ObrUsr                On  Empresas.Codigo_emp          = ObrUsr.emp_uo  ")
                .AppendLine("             AND Obras.Cod_Obr = ObrUsr.Obr_uo  ")
                .AppendLine(String.Format("            AND ObrUsr.usr_uo = '{0}' ", Replace(usuario, "'", "''")))
                .AppendLine("             AND (Obras.status_obr < 1 OR Obras.status_obr = 3)  ")
                .AppendLine("       LEFT OUTER JOIN SituacaoFunc     ON  CapacitacaoRH.CodSitF_CapRH  = SituacaoFunc.Codigo_SitF  ")
                .AppendLine("       LEFT OUTER JOIN Departamentos    ON  CapacitacaoRH.codDep_CapRH   = Departamentos.Cod_cad  ")
                .AppendLine("       LEFT JOIN Funcao                 ON  Funcao.Num_Func              = CapacitacaoRH.NumFunc_CapRh  ")
                .AppendLine("       LEFT JOIN Cargos                 ON  Cargos.Cod_Cad               = CapacitacaoRH.CodCargo_CapRh ")
                .AppendLine("WHERE  CapacitacaoRH.Funcionario_CapRH = 1 AND Pessoas.tipo_pes = 0 ")

                ' Keeps payroll months from day 1 of the leave's starting month to the last day of
                ' its return month; DATEADD(MONTH, n + 1, -1) adds months to the day before the
                ' base date, which lands on a month end. A leave with no return date uses the
                ' reference month, so an open leave always reaches it. Example: a leave starting
                ' on day 20 of month M and returning on day 5 of M+2 gives a window from day 1 of
                ' M to the end of M+2.
                .AppendLine(String.Format("      AND CapRhEmpresa.DataFolha_CapEmp BETWEEN DATEADD(MONTH, DATEDIFF(MONTH, 0, CapRhEmpInicio.DataIni_LF), 0) AND DATEADD(MONTH, DATEDIFF(MONTH, 0, ISNULL(CapRhEmpInicio.DataRet_LF,  {0}))+1, -1)", strDataInicioMes))
                ' Together with the range above, this keeps only the reference month's allocation
                ' row, and only for leaves whose span covers that month. If several leaves
                ' qualify, DISTINCT merges the rows that end up identical.
                .AppendLine(String.Format("                                            AND CapRhEmpresa.DataFolha_CapEmp = {0}", strDataInicioMes))

            End With

            Return strSQL
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists departures in the month in two halves joined by UNION. The first half holds employees
    ''' whose Rescisao date falls in the month, and the second holds employees leaving their origin
    ''' company through a succession transfer. UNION also drops rows the two halves share.
    ''' </summary>
    Private Function RetornaDadosFuncionario_S2299(usuario As String, empresa As String, Optional codigoObra As String = "", Optional mesReferencia As String = "") As StringBuilder
        Try
            Dim strSQL As New StringBuilder

            ' Dates here are written month first as text and quoted at 217 and 245, unlike the
            ' other builders, which use FormatarDataBD.
            Dim strdatainicio = Format(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia), "MM/dd/yyyy")
            Dim strdatafim = Format(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia), "MM/dd/yyyy")
            With strSQL
                .AppendLine("SELECT DISTINCT CapacitacaoRH.CodPes_CapRH [CodPessoa] ")
                .AppendLine("      ,nome_pes [Nome]  ")
                .AppendLine("      ,CapacitacaoRH.dtAdimissao_CapRH [Admissao]  ")
                .AppendLine("      ,CapacitacaoRH.dtDemissao_CapRH [Demissao]  ")
                ' In this first half, company and obra come from CapacitacaoRH itself, not from
                ' CapRhEmpresa.
                .AppendLine("      ,CapacitacaoRH.Empresa_CapRH [Empresa]  ")
                .AppendLine("      ,Desc_emp [DescEmpresa]  ")
                .AppendLine("      ,CapacitacaoRH.Obra_CapRH [Obra]  ")
                .AppendLine("      ,descr_obr [DescObra]  ")
                .AppendLine("      ,CapacitacaoRH.CodSitF_CapRH [CodSituacao]  ")
                .AppendLine("      ,CapacitacaoRH.Num_CapRH [NumCap]  ")
                .AppendLine("      ,cargos.Cod_cad [CodCargo]  ")
                .AppendLine("      ,cargos.Descr_cad [DescCargo]  ")
                .AppendLine("      ,Funcao.Num_Func [CodFuncao]   ")
                .AppendLine("      ,Funcao.Descricao_Func [DescFuncao]  ")
                .AppendLine("      ,SituacaoFunc.Descricao_SitF [DescSituacao]  ")
                .AppendLine("      ,Cod_Pes  ")
                .AppendLine("FROM   CapacitacaoRH ")
                .AppendLine("       INNER JOIN Pessoas               ON  CapacitacaoRH.CodPes_CapRH   = Pessoas.Cod_Pes  ")
                .AppendLine("       INNER JOIN PesFis                ON  PesFis.Cod_Pf                = Pessoas.Cod_Pes  ")
                .AppendLine("       INNER JOIN Empresas              ON  CapacitacaoRH.Empresa_CapRH  = Empresas.Codigo_Emp  ")
                .AppendLine("       INNER JOIN EmpRH                 ON  EmpRH.Empresa_erh            = Empresas.Codigo_emp  ")
                .AppendLine("       INNER JOIN Obras                 ON  Obras.Empresa_obr            = Empresas.Codigo_emp  ")
                .AppendLine("             AND Obras.Cod_Obr = CapacitacaoRH.Obra_CapRH ")
                .AppendLine("       INNER JOIN ObrUsr                ON  Empresas.Codigo_emp          = ObrUsr.emp_uo  ")
                .AppendLine("             AND Obras.Cod_Obr = ObrUsr.Obr_uo  ")
                .AppendLine(String.Format("            AND ObrUsr.usr_uo = '{0}' ", Replace(usuario, "'", "''")))
                .AppendLine(String.Format("            AND (Obras.status_obr < {0} OR Obras.status_obr = {1})  ", GerObras.EnumStatusObra.Paralizada.GetHashCode, GerObras.EnumStatusObra.TerminoFinanceiro.GetHashCode))
                .AppendLine("       LEFT OUTER JOIN SituacaoFunc     ON  CapacitacaoRH.CodSitF_CapRH  = SituacaoFunc.Codigo_SitF  ")
                .AppendLine("       LEFT OUTER JOIN Departamentos    ON  CapacitacaoRH.codDep_CapRH   = Departamentos.Cod_cad  ")
                .AppendLine("       LEFT JOIN Funcao                 ON  Funcao.Num_Func              = CapacitacaoRH.NumFunc_CapRh  ")
                .AppendLine("       LEFT JOIN Cargos                 ON  Cargos.Cod_Cad               = CapacitacaoRH.CodCargo_CapRh ")
                ' The INNER JOIN limits this half to capacitações with at least one Rescisao row,
                ' and 217 requires that row's date to fall in the month.
                .AppendLine("       INNER JOIN Rescisao ON Rescisao.NumCapRH_Res = CapacitacaoRH.Num_CapRH ")
                .AppendLine(String.Format("       LEFT JOIN VwRubricas ON VwRubricas.NumCapRh = CapacitacaoRH.Num_CapRH AND VwRubricas.NumRecibo = {0}", GerCalculoFolha.EnNumRecibo.Rescisao.GetHashCode))
                .AppendLine(String.Format(" WHERE CapacitacaoRH.Funcionario_CapRH = {0} AND Pessoas.tipo_pes = {1} ", 1, GerPessoas.EnumTipoPessoa.Fisica.GetHashCode))
                .AppendLine(String.Format("      AND Codigo_emp = {0}", FormatarNumeroSql(empresa)))

                If codigoObra.Trim <> "" Then
                    .AppendLine(String.Format("       AND cod_obr = '{0}'", Replace(codigoObra, "'", "''")))
                End If
                ' This is the same exclusion as for S2200: the ProLabore and RPA salary types and
                ' interns are left out of this half.
                .AppendLine(String.Format("       AND NOT (CapacitacaoRH.TipoSal_CapRh IN ({0},{1}) OR CapacitacaoRH.Estagiario_CapRH = 1) ",
                                                  enumTipoSal.ProLabore.GetHashCode,
                                                  enumTipoSal.RPA.GetHashCode))

                ' Both month bounds are inclusive, running from the first to the last day returned
                ' by RetornaInicioFimMes.
                .AppendLine(String.Format("      AND Rescisao.DataRescisao_Res BETWEEN '{0}' And '{1}'", strdatainicio, strdatafim))
                .AppendLine(" UNION ")
                .AppendLine("SELECT DISTINCT CapacitacaoRH.CodPes_CapRH [CodPessoa] ")
                .AppendLine("      ,nome_pes [Nome]  ")
                .AppendLine("      ,CapacitacaoRH.dtAdimissao_CapRH [Admissao]  ")
                .AppendLine("      ,CapacitacaoRH.dtDemissao_CapRH [Demissao]  ")
                ' In this half, Empresa and Obra still come from CapacitacaoRH, while DescEmpresa
                ' and DescObra come from the transfer's origin company and obra joined at 248 and
                ' 250.
                .AppendLine("      ,CapacitacaoRH.Empresa_CapRH [Empresa]  ")
                .AppendLine("      ,Desc_emp [DescEmpresa]  ")
                .AppendLine("      ,CapacitacaoRH.Obra_CapRH [Obra]  ")
                .AppendLine("      ,descr_obr [DescObra]  ")
                .AppendLine("      ,CapacitacaoRH.CodSitF_CapRH [CodSituacao]  ")
                .AppendLine("      ,CapacitacaoRH.Num_CapRH [NumCap]  ")
                .AppendLine("      ,cargos.Cod_cad [CodCargo]  ")
                .AppendLine("      ,cargos.Descr_cad [DescCargo]  ")
                .AppendLine("      ,Funcao.Num_Func [CodFuncao]   ")
                .AppendLine("      ,Funcao.Descricao_Func [DescFuncao]  ")
                .AppendLine("      ,SituacaoFunc.Descricao_SitF [DescSituacao]  ")
                .AppendLine("      ,Cod_Pes  ")
                .AppendLine("FROM   CapacitacaoRH ")
                .AppendLine("       INNER JOIN Pessoas               ON  CapacitacaoRH.CodPes_CapRH   = Pessoas.Cod_Pes  ")
                .AppendLine("       INNER JOIN PesFis                ON  PesFis.Cod_Pf                = Pessoas.Cod_Pes  ")
                .AppendLine("       LEFT OUTER JOIN SituacaoFunc     ON  CapacitacaoRH.CodSitF_CapRH  = SituacaoFunc.Codigo_SitF  ")
                .AppendLine("       LEFT OUTER JOIN Departamentos    ON  CapacitacaoRH.codDep_CapRH   = Departamentos.Cod_cad  ")
                .AppendLine("       LEFT JOIN Funcao                 ON  Funcao.Num_Func              = CapacitacaoRH.NumFunc_CapRh  ")
                .AppendLine("       LEFT JOIN Cargos                 ON  Cargos.Cod_Cad               = CapacitacaoRH.CodCargo_CapRh ")
                .AppendLine("       LEFT JOIN (")
                .AppendLine("          SELECT NumCapRH_CapRhTra, EmpOrigem_CapRhTra, ObraOrigem_CapRhTra ")
                .AppendLine("          FROM CapRHTransferencia ")
                ' Subtracting one day tests the last day before the transfer starts. A transfer
                ' beginning on day 1 of the next month has its previous day on the last day of the
                ' reference month, so it counts in this month.
                .AppendLine(String.Format("         WHERE DATEADD(d,-1,DataInicio_CapRhTra) BETWEEN '{0}' And '{1}'", strdatainicio, strdatafim))
                .AppendLine(String.Format("         AND TipoTrans_CapRhTra = {0}", EnTipoTransferencia.Sucessao.GetHashCode))
                .AppendLine("       ) CapRHTransferencia ON CapacitacaoRH.Num_CapRH = NumCapRH_CapRhTra ")
                ' Joining Empresas on EmpOrigem_CapRhTra discards capacitações without a matching
                ' transfer, because the NULL from the LEFT JOIN at 242 never equals a company
                ' code.
                .AppendLine("       INNER JOIN Empresas              ON  CapRHTransferencia.EmpOrigem_CapRhTra  = Empresas.Codigo_Emp ")
                .AppendLine("       INNER JOIN EmpRH                 ON  EmpRH.Empresa_erh            = Empresas.Codigo_emp  ")
                .AppendLine("       INNER JOIN Obras                 ON  Obras.Empresa_obr            = Empresas.Codigo_emp  ")
                .AppendLine("             AND Obras.Cod_Obr = CapRHTransferencia.ObraOrigem_CapRhTra ")
                .AppendLine("       INNER JOIN ObrUsr                ON  Empresas.Codigo_emp          = ObrUsr.emp_uo  ")
                .AppendLine("             AND Obras.Cod_Obr = ObrUsr.Obr_uo  ")
                .AppendLine(String.Format("            AND ObrUsr.usr_uo = '{0}' ", Replace(usuario, "'", "''")))
                .AppendLine(String.Format("            AND (Obras.status_obr < {0} OR Obras.status_obr = {1})  ", GerObras.EnumStatusObra.Paralizada.GetHashCode, GerObras.EnumStatusObra.TerminoFinanceiro.GetHashCode))
                ' This half has no WHERE clause, and the company filter is part of the ObrUsr join
                ' condition. The obra, employee-flag, person-type and salary-type filters of the
                ' first half are not applied to it.
                .AppendLine(String.Format("      AND CapRHTransferencia.EmpOrigem_CapRhTra = {0}", FormatarNumeroSql(empresa)))
            End With

            Return strSQL
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every column of one person's capacitação rows with Funcionario_CapRH = 1, together
    ''' with Pessoas and the DeParaESocial row of Tipo_dpes 4 whose CodUAU_dpes equals
    ''' CodCTrab_CapRH. The inner join leaves out any capacitação without such a row.
    ''' </summary>
    Public Function ConsultaCapacitacaoRhComDadosFuncPorCodPes(CodigoPessoa As Integer) As UAUADODB.Recordset
        Dim oCapacitacaoRH As New Repositorio.CapacitacaoRH
        Dim strsql As New StringBuilder
        Try

            With strsql
                .AppendLine("SELECT * FROM CapacitacaoRH")
                .AppendLine("INNER JOIN Pessoas ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
                .AppendLine("INNER JOIN DeParaESocial ON DeParaESocial.Tipo_dpes = 4 AND CodUAU_dpes = CapacitacaoRH.CodCTrab_CapRH")
                .AppendLine("WHERE Funcionario_CapRH = 1")
                ' CodigoPessoa is an Integer, so only a number can reach the SQL here.
                .AppendLine(String.Format("AND CodPes_CapRH = {0}", CodigoPessoa))
            End With

            Return oCapacitacaoRH.LoadSqlRecordset(strsql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists company, obra, person code and name for SalarioFunc rows above valorInformado,
    ''' optionally limited to a comma-separated list of Num_CapRH values. There is no DISTINCT, so
    ''' an employee appears once per salary row above the value.
    ''' </summary>
    Public Function ConsultaFuncionariosComSalarioMaiorQueValorInformado(funcionarios As String, valorInformado As Double) As UAUADODB.Recordset
        Dim oCapacitacaoRH As New Repositorio.CapacitacaoRH
        Dim strsql As New StringBuilder
        Try

            With strsql
                .AppendLine("SELECT CapacitacaoRH.Empresa_CapRH, CapacitacaoRH.Obra_CapRH,  CapacitacaoRH.CodPes_CapRH, pessoas.nome_pes ")
                .AppendLine("FROM CapacitacaoRH")
                .AppendLine("INNER JOIN Pessoas  ON Pessoas.cod_pes = CapacitacaoRH.CodPes_CapRH")
                .AppendLine("INNER JOIN SalarioFunc ON SalarioFunc.NumCapRH_SalF = CapacitacaoRH.Num_CapRH")
                ' Invariant culture keeps a dot as the decimal separator. For example, 1500.5
                ' becomes "1500.5" even where the current culture would write "1500,5", which SQL
                ' would not read as one number.
                .AppendLine(String.Format("WHERE Renda_SalF > {0}", valorInformado.ToString(CultureInfo.InvariantCulture)))
                ' An empty list adds no filter, and Visual Basic compares Nothing as equal to ""
                ' here, so Nothing also lists every employee above the value.
                If funcionarios <> "" Then
                    ' Each list item is parsed as a Long, so "10, 20" yields "10,20" because
                    ' surrounding spaces are allowed. An empty item, as in "10,,20", or a
                    ' non-numeric one throws FormatException before any query runs.
                    .AppendLine(String.Format("AND Num_CapRH IN ( {0})", String.Join(",", Array.ConvertAll(funcionarios.Split(","c), Function(v) FormatarNumeroSql(v)))))
                End If
            End With

            Return oCapacitacaoRH.LoadSqlRecordset(strsql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Parses valor as a whole number in invariant culture and writes it back, so only digits and
    ''' an optional leading minus reach the SQL: " 007 " gives "7" and "+5" gives "5". Decimal
    ''' points, letters or separators throw FormatException, values outside the Long range throw
    ''' OverflowException, and Nothing throws ArgumentNullException.
    ''' </summary>
    Private Shared Function FormatarNumeroSql(valor As String) As String
        Return Long.Parse(valor, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

End Class
