' Recomputes the status code (CodSitF_CapRH) of employee records for a payroll closing month and
' keeps those records in step with their rescissions. AtualizarSituacaoDoFuncionario builds a
' series of UPDATE statements, each narrowed by the same company or employee restriction, and runs
' them in a fixed order: dismissals, earlier rescissions, RPA/pro-labore exits, definitive
' holidays, licences, then reactivation. The public wrappers only choose the restriction type.
' AtualizarFuncionarioSobreRescisao either copies rescission data onto the employee record or
' clears it. When it clears the data, it picks an earlier month and reruns the status update for
' that single employee.
Imports Talledex.UAU.DAL
Imports Interfaces.Comum.Enumeradores
Imports UAU.Comp.Pontos
Imports System.Text
Imports System.Linq
Imports System.DirectoryServices

Partial Public Class GerCapacitacao

#Region "Atualiza Situação do Funcionário"

    ''' <summary>
    ''' Runs its statements one after another through separate ExecuteSql calls, so each later
    ''' statement sees the statuses that earlier ones wrote. Each statement skips rows that already
    ''' have its target code. Most statements also filter on the CapRHEmpresa row whose
    ''' DataFolha_CapEmp equals the closing month. The first, fourth and last statements do not use
    ''' that filter.
    ''' </summary>
    Private Sub AtualizarSituacaoDoFuncionario(ByVal mesFechamento As Date, ByVal tipoRestricao As enumEmpresaFunc, ByVal valorRestricao As String)
        Dim sql As StringBuilder = New StringBuilder
        ' The reference month is the month after the closing month. For a March closing,
        ' mesReferencia falls in April, and most BETWEEN ranges below run from it to the month-end
        ' value RetornaInicioFimMes returns for April.
        Dim mesReferencia As Date = Nothing
        ' Supplies the lists of licence reason numbers (illness, work accident, maternity) that
        ' are placed directly into the IN lists of the licence statements.
        Dim motivoLicenca As GerMotivoLic = New GerMotivoLic
        Dim objCapRhEmp As Repositorio.CapRhEmpresa = New Repositorio.CapRhEmpresa
        Dim codEmp As String = ""
        ' Provides the eSocial holiday code that keeps holiday-type licence reasons out of both
        ' the licence and reactivation statements.
        Dim motivoAfastamento As EnMotivoAfastamento = New EnMotivoAfastamento

        Try
            '1.A partir do mês seguinte a Data de Rescisão passar a situação do Funcionário para "Demitido"
            mesReferencia = DateAdd(DateInterval.Month, 1, mesFechamento)
            ' The restriction text is appended after the last condition of every statement. It
            ' therefore has to be a fragment that can follow a WHERE clause, and it is what limits
            ' each update to the chosen companies or employee.
            codEmp = RetornarRestricaoPorEmpresaOuFuncionario(tipoRestricao, valorRestricao)

            With sql
                ' Sets code 5 ("Demitido") for salaried employees whose non-complementary,
                ' non-reinstated rescission falls inside the reference month. Only employees with
                ' a payroll row for the closing month qualify, and pro-labore and RPA contracts
                ' are excluded.
                .AppendLine("UPDATE CapacitacaoRH SET CodSitF_CapRH = 5")
                .AppendLine("      FROM CapacitacaoRH ")
                .AppendLine("INNER JOIN CapRHEmpresa")
                .AppendLine("        ON CapRHEmpresa.NumCapRh_CapEmp = CapacitacaoRH.Num_CapRH ")
                .AppendLine("INNER JOIN Rescisao ")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res ")
                .AppendLine("       AND Complementar_Res = 0 ")
                .AppendLine("       AND NumReintegracao_Res IS NULL ")
                .AppendLine("     WHERE Funcionario_CapRH = 1 ")
                .AppendLine("       AND CodSitF_CapRH <> 5")
                .AppendLine("       AND DataFolha_CapEmp = " & FormatarDataBD(mesFechamento))
                ' GetHashCode on an enum value returns its underlying integer, so the IN list
                ' receives the numeric salary-type codes.
                .AppendLine(String.Format("       AND TipoSal_CapRh NOT IN ({0},{1}) ", enumTipoSal.ProLabore.GetHashCode(), enumTipoSal.RPA.GetHashCode()))
                .AppendLine("       AND DataRescisao_Res BETWEEN " & FormatarDataBD(mesReferencia))
                .AppendLine("                                AND " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))

                objCapRhEmp.ExecuteSql(.ToString & codEmp)
                .Clear()
                ' Same dismissal rule, but matched against the payroll row of the reference month
                ' and limited to employees admitted in that month. This covers people hired and
                ' rescinded in the same month, who have no row for the closing month.
                .AppendLine("UPDATE CapacitacaoRH SET CodSitF_CapRH = 5")
                .AppendLine("      FROM CapacitacaoRH ")
                .AppendLine("INNER JOIN CapRHEmpresa")
                .AppendLine("        ON CapRHEmpresa.NumCapRh_CapEmp = CapacitacaoRH.Num_CapRH ")
                .AppendLine("INNER JOIN Rescisao ")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res ")
                .AppendLine("       AND Complementar_Res = 0 ")
                .AppendLine("       AND NumReintegracao_Res Is NULL ")
                .AppendLine("     WHERE Funcionario_CapRH = 1 ")
                .AppendLine("       AND CodSitF_CapRH <> 5")
                .AppendLine("       AND DataFolha_CapEmp = " & FormatarDataBD(mesReferencia))
                .AppendLine(String.Format("       AND TipoSal_CapRh Not IN ({0},{1}) ", enumTipoSal.ProLabore.GetHashCode(), enumTipoSal.RPA.GetHashCode()))
                .AppendLine("       AND DataRescisao_Res BETWEEN " & FormatarDataBD(mesReferencia))
                .AppendLine("                                AND " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))
                .AppendLine("       AND dtAdimissao_CapRH BETWEEN " & FormatarDataBD(mesReferencia))
                .AppendLine("                                 AND " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))
                objCapRhEmp.ExecuteSql(.ToString & codEmp)

                .Clear()
                ' Sets code 1 for salaried employees whose rescission happened before the
                ' reference month. The payroll row is matched to the month of the rescission
                ' itself, not to the closing month.
                .AppendLine("UPDATE CapacitacaoRH SET CodSitF_CapRH = 1")
                .AppendLine("      FROM CapacitacaoRH ")
                .AppendLine("INNER JOIN Rescisao ")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res ")
                .AppendLine("       And Complementar_Res = 0 ")
                .AppendLine("       And NumReintegracao_Res Is NULL ")
                .AppendLine("INNER JOIN CapRHEmpresa ")
                .AppendLine("        ON CapRHEmpresa.NumCapRh_CapEmp = Rescisao.NumCapRH_Res ")
                ' Compares DataFolha_CapEmp with the first day of the rescission's month, computed
                ' in SQL from the column so that it is evaluated per row.
                .AppendLine("       And CapRHEmpresa.DataFolha_CapEmp = " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res"))
                .AppendLine("     WHERE Funcionario_CapRH = 1 ")
                .AppendLine("       And CodSitF_CapRH <> 1")
                .AppendLine(String.Format("       And TipoSal_CapRh Not IN ({0},{1}) ", enumTipoSal.ProLabore.GetHashCode(), enumTipoSal.RPA.GetHashCode()))

                .AppendLine("       And DataRescisao_Res < " & FormatarDataBD(mesReferencia))
                objCapRhEmp.ExecuteSql(.ToString & codEmp)

                .Clear()
                ' Handles only pro-labore and RPA contracts. These have no rescission row, so the
                ' dismissal date on the employee record drives the change to code 8. They are
                ' updated only when that date is on or before the end of the reference month and
                ' the employee's FichaFunc has NumTOc_FFunc '31'.
                .AppendLine("UPDATE CapacitacaoRH Set CodSitF_CapRH = 8 ")
                .AppendLine("      FROM CapacitacaoRH ")
                .AppendLine("INNER JOIN CapRHEmpresa ")
                .AppendLine("        ON CapRHEmpresa.NumCapRh_CapEmp = CapacitacaoRH.Num_CapRH ")
                ' The payroll row is matched to the month of DtDemissao_CapRH, so an exit date
                ' with no payroll row for its month leaves the status unchanged.
                .AppendLine("       AND CapRHEmpresa.DataFolha_CapEmp = " & ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("CapacitacaoRH.DtDemissao_CapRH"))
                .AppendLine("INNER JOIN FichaFunc ")
                .AppendLine("        ON FichaFunc.NumCapRH_FFunc = CapacitacaoRH.Num_CapRH ")
                .AppendLine("     WHERE Funcionario_CapRH = 1 ")
                .AppendLine("       AND CodSitF_CapRH <> 8")
                'CONSIDERAR APENAS RPA E PRO-LABORE
                .AppendLine(String.Format("       AND TipoSal_CapRh IN ({0},{1}) ", enumTipoSal.ProLabore.GetHashCode(), enumTipoSal.RPA.GetHashCode()))
                .AppendLine("       AND DtDemissao_CapRH <= " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))
                .AppendLine("       AND NumTOc_FFunc = '31' ")
                objCapRhEmp.ExecuteSql(.ToString & codEmp)

                '3.Se durante o mês de referência houver férias definitivas e o funcionário não tiver sido demitido, 
                'colocar a situação como "Afastado", para que não seja considerado na geração de Folha do mês.
                .Clear()
                ' Only the first day of the reference month is tested against the holiday range. A
                ' definitive holiday that starts later in that month does not set code 6.
                .AppendLine("UPDATE CapacitacaoRH SET CodSitF_CapRH = 6")
                .AppendLine("      FROM CapacitacaoRH ")
                .AppendLine("INNER JOIN Ferias ")
                .AppendLine("        ON Ferias.NumCapRH_Fer = Num_CapRH ")
                .AppendLine("INNER JOIN CapRhEmpresa ")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp ")
                .AppendLine("     WHERE Funcionario_CapRH = 1 ")
                .AppendLine("       AND CodSitF_CapRH <> 6")
                .AppendLine("       AND DataFolha_CapEmp = " & FormatarDataBD(mesFechamento))
                .AppendLine("       AND FeriasDefinit_Fer = 1 ")
                .AppendLine("       AND " & FormatarDataBD(mesReferencia) & " BETWEEN DataInicio_Fer AND DataTermino_Fer")
                ' Employees dismissed by the end of the reference month keep whatever status the
                ' earlier statements gave them. A null dismissal date means the employee is still
                ' employed.
                .AppendLine("       AND (DtDemissao_CapRH > " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))
                .AppendLine("           OR DtDemissao_CapRH IS NULL)")

                objCapRhEmp.ExecuteSql(.ToString & codEmp)

                '4. Se o mês da folha não for o da saída do funcionário, e houver uma licença/afastamento marcado, atribuir 
                'um código de afastamento, caso exista a licença.
                .Clear()
                ' Sets each employee on leave to a code derived per licence reason in the derived
                ' MotivoLic table. Reasons in the illness list give 2, reasons numbered 3 or in
                ' the work-accident list give 3, and all other reasons give 4. The first matching
                ' WHEN wins, so a number in both lists gives 2.
                .AppendLine("UPDATE CapacitacaoRH SET CodSitF_CapRH = SituacaoMes")
                .AppendLine("      FROM LicFunc ")
                .AppendLine("INNER JOIN (SELECT NumMot_MotL, Num_MotL, CodMotAfast_MotL,")
                .AppendLine("            CASE WHEN Num_MotL IN (" & motivoLicenca.RetornaNumMotivoAfastamentoPorDoenca & ") THEN 2 ")
                .AppendLine("                 WHEN Num_MotL IN (3," & motivoLicenca.RetornaNumMotivoAfastamentoPorAcidenteTrab & ") THEN 3 ")
                .AppendLine("                 ELSE 4 END AS SituacaoMes")
                .AppendLine("            FROM MotivoLic ")
                .AppendLine("            ) AS MotivoLic")
                .AppendLine("        ON MotivoLic.NumMot_MotL = LicFunc.NumMot_LF ")
                .AppendLine("INNER JOIN CapacitacaoRH ")
                .AppendLine("        ON LicFunc.NumCapRH_LF = CapacitacaoRH.Num_CapRH ")
                .AppendLine("INNER JOIN CapRhEmpresa ")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp ")
                .AppendLine("     WHERE Funcionario_CapRH = 1 ")
                .AppendLine("       AND CodSitF_CapRH <> SituacaoMes")
                .AppendLine("       AND DataFolha_CapEmp = " & FormatarDataBD(mesFechamento))
                .AppendLine("       AND (DtDemissao_CapRH > " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))
                .AppendLine("             OR DtDemissao_CapRH IS NULL)")
                ' Maternity reasons and reasons carrying the eSocial holiday code never change the
                ' status here.
                .AppendLine("       AND MotivoLic.Num_MotL NOT IN ( " & motivoLicenca.RetornaLicencasMaternidade & ")")
                .AppendLine(String.Format("      AND MotivoLic.CodMotAfast_MotL <> {0}", motivoAfastamento.FeriasESocial.Codigo))
                ' A licence counts if its period covers the first day of the reference month. It
                ' also counts if it is open-ended (no return date) and started by the end of the
                ' closing month, which is one month earlier than the end date the other statements
                ' use.
                .AppendLine("       AND ((" & FormatarDataBD(mesReferencia) & " BETWEEN DataIni_LF AND DataRet_LF)")
                .AppendLine("           OR (DataIni_LF <= " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesFechamento)) & " AND DataRet_LF IS NULL)) ")
                objCapRhEmp.ExecuteSql(.ToString & codEmp)


                'Coloca como Ativo (caso não esteja assim) todos os funcionários que no mês de referência não estão 
                'em licença nem em férias.
                .Clear()
                ' Restores code 0 ("Ativo") for employees with a closing-month payroll row who are
                ' not dismissed by the end of the reference month. The LEFT JOINs repeat the
                ' licence and holiday conditions above, and the IS NULL tests keep only rows where
                ' neither matched.
                .AppendLine("UPDATE CapacitacaoRH SET CodSitF_CapRH =  0 ")
                .AppendLine("      FROM CapacitacaoRH ")
                .AppendLine("INNER JOIN CapRhEmpresa ")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp ")
                .AppendLine(" LEFT JOIN LicFunc ")
                .AppendLine("        ON LicFunc.NumCapRH_LF = CapacitacaoRH.Num_CapRH ")
                .AppendLine("       AND ((" & FormatarDataBD(mesReferencia) & " BETWEEN DataIni_LF AND DataRet_LF)")
                .AppendLine("           OR (DataIni_LF <= " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesFechamento)) & " AND DataRet_LF IS NULL)) ")
                .AppendLine(" LEFT JOIN MotivoLic")
                .AppendLine("        ON MotivoLic.NumMot_MotL = LicFunc.NumMot_LF ")
                ' Because the reason filters sit in the join condition, a licence whose reason is
                ' maternity or eSocial holiday leaves NumMot_MotL null. Such an employee is
                ' therefore treated as active.
                .AppendLine("       AND MotivoLic.Num_MotL NOT IN ( " & motivoLicenca.RetornaLicencasMaternidade & ")")
                .AppendLine(String.Format("      AND MotivoLic.CodMotAfast_MotL <> {0}", motivoAfastamento.FeriasESocial.Codigo))
                .AppendLine(" LEFT JOIN Ferias ON Ferias.NumCapRH_Fer = Num_CapRH ")
                .AppendLine("       AND FeriasDefinit_Fer = 1 ")
                .AppendLine("       AND " & FormatarDataBD(mesReferencia) & " BETWEEN DataInicio_Fer AND DataTermino_Fer")
                .AppendLine("     WHERE Funcionario_CapRH = 1 ")
                .AppendLine("       AND CodSitF_CapRH <> 0")
                .AppendLine("       AND DataFolha_CapEmp = " & FormatarDataBD(mesFechamento))
                .AppendLine("       AND (DtDemissao_CapRH > " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))
                .AppendLine("           OR DtDemissao_CapRH IS NULL)")
                .AppendLine("       AND NumMot_MotL IS NULL ")
                .AppendLine("       AND NumCapRH_Fer IS NULL ")

                objCapRhEmp.ExecuteSql(.ToString & codEmp)
                .Clear()
                ' Activates employees admitted during the reference month who have a payroll row
                ' for that month and are not dismissed by its end. The statements above only look
                ' at closing-month rows, so they would miss these employees.
                .AppendLine("UPDATE CapacitacaoRH SET CodSitF_CapRH =  0 ")
                .AppendLine("      FROM CapacitacaoRH ")
                .AppendLine("INNER JOIN CapRhEmpresa ")
                .AppendLine("        ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp ")
                .AppendLine("     WHERE Funcionario_CapRH = 1 ")
                .AppendLine("       AND CodSitF_CapRH <> 0")
                .AppendLine("       AND DataFolha_CapEmp = " & FormatarDataBD(mesReferencia))
                .AppendLine("       AND dtAdimissao_CapRH BETWEEN " & FormatarDataBD(mesReferencia))
                .AppendLine("                                 AND " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))
                .AppendLine("       AND (DtDemissao_CapRH > " & FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia)))
                .AppendLine("           OR DtDemissao_CapRH IS NULL)")
                objCapRhEmp.ExecuteSql(.ToString & codEmp)
            End With

        Catch ex As Exception
            ' Rethrows the original exception unchanged, so statements already executed stay
            ' applied and the caller decides how to handle the failure.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Applies the status recalculation to the companies given in empresas, using the company form
    ''' of the shared restriction.
    ''' </summary>
    Public Sub AtualizarSituacaoDoFuncionarioPorEmpresa(ByVal empresas As String, ByVal mesFechamento As Date)

        Try
            AtualizarSituacaoDoFuncionario(mesFechamento, enumEmpresaFunc.Empresa, empresas)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Applies the status recalculation to a single employee record.
    ''' AtualizarFuncionarioSobreRescisao uses this after clearing a rescission.
    ''' </summary>
    Public Sub AtualizarSituacaoDoFuncionarioPorFuncionario(ByVal numCapRh As String, ByVal mesFechamento As Date)
        Try
            AtualizarSituacaoDoFuncionario(mesFechamento, enumEmpresaFunc.Funcionario, numCapRh)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites one employee's status with the given code, without any of the date rules used
    ''' above. The record is loaded by primary key and saved back through AlterarCapacitacao.
    ''' </summary>
    Public Sub AtualizarSituacaoEspecificaDoFuncionario(numCapRh As Integer, situacao As Byte)

        Dim objCapacitacao As New Talledex.UAU.Repositorio.CapacitacaoRHInfo

        Try

            Using objCapacitacaoRH As New Talledex.UAU.Repositorio.CapacitacaoRH
                objCapacitacaoRH.LoadByPrimaryKey(numCapRh)
                ' The first instance created for objCapacitacao is replaced here by the data
                ' loaded from the repository. That repository is disposed when the Using block
                ' ends.
                objCapacitacao = objCapacitacaoRH.GetInfoData
                objCapacitacao.CodSitF_CapRH = CStr(situacao)
                AlterarCapacitacao(objCapacitacao)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns SQL text, not a value. It is a CASE expression that maps the rescission type
    ''' TipoRes_Res to a movement code, such as 11 or 20 to 31 and 70 through 80 (except 77) to 50.
    ''' Types not listed fall through to SQL NULL. The text can only be embedded in a statement
    ''' where the Rescisao columns are in scope.
    ''' </summary>
    Public Function RetornaCodMovRes() As String
        Dim sql As New StringBuilder

        With sql
            .AppendLine("CASE WHEN TipoRes_Res IN (11, 20) THEN 31")
            .AppendLine("     WHEN TipoRes_Res = 10 THEN 32")
            .AppendLine("     WHEN TipoRes_Res = 21 Then 40")
            .AppendLine("     WHEN TipoRes_Res = 12 Then 43")
            .AppendLine("     WHEN TipoRes_Res IN (30, 31) THEN 80")
            .AppendLine("     WHEN TipoRes_Res = (33) THEN 90")
            .AppendLine("     WHEN TipoRes_Res IN (60, 62, 64) THEN 60")
            .AppendLine("     WHEN TipoRes_Res IN (70, 71, 72, 73, 74, 75, 76, 78, 79, 80) THEN 50")
            .AppendLine("END")
        End With

        RetornaCodMovRes = sql.ToString
    End Function

    ''' <summary>
    ''' With Alterar, copies the data of rescission numeroRescisao onto the employee record. With
    ''' Excluir, clears that data and recomputes the status from an earlier month. Any other action
    ''' does nothing.
    ''' </summary>
    Public Sub AtualizarFuncionarioSobreRescisao(NumeroCapRH As Integer, AcaoDeAtualizacao As Enumeradores.AcaoRegistro, DataRescisao As Date, MotivoDemissao As String, blnEstagiario As Boolean, Optional numeroRescisao As Integer = 0)
        Dim sql As New StringBuilder
        Dim capacitacaoRH As New Talledex.UAU.Repositorio.CapacitacaoRH
        Try
            With sql
                If AcaoDeAtualizacao = Enumeradores.AcaoRegistro.Alterar Then
                    .AppendLine("UPDATE CapacitacaoRH ")
                    .AppendLine("  SET CodRes_CapRH = TipoRes_Res,")
                    If Not blnEstagiario Then
                        ' Interns get no movement code, so CodMovRes_CapRH keeps its current value
                        ' for them.
                        .AppendLine(String.Format(" CodMovRes_CapRH = {0},", RetornaCodMovRes()))
                    End If
                    'Retira da folha(aberto) o funcionário que tem data de rescisao igual ao do primeiro dia do mes aberto
                    .AppendLine(String.Format("      CodSitF_CapRH = CASE WHEN {0} = EmpRH.dtMesAberto THEN 5 ELSE CodSitF_CapRH END,", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataRescisao_Res")))
                    ' MotivoDemissao is inserted as given, without quotes, so the caller must pass
                    ' text that is already a valid SQL value.
                    .AppendLine(String.Format("      MotivoDemi_CapRH   = {0},", MotivoDemissao))
                    .AppendLine(String.Format("      DataRescisao_CapRh = {0},", FormatarDataBD(DataRescisao)))
                    .AppendLine(String.Format("      dtDemissao_CapRH   = {0}", FormatarDataBD(DataRescisao)))
                    .AppendLine("  FROM CapacitacaoRH")
                    .AppendLine(" INNER JOIN Rescisao")
                    .AppendLine("         ON CapacitacaoRH.Num_CapRH   = Rescisao.NumCapRH_Res")
                    .AppendLine(String.Format("       AND Rescisao.Num_Res = {0}", numeroRescisao))
                    ' The derived table gives each employee their company's open payroll month, so
                    ' the CASE above can compare it with the rescission month.
                    .AppendLine(" INNER JOIN (SELECT Num_CapRH, DataMesFolha_erh As dtMesAberto ")
                    .AppendLine("               FROM  CapacitacaoRH ")
                    .AppendLine("              INNER JOIN EmpRH On EmpRH.Empresa_erh = CapacitacaoRH.Empresa_CapRH ")
                    .AppendLine("            ) As EmpRH ON EmpRH.Num_CapRH = Rescisao.NumCapRH_Res ")
                    .AppendLine(String.Format(" WHERE CapacitacaoRH.Num_CapRH = {0}", NumeroCapRH))
                    ' Complementar_Res = 0 means the rescission data is copied only when the
                    ' chosen rescission is not a complementary one.
                    .AppendLine("    AND Complementar_Res        = 0 ")
                    capacitacaoRH.ExecuteSql(.ToString)

                ElseIf AcaoDeAtualizacao = Enumeradores.AcaoRegistro.Excluir Then
                    .AppendLine("UPDATE CapacitacaoRH ")
                    ' The movement code is cleared only when the current status is 1, 5 or 7. For
                    ' other statuses it keeps its value.
                    .AppendLine("   SET CodMovRes_CapRH    = CASE WHEN CodSitF_CapRH IN (1, 5, 7) THEN NULL ELSE CodMovRes_CapRH END,")
                    .AppendLine("       MotivoDemi_CapRH   = NULL,")
                    .AppendLine("       DataRescisao_CapRh = NULL,")
                    .AppendLine("       CodRes_CapRH       = NULL,")
                    .AppendLine("       dtDemissao_CapRH   = NULL")
                    .AppendLine(String.Format(" WHERE CapacitacaoRH.Num_CapRH = {0}", NumeroCapRH))
                    capacitacaoRH.ExecuteSql(.ToString)

                    .Clear()
                    .AppendLine("    SELECT ")
                    ' The MAX aggregates have no GROUP BY, so SQL returns one row even when
                    ' nothing matches, with both columns null. That null case is what the final
                    ' Else branch below handles.
                    .AppendLine("           MAX(CASE WHEN Empresa_CapRH IS NULL THEN DataUltMes_erh ELSE NULL END) AS DataUltMesLotacao, ")
                    .AppendLine("           MAX(DataFolha_CapEmp) AS DataFolha  ")
                    .AppendLine("      FROM EmpRH ")
                    .AppendLine("INNER JOIN CapRhEmpresa")
                    .AppendLine("        ON EmpRH.Empresa_erh = Empresa_CapEmp  ")
                    .AppendLine(" LEFT JOIN CapacitacaoRH ")
                    .AppendLine("        ON CapRhEmpresa.Empresa_CapEmp = CapacitacaoRH.Empresa_CapRH  ")
                    .AppendLine("       AND CapRhEmpresa.NumCapRh_CapEmp = CapacitacaoRH.Num_CapRH ")
                    .AppendLine(String.Format("    WHERE Num_CapRH = {0}", NumeroCapRH))
                    ' Only payroll months earlier than the cancelled rescission date are
                    ' considered as the new closing month.
                    .AppendLine(String.Format("      AND DataFolha_CapEmp < {0}", FormatarDataBD(DataRescisao)))
                    capacitacaoRH.LoadFromSqlRepository(.ToString)

                    If capacitacaoRH.RowCount > 0 Then
                        ' The month is chosen in priority order: DataUltMesLotacao first, then the
                        ' latest earlier payroll month, then one month before the rescission. For
                        ' example, a rescission in May with no earlier payroll gives April.
                        If Not String.IsNullOrEmpty(capacitacaoRH.GetColumn("DataUltMesLotacao").ToString) Then
                            DataRescisao = CDate(capacitacaoRH.GetColumn("DataUltMesLotacao"))
                        ElseIf Not String.IsNullOrEmpty(capacitacaoRH.GetColumn("DataFolha").ToString) Then
                            DataRescisao = CDate(capacitacaoRH.GetColumn("DataFolha"))
                        Else
                            DataRescisao = DateAdd(DateInterval.Month, -1, DataRescisao)
                        End If
                    End If

                    ' The chosen date becomes the closing month, so the status rules are evaluated
                    ' for the month after it, which is where the cancelled rescission took effect.
                    AtualizarSituacaoDoFuncionarioPorFuncionario(CStr(NumeroCapRH), DataRescisao)
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
