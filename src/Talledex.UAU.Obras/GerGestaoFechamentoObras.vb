' Builds SQL text by hand for the month-closing management screens and runs it through repository
' objects, returning ADO Recordsets or loaded repository objects. One set of methods manages
' automatic closing configurations in VoltaAutomatico, each keyed either by an obra group or by a
' single obra, and removes their execution history from VoltaLogExecucao. Another set links or
' unlinks empresas and obras to groups, and a third produces period reports in which a month
' counts as closed for an obra when a Volta row exists for that empresa, obra and month.
' ConsultarObrasVinculadasGrupo expands a group into its obras for both deletion and the reports,
' and text and numbers are passed through TratarTextoSql and TratarNumeroSql before being spliced
' into SQL. No state is kept between calls, since each method creates its own repository instance.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members to COM clients; the members marked ComVisible(False) further
''' down are left out of that interface and can be called only from .NET code.
''' </summary>
<ComClass()>
Public Class GerGestaoFechamentoObras

    ''' <summary>
    ''' Hands the configuration to the VoltaAutomatico repository's Insert; the catch block only
    ''' rethrows with Throw, so the caller receives the original exception and stack.
    ''' </summary>
    Public Sub InserirVoltaAutomatico(info As VoltaAutomaticoInfo)
        Try
            Dim repGrupo As New VoltaAutomatico
            repGrupo.Insert(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists each obra group that has at least one obra assigned through CodGrupo_obr; DISTINCT
    ''' collapses the one row per obra that the inner join to OBRAS produces, so a group with five
    ''' obras appears once.
    ''' </summary>
    Public Function ConsultarGruposObra(ByVal usuarioAtual As String, telaManutencao As Boolean) As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repGrupo As New GruposDeObra

        Try
            sbCondicao.AppendLine("SELECT DISTINCT GruposDeObra.Codigo_cger, GruposDeObra.Desc_cger ")
            sbCondicao.AppendLine("FROM GruposDeObra ")
            sbCondicao.AppendLine("  INNER JOIN OBRAS ")
            sbCondicao.AppendLine("     ON  CodGrupo_obr = GruposDeObra.Codigo_cger ")
            sbCondicao.AppendLine("  LEFT JOIN VoltaAutomatico ")
            sbCondicao.AppendLine("     ON  VoltaAutomatico.CodGrupoObr_va = GruposDeObra.Codigo_cger ")
            ' With telaManutencao set, the left join plus the Num_va IS NULL test keeps only
            ' groups with no VoltaAutomatico row, so an already configured group is not offered
            ' again; without it every group with obras is returned, configured or not.
            If telaManutencao Then
                sbCondicao.AppendLine("WHERE Num_va IS NULL ")
            End If
            ConsultarGruposObra = repGrupo.LoadSqlRecordset(sbCondicao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the obras linked to the user in ObrUsr that have status_obr 0 and no VoltaAutomatico
    ''' configuration for their own empresa and code, together with the empresa description, as
    ''' candidates for a new per-obra configuration.
    ''' </summary>
    Public Function ConsultarObras(usuarioAtual As String) As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repGrupo As New GruposDeObra

        Try
            sbCondicao.AppendLine("SELECT Obras.Cod_obr, Obras.Descr_obr,Empresas.Codigo_emp, Empresas.Desc_emp ")
            sbCondicao.AppendLine("FROM Obras ")
            sbCondicao.AppendLine("       INNER JOIN ObrUsr ON  ObrUsr.Emp_uo = Obras.Empresa_obr ")
            sbCondicao.AppendLine("            AND ObrUsr.Obr_uo = Obras.cod_obr ")
            sbCondicao.AppendLine("       LEFT JOIN VoltaAutomatico ON  Obras.Empresa_obr = VoltaAutomatico.Empresa_va ")
            sbCondicao.AppendLine("            AND Obras.cod_obr = VoltaAutomatico.Obra_va ")
            sbCondicao.AppendLine("       LEFT JOIN Empresas ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
            ' Codigo_emp IS NOT NULL turns the Empresas left join into a requirement that the
            ' empresa exists, and Num_va IS NULL drops obras already present in VoltaAutomatico.
            ' The user code is quote-escaped, so a value such as a'b is written as a''b inside the
            ' literal.
            sbCondicao.AppendLine(String.Format(" WHERE Num_va IS NULL AND Codigo_emp IS NOT NULL AND Usr_uo = '{0}' ",
                                                TratarTextoSql(usuarioAtual)))
            sbCondicao.AppendLine("        AND obras.status_obr = 0 ")
            ConsultarObras = repGrupo.LoadSqlRecordset(sbCondicao.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the obras whose accounting group column CodGrupoContabil_obr equals codGrupo; the two
    ''' inner joins drop any obra whose group code is missing from GruposDeObra or whose empresa is
    ''' missing from Empresas.
    ''' </summary>
    Public Function ConsultarGrupoContabilVinculadas(codGrupo As String) As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repObrasGrupoVinculadas As New Repositorio.Obras
        Try
            sbCondicao.AppendLine("SELECT Empresa_obr,cod_obr, descr_obr,Empresas.Desc_emp AS DescEmpresa, Obras.CodGrupoContabil_obr AS CodigoGrupo ")
            sbCondicao.AppendLine("FROM Obras ")
            sbCondicao.AppendLine("  INNER JOIN GruposDeObra ON GruposDeObra.Codigo_cger = Obras.CodGrupoContabil_obr ")
            sbCondicao.AppendLine("  INNER JOIN Empresas ON Empresas.Codigo_emp = Obras.Empresa_obr ")
            sbCondicao.AppendLine(String.Format(" WHERE CodGrupoContabil_obr = '{0}' ", TratarTextoSql(codGrupo)))
            ConsultarGrupoContabilVinculadas = repObrasGrupoVinculadas.LoadSqlRecordset(sbCondicao.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Lists the empresas assigned to codGrupo through CodGrupo_emp; a row appears only if the
    ''' group exists in GruposDeEmpresa. A Nothing code is rendered by String.Format as an empty
    ''' literal, so it matches only an empty Codigo_cger.
    ''' </summary>
    Public Function ConsultarEmpresasVinculadasGrupo(codGrupo As String) As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repEmprsasVinculadas As New Repositorio.Obras
        Try
            sbCondicao.AppendLine("SELECT Empresas.Codigo_emp, Empresas.Desc_emp, Empresas.CodGrupo_emp AS CodigoGrupo ")
            sbCondicao.AppendLine("FROM Empresas ")
            sbCondicao.AppendLine("  INNER JOIN GruposDeEmpresa ON GruposDeEmpresa.Codigo_cger = Empresas.CodGrupo_emp ")
            sbCondicao.AppendLine(String.Format(" WHERE Codigo_cger = '{0}' ", TratarTextoSql(codGrupo)))
            ConsultarEmpresasVinculadasGrupo = repEmprsasVinculadas.LoadSqlRecordset(sbCondicao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Lists every obra in obra group codGrupo through CodGrupo_obr, with audit columns, for all
    ''' users. ExcluirVoltaAutomatico and the four period reports call it to expand a group and read
    ''' the Empresa_obr and Cod_obr columns by name, so those names must stay in this select list.
    ''' </summary>
    Public Function ConsultarObrasVinculadasGrupo(codGrupo As String) As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repObrasVinculadas As New Repositorio.Obras
        Try
            sbCondicao.AppendLine("SELECT Empresa_obr,cod_obr, descr_obr,Empresas.Desc_emp AS DescEmpresa, Obras.CodGrupo_obr AS CodigoGrupo, ")
            sbCondicao.AppendLine(" UsrAlt_obr, DataAlt_obr ")
            sbCondicao.AppendLine("FROM Obras ")
            sbCondicao.AppendLine("  INNER JOIN GruposDeObra ON GruposDeObra.Codigo_cger = Obras.CodGrupo_obr ")
            sbCondicao.AppendLine("  INNER JOIN Empresas ON Empresas.Codigo_emp = Obras.Empresa_obr ")
            sbCondicao.AppendLine(String.Format(" WHERE Codigo_cger = '{0}' ", TratarTextoSql(codGrupo)))
            ConsultarObrasVinculadasGrupo = repObrasVinculadas.LoadSqlRecordset(sbCondicao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the repository object loaded with the configuration rows rather than a Recordset.
    ''' Codigo and Descricao take the group code and description when the row has a group, otherwise
    ''' the obra's; IDGrupoObra is 1 for rows without a group code and 0 for group rows, letting
    ''' callers tell the two kinds apart.
    ''' </summary>
    Public Function ConsultarVoltaAutomatico(usuarioAtual As String) As VoltaAutomatico
        Dim repVoltaAutomatico As New VoltaAutomatico
        Dim sbCondicao As New Text.StringBuilder
        Try
            sbCondicao.AppendLine("SELECT * FROM ( ")

            sbCondicao.AppendLine("SELECT  COALESCE(CodGrupoObr_va, Obra_va) AS Codigo, COALESCE(GruposDeObra.Desc_cger, obras.descr_obr) AS Descricao, AcaoPgtoSemQ_v, ")
            sbCondicao.AppendLine("		AcaoServicoNaoAcompanhado_va, AcaoDescartarPredecessorasServ_va, AcaoPedidosEmCotacao_va, AcaoEstoqueNaoAplicado_va, AcaoPgtoAcompEntrega_va, ")
            sbCondicao.AppendLine("		AcaoSolicitacaoReplan_va, AcaoSaldoSI_va, AcaoLiberarPlan_va, TipoFechamento_va, MesReferencia_va, Empresa_va, Empresas.Desc_emp AS Descricao_emp,Obra_va,CodGrupoObr_va,Num_va, CASE WHEN CodGrupoObr_va IS NULL THEN 1 ELSE 0 END AS IDGrupoObra, PeriodoTransfSaldoSI_va ")
            sbCondicao.AppendLine("  FROM VoltaAutomatico ")
            sbCondicao.AppendLine("    LEFT JOIN Empresas ON Empresas.Codigo_emp = VoltaAutomatico.Empresa_va ")
            sbCondicao.AppendLine("    LEFT JOIN obras ON obras.Empresa_obr = VoltaAutomatico.Empresa_va AND obras.cod_obr = VoltaAutomatico.Obra_va ")
            sbCondicao.AppendLine("    LEFT JOIN GruposDeObra ON GruposDeObra.Codigo_cger = VoltaAutomatico.CodGrupoObr_va ")

            ' The first half returns every group configuration with no user filter.
            sbCondicao.AppendLine("WHERE CodGrupoObr_va IS NOT NULL ")

            ' UNION, not UNION ALL, removes rows returned identically by both halves, so a
            ' configuration that satisfies both appears only once.
            sbCondicao.AppendLine("UNION ")

            sbCondicao.AppendLine("SELECT  COALESCE(CodGrupoObr_va, Obra_va) AS Codigo, COALESCE(GruposDeObra.Desc_cger, obras.descr_obr) AS Descricao, AcaoPgtoSemQ_v, ")
            sbCondicao.AppendLine("		AcaoServicoNaoAcompanhado_va, AcaoDescartarPredecessorasServ_va, AcaoPedidosEmCotacao_va, AcaoEstoqueNaoAplicado_va, AcaoPgtoAcompEntrega_va, ")
            sbCondicao.AppendLine("		AcaoSolicitacaoReplan_va, AcaoSaldoSI_va, AcaoLiberarPlan_va, TipoFechamento_va, MesReferencia_va, Empresa_va, Empresas.Desc_emp AS Descricao_emp,Obra_va,CodGrupoObr_va,Num_va, CASE WHEN CodGrupoObr_va IS NULL THEN 1 ELSE 0 END AS IDGrupoObra, PeriodoTransfSaldoSI_va ")
            sbCondicao.AppendLine("  FROM VoltaAutomatico ")
            sbCondicao.AppendLine("	LEFT JOIN Empresas ON Empresas.Codigo_emp = VoltaAutomatico.Empresa_va ")
            sbCondicao.AppendLine("    LEFT JOIN obras ON obras.Empresa_obr = VoltaAutomatico.Empresa_va AND obras.cod_obr = VoltaAutomatico.Obra_va ")
            sbCondicao.AppendLine("    LEFT JOIN GruposDeObra ON GruposDeObra.Codigo_cger = VoltaAutomatico.CodGrupoObr_va  ")
            ' The inner join to ObrUsr restricts the second half to configurations whose empresa
            ' and obra are linked to the user; a row with a null Obra_va cannot satisfy this
            ' equality join under SQL null comparison.
            sbCondicao.AppendLine("	INNER JOIN ObrUsr ON ObrUsr.Emp_uo = VoltaAutomatico.Empresa_va AND ObrUsr.Obr_uo  = VoltaAutomatico.Obra_va ")

            ' The closing parenthesis ends the derived table TabGrupo, so the ORDER BY on Num_va
            ' applies to the combined result of both halves.
            sbCondicao.AppendLine(String.Format("WHERE Usr_uo = '{0}') AS TabGrupo ", TratarTextoSql(usuarioAtual)))
            sbCondicao.AppendLine("ORDER BY TabGrupo.Num_va ")
            repVoltaAutomatico.LoadFromSqlRepository(sbCondicao.ToString)
            ConsultarVoltaAutomatico = repVoltaAutomatico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes one configuration and its execution history. codigoGrupoObra is first tried as a
    ''' group code; when no row has that Num_va and CodGrupoObr_va it is tried as an obra code
    ''' against Obra_va, and codigoEmpresa then selects the history rows. If neither lookup finds a
    ''' row nothing is deleted or logged. A non-numeric idGrupoObra becomes NULL, which matches no
    ''' row under SQL null comparison.
    ''' </summary>
    Public Sub ExcluirVoltaAutomatico(ByVal idGrupoObra As String, codigoGrupoObra As String, Optional codigoEmpresa As String = "")
        Try
            Dim repVoltaAutomatica As New VoltaAutomatico
            Dim sbCondicao As New Text.StringBuilder
            Dim cmdExcluirVoltaLogExecucao As New DAL.UAUrecordset
            Dim cmdExcluirVoltaAutomatico As New DAL.UAUrecordset
            Dim Vrs As New Recordset

            sbCondicao.AppendFormat(" SELECT * FROM VoltaAutomatico ")
            sbCondicao.AppendFormat(" WHERE Num_va = {0} AND CodGrupoObr_va = ",
                                        TratarNumeroSql(idGrupoObra))
            sbCondicao.AppendFormat("'{0}'", TratarTextoSql(codigoGrupoObra))
            ' Vrs is only tested for EOF to choose the branch; inside the group branch it is
            ' overwritten with the group's obras.
            Vrs = repVoltaAutomatica.LoadSqlRecordset(sbCondicao.ToString)

            If Not Vrs.EOF Then

                'Excluindo o histórico de execuções da configuração a excluir
                Vrs = ConsultarObrasVinculadasGrupo(codigoGrupoObra)
                ' History is removed for each obra currently assigned to the group through
                ' CodGrupo_obr, and one exclusion event is written per obra; all of this happens
                ' before the configuration row itself is deleted.
                While Not Vrs.EOF
                    sbCondicao.Clear()
                    sbCondicao.AppendFormat("DELETE FROM VoltaLogExecucao ")
                    sbCondicao.AppendFormat(" WHERE Empresa_vle = {0} AND Obra_vle = ", Vrs.Fields("Empresa_obr").Value)
                    sbCondicao.AppendFormat("'{0}'", Vrs.Fields("Cod_obr").Value)
                    repVoltaAutomatica.ExecuteSql(sbCondicao.ToString)
                    GravarLogExclusaoVoltaAutomatico(Vrs.Fields("Empresa_obr").Value, Vrs.Fields("Cod_obr").Value)
                    Vrs.MoveNext()
                End While

                'Excluindo a configuração automática
                sbCondicao.Clear()
                sbCondicao.AppendFormat("DELETE FROM VoltaAutomatico ")
                sbCondicao.AppendFormat(" WHERE Num_va = {0} AND CodGrupoObr_va = ",
                                                                       TratarNumeroSql(idGrupoObra))
                sbCondicao.AppendFormat("'{0}'", TratarTextoSql(codigoGrupoObra))
                ' Deletes the group configuration using the same Num_va and group code filter as
                ' the lookup, after its obras' history rows are gone.
                repVoltaAutomatica.ExecuteSql(sbCondicao.ToString)

            Else
                ' A fresh builder is needed because sbCondicao still holds the group SELECT;
                ' appending to it would concatenate two queries into one invalid statement.
                repVoltaAutomatica = New VoltaAutomatico
                sbCondicao = New Text.StringBuilder
                sbCondicao.AppendFormat(" SELECT * FROM VoltaAutomatico ")
                sbCondicao.AppendFormat(" WHERE Num_va = {0} AND Obra_va = ",
                                        TratarNumeroSql(idGrupoObra))
                sbCondicao.AppendFormat("'{0}'", TratarTextoSql(codigoGrupoObra))
                Vrs = repVoltaAutomatica.LoadSqlRecordset(sbCondicao.ToString)
                If Not Vrs.EOF Then
                    sbCondicao.Clear()
                    sbCondicao.AppendFormat("DELETE FROM VoltaLogExecucao ")
                    ' History is matched on codigoEmpresa, while the configuration row is found by
                    ' Num_va and obra code alone; with the default empty codigoEmpresa,
                    ' TratarNumeroSql yields NULL and the history DELETE matches no row.
                    sbCondicao.AppendFormat(" WHERE Empresa_vle = {0} AND Obra_vle = ", TratarNumeroSql(codigoEmpresa))
                    sbCondicao.AppendFormat("'{0}'", TratarTextoSql(codigoGrupoObra))
                    repVoltaAutomatica.ExecuteSql(sbCondicao.ToString)

                    sbCondicao.Clear()
                    sbCondicao.AppendFormat("DELETE FROM VoltaAutomatico ")
                    sbCondicao.AppendFormat(" WHERE Num_va = {0} AND Obra_va = ",
                                                                           TratarNumeroSql(idGrupoObra))
                    sbCondicao.AppendFormat("'{0}'", TratarTextoSql(codigoGrupoObra))
                    repVoltaAutomatica.ExecuteSql(sbCondicao.ToString)
                    ' A single exclusion event is logged for the obra only after both deletes have
                    ' run; codigoEmpresa is converted to Short for this call.
                    GravarLogExclusaoVoltaAutomatico(codigoEmpresa, codigoGrupoObra)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets or clears an obra's accounting group CodGrupoContabil_obr and stamps UsrAlt_obr and
    ''' DataAlt_obr. A null or empty codigoDoGrupo writes SQL null, which
    ''' ConsultarTodoGrupoContabilObrasSemVinculo then reports as unlinked.
    ''' </summary>
    Public Sub VincularOuDesvincularGrupoContabilObraNoGrupo(codigoDoGrupo As String, codigoEmpresa As String,
                                                     codigoObra As String, usuarioAtual As String)
        Try
            Dim repEmpresas As New Repositorio.Obras
            Dim sbAtualizarSquema As New Text.StringBuilder

            sbAtualizarSquema.AppendFormat("UPDATE obras ")

            If String.IsNullOrEmpty(codigoDoGrupo) Then
                sbAtualizarSquema.AppendLine("SET CodGrupoContabil_obr = null, ")
            Else
                sbAtualizarSquema.AppendFormat("SET CodGrupoContabil_obr = '{0}', ",
                                               TratarTextoSql(codigoDoGrupo))
            End If

            sbAtualizarSquema.AppendFormat(" UsrAlt_obr = '{0}', ", TratarTextoSql(usuarioAtual))
            ' The change date is the local date formatted month first with the time dropped, so
            ' day 7 of month 3 becomes 03/07/ followed by the four-digit year.
            sbAtualizarSquema.AppendFormat(" DataAlt_obr = '{0}' ", Date.Now.ToString("MM/dd/yyyy"))
            ' A non-numeric empresa code becomes NULL, so the UPDATE matches no row and completes
            ' without changing anything.
            sbAtualizarSquema.AppendFormat("WHERE Empresa_obr = {0} ", TratarNumeroSql(codigoEmpresa))
            sbAtualizarSquema.AppendFormat("  AND cod_obr = '{0}' ", TratarTextoSql(codigoObra))
            repEmpresas.ExecuteSql(sbAtualizarSquema.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets or clears the empresa group CodGrupo_emp, writing SQL null for a null or empty code;
    ''' unlike the obra updates, no audit columns are touched.
    ''' </summary>
    Public Sub VincularOuDesvincularEmpresaNoGrupo(codigoDoGrupo As String, codigoEmpresa As String)
        Try
            Dim repEmpresas As New Repositorio.Obras
            Dim sbAtualizarSquema As New Text.StringBuilder

            sbAtualizarSquema.AppendFormat("UPDATE Empresas ")

            If String.IsNullOrEmpty(codigoDoGrupo) Then
                sbAtualizarSquema.AppendLine("SET CodGrupo_emp = null ")
            Else
                sbAtualizarSquema.AppendFormat("SET CodGrupo_emp = '{0}' ",
                                               TratarTextoSql(codigoDoGrupo))
            End If

            sbAtualizarSquema.AppendFormat("WHERE Codigo_emp = {0} ", TratarNumeroSql(codigoEmpresa))
            repEmpresas.ExecuteSql(sbAtualizarSquema.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same shape as the accounting-group update, but for the obra group CodGrupo_obr, which
    ''' ConsultarObrasVinculadasGrupo and the reports read; clearing it removes the obra from every
    ''' group-based query in this class.
    ''' </summary>
    Public Sub VincularOuDesvincularNoGrupoObra(codigoDoGrupo As String, codigoEmpresa As String,
                                                codigoObra As String, usuarioAtual As String)
        Try
            Dim repEmpresas As New Repositorio.Obras
            Dim sbAtualizarSquema As New Text.StringBuilder

            sbAtualizarSquema.AppendFormat("UPDATE obras ")

            If String.IsNullOrEmpty(codigoDoGrupo) Then
                sbAtualizarSquema.AppendLine("SET CodGrupo_obr = null, ")
            Else
                sbAtualizarSquema.AppendFormat("SET CodGrupo_obr = '{0}', ",
                                               TratarTextoSql(codigoDoGrupo))
            End If

            sbAtualizarSquema.AppendFormat(" UsrAlt_obr = '{0}', ", TratarTextoSql(usuarioAtual))
            sbAtualizarSquema.AppendFormat(" DataAlt_obr = '{0}' ", Date.Now.ToString("MM/dd/yyyy"))
            sbAtualizarSquema.AppendFormat("WHERE Empresa_obr = {0} ", TratarNumeroSql(codigoEmpresa))
            sbAtualizarSquema.AppendFormat("  AND cod_obr = '{0}' ", TratarTextoSql(codigoObra))
            repEmpresas.ExecuteSql(sbAtualizarSquema.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Always writes the given code as a quoted literal, so an empty or Nothing codigoDoGrupo
    ''' stores '' rather than null, and the audit columns keep their values; the SemVinculo queries
    ''' test for both null and '', so such an obra still counts as unlinked.
    ''' </summary>
    Public Sub VincularOuDesvincularObraNoGrupo(codigoDoGrupo As String, codigoEmpresa As String, codigoObra As String)
        Try
            Dim repObras As New Repositorio.Obras
            Dim sbAtualizarSquema As New Text.StringBuilder

            sbAtualizarSquema.AppendFormat("UPDATE obras ")
            sbAtualizarSquema.AppendFormat("SET CodGrupo_obr = '{0}' ", TratarTextoSql(codigoDoGrupo))
            sbAtualizarSquema.AppendFormat("WHERE Empresa_obr = {0} ", TratarNumeroSql(codigoEmpresa))
            sbAtualizarSquema.AppendFormat("  AND cod_obr = '{0}' ", TratarTextoSql(codigoObra))

            repObras.ExecuteSql(sbAtualizarSquema.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Hands info to the repository's Alter and rethrows any failure unchanged.
    ''' </summary>
    Public Sub AlterarVoltaAutomatico(info As VoltaAutomaticoInfo)
        Try
            Dim repGrupo As New VoltaAutomatico
            repGrupo.Alter(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists obras with empresa description and audit columns that have no accounting group,
    ''' treating null and empty string alike; results are not limited to any user.
    ''' </summary>
    Public Function ConsultarTodoGrupoContabilObrasSemVinculo() As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repPrdSrv As New PrdSrv
        Try
            sbCondicao.AppendLine("SELECT Empresa_obr, cod_obr, descr_obr, Empresas.Desc_emp AS DescEmpresa, ")
            sbCondicao.AppendLine(" UsrAlt_obr, DataAlt_obr ")
            sbCondicao.AppendLine("FROM Obras ")
            sbCondicao.AppendLine("       INNER JOIN Empresas ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
            sbCondicao.AppendLine("WHERE  (CodGrupoContabil_obr IS NULL OR CodGrupoContabil_obr = '') ")
            ConsultarTodoGrupoContabilObrasSemVinculo = repPrdSrv.LoadSqlRecordset(sbCondicao.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Lists empresas whose CodGrupo_emp is null or empty, for all users, with code and description
    ''' only.
    ''' </summary>
    Public Function ConsultarTodaEmpresasSemVinculo() As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repPrdSrv As New PrdSrv
        Try
            sbCondicao.AppendLine("SELECT DISTINCT Empresas.Codigo_emp, Empresas.Desc_emp FROM Empresas ")
            sbCondicao.AppendLine("WHERE(CodGrupo_emp Is NULL Or CodGrupo_emp = '') ")
            ConsultarTodaEmpresasSemVinculo = repPrdSrv.LoadSqlRecordset(sbCondicao.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Lists all obras with no obra group, null or empty, across all users;
    ''' ConsultarObrasSemVinculo is the variant limited to the user's ObrUsr links.
    ''' </summary>
    Public Function ConsultarTodaObrasSemVinculo() As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repPrdSrv As New PrdSrv
        Try
            sbCondicao.AppendLine("SELECT Empresa_obr, cod_obr, descr_obr, Empresas.Desc_emp AS DescEmpresa ")
            sbCondicao.AppendLine("FROM Obras ")
            sbCondicao.AppendLine("       INNER JOIN Empresas ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
            sbCondicao.AppendLine("WHERE  (CodGrupo_obr IS NULL OR CodGrupo_obr = '') ")
            ConsultarTodaObrasSemVinculo = repPrdSrv.LoadSqlRecordset(sbCondicao.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives the ConsultarTodaObrasSemVinculo result restricted to obras linked to usuarioAtual;
    ''' the ObrUsr join uses both obra code and empresa, so an obra code shared by two empresas
    ''' matches only for the empresa the user is linked to.
    ''' </summary>
    Public Function ConsultarObrasSemVinculo(ByVal usuarioAtual As String) As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repPrdSrv As New PrdSrv
        Try
            sbCondicao.AppendLine("SELECT Empresa_obr, cod_obr, descr_obr, Empresas.Desc_emp AS DescEmpresa ")
            sbCondicao.AppendLine("FROM Obras ")
            sbCondicao.AppendLine("       INNER JOIN Empresas ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
            sbCondicao.AppendLine("       INNER JOIN ObrUsr ON  Obr_uo = OBRAS.cod_obr ")
            sbCondicao.AppendLine("            AND ObrUsr.Emp_uo = OBRAS.Empresa_obr ")
            sbCondicao.AppendLine(
                    String.Format("WHERE  (CodGrupo_obr IS NULL OR CodGrupo_obr = '') AND Usr_uo = '{0}' ", TratarTextoSql(usuarioAtual)))
            ConsultarObrasSemVinculo = repPrdSrv.LoadSqlRecordset(sbCondicao.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns execution log rows whose Mes_vle lies in the period, for obras linked to the user,
    ''' with the newest execution first; when grupo or obra is given, the rows are further limited
    ''' to the selected obras.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ConsultarVoltaLogExecucao(ByVal usuarioAtual As String,
                                              dataInicioPer? As Date,
                                              dataFimPer? As Date,
                                               Optional obra As String = "",
                                               Optional grupo As String = "") As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repObras As New Repositorio.Obras
        Dim recGrupoObras As Recordset = New Recordset
        Dim obrasSelecionadas As String = String.Empty
        Dim listaObras As List(Of String) = New List(Of String)

        Try
            ' The group is expanded into empresa|obra entries, so empresa 3 with obra OB1 gives
            ' 3|OB1; the obra argument is appended as given and is therefore expected in that same
            ' form.
            If grupo <> "" Then
                recGrupoObras = ConsultarObrasVinculadasGrupo(grupo)
                While Not recGrupoObras.EOF
                    listaObras.Add(recGrupoObras.Fields("Empresa_obr").Value & "|" & recGrupoObras.Fields("Cod_obr").Value)
                    recGrupoObras.MoveNext()
                End While
            End If

            If obra <> "" Then
                listaObras.Add(obra)
            End If

            sbCondicao.AppendLine("SELECT Empresa_vle, Obra_vle, Mes_vle, Num_vle, Tipo_vle, Log_vle, DataExecucao_vle, LogErro_vle ")
            sbCondicao.AppendLine("FROM   VoltaLogExecucao ")
            ' Entries are joined with commas and passed, quote-escaped, to dbo.fn_ListEmpObr with
            ' ',' as the separator; its Empresa and obra columns then act as an inner-join filter.
            ' For example, two obras give 3|OB1,3|OB2.
            If grupo <> "" Or obra <> "" Then
                obrasSelecionadas = String.Join(",", listaObras.Select(Function(obras) obras).ToArray)
                sbCondicao.AppendLine($"  INNER JOIN dbo.fn_ListEmpObr('{TratarTextoSql(obrasSelecionadas)}',',') AS OBrSel ")
                sbCondicao.AppendLine("        ON OBrSel.Empresa = VoltaLogExecucao.Empresa_vle AND OBrSel.obra = VoltaLogExecucao.Obra_vle ")
            End If

            sbCondicao.AppendLine("       INNER JOIN ObrUsr ")
            sbCondicao.AppendLine("            ON  ObrUsr.Emp_uo = VoltaLogExecucao.Empresa_vle AND ObrUsr.Obr_uo = VoltaLogExecucao.Obra_vle ")
            ' BETWEEN includes both period bounds. The user filter applies in every case, so a
            ' selected obra that the user is not linked to yields no rows.
            sbCondicao.AppendLine($"WHERE  Mes_vle BETWEEN {UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)} AND {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)} AND Usr_uo = '{TratarTextoSql(usuarioAtual)}' ")
            sbCondicao.AppendLine("ORDER BY VoltaLogExecucao.DataExecucao_vle desc ")

            Return repObras.LoadSqlRecordset(sbCondicao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per period month and per obra still open in it, where open means there is no
    ''' Volta row for that empresa, obra and month. A month with no open obra still appears once
    ''' with null obra columns, because PERIODO is the left side of the final join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ConsultarObrasAbertasNoPeriodo(ByVal usuarioAtual As String,
                                              dataInicioPer? As Date,
                                              dataFimPer? As Date,
                                              Optional obra As String = "",
                                              Optional grupo As String = "") As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repObras As New Repositorio.Obras
        Dim recGrupoObras As Recordset = New Recordset
        Dim obrasSelecionadas As String = String.Empty
        Dim listaObras As List(Of String) = New List(Of String)

        Try
            ' Group and obra selection are built the same way as in ConsultarVoltaLogExecucao, as
            ' comma-joined empresa|obra entries.
            If grupo <> "" Then
                recGrupoObras = ConsultarObrasVinculadasGrupo(grupo)
                While Not recGrupoObras.EOF
                    listaObras.Add(recGrupoObras.Fields("Empresa_obr").Value & "|" & recGrupoObras.Fields("Cod_obr").Value)
                    recGrupoObras.MoveNext()
                End While
            End If

            If obra <> "" Then
                listaObras.Add(obra)
            End If

            ' PERIODO is a recursive CTE that starts at the period start and adds one month while
            ' the next value stays within the end, so a start on day 1 of month 1 and an end on
            ' day 1 of month 3 give three rows.
            sbCondicao.AppendLine($"WITH PERIODO AS ( SELECT CAST({UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)} AS DATETIME) AS MesRef ")
            sbCondicao.AppendLine("         UNION ")
            sbCondicao.AppendLine("         ALL      SELECT DATEADD(MONTH, 1, MesRef) ")
            sbCondicao.AppendLine("                  FROM   PERIODO ")
            sbCondicao.AppendLine($"                  WHERE  DATEADD(MONTH, 1, MesRef) <= {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)} ")
            sbCondicao.AppendLine("     ), OBRASMES AS ( ")
            ' OBRASMES pairs each obra the user may see with each period month that lies within
            ' the obra's own start and end dates.
            sbCondicao.AppendLine("     	 SELECT Obras.cod_obr AS CodigoObra, obras.Empresa_obr  AS CodigoEmpresa, Obras.cod_obr + ' - ' + Obras.descr_obr AS DescricaoObra, Obras.DataCad_obr  AS DataCadastro, Empresas.Desc_emp AS DescricaoEmpresa, ")
            sbCondicao.AppendLine("                RIGHT(CONVERT(VARCHAR(10), MesRef, 103), 7) AS [MesAno], MesRef ")
            sbCondicao.AppendLine("         FROM   Obras ")

            If grupo <> "" Or obra <> "" Then
                obrasSelecionadas = String.Join(",", listaObras.Select(Function(obras) obras).ToArray)
                sbCondicao.AppendLine($"	INNER JOIN dbo.fn_ListEmpObr('{TratarTextoSql(obrasSelecionadas)}', ',') AS ObrSel ")
                sbCondicao.AppendLine("		ON ObrSel.Empresa = Obras.Empresa_obr AND ObrSel.obra = Obras.cod_obr ")
            End If

            sbCondicao.AppendLine("   INNER JOIN ObrUsr AS ou ")
            sbCondicao.AppendLine("		ON ou.Obr_uo = Obras.cod_obr AND ou.Emp_uo = Obras.Empresa_obr ")
            sbCondicao.AppendLine("            CROSS JOIN PERIODO ")
            sbCondicao.AppendLine("   LEFT JOIN Empresas ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
            ' The obra must overlap the period and have status_obr 0. MesRef is compared with
            ' dtini_obr directly, so when MesRef is the first of the month, an obra starting on
            ' day 15 has that starting month excluded.
            sbCondicao.AppendLine($"        WHERE ou.Usr_uo = '{TratarTextoSql(usuarioAtual)}' AND dtini_obr < {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)} AND dtfim_obr > {UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)}")
            sbCondicao.AppendLine("               AND periodo.MesRef >= dtini_obr AND periodo.MesRef <= dtfim_obr AND obras.status_obr = 0) ")
            sbCondicao.AppendLine("SELECT CodigoEmpresa, CodigoObra, periodo.MesRef, DescricaoObra, DescricaoEmpresa ")
            sbCondicao.AppendLine("FROM   PERIODO ")
            sbCondicao.AppendLine("       LEFT JOIN ( SELECT  obrasmes.CodigoEmpresa, obrasmes.CodigoObra, periodo.MesRef, obrasmes.DescricaoObra , obrasmes.DescricaoEmpresa ")
            sbCondicao.AppendLine("                FROM   periodo ")
            sbCondicao.AppendLine("                       INNER JOIN obrasmes ")
            sbCondicao.AppendLine("                            ON  obrasmes.MesRef = periodo.MesRef ")
            ' The left join to Volta combined with the IS NULL test keeps only obra-months that
            ' have no closing row.
            sbCondicao.AppendLine("                       LEFT JOIN Volta  AS v ")
            sbCondicao.AppendLine("                            ON  v.Mes_vo = obrasmes.MesRef AND v.Obra_vo = obrasmes.CodigoObra AND v.Empresa_vo = obrasmes.CodigoEmpresa ")
            sbCondicao.AppendLine("                WHERE  v.Empresa_vo IS NULL  ) AS mesesAbertos ")
            sbCondicao.AppendLine("       ON  periodo.MesRef = mesesAbertos.MesRef ")
            ' MAXRECURSION 0 lifts SQL Server's default limit of 100 recursion levels, so periods
            ' longer than about a hundred months do not fail.
            sbCondicao.AppendLine("       OPTION(MAXRECURSION 0) ")

            Return repObras.LoadSqlRecordset(sbCondicao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o número de meses abertos em no mínimo uma obra de cada grupo de obra
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ConsultarMesesAbertosPorGrupo(dataInicioPer? As DateTime,
                                                  dataFimPer? As DateTime,
                                                  Optional obra As String = "",
                                                  Optional grupo As String = "") As Recordset
        ' For each group, adds up the months not yet closed across its obras that overlap the
        ' period, and orders the groups from fewest to most open months; no user filter is
        ' applied.
        Dim sbCondicao As New Text.StringBuilder
        Dim repObras As New Repositorio.Obras
        Dim recGrupoObras As Recordset = New Recordset
        Dim obrasSelecionadas As String = String.Empty
        Dim listaObras As List(Of String) = New List(Of String)

        Try
            If grupo <> "" Then
                recGrupoObras = ConsultarObrasVinculadasGrupo(grupo)
                While Not recGrupoObras.EOF
                    listaObras.Add(recGrupoObras.Fields("Empresa_obr").Value & "|" & recGrupoObras.Fields("Cod_obr").Value)
                    recGrupoObras.MoveNext()
                End While
            End If

            If obra <> "" Then
                listaObras.Add(obra)
            End If

            sbCondicao.AppendLine("SELECT TabOrderQtdMeses.Codigo_cger, TabOrderQtdMeses.Desc_cger, TabOrderQtdMeses.QtdMesAbertoGrupo ")
            sbCondicao.AppendLine("FROM ( ")
            sbCondicao.AppendLine("SELECT tabMesesAbertos.Codigo_cger, tabMesesAbertos.Desc_cger, SUM(tabMesesAbertos.QtdeMesesAbertosPeriodo) AS QtdMesAbertoGrupo ")
            sbCondicao.AppendLine("FROM ( ")
            sbCondicao.AppendLine("SELECT TabMeses.Codigo_cger, TabMeses.Desc_cger, (MesesDoPeriodo - QtdeMesesFechadosPeriodo) AS QtdeMesesAbertosPeriodo ")
            sbCondicao.AppendLine("FROM ( ")
            sbCondicao.AppendLine("SELECT GruposDeObra.Codigo_cger, GruposDeObra.Desc_cger, ")
            ' MesesDoPeriodo is the smaller of the obra's month span and the period's, each
            ' counted inclusively: a 12-month period (DATEDIFF 11) against a 24-month obra gives
            ' 12, and against an obra with DATEDIFF 5 gives 6. The obra's span is compared only by
            ' length and is not clipped to the period.
            sbCondicao.AppendLine($"  CASE WHEN DATEDIFF(MONTH, dtini_obr, dtfim_obr) > DATEDIFF(MONTH, {UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)}, {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)}) THEN ")
            sbCondicao.AppendLine($"      DATEDIFF(MONTH, {UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)}, {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)}) + 1 ")
            sbCondicao.AppendLine("    ELSE ")
            sbCondicao.AppendLine("      DATEDIFF(MONTH, dtini_obr, dtfim_obr) + 1 ")
            sbCondicao.AppendLine("  END AS MesesDoPeriodo, ")
            ' Closed months are the obra's Volta rows with Mes_vo inside the period, so 12 months
            ' with 3 closed leave 9 open.
            sbCondicao.AppendLine($"  (SELECT COUNT(Mes_vo) AS QtdeMes FROM Volta WHERE Empresa_vo = Empresa_obr AND Obra_vo = cod_obr AND Volta.Mes_vo BETWEEN {UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)} AND {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)}) AS QtdeMesesFechadosPeriodo ")
            sbCondicao.AppendLine("FROM Obras ")
            sbCondicao.AppendLine("  INNER JOIN Empresas ON Empresas.Codigo_emp = Obras.Empresa_obr ")
            sbCondicao.AppendLine("  INNER JOIN GruposDeObra ON GruposDeObra.Codigo_cger = Obras.CodGrupo_obr ")

            If grupo <> "" Or obra <> "" Then
                obrasSelecionadas = String.Join(",", listaObras.Select(Function(obras) obras).ToArray)
                sbCondicao.AppendLine($"       INNER JOIN dbo.fn_ListEmpObr('{TratarTextoSql(obrasSelecionadas)}', ',') AS ObrSel ")
                sbCondicao.AppendLine("		  ON ObrSel.Empresa = Obras.Empresa_obr AND ObrSel.obra = Obras.cod_obr ")
            End If

            sbCondicao.AppendLine($"WHERE dtini_obr < {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)} AND dtfim_obr > {UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)}) AS TabMeses ")
            ' Obras with no open month are dropped before summing, so a group whose obras are all
            ' closed does not appear in the result.
            sbCondicao.AppendLine("WHERE TabMeses.MesesDoPeriodo > TabMeses.QtdeMesesFechadosPeriodo) AS tabMesesAbertos ")
            sbCondicao.AppendLine("GROUP BY tabMesesAbertos.Codigo_cger, tabMesesAbertos.Desc_cger ")
            sbCondicao.AppendLine(") AS TabOrderQtdMeses ")
            sbCondicao.AppendLine("ORDER BY TabOrderQtdMeses.QtdMesAbertoGrupo ASC ")

            Return repObras.LoadSqlRecordset(sbCondicao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per period month with counts of the user's obras closed and open in it;
    ''' unlike ConsultarObrasAbertasNoPeriodo there is no status_obr filter and no Empresas join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ConsultarObrasAbertasXFechadas(ByVal usuarioAtual As String,
                                              dataInicioPer? As DateTime,
                                              dataFimPer? As DateTime,
                                              Optional obra As String = "",
                                              Optional grupo As String = "") As Recordset
        Dim sbCondicao As New Text.StringBuilder
        Dim repObras As New Repositorio.Obras
        Dim recGrupoObras As Recordset = New Recordset
        Dim obrasSelecionadas As String = String.Empty
        Dim listaObras As List(Of String) = New List(Of String)

        Try
            If grupo <> "" Then
                recGrupoObras = ConsultarObrasVinculadasGrupo(grupo)
                While Not recGrupoObras.EOF
                    listaObras.Add(recGrupoObras.Fields("Empresa_obr").Value & "|" & recGrupoObras.Fields("Cod_obr").Value)
                    recGrupoObras.MoveNext()
                End While
            End If

            If obra <> "" Then
                listaObras.Add(obra)
            End If

            sbCondicao.AppendLine($"WITH PERIODO AS ( SELECT CAST({UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)} AS DATETIME) AS MesRef ")
            sbCondicao.AppendLine("         UNION ")
            sbCondicao.AppendLine("         ALL      SELECT DATEADD(MONTH, 1, MesRef) ")
            sbCondicao.AppendLine("                  FROM   PERIODO ")
            sbCondicao.AppendLine($"                  WHERE  DATEADD(MONTH, 1, MesRef) <= {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)} ")
            sbCondicao.AppendLine("     ), OBRASMES AS ( ")
            sbCondicao.AppendLine("     	 SELECT Obras.cod_obr AS CodigoObra, obras.Empresa_obr  AS CodigoEmpresa, Obras.cod_obr + ' - ' + Obras.descr_obr AS DescricaoObra, Obras.DataCad_obr  AS DataCadastro, ")
            sbCondicao.AppendLine("                RIGHT(CONVERT(VARCHAR(10), MesRef, 103), 7) AS [MesAno], MesRef ")
            sbCondicao.AppendLine("         FROM   Obras ")

            If grupo <> "" Or obra <> "" Then
                obrasSelecionadas = String.Join(",", listaObras.Select(Function(obras) obras).ToArray)
                sbCondicao.AppendLine($"	INNER JOIN dbo.fn_ListEmpObr('{TratarTextoSql(obrasSelecionadas)}', ',') AS ObrSel ")
                sbCondicao.AppendLine("		ON ObrSel.Empresa = Obras.Empresa_obr AND ObrSel.obra = Obras.cod_obr ")
            End If

            sbCondicao.AppendLine("   INNER JOIN ObrUsr AS ou ")
            sbCondicao.AppendLine("		ON ou.Obr_uo = Obras.cod_obr AND ou.Emp_uo = Obras.Empresa_obr ")
            sbCondicao.AppendLine("            CROSS JOIN PERIODO ")
            sbCondicao.AppendLine($"        WHERE ou.Usr_uo = '{TratarTextoSql(usuarioAtual)}' AND dtini_obr < {UAU.Comp.MetodosGerais.FormatarDataBD(dataFimPer, False)} AND dtfim_obr > {UAU.Comp.MetodosGerais.FormatarDataBD(dataInicioPer, False)} AND periodo.MesRef >= dtini_obr AND periodo.MesRef <= dtfim_obr) ")
            ' ISNULL turns a missing count into 0, so a month in which 2 of 5 obras have Volta
            ' rows gives obrasFechadas 2 and obrasAbertas 3, and a month with none closed gives 0
            ' rather than null.
            sbCondicao.AppendLine("SELECT periodo.MesRef, isnull(obrasFechadas,0) obrasFechadas, isnull(obrasAbertas,0) obrasAbertas ")
            sbCondicao.AppendLine("FROM   PERIODO ")
            ' Each count subquery groups by MesRef and is left-joined back onto PERIODO, so every
            ' period month appears exactly once.
            sbCondicao.AppendLine("       LEFT JOIN ( SELECT COUNT(*) obrasFechadas, periodo.MesRef ")
            sbCondicao.AppendLine("                FROM   periodo ")
            sbCondicao.AppendLine("                       INNER JOIN obrasmes ")
            sbCondicao.AppendLine("                            ON  obrasmes.MesRef = periodo.MesRef ")
            sbCondicao.AppendLine("                       LEFT JOIN Volta  AS v ")
            sbCondicao.AppendLine("                            ON  v.Mes_vo = obrasmes.MesRef AND v.Obra_vo = obrasmes.CodigoObra AND v.Empresa_vo = obrasmes.CodigoEmpresa ")
            sbCondicao.AppendLine("                WHERE  v.Empresa_vo IS NOT NULL ")
            sbCondicao.AppendLine("                GROUP BY periodo.MesRef ) AS mesesFechados ")
            sbCondicao.AppendLine("                ON  periodo.MesRef = mesesFechados.MesRef ")
            sbCondicao.AppendLine("       LEFT JOIN ( SELECT COUNT(*) obrasAbertas, periodo.MesRef ")
            sbCondicao.AppendLine("                FROM   periodo ")
            sbCondicao.AppendLine("                       INNER JOIN obrasmes ")
            sbCondicao.AppendLine("                            ON  obrasmes.MesRef = periodo.MesRef ")
            sbCondicao.AppendLine("                       LEFT JOIN Volta  AS v ")
            sbCondicao.AppendLine("                            ON  v.Mes_vo = obrasmes.MesRef AND v.Obra_vo = obrasmes.CodigoObra AND v.Empresa_vo = obrasmes.CodigoEmpresa ")
            sbCondicao.AppendLine("                WHERE  v.Empresa_vo IS NULL ")
            sbCondicao.AppendLine("                GROUP BY periodo.MesRef ) AS mesesAbertos ")
            sbCondicao.AppendLine("       ON  periodo.MesRef = mesesAbertos.MesRef ")
            sbCondicao.AppendLine("       OPTION(MAXRECURSION 0) ")

            Return repObras.LoadSqlRecordset(sbCondicao.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one row per obra of the group, or for the single obra given by codigo and empresa,
    ''' with a reference month: the obra's latest Volta month when that is later than dtini_obr,
    ''' otherwise dtini_obr, moved to day 1. With dtini_obr on day 15 of month 3 and latest closed
    ''' month 7 the value is day 1 of month 7; with no Volta rows it is day 1 of month 3.
    ''' </summary>
    Private Function ObterUltimoMesFechadoPorGrupoOuObra(codigo As String, blnGrupo As Boolean, Optional empresa As Int16 = 0) As Volta
        Dim sbCondicao As New Text.StringBuilder
        Dim repVolta As New Volta

        Try
            ' The WHERE clause is chosen inside the string: group mode filters by CodGrupo_obr,
            ' and obra mode filters by cod_obr plus the Int16 empresa, which is interpolated
            ' directly.
            sbCondicao.AppendLine($"SELECT PeriodoFechamento.Empresa_obr, PeriodoFechamento.cod_obr,  
                                 CAST(CAST(YEAR(MIN(PeriodoFechamento.DtFechamentoInicial)) AS VARCHAR(4)) + '-' + CAST(MONTH(MIN(PeriodoFechamento.DtFechamentoInicial)) AS VARCHAR(2)) + '-01' AS DATETIME) As UltimoMesFechado
	                           FROM (SELECT CASE WHEN MesesFechado.MesFechado IS NULL THEN Obras.dtini_obr
                                           WHEN MesesFechado.MesFechado > Obras.dtini_obr THEN MesesFechado.MesFechado
			                                  ELSE Obras.dtini_obr
	                                        END  DtFechamentoInicial,
                                           Obras.Empresa_obr,Obras.cod_obr
                                    FROM Obras
                                    LEFT JOIN ( SELECT Empresa_vo, Obra_vo, MAX(Mes_vo) As MesFechado FROM Volta GROUP BY Empresa_vo, Obra_vo) As MesesFechado
	                                    ON Obras.Empresa_obr = MesesFechado.Empresa_vo
		                                    AND Obras.cod_obr = MesesFechado.Obra_vo
                                         {If(blnGrupo, $"WHERE CodGrupo_obr = '{TratarTextoSql(codigo)}' ", $"WHERE cod_obr = '{TratarTextoSql(codigo)}' AND Empresa_obr = {empresa} ")}) As PeriodoFechamento 
                          GROUP BY PeriodoFechamento.Empresa_obr, PeriodoFechamento.cod_obr")
            repVolta.LoadFromSqlRepository(sbCondicao.ToString())

            Return repVolta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when MesFechamento is earlier than the earliest reference month among the obras
    ''' returned by ObterUltimoMesFechadoPorGrupoOuObra, and lists the obras holding that month.
    ''' When no obras are found, or the month is not earlier, Sucesso stays True and Mensagem is not
    ''' set.
    ''' </summary>
    Public Function ValidarMesEmFechamento(MesFechamento As Date,
                             codigo As String,
                             blnGrupo As Boolean,
                             Optional empresa As Int16 = 0) As Comp.ResultadoExecucao
        Dim retorno As New Comp.ResultadoExecucao
        Dim ultimoMesFechado As String
        Dim codEmpresaAtual As Integer
        Dim codObraAtual As String
        Dim mesFechado As String
        Dim listaObras As New List(Of Tuple(Of Integer, String, String))
        Dim recUltimoMesFechado As Volta
        Dim mensagem As String

        Try
            retorno.Sucesso = True

            recUltimoMesFechado = ObterUltimoMesFechadoPorGrupoOuObra(codigo, blnGrupo, empresa)

            ' The input is moved to day 1 so it compares equal to a reference month of the same
            ' month, which the query also places on day 1; a day-20 input in the reference month
            ' therefore passes.
            MesFechamento = DateSerial(MesFechamento.Year, MesFechamento.Month, 1)

            ' Each reference month is read as a string and kept in the tuple; later steps convert
            ' it back with CDate.
            While Not recUltimoMesFechado.DefaultView.EOF
                codEmpresaAtual = recUltimoMesFechado.GetColumn("Empresa_obr")
                codObraAtual = recUltimoMesFechado.GetColumn("cod_obr")
                mesFechado = recUltimoMesFechado.GetColumn("UltimoMesFechado")

                listaObras.Add(Tuple.Create(codEmpresaAtual, codObraAtual, mesFechado))

                recUltimoMesFechado.MoveNext()
            End While

            If listaObras.Count > 0 Then
                ' Sorting by CDate picks the earliest of the obras' months, so with obras at
                ' months 4 and 6 the check uses month 4: month 3 fails and month 5 passes.
                ultimoMesFechado = listaObras.Select(Function(x) x.Item3).OrderBy(Function(x) CDate(x)).First

                If MesFechamento < ultimoMesFechado Then
                    retorno.Sucesso = False

                    mensagem = $"O mês fornecido é anterior aos meses já fechados {If(blnGrupo, "do grupo", "da obra")}. Por favor, selecione um mês posterior." & vbCrLf

                    ' Obras are matched to the chosen month by string equality. In group mode each
                    ' obra adds its empresa and obra lines; in obra mode only the month line is
                    ' written.
                    For Each obra In (listaObras.Where(Function(x) x.Item3 = ultimoMesFechado))
                        If blnGrupo Then
                            mensagem &= $"Empresa: {obra.Item1}" & vbCrLf & $"Obra: {obra.Item2}" & vbCrLf
                        End If

                        mensagem &= $"Último mês fechado: {CDate(ultimoMesFechado).Month}/{CDate(ultimoMesFechado).Year}" & vbCrLf & vbCrLf
                    Next

                    retorno.Mensagem = mensagem
                End If
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Writes one event through GerEventos keyed as empresa-obra, for example 3-OB1, under the
    ''' current UAU user from the security context.
    ''' </summary>
    Private Sub GravarLogExclusaoVoltaAutomatico(empresa As Short, obra As String)
        Dim contabilEventos As New GerEventos

        Try
            contabilEventos.InserirEventos(contabilEventos.MontarInfoEventos($"{empresa}-{obra}",
                                                                                  "Fechamento mês",
                                                                                  "Exclusão",
                                                                                  Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                                                  "Gestão de fechamento de mês",
                                                                                  "Exclusão de configuração de fechamento de mês"))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote for use inside a quoted SQL literal, so a'b becomes a''b; Nothing
    ''' is returned as Nothing, which the string formatting in callers renders as an empty literal.
    ''' </summary>
    Private Shared Function TratarTextoSql(valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the parsed value in invariant form, so 0012 becomes 12, or the word NULL when valor
    ''' is not a whole number within Long range, including empty and Nothing; callers splice the
    ''' result unquoted.
    ''' </summary>
    Private Shared Function TratarNumeroSql(valor As String) As String
        Dim numero As Long
        If Long.TryParse(valor, numero) Then
            Return numero.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

End Class
