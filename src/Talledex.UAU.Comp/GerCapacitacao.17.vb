' Keeps the employee records in CapacitacaoRH consistent with other tables by building SQL text
' and running it through CapacitacaoRH's load and execute methods. Public wrappers choose a
' restriction by company list, employee list or person, and forward it to private workers that
' turn the list into an IN clause through FormatarListaCodigos. The dependent check builds one
' FROM/WHERE fragment. That fragment is first used by GravarComentarioCoerenciaDependentes to read
' and log the rows about to change, and is then reused for the UPDATE, so the logging has to come
' first. Other workers recompute expired vacation counts, copy INSS totals from monthly movements,
' and read beneficiary CPFs for pending events.
Imports System.Text
Imports System.Web
Imports System.Web.Services
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Utils.Excel
Imports MimeKit

Partial Public Class GerCapacitacao

#Region "Métodos Privados"

    ''' <summary>
    ''' Reads the rows that match sqlCondicoes and writes one internal comment per CapacitacaoRH
    ''' row, comparing stored dependent values with recomputed ones. sqlCondicoes must supply the
    ''' FROM and WHERE for the column list built here. Its WHERE keeps only rows whose stored values
    ''' still differ, so this must run before the UPDATE that fixes them; run afterwards, it would
    ''' find nothing to log.
    ''' </summary>
    Private Sub GravarComentarioCoerenciaDependentes(tela As Byte, sqlCondicoes As String, usrLogado As String)
        Dim telaAutomatica As String
        Dim mensagemParacomentario As String
        Dim bufferSQL As New System.Text.StringBuilder
        Dim objGerAnexo As New GerAnexo
        Dim objTalledexRH As New CapacitacaoRH
        Dim objGerCalculoFolha As New GerCalculoFolha

        Try

            'Obtém sobre qual tela os dados serão alterados.
            Select Case tela
                Case 1
                    telaAutomatica = "Fechamento do mês"
                Case 2
                    telaAutomatica = "Reabertura do mês"
                Case 3
                    telaAutomatica = "Cadastro de dependentes"
                Case 4
                    telaAutomatica = "Importação de pessoas"
                Case 5
                    telaAutomatica = "Cadastro de funcionário"
                ' Any tela value other than 1 to 5, for example 0, is labelled as a change made by
                ' the system.
                Case Else
                    telaAutomatica = "Pelo sistema"
            End Select

            With bufferSQL
                ' Only the column list is built here. LoadFromSqlRepository appends sqlCondicoes
                ' right after it, so the query has no FROM of its own. The *_CapRh columns hold
                ' the stored values, and ContDepIrrf, ContDepSalFam and TemDependente hold the
                ' recomputed ones.
                .AppendLine(" SELECT DepIrrf_CapRh, COALESCE(ContDepIrrf,0) AS ContDepIrrf, ")
                .AppendLine("        Dependente_CapRh, COALESCE(TemDependente,0) AS TemDependente,  ")
                .AppendLine("        DepSalFam_CapRh, CapacitacaoRH.Num_CapRH,")
                ' The salary-family count is forced to 0 for ProLabore or RPA salary types and for
                ' interns, the same rule the UPDATE applies. This way the logged new value matches
                ' what will actually be written.
                .AppendLine($"               CASE WHEN (TipoSal_CapRh <> {enumTipoSal.ProLabore.GetHashCode} AND TipoSal_CapRh <> {enumTipoSal.RPA.GetHashCode} AND Estagiario_CapRH <> 1) ")
                .AppendLine("                    THEN COALESCE(ContDepSalFam,0) ")
                .AppendLine("                    ELSE 0 END AS ContDepSalFam")

            End With

            With objTalledexRH
                .LoadFromSqlRepository(bufferSQL.ToString & sqlCondicoes, Nothing)

                ' An empty result writes no comment, and the method returns normally.
                If (.RowCount > 0) Then
                    ' Each row becomes a text block whose lines use "|" to split four cells: label
                    ' and old value, then label and new value. This matches the four widths passed
                    ' to DevolveMensagensEmColunas. The comment and its visibility update share
                    ' the key "CAPACITACAORH " plus Num_CapRH.
                    While (Not .DefaultView.EOF)
                        'Monta descrição com os dados que estão sendo alterados.
                        mensagemParacomentario = "Tipo Alteração: Automática (" & telaAutomatica & ")" & vbCrLf & vbCrLf &
                                                 "Parametrizações anteriores:|Parametrizações atuais:" & vbCrLf &
                                                 "Qtde dependentes IRRF:|" & .GetColumn("DepIrrf_CapRh") & "|" &
                                                 "Qtde dependentes IRRF:|" & .GetColumn("ContDepIrrf") & vbCrLf &
                                                 "Qtde dependentes sal.fam.:|" & .GetColumn("DepSalFam_CapRh") & "|" &
                                                 "Qtde dependentes sal.fam.:|" & .GetColumn("ContDepSalFam") & vbCrLf &
                                                 "Possui dependentes:|" & RetornaMensagemAnexoDependetesFormatada(True, .GetColumn("Dependente_CapRh")) & "|" &
                                                 "Possui dependentes:|" & RetornaMensagemAnexoDependetesFormatada(True, .GetColumn("TemDependente"))

                        'Gera alinhamento para a mensagem dos comentários.
                        mensagemParacomentario = objGerCalculoFolha.DevolveMensagensEmColunas(mensagemParacomentario, "30;10;30;10", 190)

                        'Grava o comentário
                        objGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna,
                                        "CAPACITACAORH " & .GetColumn("Num_CapRH"),
                                        mensagemParacomentario,
                                        System.DateTime.Now,
                                        usrLogado,
                                        0,
                                        Nothing,
                                        GerAnexo.TipoSelecaoComentario.Grupo,
                                        Nothing)

                        'O comentário recém gerado é marcado como visível para qualquer grupo
                        objGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario,
                            "CAPACITACAORH " & .GetColumn("Num_CapRH"),
                            0, True)

                        ' Advancing the cursor is what ends the loop at EOF; without it the loop
                        ' would repeat the first row forever.
                        .DefaultView.MoveNext()
                    End While
                End If

            End With

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Turns a stored flag into the text shown in the comment. With blnInvalidez True, False gives
    ''' "0 - Não" and True gives "1 - Sim"; with blnInvalidez False the words are swapped, so False
    ''' gives "0 - Sim". Case 0 is reached by False because the Boolean is compared with the number
    ''' 0, and the two cases together cover both values, so an empty string is never returned.
    ''' </summary>
    Public Function RetornaMensagemAnexoDependetesFormatada(blnInvalidez As Boolean, blnValor As Boolean) As String
        'Define os critérios para exibição dos campos sobre dependentes.
        'O campo Inválido para efeitos trabalhistas exibição invertido em relação ao banco(true = Não)
        Dim mensagem As String = ""
        If blnInvalidez Then
            Select Case blnValor
                Case 0
                    mensagem = "0 - Não"
                Case True
                    mensagem = "1 - Sim"
            End Select
        Else
            Select Case blnValor
                Case 0
                    mensagem = "0 - Sim"
                Case True
                    mensagem = "1 - Não"
            End Select
        End If

        Return mensagem
    End Function

    ''' <summary>
    ''' Splits a comma-separated list, parses each item as a whole number in invariant culture and
    ''' rebuilds the list, so only integer literals reach the callers' IN clauses. For example, "
    ''' 12, 7 ,003" becomes "12,7,3". An empty string, an empty item such as a trailing comma, or
    ''' any non-numeric item throws ArgumentException before any SQL runs.
    ''' </summary>
    Private Function FormatarListaCodigos(valores As String) As String
        Dim codigos As New System.Collections.Generic.List(Of String)
        For Each item As String In valores.Split(","c)
            Dim codigo As Long
            If Not Long.TryParse(item.Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, codigo) Then
                Throw New ArgumentException("Lista de códigos inválida.", NameOf(valores))
            End If
            codigos.Add(codigo.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Recomputes three values from the active rows of Dependente: the IRRF dependent count, the
    ''' has-dependents flag and the salary-family count. This applies to employee records in
    ''' companies whose WCoerenciaDependente setting is 'SIM', and it overwrites the stored values
    ''' wherever any of the three differ. When gravaComentario is True, the differing rows are
    ''' logged first, and then one UPDATE changes them all. A tipoRestricao outside the three cases
    ''' adds no IN filter.
    ''' </summary>
    Private Sub AtualizarCoerenciaComDependentes(tipoRestricao As enumEmpresaFuncPessoa, valorRestricao As String,
                                                 tela As Byte, usrLogado As String, gravaComentario As Boolean, dataMesReferencia As Date)
        Dim bufferSQL As New System.Text.StringBuilder
        Dim objTalledexRH As New CapacitacaoRH
        Dim bufferSqlWhere As New System.Text.StringBuilder
        Dim sqlRestricao As String = ""

        Try

            valorRestricao = FormatarListaCodigos(valorRestricao)

            Select Case tipoRestricao
                Case enumEmpresaFuncPessoa.Empresa
                    sqlRestricao = $"  AND Empresa_CapEmp IN ({valorRestricao})"
                Case enumEmpresaFuncPessoa.Funcionario
                    sqlRestricao = $"  AND NumCapRh_CapEmp IN ({valorRestricao})"
                Case enumEmpresaFuncPessoa.Pessoa
                    sqlRestricao = $"  AND CodPes_CapRH IN ({valorRestricao})"
            End Select

            With bufferSqlWhere
                .AppendLine("        FROM CapacitacaoRH")
                .AppendLine("  INNER JOIN CapRhEmpresa")
                .AppendLine("          ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp")
                .AppendLine("  INNER JOIN ConfigEmpresas")
                .AppendLine("          ON ConfigEmpresas.CodEmp_cfg = CapRhEmpresa.Empresa_CapEmp")
                .AppendLine("         AND ConfigEmpresas.Configuracao_cfg = 'WCoerenciaDependente'")
                .AppendLine("         AND ConfigEmpresas.Valor_cfg = 'SIM'")
                ' Date.MinValue means no month was given. The EmpRH join then keeps only link rows
                ' whose DataFolha_CapEmp equals the company's DataMesFolha_erh. When a month is
                ' given, it is filtered directly further down instead.
                If dataMesReferencia.Equals(Date.MinValue) Then
                    .AppendLine("INNER JOIN EmpRH")
                    .AppendLine("        ON EmpRH.Empresa_erh = CapRhEmpresa.Empresa_CapEmp")
                    .AppendLine("       AND EmpRH.DataMesFolha_erh = CapRhEmpresa.DataFolha_CapEmp")
                End If
                .AppendLine("   LEFT JOIN ( ")
                ' For each person, counts active dependents whose DepIrrf_Dep is 0 and,
                ' separately, those whose DepSalFam_Dep is 0, and sets TemDependente to 1. For
                ' example, three active dependents with DepIrrf_Dep 0,0,1 and DepSalFam_Dep 1,1,0
                ' give ContDepIrrf 2 and ContDepSalFam 1. A person with no active dependent has no
                ' row here, so the LEFT JOIN yields NULL, which the COALESCE calls treat as 0.
                .AppendLine("             SELECT CodFunc_Dep, COALESCE(SUM(ContDepIrrf),0) AS ContDepIrrf, COALESCE(SUM(ContDepSalFam),0) AS ContDepSalFam, 1 AS TemDependente ")
                .AppendLine("               FROM (  ")
                .AppendLine("                    SELECT CodFunc_Dep, CASE DepIrrf_Dep WHEN 0 THEN 1 ELSE 0 END ContDepIrrf, CASE DepSalFam_Dep WHEN 0 THEN 1 ELSE 0 END ContDepSalFam  ")
                .AppendLine("                      FROM Dependente ")
                .AppendLine("                     WHERE COALESCE(Situacao_Dep, 0) = 0) AS TabDep ")
                .AppendLine("             GROUP BY CodFunc_Dep) AS TabQtdeDep ")
                .AppendLine("          ON CodPes_CapRH = CodFunc_Dep ")
                ' Only employee records whose CodSitF_CapRH is outside the listed codes are
                ' touched. Within those, only rows where at least one stored value disagrees with
                ' its recomputed value are selected, so running this again right after an update
                ' changes nothing.
                .AppendLine("      WHERE Funcionario_CapRh = 1  ")
                .AppendLine("        AND CodSitF_CapRH NOT IN (1,5,7,8) ")
                .AppendLine("        AND ( ")
                .AppendLine("            DepIrrf_CapRh <> COALESCE(ContDepIrrf,0) ")
                .AppendLine("            OR Dependente_CapRh <> COALESCE(TemDependente,0) ")
                .AppendLine("            OR DepSalFam_CapRh <> ")
                .AppendLine($"               CASE WHEN (TipoSal_CapRh <> {enumTipoSal.ProLabore.GetHashCode} AND TipoSal_CapRh <> {enumTipoSal.RPA.GetHashCode} AND Estagiario_CapRH <> 1) ")
                .AppendLine("                    THEN COALESCE(ContDepSalFam,0) ")
                .AppendLine("                    ELSE 0 END )")
                .AppendLine($"     {sqlRestricao} ")
                If Not dataMesReferencia.Equals(Date.MinValue) Then
                    .AppendLine($"    AND DataFolha_CapEmp = {MetodosGerais.FormatarDataBD(dataMesReferencia, False)}")
                End If
                ' The fragment is passed exactly as built, so the logged rows are the same rows
                ' the UPDATE will change.
                If gravaComentario Then
                    'A opção inicial era gravar o comentário na base, depois descobrimos que devido ao fato de ser uma atualização com várias linhas umas influenciando 
                    'nas outras, não adianta gravar comentário por linha na base, pois o update é feito em uma única execução do banco, e não linha a linha como deveria.
                    'a gravação será feita no fonte, item a item.
                    'Grava o comentário com os dados das alterações feitas pelo sistema.
                    GravarComentarioCoerenciaDependentes(tela, .ToString, usrLogado)

                End If
            End With

            ' Uses SQL Server's UPDATE with a joined source. The SET reads columns from the
            ' dependent subquery, and the shared fragment appended at execution time supplies the
            ' FROM and WHERE.
            With bufferSQL
                .AppendLine(" UPDATE CapacitacaoRH ")
                .AppendLine("    SET DepIrrf_CapRh = COALESCE(ContDepIrrf,0), ")
                .AppendLine("        Dependente_CapRh = COALESCE(TemDependente,0),  ")
                .AppendLine("        DepSalFam_CapRh = ")
                .AppendLine($"               CASE WHEN (TipoSal_CapRh <> {enumTipoSal.ProLabore.GetHashCode} AND TipoSal_CapRh <> {enumTipoSal.RPA.GetHashCode} AND Estagiario_CapRH <> 1) ")
                .AppendLine("                    THEN COALESCE(ContDepSalFam,0) ")
                .AppendLine("                    ELSE 0 END ")
            End With

            objTalledexRH.ExecuteSql(bufferSQL.ToString & bufferSqlWhere.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Restricts the check to a comma-separated list of company codes for one payroll month, and
    ''' always logs the changes.
    ''' </summary>
    Public Sub AtualizarCoerenciaComDependentesPorEmpresa(empresas As String, dataMesReferencia As Date, tela As Byte, usrLogado As String)

        AtualizarCoerenciaComDependentes(enumEmpresaFuncPessoa.Empresa, empresas, tela, usrLogado, True, dataMesReferencia)

    End Sub

    ''' <summary>
    ''' Works like the company variant, but takes a comma-separated list of Num_CapRH values.
    ''' </summary>
    Public Sub AtualizarCoerenciaComDependentesPorFuncionarios(numCapRH As String, dataMesReferencia As Date, tela As Byte, usrLogado As String)

        AtualizarCoerenciaComDependentes(enumEmpresaFuncPessoa.Funcionario, numCapRH, tela, usrLogado, True, dataMesReferencia)

    End Sub

    ''' <summary>
    ''' codPes is converted to text for the list parameter. Passing Date.MinValue selects the EmpRH
    ''' join, so the month comes from the matching EmpRH rows rather than from a given date.
    ''' </summary>
    Public Sub AtualizarCoerenciaComDependentesPorPessoa(codPes As Integer, tela As Byte, gravaComentario As Boolean, usrLogado As String)

        Try

            AtualizarCoerenciaComDependentes(enumEmpresaFuncPessoa.Pessoa, codPes, tela, usrLogado, gravaComentario, Date.MinValue)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets FeriasVenc_CapRH to the number of whole twelve-month periods from DataFerias_CapRh to
    ''' one month after mesFechamento, never below 0. When the configuration flag is on, it then
    ''' adds the count of definitive collective vacations that started within twelve months of
    ''' admission. That extra count applies only to employees whose admission date differs from
    ''' DataFerias_CapRh.
    ''' </summary>
    Private Sub AtualizarFeriasVencidasEfetivadasDoFuncionario(mesFechamento As Date, tipoRestricao As enumEmpresaFunc, valorRestricao As String)
        Dim inicioMesSeguinte As Date
        Dim bufferSQL As New System.Text.StringBuilder
        Dim objTalledexRH As New CapacitacaoRH
        Dim objGerConfiguracoesUAU As New GerConfiguracoesUAU
        Dim sqlRestricao As String = ""

        Try
            inicioMesSeguinte = DateAdd(DateInterval.Month, 1, mesFechamento)
            valorRestricao = FormatarListaCodigos(valorRestricao)

            ' The company case keeps employees linked for mesFechamento who were not dismissed by
            ' that payroll date; the employee case filters only by Num_CapRH. The fragment has no
            ' leading AND because it goes right after WHERE in one query and after an explicit AND
            ' in the other.
            Select Case tipoRestricao
                Case enumEmpresaFunc.Empresa
                    sqlRestricao = "        Funcionario_CapRH = 1  " &
                                   $"        AND Empresa_CapEmp IN ({valorRestricao}) " &
                                   $"        AND DataFolha_CapEmp = {MetodosGerais.FormatarDataBD(mesFechamento, False)}" &
                                   "        AND (DtDemissao_CapRH > DataFolha_CapEmp OR DtDemissao_CapRH IS NULL) "
                Case enumEmpresaFunc.Funcionario
                    sqlRestricao = $" Num_CapRH IN ({valorRestricao})"
            End Select

            With bufferSQL
                .AppendLine("     UPDATE CapacitacaoRH  ")
                .AppendLine("        SET FeriasVenc_CapRH = CASE WHEN Tab.Qtde < 0 THEN 0 ELSE Tab.Qtde END")
                .AppendLine("       FROM CapacitacaoRH ")
                .AppendLine(" INNER JOIN ( SELECT Num_CapRH, ")
                ' DATEDIFF returns an integer, so the division truncates: 29 months gives 2 and 11
                ' months gives 0. A DataFerias_CapRh later than the reference date can give a
                ' negative count, which the SET turns into 0.
                .AppendLine($"                     DATEDIFF(MONTH, DataFerias_CapRh, {MetodosGerais.FormatarDataBD(inicioMesSeguinte, False)}) / 12 AS QTDE ")
                .AppendLine("                FROM CapacitacaoRH  ")
                .AppendLine("          INNER JOIN CapRhEmpresa  ")
                .AppendLine("                  ON Num_CapRH = NumCapRH_CapEmp  ")
                .AppendLine($" WHERE {sqlRestricao}")
                .AppendLine("           ) AS Tab ")
                .AppendLine("     ON Tab.Num_CapRH = CapacitacaoRH.Num_CapRH")

                objTalledexRH.ExecuteSql(.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                ' The builder is not cleared here, so this batch repeats the first UPDATE,
                ' resetting the base count, before adding the collective-vacation count. The
                ' addition therefore always starts from a freshly computed value.
                If objGerConfiguracoesUAU.ConsultarConfigGerais("ConfFolha", "WFeriasDataBaseFeriasColetiva", "-1") = "1" Then
                    'Fração WFeriasDataBaseFeriasColetivaAtivada
                    .AppendLine("    UPDATE CapacitacaoRH  ")
                    .AppendLine("       SET FeriasVenc_CapRH = FeriasVenc_CapRH + Tab.contFerCol ")
                    .AppendLine("      FROM CapacitacaoRH ")
                    .AppendLine("INNER JOIN (SELECT COUNT(*) AS contFerCol, Num_CapRH ")
                    .AppendLine("              FROM Ferias   ")
                    .AppendLine("        INNER JOIN CapacitacaoRH  ")
                    .AppendLine("                ON NumCapRH_Fer = Num_CapRH  ")
                    .AppendLine("               AND DataInicio_Fer < DATEADD(month, 12, dtAdimissao_CapRH) ")
                    .AppendLine("               AND dtAdimissao_CapRH <> DataFerias_CapRh  ")
                    .AppendLine("        INNER JOIN CapRhEmpresa  ")
                    .AppendLine("                ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp  ")
                    .AppendLine("             WHERE Coletiva_Fer      = 1  ")
                    .AppendLine("               AND FeriasDefinit_Fer = 1 ")
                    .AppendLine($"           AND {sqlRestricao}")
                    .AppendLine("          GROUP BY Num_CapRH ")
                    .AppendLine("      ) AS Tab ")
                    .AppendLine("      ON Tab.Num_CapRH = CapacitacaoRH.Num_CapRH")

                    objTalledexRH.ExecuteSql(.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                End If

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AtualizarFeriasVencidasEfetivadasDoFuncionarioPorEmpresa(mesFechamento As Date, empresas As String)
        AtualizarFeriasVencidasEfetivadasDoFuncionario(mesFechamento, enumEmpresaFunc.Empresa, empresas)
    End Sub

    ''' <summary>
    ''' The argument order is reversed compared with the company variant: the list comes first and
    ''' the month second.
    ''' </summary>
    Public Sub AtualizarFeriasVencidasEfetivadasDoFuncionarioPorFuncionario(numCapRH As String, mesFechamento As Date)
        AtualizarFeriasVencidasEfetivadasDoFuncionario(mesFechamento, enumEmpresaFunc.Funcionario, numCapRH)
    End Sub

    ''' <summary>
    ''' Copies each restricted employee's movement totals for mesReferencia's month into
    ''' BaseInss_Caprh and RecInss_CapRh. PIVOT sums the MovFunc rows, with code 968 feeding the
    ''' base and code 967 feeding the value.
    ''' </summary>
    Private Sub AlterarBaseInssOutrasEmpresasDoFuncionario(mesReferencia As Date, tipoRestricao As enumEmpresaFunc, valorRestricao As String)
        Dim bufferSQL As New System.Text.StringBuilder
        Dim objTalledexRH As New CapacitacaoRH
        Dim sqlRestricao As String = ""

        Try

            valorRestricao = FormatarListaCodigos(valorRestricao)

            Select Case tipoRestricao
                Case enumEmpresaFunc.Empresa
                    ' This filter uses CapacitacaoRH.Empresa_CapRH, not the CapRhEmpresa link that
                    ' the other restrictions use.
                    sqlRestricao = $"    CapRH.Empresa IN ({valorRestricao})"
                Case enumEmpresaFunc.Funcionario
                    sqlRestricao = $"    CapRH.NumCapRH IN ({valorRestricao})"
            End Select

            With bufferSQL

                .AppendLine(" UPDATE CapacitacaoRH SET BaseInss_Caprh = BaseINSS, RecInss_CapRh = ValorINSS FROM (")
                .AppendLine("    SELECT ")
                .AppendLine("       P.[967] AS ValorINSS,")
                .AppendLine("       P.[968] AS BaseINSS,")
                .AppendLine("       P.NumcapRH ")
                .AppendLine("    FROM (")
                .AppendLine("          SELECT * FROM (")
                .AppendLine("             SELECT CapacitacaoRH.Empresa_CapRH AS Empresa, CapacitacaoRH.Num_CapRH AS NumCapRH, MovFunc.CodProvDesc_MovF AS Tipo, MovFunc.Valor_MovF AS Valor ")
                .AppendLine("             FROM CapacitacaoRH ")
                ' The LEFT JOIN keeps employees who have no matching movement. Their pivoted sums
                ' are NULL, so both columns are written as NULL for them.
                .AppendLine("             LEFT JOIN MovFunc ON (MovFunc.NumCapRH_MovF = CapacitacaoRH.Num_CapRH OR MovFunc.NumCapRH_MovF IS NULL) ")
                .AppendLine("             AND (MovFunc.CodProvDesc_MovF IN (967,968) OR MovFunc.CodProvDesc_MovF IS NULL) ")
                ' The month range runs from the start to the end of mesReferencia's month, as
                ' returned by RetornaInicioFimMes.
                .AppendLine($"             AND (MovFunc.MesMov_MovF BETWEEN {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia), False)}")
                .AppendLine($"                  AND {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, mesReferencia), False)})")
                .AppendLine("          ) AS CapRH ")
                .AppendLine($"          WHERE {sqlRestricao} ")
                .AppendLine("    ) AS INSSOUTROS ")
                .AppendLine("    PIVOT (")
                .AppendLine("       SUM(INSSOUTROS.Valor) FOR INSSOUTROS.Tipo IN ([967],[968]) ")
                .AppendLine("    ) P ")
                .AppendLine(" ) AS PIVOTB ")
                .AppendLine(" WHERE PIVOTB.NumcapRH = CapacitacaoRH.Num_CapRH ")

                objTalledexRH.ExecuteSql(.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Company codes arrive as a comma-separated list and are checked by FormatarListaCodigos in
    ''' the worker.
    ''' </summary>
    Public Sub AlterarBaseInssOutrasEmpresasDoFuncionarioPorEmpresas(empresas As String, mesReferencia As Date)
        AlterarBaseInssOutrasEmpresasDoFuncionario(mesReferencia, enumEmpresaFunc.Empresa, empresas)
    End Sub

    Public Sub AlterarBaseInssOutrasEmpresasDoFuncionarioPorFuncionario(numCapRH As String, mesReferencia As Date)
        AlterarBaseInssOutrasEmpresasDoFuncionario(mesReferencia, enumEmpresaFunc.Funcionario, numCapRH)
    End Sub

    ''' <summary>
    ''' Returns an IN filter prefixed with AND, on the CapRhEmpresa link columns, ready to follow an
    ''' existing WHERE condition. An unmatched tipoRestricao returns an empty string.
    ''' </summary>
    Private Function RetornarRestricaoPorEmpresaOuFuncionario(tipoRestricao As enumEmpresaFunc, valorRestricao As String) As String
        Dim sqlRestricao As String = ""

        valorRestricao = FormatarListaCodigos(valorRestricao)

        Select Case tipoRestricao
            Case enumEmpresaFunc.Empresa
                sqlRestricao = $"  AND Empresa_CapEmp IN ({valorRestricao})"
            Case enumEmpresaFunc.Funcionario
                sqlRestricao = $"  AND NumCapRh_CapEmp IN ({valorRestricao})"
        End Select

        Return sqlRestricao
    End Function

    ''' <summary>
    ''' Loads one row per matching EventoPendente row, holding the employee number and the person's
    ''' CPF. A positive numSeq selects one sequence; otherwise the lot is used, so numSeq 0 with
    ''' numLote 15 filters on NumLote_evtp = 15.
    ''' </summary>
    Public Function ConsultarIdeBenef(numSeq As Integer, numLote As Integer) As Recordset
        ' Declared As Object, so AppendLine and ToString are resolved at run time.
        Dim bufferSQL As Object = New StringBuilder
        Dim objTalledex As New CapacitacaoRH

        Try
            With bufferSQL
                'Retorna o CPF de cada funcionario referente ao parâmetro
                .AppendLine("SELECT Num_CapRH, cpf_pes AS cpfBenef")
                .AppendLine("  FROM CapacitacaoRH")
                .AppendLine(" INNER JOIN EventoPendente")
                .AppendLine("         ON NumCapRH_evtp = Num_CapRH")
                ' IIf builds both strings but uses only the chosen one; both integers are placed
                ' into the SQL text directly.
                .AppendLine($"       AND {IIf(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote)}")
                .AppendLine(" INNER JOIN Pessoas")
                .AppendLine("         ON cod_pes = CodPes_CapRH")

            End With

            Return objTalledex.LoadSqlRecordset(bufferSQL.ToString, Nothing, CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
