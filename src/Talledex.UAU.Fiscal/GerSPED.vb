' Builds SQL text and runs lookups for fiscal revenue and CPRB reporting. It returns CPRB detail
' rows for one month and produces join fragments and a multiplier expression that callers splice
' into their own revenue queries. The two Monta builders expose the aliases
' PorcCalcReceitaEmpreendedorObra and PorcCalcReceitaProprietarioUnidade, which PercentualReceita
' combines through ISNULL. A query that uses PercentualReceita therefore needs columns with those
' names in scope, such as from both joins, plus a PorcentItem_itr column. DataProcLancFiscal picks
' the invoice date column from a general configuration row, and named-query lookups are handed to
' VendasReceitas.TotalizadoresReceitasConsolidadas.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports System.Text

<ComClass()> Public Class GerSPED
	Implements IDisposable

#Region "Contrato"

	Public Enum enBuscarReceitasPorData
		DataDeRecebimento = 0
		DataDeDeposito = 1
		DataDeConciliacao = 2
	End Enum

	Public Enum enTelaChamou
		TelaSPED = 0
		TelaApuracao = 1
	End Enum

	Public Enum enTipoDeEscrituracao
		RegimeDeCaixa = 1
		RegimeDeCompetencia_EscrituracaoConsolidada = 2
		RegimeDeCompetencia_EscrituracaoDetalhada = 9
	End Enum

	Public Enum enTipoRegimeTributario
		LucroReal = 0
		LucroPresumido = 1
	End Enum

	''' <summary>
	''' Starts with " * ", so it must be appended right after a value expression. The unit-owner
	''' fraction is used first, and the obra-level fraction applies only where the unit one is NULL,
	''' for example a unit with no match in the join from
	''' MontaLeftJoinProprietarioUnidadePorcCalcReceita.
	''' </summary>
	Public ReadOnly Property PercentualReceita As String = " * PorcentItem_itr * ISNULL( PorcCalcReceitaProprietarioUnidade, PorcCalcReceitaEmpreendedorObra ) "
	''' <summary>
	''' Yields a column name, not a value: "DataEmis_nfe" when the configuration value is exactly
	''' "0", otherwise "DataSaiEnt_nfe". That includes the case of no configuration row, where
	''' BuscarConfiguracaoDataProcLancFiscal returns an empty string. Each read runs a new query.
	''' </summary>
	Public ReadOnly Property DataProcLancFiscal As String
		Get
			Return IIf(BuscarConfiguracaoDataProcLancFiscal.Equals("0"), "DataEmis_nfe", "DataSaiEnt_nfe").ToString
		End Get
	End Property

	''' <summary>
	''' Creates a fresh TotalizadoresReceitasConsolidadas per call and passes the arguments through.
	''' The Catch only rethrows, so exceptions reach the caller unchanged.
	''' </summary>
	Public Function BuscarConsultaPorNome(ByRef InstanciaClasse As Object, NomeMetodo As String, NomeAlias As String) As String

		Dim objClass As New VendasReceitas.TotalizadoresReceitasConsolidadas

		Try
			Return objClass.BuscarConsultaPorNome(InstanciaClasse, NomeMetodo, NomeAlias)
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Same delegation, but the target class is located by the DLL enum, namespace and class name,
	''' and the result is converted with ToString before it is returned.
	''' </summary>
	Public Function BuscarConsultaPorNome(NomeMetodo As String, NomeAlias As String, LocalClasse As VendasReceitas.TotalizadoresReceitasConsolidadas.enDLLCOMPUAU, NomeNameSpace As String, NomeClasse As String) As String

		Dim objClass As New VendasReceitas.TotalizadoresReceitasConsolidadas

		Try
			Return objClass.BuscarConsultaPorNome(NomeMetodo, NomeAlias, LocalClasse, NomeNameSpace, NomeClasse).ToString
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Loads the ConfigGerais rows whose Configuracao_cfg is "wdataproclancfiscal" and returns
	''' Valor_cfg of the first one, or an empty string when none exists.
	''' </summary>
	Private Function BuscarConfiguracaoDataProcLancFiscal() As String

		Dim objeto As New ConfigGerais

		Try
			With objeto
				.Where.Configuracao_cfg.Value = "wdataproclancfiscal"
				.Query.Load()

				Return If(.DefaultView.EOF = False, .DefaultView.Fields("Valor_cfg").Value, String.Empty)
			End With
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <param name="DataApuracao">Pode ser mês ou ano/mês</param>
	''' <param name="atualizando">True -> Atualizando apenas as que não tem evento ou estão rejeitadas na REINF
	''' False -> Gerando retificação, então retorna as que estão aceitas ou que já teve evento com GerarRetificacaoReinf_ApCprbD=1 </param>
	Public Function BuscarReceitaBruta(DataApuracao As String, empresaMatriz As Integer, codigoEmpresa As Integer, numInscricao As String, atualizando As Boolean) As Recordset
		Dim objeto As New Empresas
		Dim strSQL As New StringBuilder

		Try
			' Callers read the aliased names such as tpInscEstab and vlrCPRBapur. vlrRecBrutaTotal
			' and vlrRecBrutaAtiv both come from RecBruta_ApCprbD, vlrCPApurTotal and vlrCPRBapur
			' both come from ValorCPRB_ApCprbD, and vlrCPRBSuspTotal is always 0. Num_ApCprbD is
			' also returned and identifies the detail row.
			strSQL.AppendLine(" SELECT TipoInscEstab_ApCprbD AS tpInscEstab, NumInscEstab_ApCprbD AS nrInscEstab, ")
			strSQL.AppendLine("    ApuracaoCPRBDetalhe.RecBruta_ApCprbD AS vlrRecBrutaTotal, ApuracaoCPRBDetalhe.ValorCPRB_ApCprbD AS vlrCPApurTotal, ")
			strSQL.AppendLine("    0 AS vlrCPRBSuspTotal, ApuracaoCPRBDetalhe.CodAtividade_ApCprbD AS codAtivEcon, ")
			strSQL.AppendLine("    ApuracaoCPRBDetalhe.RecBruta_ApCprbD AS vlrRecBrutaAtiv, ApuracaoCPRBDetalhe.Exclucao_ApCprbD AS vlrExcRecBruta, ApuracaoCPRBDetalhe.Adicao_ApCprbD AS vlrAdicRecBruta, ")
			strSQL.AppendLine("    ApuracaoCPRBDetalhe.BaseCalculo_ApCprbD AS vlrBcCPRB, ApuracaoCPRBDetalhe.ValorCPRB_ApCprbD AS vlrCPRBapur,  Num_ApCprbD")
			strSQL.AppendLine(" FROM ApuracaoCPRB ")
			strSQL.AppendLine(" INNER JOIN ApuracaoCPRBDetalhe ")
			strSQL.AppendLine("    ON NumAp_ApCprbD = ApuracaoCPRB.Num_ApCprb ")
			' The derived table keeps only the highest NumEvento_evapd for each detail row and
			' attaches that event's Situacao_evtr, so the filters below look at the latest event
			' alone. Details with no event get NULLs from the LEFT JOIN.
			strSQL.AppendLine(" Left Join(      ")
			strSQL.AppendLine("             Select ApuracaoEventoReinf.*, EventoREINF.Situacao_evtr ")
			strSQL.AppendLine("             FROM( ")
			strSQL.AppendLine("                Select NumApCprbD_evapd, MAX(NumEvento_evapd) AS NumEvento_evapd ")
			strSQL.AppendLine("                From EventoREINFApuracaoCPRBDetalhe ")
			strSQL.AppendLine("                Group By NumApCprbD_evapd ")
			strSQL.AppendLine("             ) As ApuracaoEventoReinf ")
			strSQL.AppendLine("             INNER Join EventoREINF ")
			strSQL.AppendLine("                On NumEvento_evtr = ApuracaoEventoReinf.NumEvento_evapd ")
			strSQL.AppendLine("       ) As SituacaoReinf ")
			strSQL.AppendLine("          On SituacaoReinf.NumApCprbD_evapd = ApuracaoCPRBDetalhe.Num_ApCprbD ")
			' empresaMatriz filters the apuração header while codigoEmpresa filters the detail, so
			' the two may differ. DataApuracao must be convertible by CDate before
			' MetodosGerais.FormatarDataBD formats it, and numInscricao has its single quotes
			' doubled before it goes inside the literal.
			strSQL.AppendLine(String.Format(" WHERE CodEmp_ApCprb = {0}", empresaMatriz))
			strSQL.AppendLine(String.Format("   And MesApuracao_ApCprb = {0}", MetodosGerais.FormatarDataBD(CDate(DataApuracao))))
			strSQL.AppendLine(String.Format("   And CodEmp_ApCprbD = {0}", codigoEmpresa))
			strSQL.AppendLine(String.Format("   And NumInscEstab_ApCprbD = '{0}'", Replace(numInscricao, "'", "''")))
			' When updating, a row passes if it has no event or its latest event has Situacao_evtr
			' = 2. When rectifying, a row passes if it has no event, or if it is flagged
			' GerarRetificacaoReinf_ApCprbD = 1 and its latest event has a situation other than 0.
			If atualizando Then
				strSQL.AppendLine("    AND (NumEvento_evapd IS NULL OR Situacao_evtr = 2)")
			Else
				strSQL.AppendLine("    AND (NumEvento_evapd IS NULL OR (NumEvento_evapd IS NOT NULL AND GerarRetificacaoReinf_ApCprbD = 1 AND Situacao_evtr <> 0)) ")
			End If
			' Only headers with TipoApur_ApCprb = 1 and details with a positive CPRB value are
			' returned, so zero-value activities never appear.
			strSQL.AppendLine("    AND TipoApur_ApCprb = 1")
			strSQL.AppendLine("    AND ValorCPRB_ApCprbD > 0")

			Return objeto.LoadSqlRecordset(strSQL.ToString, Nothing, 4)
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Runs the statement inside the thread's TransactionMgr transaction. It sets ExecuteSQLTimeOut
	''' to 1800 after BeginTransaction and before the execute, commits on success, and on any
	''' failure rolls back and rethrows.
	''' </summary>
	Private Function ExecutarStringSQL(strSQl As String) As Recordset
		Dim objeto As New Vendas
		Dim VarTransationMgr As TransactionMgr = Nothing
		Try
			VarTransationMgr = TransactionMgr.ThreadTransactionMgr
			VarTransationMgr.BeginTransaction()
			VarTransationMgr.ExecuteSQLTimeOut = 1800
			ExecutarStringSQL = objeto.ExecuteSql(strSQl)
			VarTransationMgr.CommitTransaction()
		Catch ex As Exception
			VarTransationMgr.RollbackTransaction()
			Throw
		End Try
	End Function

	''' <summary>
	''' Returns a derived table aliased ObraEmpreendedorPorcCalcReceita with no ON clause, so the
	''' caller must append the condition on Empresa_ofisc and Obra_ofisc. The fragment opens with
	''' INNER JOIN, so outer rows with no matching ObraFiscal are dropped.
	''' </summary>
	Public Shared Function MontaLeftJoinObraEmpreendedorPorcCalcReceita(ChaveEmpresaObra As String) As String
		Dim str As New System.Text.StringBuilder
		Try
			str.Clear()
			str.AppendLine("INNER JOIN ( ")
			' Obras with CalculaReceitaPorcProprietario_ofisc = 1 take the summed participating
			' PorcObra_obe, or 100 when the obra has no ObraEmpreendedor rows. Every other obra
			' takes 100, and the result is then divided by 100. Example: participating shares of
			' 30 and 20 plus a non-participating 50 sum to 50 before the division.
			str.AppendLine("   Select  Empresa_ofisc, Obra_ofisc, Case When CalculaReceitaPorcProprietario_ofisc = 1 Then ISNULL(PorcObra_obe, 100) Else 100 End / 100 As PorcCalcReceitaEmpreendedorObra ")
			str.AppendLine("   FROM ObraFiscal ")
			' A Nothing or empty key keeps all obras. Otherwise fn_ListEmpObr splits the key on
			' commas into Empresa/Obra pairs, and those pairs restrict ObraFiscal.
			If Not IsNothing(ChaveEmpresaObra) AndAlso ChaveEmpresaObra <> String.Empty Then
				str.AppendFormat("   INNER JOIN fn_ListEmpObr('{0}',',') AS EmpObr ", Replace(ChaveEmpresaObra, "'", "''"))
				str.AppendLine("      ON ObraFiscal.Empresa_ofisc = EmpObr.Empresa ")
				str.AppendLine("      AND ObraFiscal.Obra_ofisc = EmpObr.Obra ")
			End If

			str.AppendLine("   LEFT JOIN ( ")
			str.AppendLine("      SELECT Empresa_obe, Obra_obe, SUM(CASE WHEN ParticipaCalcReceita_obe = 1 THEN PorcObra_obe ELSE 0 END) AS PorcObra_obe ")
			str.AppendLine("      FROM ObraEmpreendedor ")
			str.AppendLine("      GROUP BY Empresa_obe, Obra_obe ")
			str.AppendLine("   ) AS ObraEmpreendedor ")
			str.AppendLine("      ON ObraFiscal.Empresa_ofisc = ObraEmpreendedor.Empresa_obe ")
			str.AppendLine("      AND ObraFiscal.Obra_ofisc = ObraEmpreendedor.Obra_obe ")
			str.AppendLine(") ObraEmpreendedorPorcCalcReceita")

			Return str.ToString
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Like the obra builder, this returns a derived table, aliased
	''' ProprietarioUnidadePorcCalcReceita, with no ON clause. It yields one fraction per unit
	''' (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid), and only for obras flagged
	''' CalculaReceitaPorcProprietario_ofisc = 1.
	''' </summary>
	Public Shared Function MontaLeftJoinProprietarioUnidadePorcCalcReceita(DataReferencia As String) As String
		Dim str As New System.Text.StringBuilder

		Try

			' The reference date is moved to the last day of its month before formatting, so any
			' day within a month selects the same ownership vigência.
			DataReferencia = MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(DataReferencia)))

			str.AppendLine("LEFT JOIN (")
			str.AppendLine("   SELECT Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, (PorcCalcRec / 100) AS PorcCalcReceitaProprietarioUnidade")
			str.AppendLine("   FROM ObraFiscal")
			str.AppendLine("   INNER JOIN UnidadePer")
			str.AppendLine("      ON UnidadePer.Empresa_unid = ObraFiscal.Empresa_ofisc")
			str.AppendLine("      AND UnidadePer.Obra_unid =  ObraFiscal.Obra_ofisc")
			str.AppendLine("   LEFT JOIN (")
			str.AppendLine("          SELECT Empresa_unp, Prod_unp, NumPer_unp, DataVigencia_unp, NumVigencia,  ")
			str.AppendLine("                SUM(CASE WHEN ParticipaCalcReceita_unp = 1 THEN PorcImovel_unp ELSE 0 END) AS PorcCalcRec ")
			str.AppendLine("          FROM VW_UnidadeProprietarioVigencia AS PorcProprietario ")
			' For each unit, the rows kept are those whose NumVigencia equals the lowest
			' NumVigencia among vigências dated on or before the reference. A unit with none gets
			' a NULL PorcCalcReceitaProprietarioUnidade, which PercentualReceita then replaces
			' with the obra fraction.
			str.AppendLine("          WHERE NumVigencia = ( ")
			str.AppendLine("                            SELECT MIN(NumVigencia)  ")
			str.AppendLine("                            FROM VW_UnidadeProprietarioVigencia AS MinVigencia  ")
			str.AppendFormat("                          WHERE MinVigencia.DataVigencia_unp <= {0} ", DataReferencia)
			str.AppendLine("                               AND MinVigencia.Empresa_unp = PorcProprietario.Empresa_unp ")
			str.AppendLine("                               AND MinVigencia.Prod_unp = PorcProprietario.Prod_unp ")
			str.AppendLine("                               AND MinVigencia.NumPer_unp = PorcProprietario.NumPer_unp ")
			str.AppendLine("          ) ")
			str.AppendLine("          GROUP BY Empresa_unp, Prod_unp, NumPer_unp, DataVigencia_unp, NumVigencia ")
			str.AppendLine("   ) AS UnidadeProprietario")
			str.AppendLine("      ON UnidadePer.Empresa_unid = UnidadeProprietario.Empresa_unp")
			str.AppendLine("      AND UnidadePer.Prod_unid = UnidadeProprietario.Prod_unp")
			str.AppendLine("      AND UnidadePer.NumPer_unid = UnidadeProprietario.NumPer_unp")
			str.AppendLine("   WHERE CalculaReceitaPorcProprietario_ofisc = 1")
			str.AppendLine(") ProprietarioUnidadePorcCalcReceita")

			Return str.ToString
		Catch ex As Exception
			Throw
		End Try
	End Function
#Region "IDisposable Support"
	Private disposedValue As Boolean ' Para detectar chamadas redundantes

	''' <summary>
	''' No resources are held, so disposing only sets disposedValue, and repeated calls change
	''' nothing further.
	''' </summary>
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposedValue Then
			If disposing Then
			End If
		End If
		Me.disposedValue = True
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region

#End Region
End Class
