' Reads employee records from the CapacitacaoRH table, which links to Pessoas through CodPes_CapRH
' and is keyed by Num_CapRH. Some methods filter a new CapacitacaoRH repository through its Where
' and Joins builders and call Query.Load. Others assemble SQL text in a StringBuilder and either
' load it into the repository, return it as an ADODB Recordset, or, in RetornaDadosFuncionario,
' return the text for the caller to run. String values are placed into SQL with each single quote
' doubled. No state is shared between methods, because each call creates its own repository and
' builder.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.Utils
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Repositorio.Comp
Imports Talledex.UAU.Repositorio.TipoEvento



Partial Public Class GerCapacitacao

#Region "Métodos do Cadastro"

    ''' <summary>
    ''' Loads every CapacitacaoRH row whose CodPes_CapRH equals the given person code, so the result
    ''' may hold zero, one or several rows. Check RowCount before reading columns. The Catch only
    ''' rethrows and keeps the original stack trace.
    ''' </summary>
    Public Function ConsultarCapacitacaoRHPeloCodigoPes(ByVal CodigoPessoa As Integer) As Talledex.UAU.Repositorio.CapacitacaoRH
        Dim objRepositorioCapacitacao As New Talledex.UAU.Repositorio.CapacitacaoRH
        Try
            With objRepositorioCapacitacao
                .Where.CodPes_CapRH.Operator = WhereParameter.Operand.Igual_
                .Where.CodPes_CapRH.Value = CodigoPessoa
                .Query.Load("AND")
            End With

            Return objRepositorioCapacitacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same person filter, then narrows it to rows flagged as employees that have no
    ''' dismissal date. All conditions are combined with AND.
    ''' </summary>
    Public Function ConsultarCapacitacaoRHPeloCodigoPesSemOsDemitidos(ByVal CodigoPessoa As Integer) As Talledex.UAU.Repositorio.CapacitacaoRH
        Dim objRepositorioCapacitacao As New Talledex.UAU.Repositorio.CapacitacaoRH
        Try
            With objRepositorioCapacitacao
                .Where.CodPes_CapRH.Operator = WhereParameter.Operand.Igual_
                .Where.CodPes_CapRH.Value = CodigoPessoa

                ' No operator is set here, so the where parameter's default operator applies to
                ' the value 1.
                .Where.Funcionario_CapRH.Value = 1
                ' IsNull_ compares against NULL, so no value is assigned for this parameter.
                .Where.DtDemissao_CapRH.Operator = WhereParameter.Operand.IsNull_

                .Query.Load("AND")
            End With

            Return objRepositorioCapacitacao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Builds raw SQL for one registration number within a company and fills the repository's
    ''' default view with the selected columns. The obra filter is optional.
    ''' </summary>
    Public Function ConsultarFuncPorEmpresaObraMatricula(ByVal empresa As Integer, ByVal obra As String, ByVal matricula As String) As Talledex.UAU.Repositorio.CapacitacaoRH
        Dim objRepositorioCapacitacao As New Talledex.UAU.Repositorio.CapacitacaoRH
        Dim strSql As New StringBuilder
        Try

            With strSql
                .AppendLine("SELECT MatFunc_CapRH, Empresa_CapRH, Obra_CapRH, CodPes_CapRH, Num_CapRH, TipoSal_CapRh")
                .AppendLine("  FROM CapacitacaoRh")
                ' empresa is an Integer and is formatted unquoted, so it cannot break out of the
                ' literal.
                .AppendLine(String.Format("WHERE CapacitacaoRh.Empresa_CapRH = {0}", empresa))
                ' Quotes are doubled before the value is embedded, so a matricula of A'B becomes
                ' 'A''B' in the SQL.
                .AppendLine(String.Format("  AND CapacitacaoRh.MatFunc_CapRh = '{0}'", Replace(matricula, "'", "''")))
                ' An empty obra leaves out the work filter and matches the registration in any
                ' work of the company. A Nothing obra raises an exception at Equals.
                If Not obra.Equals("") Then
                    .AppendLine(String.Format("AND CapacitacaoRh.Obra_CapRH = '{0}'", Replace(obra, "'", "''")))
                End If

            End With

            objRepositorioCapacitacao.loadDefaultView(strSql.ToString)
            Return objRepositorioCapacitacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same SQL as ConsultarFuncPorEmpresaObraMatricula but returns it as an ADODB
    ''' Recordset instead of filling the repository. Changes to one query text should be mirrored in
    ''' the other.
    ''' </summary>
    Public Function ConsultarFuncPorEmpresaObraMatriculaRetornaRecordSet(ByVal empresa As Integer, ByVal obra As String, ByVal matricula As String) As Recordset
        Dim objRepositorioCapacitacao As New Talledex.UAU.Repositorio.CapacitacaoRH
        Dim strSql As New StringBuilder
        Try

            With strSql
                .AppendLine("SELECT MatFunc_CapRH, Empresa_CapRH, Obra_CapRH, CodPes_CapRH, Num_CapRH, TipoSal_CapRh")
                .AppendLine("  FROM CapacitacaoRh")
                .AppendLine(String.Format("WHERE CapacitacaoRh.Empresa_CapRH = {0}", empresa))
                .AppendLine(String.Format("  AND CapacitacaoRh.MatFunc_CapRh = '{0}'", Replace(matricula, "'", "''")))
                If Not obra.Equals("") Then
                    .AppendLine(String.Format("AND CapacitacaoRh.Obra_CapRH = '{0}'", Replace(obra, "'", "''")))
                End If

            End With

            Return objRepositorioCapacitacao.LoadSqlRecordset(strSql.ToString)


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins Pessoas on CodPes_CapRH = Cod_pes and reads Nome_pes for one registration number.
    ''' Returns an empty string when no row matches.
    ''' </summary>
    Public Function RetornaNomeFuncionario(ByVal numeroCapacitacao As Integer) As String
        Try
            Dim CapRh As New Talledex.UAU.Repositorio.CapacitacaoRH
            Dim Nome As String = ""
            With CapRh
                .Query.AddResultColumn("Nome_pes")

                .Joins.Add("Pessoas")
                .Joins("Pessoas").CodPes_CapRH.JoinColumn = "Cod_pes"

                ' Equality on Num_CapRH relies on the parameter's default operator, since none is
                ' set.
                .Where.Num_CapRH.Value = numeroCapacitacao

                .Query.Load("AND")

                If .RowCount > 0 Then
                    Nome = CStr(.GetColumn("Nome_pes"))
                End If
            End With

            Return Nome

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Selects Cod_pes and Nome_pes through the same Pessoas join as RetornaNomeFuncionario and
    ''' returns the loaded repository instead of a single value.
    ''' </summary>
    Public Function RetornaCodPessoaENomeFuncionario(ByVal numeroCapacitacao As Integer) As Talledex.UAU.Repositorio.CapacitacaoRH
        Try
            Using CapRh As New Talledex.UAU.Repositorio.CapacitacaoRH
                With CapRh
                    .Query.AddResultColumn("Cod_pes")
                    .Query.AddResultColumn("Nome_pes")

                    .Joins.Add("Pessoas")
                    .Joins("Pessoas").CodPes_CapRH.JoinColumn = "Cod_pes"

                    .Where.Num_CapRH.Value = numeroCapacitacao

                    .Query.Load("AND")

                End With

                Return CapRh
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces SQL text, without executing it, that lists the employees visible to a user in a
    ''' company. Five groups of event codes are handed to dedicated builders and returned early.
    ''' Every other code, including "Transferencia", uses the shared query below with event-specific
    ''' joins and filters.
    ''' </summary>
    Public Function RetornaDadosFuncionario(ByVal usuario As String, ByVal strTipoEvento As String, ByVal empresa As String, Optional ByVal strObra As String = "", Optional ByVal strMesReferencia As String = "") As String
        Try
            Dim sqlFuncionarios As New StringBuilder
            Dim FiltroCapRh As String = ""
            Dim gerCaculoRescisao As New GerCalculoRescisao
            ' Hyphens are removed before comparison, so "S-2200" and "S2200" both reach the same
            ' Case.
            strTipoEvento = Replace(strTipoEvento, "-", "")
            Select Case strTipoEvento
                ' All five codes share one builder, which receives strTipoEvento so it can tell
                ' them apart. The shared query below is never built for these codes.
                Case Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2200.Codigo, Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2205.Codigo, Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2206.Codigo, Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2300.Codigo, Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2306.Codigo
                    sqlFuncionarios = RetornaDadosFuncionario_S2200(usuario, strTipoEvento, empresa, strObra, strMesReferencia)
                    Return sqlFuncionarios.ToString
                ' The S2299 builder takes no event code and no work filter beyond strObra.
                Case Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2299.Codigo
                    sqlFuncionarios = RetornaDadosFuncionario_S2299(usuario, empresa, strObra, strMesReferencia)
                    Return sqlFuncionarios.ToString
                ' The S2230 builder ignores strObra, so the work filter is not applied for this
                ' event.
                Case Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2230.Codigo
                    sqlFuncionarios = RetornaDadosFuncionario_S2230(usuario, empresa, strMesReferencia)
                    Return sqlFuncionarios.ToString
            End Select

            ' CDate parses strMesReferencia with the current culture, and any day in a month is
            ' reduced to that month's first day. The result is a filter on the payroll month,
            ' which is appended at the end of the WHERE clause.
            If strMesReferencia <> "" Then
                FiltroCapRh = "AND DataFolha_CapEmp = " & MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(strMesReferencia)), False)
            End If

            sqlFuncionarios = New StringBuilder
            With sqlFuncionarios
                .AppendLine("SELECT DISTINCT CapacitacaoRH.CodPes_CapRH [CodPessoa] ")
                .AppendLine("      ,nome_pes [Nome]  ")
                .AppendLine("      ,CapacitacaoRH.dtAdimissao_CapRH [Admissao]  ")
                .AppendLine("      ,CapacitacaoRH.dtDemissao_CapRH [Demissao]  ")
                .AppendLine("      ,Obra_CapEmp [Obra]  ")
                .AppendLine("      ,descr_obr [DescObra]  ")
                .AppendLine("      ,Empresa_CapEmp [Empresa]  ")
                .AppendLine("      ,Desc_emp [DescEmpresa]  ")
                .AppendLine("      ,CapacitacaoRH.CodSitF_CapRH [CodSituacao]  ")
                .AppendLine("      ,CapacitacaoRH.Num_CapRH [NumCap]  ")
                .AppendLine("      ,cargos.Cod_cad [CodCargo]  ")
                .AppendLine("      ,cargos.Descr_cad [DescCargo]  ")
                .AppendLine("      ,Funcao.Num_Func [CodFuncao]   ")
                .AppendLine("      ,Funcao.Descricao_Func [DescFuncao]  ")
                .AppendLine("      ,SituacaoFunc.Descricao_SitF [DescSituacao]  ")
                .AppendLine("      ,Cod_Pes  ")
                .AppendLine("FROM   (")
                ' Combines payroll rows from CapRHEmpresa with termination rows from Rescisao. In
                ' the Rescisao rows, DataSefip_Res is turned into the first day of its month so it
                ' lines up with DataFolha_CapEmp. DISTINCT drops duplicates, and a registration
                ' with a qualifying Rescisao row appears even without a CapRHEmpresa row for that
                ' month.
                .AppendLine("		    SELECT DISTINCT * FROM ( ")
                .AppendLine("               SELECT NumCapRh_CapEmp, DataFolha_CapEmp, Empresa_CapEmp, Obra_CapEmp FROM CapRHEmpresa ")
                .AppendLine("               UNION ALL ")
                .AppendLine("               SELECT Num_CapRH as NumCapRh_CapEmp, " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataSefip_Res", False) & " As DataFolha_CapEmp	")
                .AppendLine("               , Empresa_CapRH as Empresa_CapEmp, Obra_CapRH as Obra_CapEmp ")
                ' The extra Rescisao join condition comes from
                ' GerCalculoRescisao.RetornaFiltroRescisaoComplementarAposDesligamento. It limits
                ' which termination rows feed the union.
                .AppendLine("               FROM CapacitacaoRH INNER JOIN Rescisao On NumCapRH_Res = Num_CapRH AND " & gerCaculoRescisao.RetornaFiltroRescisaoComplementarAposDesligamento())
                .AppendLine("	        ) AS TabCapRH ")
                .AppendLine("	    ) as CapRHEmpresa ")
                .AppendLine("       INNER JOIN CapacitacaoRH         ON  CapacitacaoRH.Num_CapRH      = CapRhEmpresa.NumCapRh_CapEmp  ")
                .AppendLine("       INNER JOIN Pessoas               ON  CapacitacaoRH.CodPes_CapRH   = Pessoas.Cod_Pes  ")
                .AppendLine("       INNER JOIN PesFis                ON  PesFis.Cod_Pf                = Pessoas.Cod_Pes  ")
                .AppendLine("       INNER JOIN Empresas              ON  CapRhEmpresa.Empresa_CapEmp  = Empresas.Codigo_Emp  ")
                .AppendLine("       INNER JOIN EmpRH                 ON  EmpRH.Empresa_erh            = Empresas.Codigo_emp  ")
                .AppendLine("       INNER JOIN Obras                 ON  Obras.Empresa_obr            = Empresas.Codigo_emp  ")
                .AppendLine("             AND Obras.Cod_Obr = CapRhEmpresa.Obra_CapEmp  ")
                ' Joining ObrUsr keeps only works linked to the given user, and only works whose
                ' status_obr is below 1 or exactly 3.
                .AppendLine("       INNER JOIN ObrUsr                ON  Empresas.Codigo_emp          = ObrUsr.emp_uo  ")
                .AppendLine("             AND Obras.Cod_Obr = ObrUsr.Obr_uo  ")
                .AppendLine("             AND ObrUsr.usr_uo = '" & Replace(usuario, "'", "''") & "' ")
                .AppendLine("             AND (Obras.status_obr < 1 OR Obras.status_obr = 3)  ")
                ' Left joins keep employees who have no situation, department, function or cargo.
                ' The matching columns come back NULL for them.
                .AppendLine("       LEFT OUTER JOIN SituacaoFunc     ON  CapacitacaoRH.CodSitF_CapRH  = SituacaoFunc.Codigo_SitF  ")
                .AppendLine("       LEFT OUTER JOIN Departamentos    ON  CapacitacaoRH.codDep_CapRH   = Departamentos.Cod_cad  ")
                .AppendLine("       LEFT JOIN Funcao                 ON  Funcao.Num_Func              = CapacitacaoRH.NumFunc_CapRh  ")
                .AppendLine("       LEFT JOIN Cargos                 ON  Cargos.Cod_Cad               = CapacitacaoRH.CodCargo_CapRh ")

                ' Each event below adds an INNER JOIN, so only employees with a matching record
                ' for that event are returned. The month window applies only when strMesReferencia
                ' is given.
                Select Case strTipoEvento
                    Case Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2210.Codigo
                        .AppendLine("       INNER JOIN CAT ON CAT.NumCapRH_cat = CapacitacaoRH.Num_CapRH ")
                        If Not String.IsNullOrEmpty(strMesReferencia) Then
                            .AppendLine(String.Format("                    AND CAT.DataReferencia_cat BETWEEN {0} AND {1}",
                                                       MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(strMesReferencia)), False),
                                                       MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(strMesReferencia)), False)))
                        End If
                    Case Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2220.Codigo
                        .AppendLine("       INNER JOIN Aso ON Aso.NumCapRH_Aso = CapacitacaoRH.Num_CapRH ")
                        If Not String.IsNullOrEmpty(strMesReferencia) Then
                            .AppendLine(String.Format("                    AND Aso.DataEmissao_Aso BETWEEN {0} AND {1}",
                                                       MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(strMesReferencia)), False),
                                                       MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(strMesReferencia)), False)))
                        End If
                    Case Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2240.Codigo
                        .AppendLine("       INNER JOIN CondicaoAmbientalTrabalho ON CondicaoAmbientalTrabalho.NumCapRH_cAmbTrab = CapacitacaoRH.Num_CapRH ")
                        If Not String.IsNullOrEmpty(strMesReferencia) Then
                            .AppendLine(String.Format("                    AND CondicaoAmbientalTrabalho.DataInicio_cAmbTrab BETWEEN {0} AND {1}",
                                                       MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(strMesReferencia)), False),
                                                       MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(strMesReferencia)), False)))
                        End If
                    ' S2241 adds no join, so it returns the same rows as any code without its own
                    ' Case.
                    Case Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2241.Codigo
                    ' The window starts at CDate(strMesReferencia) itself, not at the month start,
                    ' and ends at the month's last day. An empty strMesReferencia makes CDate
                    ' throw here.
                    Case Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2298.Codigo
                        .AppendLine("       INNER JOIN Reintegracao ON Reintegracao.NumCapRH_Reint = CapacitacaoRH.Num_CapRH ")
                        .AppendLine(String.Format("                              AND Reintegracao.DataRetorno_Reint BETWEEN {0} AND {1}",
                                                  MetodosGerais.FormatarDataBD(CDate(strMesReferencia), False),
                                                  MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(strMesReferencia)), False)))
                    ' A transfer is included if it starts inside the month, or if the day before
                    ' it falls inside the month. For a March reference, a transfer starting on
                    ' April 1 is matched through March 31.
                    Case "Transferencia"
                        .AppendLine("       INNER JOIN CapRHTransferencia ON NumCapRH_CapRhTra = CapacitacaoRH.Num_CapRH ")
                        .AppendLine(String.Format("      AND ((DataInicio_CapRhTra BETWEEN {0} AND {1}) OR (DATEADD(d,-1,DataInicio_CapRhTra) BETWEEN {2} AND {3}))",
                                                  MetodosGerais.FormatarDataBD(CDate(strMesReferencia), False),
                                                  MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(strMesReferencia)), False),
                                                  MetodosGerais.FormatarDataBD(CDate(strMesReferencia), False),
                                                  MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(strMesReferencia)), False)))

                End Select

                ' Limits the rows to records flagged as employees whose person has tipo_pes 0. The
                ' company code is compared as a quoted string.
                .AppendLine("WHERE  CapacitacaoRH.Funcionario_CapRH = 1 AND Pessoas.tipo_pes = 0 ")
                .AppendLine("       AND Codigo_emp = '" & Replace(empresa, "'", "''") & "'")
                ' An empty strObra leaves out the work filter, so all of the user's permitted
                ' works in the company are listed.
                If strObra <> "" Then
                    .AppendLine("       AND cod_obr = '" & Replace(strObra, "'", "''") & "'")
                End If
                ' S2399 keeps pro-labore or RPA salary types, or interns, dismissed between the
                ' reference date and the month end. GetHashCode on these enum values yields their
                ' underlying integer for the IN list.
                If strTipoEvento = Talledex.UAU.Repositorio.TipoEvento.EnumeradorEventosEsocial.S2399.Codigo Then
                    .AppendLine(String.Format("       AND (CapacitacaoRH.TipoSal_CapRh IN ({0},{1}) " &
                                              "OR CapacitacaoRH.Estagiario_CapRH = 1) ", enumTipoSal.ProLabore.GetHashCode(), enumTipoSal.RPA.GetHashCode()))

                    .AppendLine(String.Format("       AND CapacitacaoRH.dtDemissao_CapRH BETWEEN {0} AND {1} ",
                                               MetodosGerais.FormatarDataBD(CDate(strMesReferencia), False),
                                               MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(strMesReferencia)), False)))
                End If
                ' FiltroCapRh already begins with AND, so it can follow any of the conditions
                ' above. It applies in addition to any event window.
                If FiltroCapRh <> "" Then
                    .AppendLine(FiltroCapRh)
                End If
            End With

            Return sqlFuncionarios.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
