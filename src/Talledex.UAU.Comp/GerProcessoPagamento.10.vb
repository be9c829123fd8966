' Builds and runs the checks and SQL behind approving, reproving or unapproving a payment-process
' instalment in the Parc_Proc table. ExecutarValidacaoAprovacaoProcesso loads the instalment
' through ConsultaParcelaProcessoEmissao and runs the validations in a fixed order, stopping at
' the first failure. Along the way it calls ValidaProcessoPagamentoFolha for payroll processes
' and, optionally, the duplicate-payment check. AtualizarStatusConfEmissao then recomputes the
' ConfEmissao_Proc flag from the per-user approval rows and the company's required approval count.
' Numeric keys pass through LiteralNumericoSql and text values have their quotes doubled before
' being concatenated into SQL.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized

Partial Public Class GerProcessoPagamento
    ''' <summary>
    ''' Gerar um comando SQL para atualizar o status da Confirmação de Emissão na tabela Parc_Proc
    ''' </summary>
    ''' <param name="tipoAtualizacao">Tipo de atualizacao a ser gerada: [1-Processo Especifico do Pagamento Individual, 2-Todos os processos aguardando confirmacao]</param>
    ''' <param name="executarUpdate">Executa ou não a atualização de dados</param>
    Public Function AtualizarStatusConfEmissao(codEmpresa As Integer, loginUsuario As String, tipoAtualizacao As Byte, executarUpdate As Boolean, Optional codObra As String = Nothing, Optional numeroProcesso As String = Nothing, Optional numeroParcela As String = Nothing, Optional aprovarOProcesso As Integer = 1) As String
        ' Exceptions are rethrown unchanged with Throw, so callers see the original stack trace;
        ' the same pattern is used in every method here.
        Try
            Dim comandoSQL As New System.Text.StringBuilder
            Dim iEntity As New SqlClientEntity

            ' The UPDATE joins Parc_Proc to a derived table (Aprovacao) that computes, per
            ' instalment, whether enough distinct approval rows exist and which login to record.
            comandoSQL.Append("UPDATE Parc_Proc SET")
            ' When aprovarOProcesso is 1 the flag comes from the computed Aprovado column (0 or
            ' 1); any other value, for example 0 or 2, is written literally to every matched row.
            comandoSQL.Append(String.Format(" ConfEmissao_Proc = {0}, ", If(aprovarOProcesso = 1, "Aprovacao.Aprovado", CStr(aprovarOProcesso))))
            comandoSQL.Append("     UsrConfEmiss_Proc = Aprovacao.UsrAprovacao")
            comandoSQL.Append(" FROM Parc_Proc")
            comandoSQL.Append("     INNER JOIN (")
            comandoSQL.Append("         SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc,")
            ' Aprovado is 1 only when the approval count equals the company's WNAprovEmissao
            ' setting exactly. With no setting the required count defaults to 1 and with no
            ' approval rows the count is 0. Example: setting 2 with 1 approval row gives 0, and
            ' with 2 rows gives 1.
            comandoSQL.Append("                 CASE WHEN CAST(COALESCE(QtdeAprovados, 0)AS INT) = CAST(COALESCE(AprovEmpresa.Valor_cfg, 1)AS INT) THEN 1 ELSE 0 END AS Aprovado,")
            ' The login is recorded only when the count matches; otherwise UsrConfEmiss_Proc is
            ' set to NULL, even when aprovarOProcesso forces a literal status. Single quotes are
            ' doubled so the login stays inside the SQL string literal.
            comandoSQL.Append("                 CASE WHEN CAST(COALESCE(QtdeAprovados, 0)AS INT) = CAST(COALESCE(AprovEmpresa.Valor_cfg, 1)AS INT) THEN '" & Replace(loginUsuario, "'", "''") & "' ELSE NULL END AS UsrAprovacao")
            comandoSQL.Append("         FROM Parc_Proc")
            comandoSQL.Append("             LEFT JOIN (")
            ' Counts approval rows per instalment key; instalments with no rows get NULL from the
            ' LEFT JOIN, which the COALESCE above turns into 0.
            comandoSQL.Append("                 SELECT Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv, COUNT(Empresa_apv) AS QtdeAprovados")
            comandoSQL.Append("                 FROM AprovEmissao")
            comandoSQL.Append("                 GROUP BY Empresa_apv, NumProc_apv, NumParc_apv, Obra_apv")
            comandoSQL.Append("             ) AS AprovEmissao")
            comandoSQL.Append("                 ON Parc_Proc.Empresa_proc = AprovEmissao.Empresa_apv")
            comandoSQL.Append("                 AND Parc_Proc.Obra_Proc = AprovEmissao.Obra_apv")
            comandoSQL.Append("                 AND Parc_Proc.Num_Proc = AprovEmissao.NumProc_apv")
            comandoSQL.Append("                 AND Parc_Proc.NumParc_Proc = AprovEmissao.NumParc_apv")
            comandoSQL.Append("             LEFT JOIN (")
            ' Only the WNAprovEmissao row of ConfigEmpresas is joined. Its value is cast to INT,
            ' so a non-numeric stored value makes the whole statement fail at run time.
            comandoSQL.Append("                 SELECT ConfigEmpresas.CodEmp_cfg, CAST(ConfigEmpresas.Valor_cfg AS INT) AS Valor_cfg")
            comandoSQL.Append("                 FROM ConfigEmpresas")
            comandoSQL.Append("                 WHERE Configuracao_cfg = 'WNAprovEmissao' ")
            comandoSQL.Append("             ) AprovEmpresa")
            comandoSQL.Append("                 ON Parc_Proc.Empresa_proc = AprovEmpresa.CodEmp_cfg")
            comandoSQL.Append("         ) AS Aprovacao")
            comandoSQL.Append("             ON Parc_Proc.Empresa_proc = Aprovacao.Empresa_proc")
            comandoSQL.Append("             AND Parc_Proc.Obra_Proc = Aprovacao.Obra_Proc")
            comandoSQL.Append("             AND Parc_Proc.Num_Proc = Aprovacao.Num_Proc")
            comandoSQL.Append("             AND Parc_Proc.NumParc_Proc = Aprovacao.NumParc_Proc")
            ' The company filter is always applied; tipoAtualizacao only narrows it further.
            comandoSQL.Append(String.Format("         WHERE Parc_Proc.Empresa_proc = {0}", codEmpresa))

            ' Type 1 targets one instalment. LiteralNumericoSql throws before any SQL runs if the
            ' process or instalment number is missing or is not an integer.
            If tipoAtualizacao = 1 Then
                comandoSQL.Append("     AND Parc_Proc.Obra_Proc = '" & Replace(codObra, "'", "''") & "'")
                comandoSQL.Append("     AND Parc_Proc.Num_Proc = " & LiteralNumericoSql(numeroProcesso))
                comandoSQL.Append("     AND Parc_Proc.NumParc_Proc = " & LiteralNumericoSql(numeroParcela))
            ElseIf tipoAtualizacao = 2 Then
                ' Type 2 recomputes every instalment of the company whose StatusParc_proc is 1.
                ' Any other tipoAtualizacao value leaves only the company filter, so all of that
                ' company's instalments are updated.
                comandoSQL.Append("     AND Parc_Proc.StatusParc_proc = 1")
            End If

            ' With executarUpdate False nothing touches the database; the finished SQL text is
            ' returned so the caller can run it or combine it with other statements. With True the
            ' statement is executed and Nothing is returned.
            If executarUpdate Then
                iEntity.ExecuteSql(comandoSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
                Return Nothing
            Else
                Return comandoSQL.ToString
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validação dos processos durante o ato de aprovar/desaprovar
    ''' </summary>
    ''' <param name="aprovarProcesso">[0-Não, 1-Sim, 2-Reprovado]</param>
    Public Function ExecutarValidacaoAprovacaoProcesso(codEmpresa As Integer, codObra As String, numeroProcesso As String, numeroParcela As String, tipoProcesso As TipoProcesso, aprovarProcesso As StatusAprovacaoProcesso, loginUsuario As String, Optional validarDuploReOuProc As String = "", Optional validarAprovEmissao As Boolean = True) As ResultadoExecucao
        ' Each early return below carries Sucesso = False plus a message. Sucesso becomes True
        ' only at the end or through the result of a delegated check, so the order of the checks
        ' decides which message the user sees.
        Try
            Dim resultado As New ResultadoExecucao
            Dim resultPagDuplicado As New ResultadoExecucao
            Dim Permissoes As New GerPermissoes
            Dim ValidacaoPermissao As New Seguranca.ValidadePermissao
            Dim Parc_ProcRepositorio As New Parc_Proc
            Dim Alcadas As New GerAlcada
            Dim Configuracoes As New GerConfiguracoesUAU
            Dim AprovEmissao As New AprovEmissao

            ' The instalment is loaded before any check, because the later steps read its status,
            ' current approval flag and amounts.
            resultado.Sucesso = False
            'vamos usar uma consulta mais simples
            Parc_ProcRepositorio = ConsultaParcelaProcessoEmissao(codEmpresa, codObra, numeroProcesso, numeroParcela)

            ' Callers can pass validarAprovEmissao = False to skip the FICHEQUEEMISSAO
            ' authorization check; the reprove permission check further down still applies.
            If validarAprovEmissao Then
                '1) Validação usuário possui permissão
                ValidacaoPermissao = Permissoes.UsuarioPossuiPermissao(loginUsuario, codEmpresa, codObra, "FICHEQUEEMISSAO", EnumPermissaoUAU.Autorizacao_Aprovacao)

                If Not ValidacaoPermissao.TemPermissao Then
                    resultado.Mensagem = ValidacaoPermissao.MensValidacao
                    Return resultado
                End If
            End If

            '2.1) Validação quando o estado de aprovação não é válido 
            If Not [Enum].IsDefined(GetType(StatusAprovacaoProcesso), aprovarProcesso) Then
                ' Runs after the permission check, so an unauthorized user gets the permission
                ' message even when the status value is invalid.
                resultado.Mensagem = "O parâmetro 'aprovar_processo' só receberá os valores [0 - Não], [1 - Sim] ou [2 - Reprovado]."
                Return resultado
            End If

            '2.2) Validação do processo já atualizado por outro usuário
            If Parc_ProcRepositorio.RowCount = 0 Then
                ' An empty load means no row matched the four key values; the message treats that
                ' as the row having changed since the user selected it.
                resultado.Mensagem = String.Format("O processo: {0} da empresa: {1} obra: {2} selecionado já foi atualizado por outro usuário ou outro processo do UAU.", numeroProcesso, codEmpresa, codObra)
                Return resultado
            End If

            'Modulo de Cronogram, Desconto de Emprestimo e Folha Reembolso alocado, estam gerando processos sem status.
            If Not Parc_ProcRepositorio.IsColumnNull("StatusParc_proc") Then
                ' Rows with a NULL status skip this check. Status 0 or 1 passes, and anything
                ' above 1 blocks any change of approval.
                If Parc_ProcRepositorio.StatusParc_proc > 1 Then 'Pago ou Enviado p/ Banco
                    resultado.Mensagem = String.Format("O processo: {0} da empresa: {1} obra: {2} selecionado já está pago ou enviado ao banco. Não é possível alterar a aprovação.", numeroProcesso, codEmpresa, codObra)
                    Return resultado
                End If
            End If

            ' The reprove permission is needed both to reprove and to change an instalment that is
            ' already reproved (ConfEmissao_Proc = 2), for example when approving it again.
            If Parc_ProcRepositorio.ConfEmissao_Proc = 2 Or aprovarProcesso = StatusAprovacaoProcesso.Reprovado Then
                'Na reprovação verifica a permissão FIREPROVAEMISSAO
                ValidacaoPermissao = Permissoes.UsuarioPossuiPermissao(loginUsuario, "FIREPROVAEMISSAO", EnumPermissaoUAU.Alteracao)

                If Not ValidacaoPermissao.TemPermissao Then
                    resultado.Mensagem = ValidacaoPermissao.MensValidacao
                    Return resultado
                End If
            End If

            '6)                   Alçadas -> Aprovação do Processo de Pagamento (Vincular ao Evento Aprovação de Emissão)
            If aprovarProcesso = StatusAprovacaoProcesso.Sim Then
                ' The approval limit is checked against the instalment's amount to pay. A failed result is
                ' returned as is, with its own message.
                resultPagDuplicado = Alcadas.ValidaAlcadaUsuario(codEmpresa, codObra, numeroProcesso, numeroParcela, (Parc_ProcRepositorio.ValorParc_Proc + Parc_ProcRepositorio.AcrescParc_Proc) - Parc_ProcRepositorio.DescParc_Proc, loginUsuario, GerAlcada.EnumTipoAlcada.AprovacaodeProcessodePagamento, 0)
                ' Only approvals are checked against the user's approval limit. Example: value
                ' 1000, surcharge 50 and discount 30 are checked as 1020.
                If Not resultPagDuplicado.Sucesso Then
                    Return resultPagDuplicado
                End If
            End If

            '7)V151319 Adequação na aprovação dos processos
            If tipoProcesso = TipoProcesso.moduloFolhaPagamento Then
                ' ValidaProcessoPagamentoFolha reports Sucesso = True when no payroll calculation
                ' references the process, and that case is turned into the blocking message below.
                resultPagDuplicado = Me.ValidaProcessoPagamentoFolha(numeroProcesso, tipoProcesso, codEmpresa, codObra)

                If resultPagDuplicado.Sucesso Then
                    ' This result is returned as it comes from ValidaProcessoPagamentoFolha, so
                    ' its Sucesso value is not changed here; only the message is replaced.
                    resultPagDuplicado.Mensagem = "Não será possível realizar a aprovação Do processo: " & numeroProcesso & ", da Empresa: " & codEmpresa & " Obra: " & codObra & ", pois o mesmo é do tipo " & tipoProcesso & " - Folha de pagamento, e não foi encontrado cálculo gerados para este processo no módulo folha de pagamento :" & vbNewLine & "Por favor, entre em contato com o suporte." & vbNewLine
                    Return resultPagDuplicado
                End If
            End If

            If aprovarProcesso = StatusAprovacaoProcesso.Sim Then
                ' Approving an instalment whose flag is already 1 ends here with an empty message
                ' and Sucesso = False, so no approval row is added for it.
                If Parc_ProcRepositorio.RowCount > 0 Then
                    If Not Parc_ProcRepositorio.IsColumnNull("ConfEmissao_Proc") AndAlso Parc_ProcRepositorio.ConfEmissao_Proc = CDbl("1") Then
                        'Processo já esta aprovado.
                        resultado.Mensagem = ""
                        Return resultado
                    End If
                End If
            End If

            ' The lookup includes the login, so the rows it returns are the current user's own
            ' approvals of this instalment.
            AprovEmissao = ConsultaAprovacaoProcessoPagamento(codEmpresa, codObra, numeroProcesso, numeroParcela, loginUsuario)
            ' Only a repeat approval by the same user is blocked. Other users can still add
            ' approvals until the count required by AtualizarStatusConfEmissao is reached.
            If aprovarProcesso = StatusAprovacaoProcesso.Sim And AprovEmissao.RowCount > 0 Then
                ' caso o processo já esteja aprovado, o usuário atual não irá poder aprovar o mesmo processo 2x. Proibição simbólica, pois, cada aprovação individual foi feita e logada sob o nome uma unica pessoa, então se o mesmo usuário aprovar o processo X vezes, não irá gerar problema
                resultado.Mensagem = "( Esse processo foi definido para usar aprovações múltiplas ) - Você já aprovou esse processo, para mais informações vai em >> ''Detalhes'' >> ''Aprovações'''"
                Return resultado
            End If

            '9)Validação de Processo de Pagamento Duplicado:
            If Not [Enum].IsDefined(GetType(TipoProcesso), tipoProcesso) Then
                ' This type check runs after tipoProcesso has already been used in the payroll
                ' step above.
                resultado.Mensagem = "O número inserido para o parâmetro 'tipo_processo' não existe. Verifique o número do Tipo de Processo."
                Return resultado
            End If

            ' An explicit argument overrides the general setting, so callers can force or skip the
            ' duplicate check without a database lookup.
            If String.IsNullOrEmpty(validarDuploReOuProc) Then
                validarDuploReOuProc = Configuracoes.ConsultarConfigGerais("ConfGeral", "WValidaDuploREOUProc", "-1") 'valor -1, caso não encontre o valor no banco, aplica teste direto sobre o valor considerando 'SIM' e não cancela o processo
            End If

            ' The comparison ignores case, so "sim" and "SIM" both trigger the check. Any other
            ' value, including the "-1" default, skips it.
            If UCase(validarDuploReOuProc) = UCase("Sim") Then
                ' When the duplicate check runs, its result becomes the final outcome, including
                ' its Sucesso value and message.
                resultPagDuplicado = VerificaPagamentoDuplicado(codEmpresa, codObra, numeroProcesso, numeroParcela, 1, loginUsuario)
                Return resultPagDuplicado
            End If

            ' Reached only when every applicable check passed and the duplicate check was not run.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realizar a consulta de dados para atualizar o campo de confirmação de emissão (aprovação/desaprovação) na tela de Processo de Pagamento (GerProcessoPagamento).
    ''' </summary>
    Public Function ConsultaParcelaProcessoPagamento(codEmpresa As Integer, codObra As String, numeroProcesso As String, numeroParcela As String) As Parc_Proc
        ' Loads every column of the instalment matching the four keys. An empty result has
        ' RowCount = 0 and does not raise an error.
        Try
            Dim Parc_ProcRepositorio As New Parc_Proc

            Parc_ProcRepositorio.Query.AddResultExpression("*")
            Parc_ProcRepositorio.Where.Empresa_proc.Value = codEmpresa
            Parc_ProcRepositorio.Where.Obra_Proc.Value = codObra
            Parc_ProcRepositorio.Where.NumParc_Proc.Value = numeroParcela
            Parc_ProcRepositorio.Where.Num_Proc.Value = numeroProcesso
            ' "AND" joins the four Where equality filters, so all keys must match.
            Parc_ProcRepositorio.Query.Load("AND")

            Return Parc_ProcRepositorio

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Realizar a consulta dos dados para atualizar o campo de confirmação de emissão (aprovação/desaprovação) na tela de Processo de Pagamento (GerProcessoPagamento).
    ''' </summary>
    Public Function ConsultaParcelaProcessoEmissao(codEmpresa As Integer, codObra As String, numeroProcesso As String, numeroParcela As String) As Parc_Proc
        ' Loads only the columns that ExecutarValidacaoAprovacaoProcesso reads; any field later
        ' read from this object must be added to this list.
        Try
            Dim Parc_ProcRepositorio As New Parc_Proc

            Parc_ProcRepositorio.Query.AddResultColumn("Empresa_proc")
            Parc_ProcRepositorio.Query.AddResultColumn("Obra_Proc")
            Parc_ProcRepositorio.Query.AddResultColumn("Num_Proc")
            Parc_ProcRepositorio.Query.AddResultColumn("NumParc_Proc")
            Parc_ProcRepositorio.Query.AddResultColumn("StatusParc_proc")
            Parc_ProcRepositorio.Query.AddResultColumn("ConfEmissao_Proc")
            Parc_ProcRepositorio.Query.AddResultColumn("ValorParc_Proc")
            Parc_ProcRepositorio.Query.AddResultColumn("AcrescParc_Proc")
            Parc_ProcRepositorio.Query.AddResultColumn("DescParc_Proc")
            Parc_ProcRepositorio.Where.Empresa_proc.Value = codEmpresa
            Parc_ProcRepositorio.Where.Obra_Proc.Value = codObra
            Parc_ProcRepositorio.Where.NumParc_Proc.Value = numeroParcela
            Parc_ProcRepositorio.Where.Num_Proc.Value = numeroProcesso
            Parc_ProcRepositorio.Query.Load("AND")

            Return Parc_ProcRepositorio

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna sucesso quando não existe cálculo da folha de pagamento vinculado ao processo.
    ''' </summary>
    Public Function ValidaProcessoPagamentoFolha(numeroProcesso As String, tipoProcesso As Integer, codEmpresa As Integer, codObra As String) As ResultadoExecucao
        ' Sucesso starts False and turns True only when the query returns no row, meaning no
        ' payroll record is tied to the process for this company and obra.
        Try
            Dim SQL As New System.Text.StringBuilder
            Dim resultado As New ResultadoExecucao
            Dim SqlEntity As New SqlClientEntity

            resultado.Sucesso = False
            ' The payroll query is built only for process type 18.
            If tipoProcesso = 18 Then
                ' TOP 1 is enough because only the existence of a match matters. Each UNION ALL
                ' branch lists, per payroll source, the process, company and obra that a payroll
                ' record points to.
                SQL.Append("SELECT TOP 1 NumProcesso ,Empresa ,Obra FROM ( ")
                SQL.Append("/*ADIANTAMENTO*/ ")
                ' When a record has an allocation (rateio) row, the allocation's process, company
                ' and obra take precedence. Example: an advance with NumProc_AdQ 500 and an
                ' allocation with NumProc_RatAdiant 700 yields 700. With no allocation row the
                ' LEFT JOIN gives NULL and 500 is used.
                SQL.Append(" SELECT CASE WHEN NumProc_RatAdiant IS NULL THEN NumProc_AdQ ELSE NumProc_RatAdiant END AS NumProcesso , ")
                SQL.Append("        CASE WHEN Empresa_RatAdiant IS NULL THEN EmpresaProc_AdQ ELSE Empresa_RatAdiant END AS Empresa,")
                ' Obra is cast to VARCHAR here so the first branch fixes a text type for the union
                ' column, which is compared with a quoted literal at the end.
                SQL.Append("        CAST(CASE WHEN Obra_RatAdiant IS NULL THEN ObraProc_AdQ ELSE Obra_RatAdiant END AS VARCHAR) AS Obra")
                SQL.Append(" FROM AdiantamentoQuinz")
                SQL.Append("    LEFT JOIN RateioAdiantamento ON RateioAdiantamento.NumCapRH_RatAdiant = AdiantamentoQuinz.NumCapRH_AdQ ")
                SQL.Append("    AND RateioAdiantamento.DataFolha_RatAdiant = AdiantamentoQuinz.DataFolha_AdQ ")
                SQL.Append(" WHERE (CASE WHEN NumProc_RatAdiant IS NULL THEN NumProc_AdQ ELSE NumProc_RatAdiant END) IS NOT NULL")
                SQL.Append(" UNION ALL /*PROVDESC ADIANTAMENTO*/           ")
                ' Earning/deduction lines carry their own process number but take company and obra
                ' from the parent advance record they join to.
                SQL.Append(" SELECT NumProc_PdAdQ AS NumProcesso ,EmpresaProc_AdQ AS Empresa ,ObraProc_AdQ AS Obra ")
                SQL.Append(" FROM ProvDescAdiantQuinz")
                SQL.Append("    INNER JOIN AdiantamentoQuinz  ON ProvDescAdiantQuinz.NumCapRH_PdAdQ = AdiantamentoQuinz.NumCapRH_AdQ  AND ProvDescAdiantQuinz.DataFolha_PdAdQ = AdiantamentoQuinz.DataFolha_AdQ")
                SQL.Append(" WHERE NumProc_PdAdQ Is Not NULL")
                SQL.Append(" UNION ALL /*CALCULO MES*/  ")
                SQL.Append(" SELECT CASE WHEN NumProc_RatCalcM IS NULL THEN NumProc_CalM else NumProc_RatCalcM END AS NumProcesso, ")
                SQL.Append("        CASE WHEN Empresa_RatCalcM IS NULL THEN EmpresaProc_CalM ELSE Empresa_RatCalcM END AS Empresa,")
                SQL.Append("        CASE WHEN Obra_RatCalcM IS NULL THEN ObraProc_CalM ELSE Obra_RatCalcM END AS Obra")
                SQL.Append(" FROM CalculoMes")
                SQL.Append("    LEFT JOIN RateioCalcMensal ON RateioCalcMensal.NumCapRH_RatCalcM = CalculoMes.NumCapRH_CalM ")
                SQL.Append("    AND RateioCalcMensal.DataFolha_RatCalcM = CalculoMes.DataFolha_CalM ")
                SQL.Append(" WHERE (CASE WHEN NumProc_RatCalcM IS NULL THEN NumProc_CalM else NumProc_RatCalcM END) IS NOT NULL")
                SQL.Append(" UNION ALL /*PROVDESC CALCULO MES*/ ")
                SQL.Append(" SELECT NumProc_PDCM AS NumProcesso ,EmpresaProc_CalM AS Empresa ,ObraProc_CalM AS Obra ")
                SQL.Append(" FROM ProvDescCalcMes  ")
                SQL.Append("    INNER JOIN CalculoMes  ON NumCapRH_PDCM = CalculoMes.NumCapRH_CalM  AND DataFolha_PDCM = CalculoMes.DataFolha_CalM")
                SQL.Append(" WHERE NumProc_PDCM Is Not NULL")
                SQL.Append(" UNION ALL /*CALCULO */  ")
                SQL.Append(" SELECT CASE WHEN NumProc_RatCalc IS NULL THEN NumProc_Cal else NumProc_RatCalc END as NumProcesso, ")
                SQL.Append("        CASE WHEN Empresa_RatCalc IS NULL THEN EmpresaProc_Cal ELSE Empresa_RatCalc END AS Empresa,")
                SQL.Append("        CASE WHEN Obra_RatCalc IS NULL THEN ObraProc_Cal ELSE Obra_RatCalc END AS Obra")
                SQL.Append(" FROM Calculo")
                SQL.Append("    LEFT JOIN RateioCalculo ON RateioCalculo.NumCapRH_RatCalc = Calculo.NumCapRH_Cal")
                SQL.Append("    AND RateioCalculo.DataFolha_RatCalc = Calculo.DataFolha_Cal ")
                SQL.Append(" WHERE (CASE WHEN NumProc_RatCalc IS NULL THEN NumProc_Cal else NumProc_RatCalc END)  IS NOT NULL ")
                SQL.Append(" UNION ALL /*PROVDESC CALCULO*/ ")
                SQL.Append(" SELECT NumProc_PDC AS NumProcesso ,EmpresaProc_Cal AS Empresa ,ObraProc_Cal AS Obra ")
                SQL.Append(" FROM ProvDescCalc")
                SQL.Append("    INNER JOIN Calculo  ON ProvDescCalc.NumCapRH_PDC = Calculo.NumCapRH_Cal  AND ProvDescCalc.DataFolha_PDC = Calculo.DataFolha_Cal")
                SQL.Append(" WHERE numProc_PDC Is Not NULL")
                SQL.Append(" UNION ALL /*DECIMO TERCEIRO*/ ")
                SQL.Append(" SELECT CASE WHEN NumProc_RatDecTerc IS NULL THEN NumProc_Dter ELSE NumProc_RatDecTerc END AS NumProcesso, ")
                SQL.Append("        CASE WHEN Empresa_RatDecTerc IS NULL THEN EmpresaProc_Dter ELSE Empresa_RatDecTerc END AS Empresa,")
                SQL.Append("        CASE WHEN Obra_RatDecTerc IS NULL THEN ObraProc_Dter ELSE Obra_RatDecTerc END AS Obra")
                SQL.Append(" FROM DecimoTerceiro")
                SQL.Append("    LEFT JOIN RateioDecTerc ON RateioDecTerc.NumCapRH_RatDecTerc = DecimoTerceiro.NumCapRH_DTer ")
                SQL.Append("    AND RateioDecTerc.DataFolha_RatDecTerc = DecimoTerceiro.DataFolha_DTer ")
                SQL.Append(" WHERE (CASE WHEN NumProc_RatDecTerc IS NULL THEN NumProc_Dter ELSE NumProc_RatDecTerc END ) IS NOT NULL ")
                SQL.Append(" UNION ALL /*PROVDESC DESCIMO TERCEIRO*/ ")
                SQL.Append(" SELECT NumProc_PDDTer AS NumProcesso ,EmpresaProc_Dter AS Empresa ,ObraProc_Dter AS Obra ")
                SQL.Append(" FROM ProvDescDTer")
                SQL.Append("    INNER JOIN DecimoTerceiro  ON NumCapRH_PDDTer = DecimoTerceiro.NumCapRH_DTer  AND DataFolha_PDDTer = DecimoTerceiro.DataFolha_DTer")
                SQL.Append(" WHERE NumProc_PDDTer Is Not NULL")
                SQL.Append(" UNION ALL /*FERIAS*/ ")
                SQL.Append(" SELECT CASE WHEN NumProc_RatFer IS NULL THEN NumProc_Fer ELSE NumProc_RatFer END as NumProcesso, ")
                SQL.Append("        CASE WHEN Empresa_RatFer IS NULL THEN EmpresaProc_Fer ELSE Empresa_RatFer END AS Empresa,")
                SQL.Append("        CASE WHEN Obra_RatFer IS NULL THEN ObraProc_Fer ELSE Obra_RatFer END AS Obra")
                SQL.Append(" FROM Ferias")
                SQL.Append("    LEFT JOIN RateioFerias ON RateioFerias.NumCapRH_RatFer = Ferias.NumCapRH_Fer  ")
                ' Vacation allocations are matched on employee, acquisition period and vacation
                ' number, so each vacation period resolves its own allocation rows.
                SQL.Append("    AND RateioFerias.DataAnoAq_RatFer = Ferias.DataAnoAq_Fer AND RateioFerias.NumFer_RatFer = Ferias.NumFer_Fer ")
                SQL.Append(" WHERE (CASE WHEN NumProc_RatFer IS NULL THEN NumProc_Fer ELSE NumProc_RatFer END ) IS NOT NULL ")
                SQL.Append(" UNION ALL /*PROVDESC FERIAS*/ ")
                SQL.Append("    SELECT NumProc_PDFer AS NumProcesso ,EmpresaProc_Fer AS Empresa ,ObraProc_Fer AS Obra ")
                SQL.Append(" FROM ProvDescFerias")
                SQL.Append("    INNER JOIN Ferias  ON ProvDescFerias.NumCapRH_PDFer = Ferias.NumCapRH_Fer  AND ProvDescFerias.NumFer_PDFer = Ferias.NumFer_Fer  AND ProvDescFerias.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer")
                SQL.Append(" WHERE numProc_PDFer Is Not NULL")
                SQL.Append(" UNION ALL /*RESCISÃO*/  ")
                SQL.Append("    SELECT CASE WHEN NumProc_RatRes IS NULL THEN NumProc_Res ELSE NumProc_RatRes END AS NumProcesso, ")
                SQL.Append("           CASE WHEN Empresa_RatRes IS NULL THEN EmpresaProc_Res ELSE Empresa_RatRes END AS Empresa,")
                SQL.Append("           CASE WHEN Obra_RatRes IS NULL THEN ObraProc_Res ELSE Obra_RatRes END AS Obra")
                SQL.Append(" FROM Rescisao r ")
                SQL.Append("    LEFT JOIN RateioRescisao ON RateioRescisao.NumCapRH_RatRes = r.NumCapRH_Res  ")
                SQL.Append("    AND RateioRescisao.NumRes_RatRes = r.Num_Res ")
                SQL.Append(" WHERE (CASE WHEN NumProc_RatRes IS NULL THEN NumProc_Res ELSE NumProc_RatRes END ) IS NOT null  ")
                SQL.Append(" UNION ALL /*PROVDESC RESCISÃO*/ ")
                SQL.Append("    SELECT NumProc_PdRes AS NumProcesso ,EmpresaProc_Res AS Empresa ,ObraProc_Res AS Obra ")
                SQL.Append(" FROM ProvDescRescisao")
                SQL.Append("    INNER JOIN Rescisao  ON NumCapRH_PdRes = Rescisao.NumCapRH_Res  AND NumRes_PdRes = Rescisao.Num_Res")
                SQL.Append(" WHERE NumProc_PdRes Is Not NULL")
                SQL.Append(" UNION ALL /*EMPRESTIMO*/  ")
                SQL.Append(" SELECT EmprestimoFunc.NumProc_timo AS NumProcesso , EmprestimoFunc.EmpresaProc_timo AS Empresa , EmprestimoFunc.ObraProc_timo AS Obra  ")
                SQL.Append(" FROM EmprestimoFunc WHERE NumProc_timo IS NOT NULL ")
                SQL.Append(" UNION ALL /*ENCARGO*/  ")
                ' Charges with no paying company are attributed to the lot's company and obra; the
                ' next branch covers charges with a paying company. Each charge row therefore
                ' appears in exactly one of the two branches.
                SQL.Append(" SELECT NumProc_Enc AS NumProcesso, EmpProcLot_Enc AS Empresa, ObraProcLot_Enc AS Obra")
                SQL.Append(" FROM EmpRhEncObra  WHERE NumProc_Enc IS NOT NULL AND EmpPagadora_Enc IS NULL ")
                SQL.Append(" UNION ALL /*ENCARGO*/  ")
                SQL.Append(" SELECT NumProc_Enc AS NumProcesso, EmpPagadora_Enc AS Empresa, ObraPagadora_Enc AS Obra")
                SQL.Append(" FROM EmpRhEncObra  WHERE NumProc_Enc IS NOT NULL AND EmpPagadora_Enc IS NOT NULL ")
                ' The filters on process, company and obra are applied to the unified result. The
                ' process number goes through LiteralNumericoSql and the obra has its quotes
                ' doubled.
                SQL.Append(" ) AS TABProcesso WHERE  NumProcesso = " & LiteralNumericoSql(numeroProcesso))
                SQL.Append(" AND TABProcesso.Empresa = " & codEmpresa)
                SQL.Append(" AND TABProcesso.Obra = '" & Replace(codObra, "'", "''") & "'")
            End If

            Dim procParams As ListDictionary
            ' EOF on the returned recordset means no row matched, which is the success case of
            ' this method.
            If SqlEntity.LoadSqlRecordset(SQL.ToString, procParams, CommandTypeEnum.adCmdStoredProc).EOF Then
                resultado.Sucesso = True
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns a text value into a canonical integer literal for SQL. Example: " 0042 " becomes "42"
    ''' and "-5" stays "-5". Non-integer text such as "12a" raises FormatException, Nothing raises
    ''' ArgumentNullException and values outside the Long range raise OverflowException. Because of
    ''' this, only digits and an optional sign ever reach the SQL.
    ''' </summary>
    Private Shared Function LiteralNumericoSql(valor As String) As String
        Dim numero As Long = Long.Parse(valor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
        Return numero.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
