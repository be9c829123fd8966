' Keeps employee and dependent records in step with payroll events. It writes an employee's
' rescission status when a reintegration is recorded or undone, and runs a per-company status
' update inside one transaction. At month closing it flags dependents who age out of
' family-allowance or income-tax deduction eligibility, and reopening undoes that flag. The
' closing functions share one pattern: a query returns a comma-joined list of affected person
' codes, and only when that list exists does an UPDATE reuse the same joins and filters. The
' reopening routines take a company list and month like closing, and clear only the dates closing
' would have written.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Infra.WCF.Helper
Imports Talledex.UAU.DAL.Interfaces.Dal
Imports Talledex.UAU.DAL
Imports Talledex.UAU.UI.Helpers
Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.Comp.BenefConst
Imports System.Text
Imports System.ServiceModel
Imports System.Runtime.ExceptionServices
Imports Talledex.UAU.Comp.GerCadastros
Imports System.Linq
Imports System.ComponentModel.DataAnnotations
Imports Talledex.UAU.Cobranca.Service.Interface
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.Repositorio.ReportService
Imports Talledex.UAU.Seguranca.Interface
Imports C1.C1Excel
Imports Talledex.UAU.UI.Globalization.Resources
Imports Talledex.UAU.Pagamentos.Interface
Imports Talledex.UAU.Repositorio._DBTInativa
Imports Talledex.UAU.Recebimentos.Interface.Repositorio
Imports Talledex.UAU.ConfigInadimplencia.Interface
Imports Talledex.UAU.Comp.InterfaceBoleto
Imports Talledex.UAU.BoletoRegistroOnLine.Interface
	
