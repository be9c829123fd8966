' Builds and removes the receivable installments of the financing management process, working
' directly on ContasReceber through repository objects and hand-built SQL.
' PreencherParcelaDeCorrecao fills a correction installment from the sale model's single
' installment template, its charge flags and the model's cap accounts.
' ExcluirProcessamentoGestaoFinImob reverses one processing run inside the thread's transaction:
' it moves the principal of the run's installment onto the largest remaining receivable, updates
' collection status, deletes the run's installments, inactivates the run, commits, and then
' deletes bank slips. The remaining private helpers query due dates and load the configuration
' list, each opening its own repository, so no state is shared between calls.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda

Namespace Gerenciadores
	Partial Public Class GerGestaoFinImob
		Implements IDisposable

		''' <summary>
		''' Requires p to already carry TipoParcela and DataVencimento, because both are read below.
		''' Returns False and leaves p untouched unless the model has exactly one installment
		''' template of contract type 0.
		''' </summary>
		Private Function PreencherParcelaDeCorrecao(umaVenda As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Venda, modeloVenda As Integer, ByRef p As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela) As Boolean
			Dim resposta As Boolean
			Dim sql As Talledex.UAU.Repositorio.ModVenParcela
			Dim gerenciadorVenda As Talledex.UAU.Comp.GerVenda
			Dim gerFormaDeRecebimento As GerMeiosRecebimento
			Dim capsModVenda As Recordset

			sql = New Talledex.UAU.Repositorio.ModVenParcela
			gerenciadorVenda = New Talledex.UAU.Comp.GerVenda
			gerFormaDeRecebimento = New GerMeiosRecebimento
			Try
				' Only templates of this sale model with TipoParcContrato 0 are loaded, ordered by
				' quantity.
				sql.Where.NumMven_MvPar.Value = modeloVenda
				sql.Where.TipoParcContrato_MvPar.Value = 0
				sql.Query.AddOrderBy("Qtde_MvPar", UAU.DAL.WhereParameter.Dir.ASC)
				sql.Query.Load()

				'Somente seguir adiante se só tiver um registro de parcela. 
				'Caso não tenha cadastrado, poderá não montar a parcela de correção
				'Caso tenham duas, poderá montar duas...
				If sql.DefaultView.RecordCount <> 1 Then
					resposta = False
					' Exit Function returns resposta, which is still False here.
					Exit Function
				Else
					p.OrigemCusta = OrigemCusta.Obra
					p.TipoDaCusta = 0
					p.TaxaSegundoJuros = 0
					' The column is checked for null before it is read, so a missing or zero rate
					' keeps the 0 set just above.
					If Not sql.IsColumnNull("PorcSegJuros_MvPar") AndAlso sql.GetInfoData.PorcSegJuros_MvPar <> 0 Then
						p.TaxaSegundoJuros = sql.GetInfoData.PorcSegJuros_MvPar
					End If
					p.ObservacaoCusta = String.Empty
					' Each of these conditionals tests the constant False and so always takes its
					' second value: the first four flags become Sim, and the administration fee
					' and landlord pass-through flags below become Nao.
					p.CobrarJurosAtrasoCusta = If(False, SimNao.Sim, SimNao.Sim)
					p.CobrarMultaCusta = If(False, SimNao.Sim, SimNao.Sim)
					p.CobrarCorrecaoCusta = If(False, SimNao.Sim, SimNao.Sim)
					p.CobrarImpostoCusta = If(False, SimNao.Sim, SimNao.Sim)
					p.CobrarTaxaAdministracaoCusta = If(False, SimNao.Sim, SimNao.Nao)
					p.RepassarValorLocadorCusta = If(False, SimNao.Sim, SimNao.Nao)
					p.DataInicioPeriodoAluguel = p.DataVencimento
					p.ParcelaRecebida = SimNao.Nao
					p.Amortizacao = sql.GetInfoData.Amortizacao_MvPar
					p.BeginEndPrice = sql.GetInfoData.BegEndParc_MvPar
					p.CobrarJurosPrimeiroPeriodo = sql.GetInfoData.DtJurosComJuros_MvPar
					p.CobrarJurosProRata = sql.GetInfoData.CobrarJurosProRata_mvpar
					p.CobrarJurosProRataPrimeiroMes = sql.GetInfoData.CobrarJurosProRataPrimeiroMes_MvPar
					p.NumeroDoGrupoDaParcela = 1

					' The new installment is numbered one past the sale's last general number. For
					' example, if the last one is 12, p gets 13, and OrigemParcela below points at
					' that same 13.
					p.NumeroParcelaGeral = gerenciadorVenda.BuscaUltimoNumParcGer(umaVenda.Numero, umaVenda.Obra, umaVenda.Empresa)
					p.NumeroParcelaGeral = p.NumeroParcelaGeral + 1
					' The per-type counter is separate from the general one and is keyed on
					' p.TipoParcela, so the type must be set before this call.
					p.NumeroParcela = gerenciadorVenda.BuscaUltimoNumParc(umaVenda.Numero, umaVenda.Obra, umaVenda.Empresa, p.TipoParcela)
					p.NumeroParcela = p.NumeroParcela + 1
					p.OrigemParcela = p.NumeroParcelaGeral
					p.TotalParcelasDoGrupo = 1
					p.TotalParcelasDoGrupoInformado = 1

					p.MeioRecebimentoPreferencial = gerFormaDeRecebimento.RetornarMeioDeRecebimentoPadraoDaParcela(umaVenda.Empresa, umaVenda.Obra, p.TipoParcela)

					capsModVenda = New Recordset
					' This assignment replaces the Recordset created on the line above. The caps
					' come from the model's first row for parcelling type 0.
					capsModVenda = New Comp.GerModeloVenda().ConsultarCapsModeloVendaPorTipoParcelamento(modeloVenda, 0)


					p.CapPrincipal = CType(capsModVenda.Fields("CapPrinicipal_MVen").Value, String)
					p.CapAcrescimo = CType(capsModVenda.Fields("CapAcrescimo_MVen").Value, String)
					p.CapCorrecao = CType(capsModVenda.Fields("CapCorrecao_MVen").Value, String)
					p.CapCorrecaoAtraso = CType(capsModVenda.Fields("CapCorrecaoAtr_MVen").Value, String)
					p.CapDesconto = CType(capsModVenda.Fields("CapDesconto_MVen").Value, String)
					p.CapDescontoAntecipacao = CType(capsModVenda.Fields("CapDescontoAntec_MVen").Value, String)
					p.CapDescontoCondicional = CType(capsModVenda.Fields("CapDescontoCondicional_MVen").Value, String)
					p.CapDescontoCusta = CType(capsModVenda.Fields("CapDescontoCusta_MVen").Value, String)
					p.CapJuros = CType(capsModVenda.Fields("CapJuros_MVen").Value, String)
					p.CapJurosAtraso = CType(capsModVenda.Fields("CapJurosAtr_MVen").Value, String)
					p.CapMulta = CType(capsModVenda.Fields("CapMulta_MVen").Value, String)
					p.CapRepasse = CType(capsModVenda.Fields("CapRepasse_MVen").Value, String)
					p.CapTaxaBoleto = CType(capsModVenda.Fields("CapTaxaBol_MVen").Value, String)

					resposta = True
				End If
			Catch ex As Exception
				' Rethrows with the original stack. The method does no cleanup of its own.
				Throw
			End Try

			Return resposta

		End Function

		''' <summary>
		''' Método responsável por excluir o processamento da gestao finimob (deixar o registro do processamento inativo e apagar as parcelas criadas por ele)
		''' e somar o valor principal apagado na parcela em aberto de maior valor
		''' </summary>
		''' <param name="id">Id do processamento da gestao finimob</param>
		''' <param name="usuarioLogado">Usuario que ta fazendo a ação</param>
		Public Function ExcluirProcessamentoGestaoFinImob(id As Long, usuarioLogado As String) As Boolean
			' The method returns True whenever no exception occurs. That includes the case where
			' the run is already paid off and nothing is changed.
			Dim resp As Boolean = False
			Dim _sql As New StringBuilder
			Dim sql As New Talledex.UAU.Repositorio.ContasReceber
			Dim rst As New Recordset
			Dim gerenciadorVenda As Talledex.UAU.Comp.GerVenda
			Dim sqlStatus As String
			Dim tiposParcelas As String
			Dim geradorBoleto As GerBoleto
			Dim trans As UAU.DAL.TransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr()

			Try
				_sql.Clear()
				_sql.AppendLine(String.Format(" SELECT * FROM GestaoFinImobParcelaCriada WHERE ID_gfpc = {0}", id))
				' Caso esteja quitado não deixar o usuario excluir
				If sql.ExecuteSql(_sql.ToString).Fields("FinanciamentoQuitado_gfpc").Value = 0 Then
					' The transaction opens only after the paid-off check, so every write below
					' commits or rolls back together.
					trans.BeginTransaction()
					sqlStatus = ""

					gerenciadorVenda = New Talledex.UAU.Comp.GerVenda
					rst = New Recordset
					_sql.Clear()
					' Sums Valor_prc of the receivables created by this active run (Status_gfpc =
					' 0), grouped by installment key. Only the first row of the result is used
					' below.
					_sql.AppendLine("SELECT SUM(Valor_prc) as SomaPrincipal, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc FROM ContasReceber  ")
					_sql.AppendLine("INNER JOIN GestaoFinImobParcelaCriada  ")
					_sql.AppendLine("	ON ContasReceber.Empresa_prc = GestaoFinImobParcelaCriada.Empresa_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.Obra_Prc = GestaoFinImobParcelaCriada.Obra_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.NumVend_prc = GestaoFinImobParcelaCriada.NumVen_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.Tipo_Prc = GestaoFinImobParcelaCriada.TipoPar_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.NumParc_Prc = GestaoFinImobParcelaCriada.NumParc_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.NumParcGer_Prc = GestaoFinImobParcelaCriada.NumParcGer_gfpc  ")
					_sql.AppendLine(String.Format("WHERE ID_gfpc = {0} ", id))
					_sql.AppendLine("AND Status_gfpc = 0 ")
					_sql.AppendLine("GROUP BY NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")
					rst = sql.ExecuteSql(_sql.ToString)
					If Not rst.EOF Then
						' AtualizarStatusRecebAuto returns SQL text, which is collected here. It
						' is executed only after the value transfer, and before the delete.
						sqlStatus += gerenciadorVenda.AtualizarStatusRecebAuto(CType(rst.Fields("Empresa_prc").Value, Integer), CStr(rst.Fields("Obra_prc").Value), CType(rst.Fields("NumVend_prc").Value, Integer), CType(rst.Fields("NumParc_prc").Value, Integer), CType(rst.Fields("NumParcGer_prc").Value, Integer), CType(rst.Fields("Tipo_prc").Value, String), 0, "0", 0, 0, Comp.EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ParcelaExcluidaEmContasReceber, usuarioLogado, False)
						Dim somaDoPrincipal As Double = CType(rst.Fields("SomaPrincipal").Value, Double)

						Dim rstPlaca As Recordset = New Recordset
						' The returned list goes unquoted into an IN clause, so it must already be
						' a formatted SQL list.
						tiposParcelas = RetornaTiposParcelasFinImobParcelasPosPreNaoEhDesconto(CType(rst.Fields("Empresa_prc").Value, Integer), CType(rst.Fields("Obra_prc").Value, String))
						_sql.Clear()
						_sql.Append("SELECT TOP 1 NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")

						_sql.AppendLine("FROM ContasReceber ")
						_sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", rst.Fields("Empresa_prc").Value))
						_sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", rst.Fields("Obra_prc").Value))
						_sql.AppendLine(String.Format("AND NumVend_prc = {0} ", rst.Fields("NumVend_prc").Value))
						_sql.AppendLine(String.Format("AND Tipo_prc IN ({0}) ", tiposParcelas))
						' With TOP 1, the descending order selects the receivable of those types
						' with the largest value.
						_sql.AppendLine("ORDER BY Valor_prc DESC ") ' maior para menor
						rstPlaca = sql.ExecuteSql(_sql.ToString)

						_sql.Clear()
						_sql.AppendLine("UPDATE ContasReceber ")
						' The comma-to-dot replacement turns a value formatted as 1234,57 into the
						' SQL literal 1234.57.
						_sql.AppendLine(String.Format("SET Valor_Prc = Valor_Prc + {0} ", ArredN(CDbl(rst.Fields("SomaPrincipal").Value), 2).ToString.Replace(",", ".")))
						_sql.AppendLine("FROM ContasReceber ")
						' The inner join restricts the update to the chosen installment only when
						' it is also listed in GestaoFinImobParcelaCriadaEmAberto. Otherwise no
						' row receives the principal.
						_sql.AppendLine("INNER JOIN GestaoFinImobParcelaCriadaEmAberto ")
						_sql.AppendLine("	ON Empresa_prc = Empresa_gfea ")
						_sql.AppendLine("	AND Obra_Prc = Obra_gfea ")
						_sql.AppendLine("	AND NumVend_prc = NumVen_gfea ")
						_sql.AppendLine("	AND Tipo_Prc = TipoPar_gfea ")
						_sql.AppendLine("	AND NumParc_Prc = NumParc_gfea ")
						_sql.AppendLine("	AND NumParcGer_Prc = NumParcGer_gfea ")
						_sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", rstPlaca.Fields("Empresa_prc").Value))
						_sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", rstPlaca.Fields("Obra_Prc").Value))
						_sql.AppendLine(String.Format("AND NumVend_prc = {0} ", rstPlaca.Fields("NumVend_prc").Value))
						_sql.AppendLine(String.Format("AND Tipo_Prc = '{0}' ", rstPlaca.Fields("Tipo_Prc").Value))
						_sql.AppendLine(String.Format("AND NumParc_Prc = {0} ", rstPlaca.Fields("NumParc_Prc").Value))
						_sql.AppendLine(String.Format("AND NumParcGer_Prc = {0} ", rstPlaca.Fields("NumParcGer_Prc").Value))
						sql.ExecuteSql(_sql.ToString)
					End If

					If Not String.IsNullOrEmpty(sqlStatus) Then
						sql.ExecuteSql(sqlStatus)
					End If

					' This delete uses the same keys as the sum query, so it has to run after that
					' read and after the transfer. Deleting first would leave nothing to sum.
					_sql.Clear()
					_sql.AppendLine("DELETE ContasReceber ")
					_sql.AppendLine("FROM ContasReceber ")
					_sql.AppendLine("INNER JOIN GestaoFinImobParcelaCriada  ")
					_sql.AppendLine("	ON ContasReceber.Empresa_prc = GestaoFinImobParcelaCriada.Empresa_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.Obra_Prc = GestaoFinImobParcelaCriada.Obra_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.NumVend_prc = GestaoFinImobParcelaCriada.NumVen_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.Tipo_Prc = GestaoFinImobParcelaCriada.TipoPar_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.NumParc_Prc = GestaoFinImobParcelaCriada.NumParc_gfpc  ")
					_sql.AppendLine("	AND ContasReceber.NumParcGer_Prc = GestaoFinImobParcelaCriada.NumParcGer_gfpc  ")
					_sql.AppendLine(String.Format("WHERE ID_gfpc = {0} ", id))
					_sql.AppendLine("AND Status_gfpc = 0 ")

					sql.ExecuteSql(_sql.ToString)

					_sql.Clear()
					' Setting Status_gfpc to 1 makes every query here that filters on Status_gfpc
					' = 0 skip this run from now on. A repeated call therefore neither deletes nor
					' transfers anything again.
					_sql.AppendLine("UPDATE GestaoFinImobParcelaCriada ")
					_sql.AppendLine("SET Status_gfpc = 1, ")
					_sql.AppendLine(" TipoInativacao_gfpc = 1, ")
					_sql.AppendLine(String.Format(" UsrInativacao_gfpc = '{0}' ,", If(usuarioLogado, String.Empty).Replace("'", "''")))
					' The inactivation date is written as month/day/year, without a time.
					_sql.AppendLine(String.Format(" DataInativacao_gfpc = '{0}'", Now.ToString("MM/dd/yyyy")))
					_sql.AppendLine(String.Format("WHERE ID_gfpc = {0} ", id))
					_sql.AppendLine("AND Status_gfpc = 0 ")

					sql.ExecuteSql(_sql.ToString)
					trans.CommitTransaction()

					' Bank slips are deleted only after the commit, first for the sale type and
					' then for the proposal type.
					geradorBoleto = New GerBoleto
					geradorBoleto.ExcluiBoleto(usuarioLogado, Comp.EnumeradoresBoleto.TipoBoleto.Venda)
					geradorBoleto.ExcluiBoleto(usuarioLogado, Comp.EnumeradoresBoleto.TipoBoleto.Proposta)

				End If

				resp = True
			Catch ex As Exception
				' Any failure, including one in the paid-off check, rolls back the thread
				' transaction before the exception is rethrown.
				trans.RollbackTransaction()
				Throw
			End Try
			Return resp
		End Function

		''' <summary>
		''' Returns the earliest due date after dataCalculo among the sale's receivables whose type
		''' is not excluded. When none exists, it returns dataCalculo plus one month, and DateAdd
		''' clamps to month end, so 31 Jan gives the last day of February.
		''' </summary>
		Private Function BuscarDataVencimentoProximoMes(empresa As Integer, obra As String, venda As Integer, dataCalculo As DateTime, tipoParcelasFin As String, tipoParcelaCorr As String) As Date
			Dim _sql As New System.Text.StringBuilder
			Dim sql As New Repositorio.ConfigGestaoFinImob
			Dim tipoParcelasFinOrJurosOrCorr As String = String.Empty

			' The fixed types and the quote-escaped correction type are prepended to the financing
			' list, which is appended as given. For example, correction C and financing 'F'
			' produce '1','R','A','0','C','F'.
			tipoParcelasFinOrJurosOrCorr = "'1','R','A','0','" & If(tipoParcelaCorr, String.Empty).Replace("'", "''") & "'," & tipoParcelasFin
			Dim rst As Recordset = New Recordset
			_sql.AppendLine(" SELECT TOP 1 *")
			_sql.AppendLine(" FROM ContasReceber")
			_sql.AppendLine(String.Format(" WHERE Empresa_prc = {0} ", empresa))
			_sql.AppendLine(String.Format(" AND Obra_prc = '{0}' ", If(obra, String.Empty).Replace("'", "''")))
			_sql.AppendLine(String.Format(" AND NumVend_prc = {0} ", venda))
			_sql.AppendLine(String.Format(" AND Tipo_prc NOT IN ({0}) ", tipoParcelasFinOrJurosOrCorr))
			' The comparison is strict, so a receivable due on dataCalculo itself is not returned.
			_sql.AppendLine(String.Format(" AND Data_Prc > '{0}' ", dataCalculo.ToString("MM/dd/yyyy")))
			_sql.AppendLine(" ORDER BY Data_Prc")

			rst = sql.ExecuteSql(_sql.ToString)
			If rst.EOF Then
				Return DateAdd(DateInterval.Month, 1, dataCalculo)
			Else
				Return CType(rst.Fields("Data_prc").Value, Date)
			End If

		End Function


		''' <summary>
		''' Returns the due date of the sale's latest receivable whose type is in tipoParcelasFin,
		''' or dataCalculo when there is none. The tipoParcelaCorr argument is not used in the
		''' query.
		''' </summary>
		Private Function BuscarDataVencimentoParcelaFinanciamento(empresa As Integer, obra As String, venda As Integer, dataCalculo As DateTime, tipoParcelasFin As String, tipoParcelaCorr As String) As Date
			Dim _sql As New System.Text.StringBuilder
			Dim sql As New Repositorio.ConfigGestaoFinImob
			Dim tiposParcelasFin As String = String.Empty

			tiposParcelasFin = tipoParcelasFin
			Dim rst As Recordset = New Recordset
			_sql.AppendLine(" SELECT TOP 1 *")
			_sql.AppendLine(" FROM ContasReceber")
			_sql.AppendLine(String.Format(" WHERE Empresa_prc = {0} ", empresa))
			_sql.AppendLine(String.Format(" AND Obra_prc = '{0}' ", If(obra, String.Empty).Replace("'", "''")))
			_sql.AppendLine(String.Format(" AND NumVend_prc = {0} ", venda))
			' As in the method above, the financing types must arrive as a ready quoted list.
			_sql.AppendLine(String.Format(" AND Tipo_prc IN ({0}) ", tiposParcelasFin))
			_sql.AppendLine(" ORDER BY Data_Prc DESC")

			rst = sql.ExecuteSql(_sql.ToString)
			If rst.EOF Then
				Return dataCalculo
			Else
				Return CType(rst.Fields("Data_prc").Value, Date)
			End If

		End Function

		''' <summary>
		''' Passes empresa and obra, with their defaults 0 and empty, straight to
		''' GerVenda.BuscarListaDeConfiguracoes and returns its result unchanged.
		''' </summary>
		Private Function BuscarListaDeConfiguracoes(Optional empresa As Integer = 0, Optional obra As String = "") As Repositorio.ConfigGestaoFinImob
			Dim gerenciadorVenda As Comp.GerVenda
			Dim listaDeConfiguracoes As Repositorio.ConfigGestaoFinImob
			gerenciadorVenda = New Comp.GerVenda

			listaDeConfiguracoes = gerenciadorVenda.BuscarListaDeConfiguracoes(empresa, obra)

			Return listaDeConfiguracoes
		End Function

	End Class
End Namespace