Partial Public Class GerCapacitacao
	Inherits _GerCapacitacao
	
	''' <summary>
	''' Atualiza o status do funcionário na tabela [CapacitacaoRH] sobre sua situuacao de rescisão e reintegração
	''' </summary>
	''' <param name="NumeroCapRH">Codigo do funcionário</param>
	''' <param name="AcaoDeAtualizacao">Ação a ser executada</param>
	''' <param name="infoReintegracao">Informção da reintegração que foi realizada</param>
	''' <remarks>Utiliza o codigo do funcionario para atualizar o status da situação </remarks>
	Public Sub AtualizarFuncionarioSobreRescisaoReintegracao(ByVal NumeroCapRH As Integer, _
														ByVal AcaoDeAtualizacao As Enumeradores.AcaoRegistro, _
                                                        Optional ByVal infoReintegracao As ReintegracaoInfo = Nothing)
		
		Dim strSql As New System.Text.StringBuilder
		Dim FuncaoRepositorio As New CapacitacaoRH
		
		Try
			With strSql
				' Only Inserir and Excluir change anything; any other action leaves the row
				' untouched and the method returns silently. Inserir, and Excluir without
				' reintegration info, both take the Else branch that wipes the rescission data.
				If AcaoDeAtualizacao = Enumeradores.AcaoRegistro.Inserir Or AcaoDeAtualizacao = Enumeradores.AcaoRegistro.Excluir Then
					
					strSql.AppendLine("UPDATE CapacitacaoRH ")
					' Undoing a reintegration copies the rescission back from the Rescisao row
					' tied to that reintegration number. Complementary rescissions are ignored
					' (Complementar_Res = 0).
					If AcaoDeAtualizacao = Enumeradores.AcaoRegistro.Excluir AndAlso Not IsNothing(infoReintegracao) Then
						' The situation code depends on whether the rescission falls in the
						' company's open payroll month. The rescission date is cut to the first
						' day of its month and compared with DataMesFolha_erh, giving 5 when they
						' match and 1 otherwise. For example, a rescission on the 18th of the open
						' month becomes the 1st of that month, matches, and yields 5.
						strSql.AppendLine(String.Format(" SET CodSitF_CapRH = CASE WHEN {0} = EmpRH.dtMesAberto THEN 5 ELSE 1 END,", _
							ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataRescisao_Res")))
						strSql.AppendLine("      CodMov_CapRH =  20,")
						strSql.AppendLine(String.Format("     CodMovRes_CapRH = {0},", RetornaCodMovRes()))
						strSql.AppendLine("      CodRes_CapRH = TipoRes_Res,")
						strSql.AppendLine("      DataRescisao_CapRh = DataRescisao_Res,")
						strSql.AppendLine("      dtDemissao_CapRH = DataRescisao_Res")
						strSql.AppendLine(" FROM CapacitacaoRH")
						strSql.AppendLine(" INNER JOIN Rescisao On CapacitacaoRH.Num_CapRH = Rescisao.NumCapRH_Res")
						' The derived table maps every employee to the open payroll month of their
						' company, so the CASE above can read it per row as EmpRH.dtMesAberto.
						strSql.AppendLine(" INNER JOIN (SELECT Num_CapRH, DataMesFolha_erh As dtMesAberto ")
						strSql.AppendLine("               FROM  CapacitacaoRH ")
						strSql.AppendLine("              INNER JOIN EmpRH On EmpRH.Empresa_erh = CapacitacaoRH.Empresa_CapRH ")
						strSql.AppendLine("            ) As EmpRH ON EmpRH.Num_CapRH = Rescisao.NumCapRH_Res ")
						strSql.AppendLine(String.Format(" WHERE CapacitacaoRH.Num_CapRH = {0}", NumeroCapRH))
						strSql.AppendLine("    AND Complementar_Res    = 0 ")
						strSql.AppendLine(String.Format("   AND NumReintegracao_Res = {0}", infoReintegracao.NumReint_Reint))
					Else
						' This branch resets the employee to situation 0 and movement 35 and
						' clears every rescission field.
						strSql.AppendLine(" SET CodSitF_CapRH = 0,")
						strSql.AppendLine("     CodMov_CapRH = 35,")
						strSql.AppendLine("     CodMovRes_CapRH = NULL,")
						strSql.AppendLine("     CodRes_CapRH = NULL,")
						strSql.AppendLine("     DataRescisao_CapRh = NULL,")
						strSql.AppendLine("     dtDemissao_CapRH = NULL")
						strSql.AppendLine(String.Format("WHERE Num_CapRH = {0}", NumeroCapRH))
					End If
					
					' Both branches target a single employee through Num_CapRH, so only that
					' employee's row is updated.
					FuncaoRepositorio.ExecuteSql(.ToString)
				End If
			End With
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Atualiza a situação dos funcionários de cada empresa com base no último mês da EmpRH.
	''' </summary>
	Public Sub AtualizarSituacaoFuncionarioNoMesAnteriorMesAbertoEmpRH()
		
		Dim FuncaoRepositorio As New EmpRH
		Dim FuncaoGerEmpresas As New GerEmpresas
		' The transaction comes from the thread's shared manager, so the per-company updates below
		' run inside that same transaction context.
		Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
		Try
			
			' The company list is read before the transaction begins, so that query lies outside
			' the commit/rollback scope.
			FuncaoRepositorio = FuncaoGerEmpresas.ConsultaEmpRHComMesFolha()
			
			transacao.BeginTransaction()
			
			With FuncaoRepositorio
				' There is one call per company row, passing its code and last month. A failure
				' for any company rolls back the updates of every company processed before it.
				Do While Not FuncaoRepositorio.DefaultView.EOF
					AtualizarSituacaoDoFuncionarioPorEmpresa(FuncaoRepositorio.Empresa_erh, FuncaoRepositorio.DataUltMes_erh)
					FuncaoRepositorio.DefaultView.MoveNext()
				Loop
				
			End With
			
			transacao.CommitTransaction()
			
		Catch ex As Exception
			' Rollback runs before the exception is rethrown, so callers see the original error
			' with no partial updates kept.
			transacao.RollbackTransaction()
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' This closing routine is shared by the company and employee variants. It returns a
	''' comma-separated list of person codes (CodPes_CapRH) whose dependents qualify, or an empty
	''' string when none do. The UPDATE runs only in the first case.
	''' </summary>
	Private Function AtualizarDependentesSalarioFamiliaFechamento(ByVal dataMesReferencia As Date, ByVal tipoRestricao As enumEmpresaFunc, _
		ByVal valorRestricao As String) As String
		
		Dim strSqlResp As New StringBuilder
		Dim strSql As New StringBuilder
		Dim strSqlWhere As New StringBuilder
		Dim fncDependente As New Dependente()
		
		Try
			
			' This FROM/JOIN block is shared by the selection query and the UPDATE, so both
			' statements join the same tables.
			With strSqlWhere
				.AppendLine("           FROM CapacitacaoRH")
				.AppendLine("     INNER JOIN Dependente")
				.AppendLine("             ON CodPes_CapRH = CodFunc_Dep")
				.AppendLine("     INNER JOIN DeParaESocial")
				.AppendLine("             ON DeParaESocial.CodUAU_dpes = Dependente.NumGPar_Dep")
				.AppendLine("            AND DeParaESocial.Tipo_dpes   = 3")
				.AppendLine("     INNER JOIN Pessoas")
				.AppendLine("             ON Cod_Pes = CodDepCad_Dep")
				.AppendLine("     INNER JOIN CapRhEmpresa")
				.AppendLine("             ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp")
			End With
			
			With strSqlResp
				' The restriction text sits directly after the joins and is followed by AND
				' clauses, so it has to open the WHERE with its own first condition.
				.AppendLine(String.Format("     {0} ", RetornarRestricaoPorEmpresaOuFuncionario(tipoRestricao, valorRestricao)))
				.AppendLine(String.Format("        AND DataFolha_CapEmp = {0}", MetodosGerais.FormatarDataBD(dataMesReferencia)))
				.AppendLine("         AND Funcionario_CapRh = 1")
				.AppendLine("         AND COALESCE(DepSalFam_Dep,0) = 0")
				.AppendLine("         AND (CapacitacaoRH.dtDemissao_CapRH IS NULL")
				.AppendLine("             OR CapacitacaoRH.dtDemissao_CapRH > DataFolha_CapEmp)")
				.AppendLine("         AND CodESocial_dpes  = '03'")
				.AppendLine("         AND Invalido_Dep = 0")
				.AppendLine("         AND DtNasc_Pes IS NOT NULL")
				' DATEDIFF in months counts calendar-month boundaries, so 168 is reached in the
				' month of the 14th birthday regardless of the day. A dependent born on the 25th
				' is already selected in the payroll of the month they turn 14.
				.AppendLine("         AND DATEDIFF(MONTH, DtNasc_Pes, DataFolha_CapEmp) >= (14 * 12)") '* 14 anos
				.AppendLine("         AND (DataBaixa_Dep IS NULL")
				' Dependents with no end date, or whose end-date month has already arrived, are
				' candidates. Those whose end date falls in a later month are left alone.
				.AppendLine(String.Format("             OR {0} <= DataFolha_CapEmp)", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataBaixa_Dep")))
			End With
			
			With strSql
				.AppendLine(" DECLARE @CodPes VARCHAR(MAX)")
				' Aggregating into @CodPes concatenates the distinct codes; for example, 12, 40
				' and 57 become "12, 40, 57".
				.AppendLine(" SELECT @CodPes = COALESCE(@CodPes + ', ', '') + CAST(CodPes_CapRH AS VARCHAR(10))")
				.AppendLine("  FROM(")
				.AppendLine("       SELECT DISTINCT CodPes_CapRH")
				.AppendLine(strSqlWhere.ToString())
				.AppendLine("       INNER JOIN EmpRh")
				.AppendLine("               ON Empresa_erh = Empresa_CapEmp")
				' Only companies that send eSocial data, and whose eSocial start month is on or
				' before the payroll date, count toward the returned list.
				.AppendLine("              AND EnviarESocial_erh = 1")
				.AppendLine("       INNER JOIN EmpresaESocial")
				.AppendLine("               ON Empresa_empes = Empresa_CapEmp")
				.AppendLine(String.Format("              AND {0} <= DataFolha_CapEmp", _
				                          										 ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DtInicioF2_empes")))
			End With
			
			' The closing parenthesis ends the derived table. The WHERE on the final SELECT
			' returns no row when nothing matched, so RowCount is zero instead of one row holding
			' NULL.
			fncDependente.LoadFromSqlRepository(strSql.ToString & strSqlResp.ToString & ")AS AgrupaCodPes SELECT @CodPes AS CodPes_CapRH WHERE @CodPes IS NOT NULL")
			AtualizarDependentesSalarioFamiliaFechamento = ""
			If fncDependente.RowCount > 0 Then
				' GetColumn reads the single concatenated string produced above, which becomes the
				' function's result.
				AtualizarDependentesSalarioFamiliaFechamento = fncDependente.GetColumn("CodPes_CapRH")
				
				With strSql
					.Clear()
					.AppendLine("UPDATE Dependente SET DepSalFam_Dep = 1,")
					.AppendLine("       DataBaixa_Dep = CASE WHEN DataBaixa_Dep IS NULL")
					.AppendLine(String.Format("                            THEN {0}", _
					                          ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DATEADD(MONTH,1,DATEADD(YEAR,14,DtNasc_Pes))")))
					.AppendLine("                            ELSE DataBaixa_Dep END")
				End With
				
				' The UPDATE reuses the shared joins and filters but not the EmpRh/EmpresaESocial
				' joins. The returned list therefore covers only eSocial-sending companies, while
				' the update applies to all matching dependents.
				fncDependente.ExecuteSql(strSql.ToString & strSqlWhere.ToString & strSqlResp.ToString)
				
			End If
			
		Catch ex As Exception
			Throw
		Finally
			AtualizarDependentesSalarioFamiliaFechamento = AtualizarDependentesSalarioFamiliaFechamento
		End Try
	End Function
	
	''' <summary>
	''' Atualiza a Data da Baixa e marca o checkbox de 'Salário Familia' com 'TRUE' nos 
	''' dependentes onde o dependente tem 14 anos e neste caso não pode mais receber o salário familia
	''' </summary>
	Public Function AtualizarDependentesSalarioFamiliaFechamentoPorEmpresa(ByVal empresas As String, _
	                                                                       ByVal dataMesReferencia As Date) As String
		' This wrapper fills the restriction by company; the empresas string is handed to the
		' restriction builder unchanged.
		Return AtualizarDependentesSalarioFamiliaFechamento(dataMesReferencia, enumEmpresaFunc.Empresa, empresas)
	End Function
	
	''' <summary>
	''' Atualiza a Data da Baixa e marca o checkbox de 'Salário Familia' com 'TRUE' nos 
	''' dependentes onde o dependente tem 14 anos e neste caso não pode mais receber o salário familia 
	''' para o fechamento para apenas 1 funcionário
	''' </summary>
	Public Function AtualizarDependentesSalarioFamiliaFechamentoPorFuncionario(ByVal numCapRh As String, _
	                                                                           ByVal dataMesReferencia As Date) As String
		' This wrapper runs the same closing logic restricted to one employee number.
		Return AtualizarDependentesSalarioFamiliaFechamento(dataMesReferencia, enumEmpresaFunc.Funcionario, numCapRh)
	End Function
	
	''' <summary>
	''' Atualiza a Data da Baixa e marca o checkbox de 'Salário Familia' com 'FALSE' nos 
	''' dependentes onde foi removido no fechamento
	''' </summary>
	Public Sub AtualizarDependentesSalarioFamiliaReabertura(ByVal empresas As String, ByVal dataMesReferencia As Date)
		' Reverses the family-allowance closing for the given companies. Empresas is placed inside
		' IN (...), so it must be a comma-separated list of company codes.
		Dim strSql As New StringBuilder
		
		Dim fncDependente As New Dependente
		
		Try
			With strSql
				
				.AppendLine("UPDATE Dependente SET DepSalFam_Dep = 0,")
				' The end date is cleared only if it equals exactly the date closing would have
				' written, so any other end date survives reopening. The flag is reset to 0 either
				' way.
				.AppendLine(String.Concat("       DataBaixa_Dep = CASE WHEN DataBaixa_Dep = ", _
				                          ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DATEADD(MONTH, 1, DateAdd(YEAR, 14, DtNasc_Pes))")))
				.AppendLine("                            THEN NULL ELSE DataBaixa_Dep END")
				.AppendLine("       FROM CapacitacaoRH")
				.AppendLine(" INNER JOIN Dependente")
				.AppendLine("         ON CodPes_CapRH = CodFunc_Dep")
				.AppendLine(" INNER JOIN DeParaESocial")
				.AppendLine("         ON DeParaESocial.CodUAU_dpes = Dependente.NumGPar_Dep")
				.AppendLine("        AND DeParaESocial.Tipo_dpes   = 3")
				.AppendLine(" INNER JOIN Pessoas")
				.AppendLine("         ON Cod_Pes = CodDepCad_Dep")
				.AppendLine(" INNER JOIN CapRhEmpresa")
				.AppendLine("         ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp")
				
				.AppendLine(String.Format("     WHERE Empresa_CapEmp IN ({0})", empresas))
				.AppendLine(String.Format("       AND DataFolha_CapEmp = {0}", MetodosGerais.FormatarDataBD(dataMesReferencia)))
				.AppendLine("        AND Funcionario_CapRh = 1")
				' Only dependents currently flagged are touched, mirroring closing, which picked
				' those with the flag at 0.
				.AppendLine("        AND COALESCE(DepSalFam_Dep,0) = 1")
				.AppendLine("        AND (CapacitacaoRH.dtDemissao_CapRH IS NULL")
				.AppendLine("            OR CapacitacaoRH.dtDemissao_CapRH > DataFolha_CapEmp)")
				.AppendLine("        AND CodESocial_dpes  = '03'")
				.AppendLine("        AND DtNasc_Pes IS NOT NULL")
				.AppendLine("        AND (")
				'Se o dependente é inválido e a data de baixa está lançada, mesmo com idade acima de 14 anos,
				'o valor é recalculado com base nessa data de baixa, ainda devendo - se receber salario familia
				.AppendLine("                (Invalido_Dep = 1 AND DataBaixa_Dep IS NOT NULL)")
				' The second alternative picks dependents no older than 168 months by DATEDIFF
				' whose end-date month is still after the payroll date.
				.AppendLine("                OR (DATEDIFF(MONTH, DtNasc_Pes, DataFolha_CapEmp) <= (14 * 12)") '* 14 anos
				.AppendLine(String.Concat("                    AND ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataBaixa_Dep"), " > DataFolha_CapEmp)"))
				.AppendLine("            )")
			End With
			
			' The whole reversal is one statement, so the affected dependents are not listed or
			' returned, unlike closing.
			fncDependente.ExecuteSql(strSql.ToString)
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' IRRF counterpart of the family-allowance closing, with the same select-then-update shape and
	''' return value. The age limit depends on the eSocial dependency code instead of a fixed 14
	''' years.
	''' </summary>
	Private Function AtualizarDependentesIRRFFechamento(ByVal dataMesReferencia As Date, ByVal tipoRestricao As enumEmpresaFunc,
		ByVal valorRestricao As String) As String
		Dim fncDependente As New Dependente
		Dim strSqlResp As New StringBuilder
		Dim strSql As New StringBuilder
		Dim strSqlWhere As New StringBuilder
		
		Try
			With strSqlWhere
				.AppendLine("       FROM CapacitacaoRH")
				.AppendLine(" INNER JOIN Dependente")
				.AppendLine("         ON CodPes_CapRH = CodFunc_Dep")
				.AppendLine(" INNER JOIN (SELECT CodESocial_dpes, CodUAU_dpes, Tipo_dpes,")
				' The derived table attaches an IdadeLimite to each mapping: 21 for codes 03, 06
				' and 10, and 24 for 04 and 07. Any other code gets NULL, which makes every age
				' comparison below false, so those dependents are never selected.
				.AppendLine("              CASE WHEN CodESocial_dpes IN ('03', '06', '10') THEN 21")
				.AppendLine("                   WHEN CodESocial_dpes IN ('04', '07') THEN 24")
				.AppendLine("                   END AS IdadeLimite")
				.AppendLine("              FROM DeParaESocial) AS DeParaESocial")
				.AppendLine("         ON DeParaESocial.CodUAU_dpes = Dependente.NumGPar_Dep")
				.AppendLine("        AND DeParaESocial.Tipo_dpes   = 3")
				.AppendLine(" INNER JOIN Pessoas")
				.AppendLine("         ON Cod_Pes = CodDepCad_Dep")
				.AppendLine(" INNER JOIN CapRhEmpresa")
				.AppendLine("         ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp")
			End With
			
			With strSqlResp
				.AppendLine(String.Format("     {0} ", RetornarRestricaoPorEmpresaOuFuncionario(tipoRestricao, valorRestricao)))
				.AppendLine(String.Format("       AND DataFolha_CapEmp = {0}", MetodosGerais.FormatarDataBD(dataMesReferencia)))
				.AppendLine("        AND Funcionario_CapRh = 1")
				.AppendLine("        AND COALESCE(DepIrrf_Dep,0) = 0")
				.AppendLine("        AND (CapacitacaoRH.dtDemissao_CapRH IS NULL")
				.AppendLine("            OR CapacitacaoRH.dtDemissao_CapRH > DataFolha_CapEmp)")
				.AppendLine("        AND DtNasc_Pes IS NOT NULL")
				.AppendLine("        AND (DataBaixaIRRF_Dep IS NULL")
				.AppendLine(String.Concat("            OR ", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataBaixaIRRF_Dep"), 
                                          " <= DataFolha_CapEmp)"))
				' Codes 03 and 06 require the dependent not to be invalid; codes 04, 07 and 10 are
				' checked by age alone. For example, code 04 has limit 24, so the dependent
				' qualifies once DATEDIFF reaches 288 months.
				.AppendLine("        AND ((CodESocial_dpes IN ('03', '06')")
				.AppendLine("               AND Invalido_Dep = 0")
				.AppendLine("               AND DATEDIFF(MONTH, DtNasc_Pes, DataFolha_CapEmp) >= (IdadeLimite * 12))")
				.AppendLine("               OR")
				.AppendLine("               (CodESocial_dpes IN ('04', '07')")
				.AppendLine("               AND DATEDIFF(MONTH, DtNasc_Pes, DataFolha_CapEmp) >= (IdadeLimite * 12))")
				.AppendLine("               OR")
				.AppendLine("               (CodESocial_dpes = '10'")
				.AppendLine("               AND DATEDIFF(MONTH, DtNasc_Pes, DataFolha_CapEmp) >= (IdadeLimite * 12))")
				.AppendLine("			)")
			End With
			
			With strSql
				.AppendLine(" DECLARE @CodPes VARCHAR(MAX)")
				.AppendLine(" SELECT @CodPes = COALESCE(@CodPes + ', ', '') + CAST(CodPes_CapRH AS VARCHAR(10))")
				.AppendLine("  FROM(")
				.AppendLine("       SELECT DISTINCT CodPes_CapRH")
				.AppendLine(strSqlWhere.ToString())
				.AppendLine("       INNER JOIN EmpRh")
				.AppendLine("               ON Empresa_erh = Empresa_CapEmp")
				.AppendLine("              AND EnviarESocial_erh = 1")
				.AppendLine("       INNER JOIN EmpresaESocial")
				.AppendLine("               ON Empresa_empes = Empresa_CapEmp")
				.AppendLine(String.Format("              AND {0} <= DataFolha_CapEmp",
				                          										 ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DtInicioF2_empes")))
			End With
			
			fncDependente.LoadFromSqlRepository(strSql.ToString & strSqlResp.ToString & ")AS AgrupaCodPes SELECT @CodPes AS CodPes_CapRH WHERE @CodPes IS NOT NULL")
			AtualizarDependentesIRRFFechamento = ""
			If fncDependente.RowCount > 0 Then
				AtualizarDependentesIRRFFechamento = fncDependente.GetColumn("CodPes_CapRH")
				
				With strSql
					.Clear()
					.AppendLine("UPDATE Dependente SET DepIrrf_Dep = 1,")
					.AppendLine("       DataBaixaIRRF_Dep = CASE WHEN DataBaixaIRRF_Dep IS NULL")
					.AppendLine(String.Format("                            THEN {0}",
					                          ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DATEADD(MONTH,1,DATEADD(YEAR,IdadeLimite,DtNasc_Pes))")))
					.AppendLine("                            ELSE DataBaixaIRRF_Dep END")
				End With
				
				' The derived DeParaESocial table lives in strSqlWhere, which is why IdadeLimite
				' is visible in the SET clause of this UPDATE.
				fncDependente.ExecuteSql(strSql.ToString & strSqlWhere.ToString & strSqlResp.ToString)
				
			End If
			
		Catch ex As Exception
			Throw
		Finally
			AtualizarDependentesIRRFFechamento = AtualizarDependentesIRRFFechamento
		End Try
	End Function
	
	''' <summary>
	''' Atualiza a Data da Baixa do IRRF e marca o checkbox de "IRRF" com 'TRUE' nos 
	''' dependentes que atingiram a idade limite e neste caso não podem mais ser deduzidos no IRRF 
	''' </summary>
	Public Function AtualizarDependentesIRRFFechamentoPorEmpresa(ByVal empresas As String, _
	                                                             ByVal dataMesReferencia As Date) As String
		' Company-level wrapper that returns the person codes of affected employees, or an empty
		' string.
		Return AtualizarDependentesIRRFFechamento(dataMesReferencia, enumEmpresaFunc.Empresa, empresas)
	End Function
	
	
	''' <summary>
	''' Atualiza a Data da Baixa e marca o checkbox de 'IRRF' com 'TRUE' nos
	''' dependentes que atingiram a idade limite e neste caso não podem mais ser deduzidos no IRRF
	''' apenas para 1 funcionário
	''' </summary>
	Public Function AtualizarDependentesIRRFFechamentoPorFuncionario(ByVal numCapRh As String, _
	                                                                 ByVal dataMesReferencia As Date) As String
		' Employee-level wrapper with the same return contract.
		Return AtualizarDependentesIRRFFechamento(dataMesReferencia, enumEmpresaFunc.Funcionario, numCapRh)
	End Function
	
	''' <summary>
	''' Atualiza a Data da Baixa do IRRF e marca o checkbox de "IRRF" com 'FALSE' nos 
	''' dependentes onde foi removido no fechamento
	''' </summary>
	Public Sub AtualizarDependentesIRRFReabertura(ByVal empresas As String, ByVal dataMesReferencia As Date)
		Dim strSql As New StringBuilder
		
		Dim fncDependente As New Dependente
		
		Try
			With strSql
				
				.AppendLine("UPDATE Dependente SET DepIrrf_Dep = 0,")
				' Clears the IRRF end date only when it matches the date closing computes from
				' IdadeLimite; other end dates are preserved.
				.AppendLine(String.Concat("       DataBaixaIRRF_Dep = CASE WHEN DataBaixaIRRF_Dep = ", _
				                          ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DATEADD(MONTH, 1, DateAdd(YEAR, IdadeLimite, DtNasc_Pes))")))
				.AppendLine("                            THEN NULL ELSE DataBaixaIRRF_Dep END")
				.AppendLine("       FROM CapacitacaoRH")
				.AppendLine(" INNER JOIN Dependente")
				.AppendLine("         ON CodPes_CapRH = CodFunc_Dep")
				.AppendLine(" INNER JOIN (SELECT CodESocial_dpes, CodUAU_dpes, Tipo_dpes,")
				.AppendLine("              CASE WHEN CodESocial_dpes IN ('03', '06', '10') THEN 21")
				.AppendLine("                   WHEN CodESocial_dpes IN ('04', '07') THEN 24")
				.AppendLine("                    END AS IdadeLimite")
				.AppendLine("             FROM DeParaESocial) AS DeParaESocial")
				.AppendLine("         ON DeParaESocial.CodUAU_dpes = Dependente.NumGPar_Dep")
				.AppendLine("        AND DeParaESocial.Tipo_dpes   = 3")
				.AppendLine(" INNER JOIN Pessoas")
				.AppendLine("         ON Cod_Pes = CodDepCad_Dep")
				.AppendLine(" INNER JOIN CapRhEmpresa")
				.AppendLine("         ON CapacitacaoRH.Num_CapRH = NumCapRH_CapEmp")
				
				' Empresas is inserted into IN (...), so it must be a comma-separated list of
				' company codes.
				.AppendLine(String.Format("     WHERE Empresa_CapEmp IN ({0})", empresas))
				.AppendLine(String.Format("       AND DataFolha_CapEmp = {0}", MetodosGerais.FormatarDataBD(dataMesReferencia)))
				.AppendLine("        AND Funcionario_CapRh = 1")
				.AppendLine("        AND COALESCE(DepIrrf_Dep,0) = 1")
				.AppendLine("        AND (CapacitacaoRH.dtDemissao_CapRH IS NULL")
				.AppendLine("            OR CapacitacaoRH.dtDemissao_CapRH > DataFolha_CapEmp)")
				.AppendLine("        AND DtNasc_Pes IS NOT NULL")
				' Invalid dependents with an end date are reset regardless of age. Otherwise the
				' end-date month must be after the payroll date and the age must be within the
				' code's limit.
				.AppendLine("        AND ((Invalido_Dep = 1 AND DataBaixaIRRF_Dep IS NOT NULL)")
				.AppendLine(String.Concat("            OR (", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataBaixaIRRF_Dep"), " > DataFolha_CapEmp"))
				.AppendLine("                AND ((CodESocial_dpes IN ('03', '06')")
				.AppendLine("                     AND Invalido_Dep = 0")
				.AppendLine("                     AND DATEDIFF(MONTH, DtNasc_Pes, DataFolha_CapEmp) <= (IdadeLimite * 12))")
				.AppendLine("                   OR")
				.AppendLine("                     (CodESocial_dpes IN ('04', '07')")
				.AppendLine("                       AND DATEDIFF(MONTH, DtNasc_Pes, DataFolha_CapEmp) <= (IdadeLimite * 12))")
				.AppendLine("                    OR")
				.AppendLine("                      (CodESocial_dpes = '10'")
				.AppendLine("                       AND DATEDIFF(MONTH, DtNasc_Pes, DataFolha_CapEmp) <= (IdadeLimite * 12))")
				.AppendLine("			)))")
			End With
			
			fncDependente.ExecuteSql(strSql.ToString)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub

End Class
