' Computes, for one sale, the residual financing balance and the monetary-correction credit
' totals, and builds the sales query used by billing setup. BuscaValorDeResFinDaVenda assembles a
' single summed SQL from open and received installments of the configured residual type,
' optionally readjusting the open ones through GerVenda first. The credit methods get their
' installment-type list from RetornaTiposParcelasFinImobParcelasPosPreDeDesconto, which merges the
' pre- and post-financing configuration read by the two private loaders, and then hand the summing
' to GerVenda. Every text value placed inside SQL passes through TextoSql.
#Region " Imports "

Imports Talledex.UAU
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.CalculoParcelas.Moeda

#End Region

Namespace Gerenciadores
Partial Public Class GerGestaoFinImob

#Region "Metodos"

#Region "Metodos Públicos"

	''' <summary>
	''' Returns the outer SUM over a UNION ALL of two branches: the open part (ContasReceber) and
	''' the received part (Recebidas), both limited to the residual installment type configured for
	''' the company and project. When blnReajustar is False, the open part is a plain sum wrapped in
	''' ISNULL, so it yields a row with 0 even when no installment exists. When it is True, the open
	''' values come from GerVenda's readjustment at the next due date and are inlined as literal
	''' SELECTs.
	''' </summary>
	Public Function BuscaValorDeResFinDaVenda(ByVal empresa As Integer, ByVal obra As String, venda As Integer, ByVal blnReajustar As Boolean) As Double

		Dim strSql As New StringBuilder()
		Dim ConfigRN As New ConfigGestaoFinImob
		Dim rec As UAUADODB.Recordset
		Dim gerenciadorVenda As New GerVenda
		Dim dt As DataTable

		Dim strSubSelectReajuste As New Text.StringBuilder
		Dim proximaData As Date

		strSql.AppendLine("SELECT SUM(Valor) AS Valor FROM ( ")
		If blnReajustar Then

			strSubSelectReajuste.AppendLine("SELECT ContasReceber.NumParc_Prc, ContasReceber.Tipo_Prc, ContasReceber.NumParcGer_Prc, ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc ")
			strSubSelectReajuste.AppendLine("FROM   ContasReceber")
			strSubSelectReajuste.AppendLine("INNER JOIN ConfigGestaoFinImob")
			strSubSelectReajuste.AppendLine("  ON  ContasReceber.Empresa_prc = ConfigGestaoFinImob.Empresa_cgfi")
			strSubSelectReajuste.AppendLine("  AND ContasReceber.Obra_Prc    = ConfigGestaoFinImob.Obra_cgfi")
			strSubSelectReajuste.AppendLine("  AND ContasReceber.Tipo_Prc    = ConfigGestaoFinImob.TipoParcelaResidual_cgfi ")
			' This first query only identifies which open installments are residual; their keys
			' become the filter for the readjustment call below.
			strSubSelectReajuste.AppendLine(String.Format("WHERE Empresa_cgfi = {0} AND Obra_cgfi = '{1}' AND NumVend_prc = {2}", empresa, TextoSql(obra), venda))

			rec = ConfigRN.ExecuteSql(strSubSelectReajuste.ToString)

			' With no residual open installments the open branch becomes a literal zero, so the
			' UNION ALL below still has a left side.
			If rec.EOF Then
				strSql.AppendLine("SELECT 0 AS VALOR")
			Else
				' The builder is reused: the lookup query has already run, so from here it holds
				' only the filter fragment.
				strSubSelectReajuste.Clear()
				' The filter is built from every row returned. It narrows the readjustment to
				' those installments' numbers, types and general numbers.
				Dim filtrosParcelas As New List(Of String)
				Do While Not rec.EOF
					filtrosParcelas.Add(String.Format("(NumParc_Prc = {0} AND Tipo_Prc = '{1}' AND NumParcGer_Prc = {2})", rec.Fields("NumParc_Prc").Value, TextoSql(rec.Fields("Tipo_Prc").Value), rec.Fields("NumParcGer_Prc").Value))
					rec.MoveNext()
				Loop
				' Example: rows (1,'R',1) and (2,'R',1) give " AND ((NumParc_Prc = 1 AND Tipo_Prc
				' = 'R' AND NumParcGer_Prc = 1) OR (NumParc_Prc = 2 AND Tipo_Prc = 'R' AND
				' NumParcGer_Prc = 1))"; it starts with AND, so it reads as a further condition
				' rather than a full WHERE.
				strSubSelectReajuste.Append(String.Format(" AND ({0})", String.Join(" OR ", filtrosParcelas.ToArray())))

				proximaData = RetornaProximaDataDeVencimento(empresa, obra)

				' Round-tripping through ToShortDateString and CDate drops the time part, so both
				' date arguments are midnight of the same next due date.
				dt = gerenciadorVenda.RetornarParcelasReajustadasVenda(empresa, obra, venda, False, False, False, True, CDate(proximaData.ToShortDateString), CDate(proximaData.ToShortDateString), True, strSubSelectReajuste.ToString, False,, False, String.Empty, False, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")
				For i As Integer = 0 To dt.Rows.Count - 1
					' The first row gets no UNION ALL prefix and later rows do. Under a culture
					' with a decimal comma the number would print as 1000,46, which SQL would read
					' as two columns, so the comma is replaced to give 1000.46.
					strSql.AppendLine(String.Format("{0} SELECT {1} As Valor", If(i > 0, " UNION ALL", ""), Comp.MetodosGerais.ArredN(CDbl(dt.Rows(i).Item("ValorReaj")), 2).ToString.Replace(",", ".")))
				Next
			End If
		Else
			strSql.AppendLine("Select ISNULL(SUM(ContasReceber.Valor_Prc),0) AS Valor  ")
			strSql.AppendLine("FROM ContasReceber ")
			strSql.AppendLine("INNER JOIN ConfigGestaoFinImob ")
			strSql.AppendLine("	ON  ContasReceber.Empresa_prc = ConfigGestaoFinImob.Empresa_cgfi ")
			strSql.AppendLine("	AND ContasReceber.Obra_Prc = ConfigGestaoFinImob.Obra_cgfi ")
			strSql.AppendLine("	AND ContasReceber.Tipo_Prc = ConfigGestaoFinImob.TipoParcelaResidual_cgfi ")
			strSql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", empresa))
			strSql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", TextoSql(obra)))
			strSql.AppendLine(String.Format("AND NumVend_prc = {0} ", venda))
		End If

		' The received branch is appended on every path, so the total always includes what has
		' already been paid.
		strSql.AppendLine("UNION ALL ")

		' Each received row counts (value + installment interest + correction + surcharge + bill
		' fee + fine + late interest + late correction − the four discounts), plus the same
		' formula over the Conf columns. Example: Valor_Rec 1000, VlJuros_Rec 10, VlMulta_Rec 20,
		' VlDesconto_Rec 30 and all Conf columns zero gives 1000.
		strSql.AppendLine("SELECT ( ((   Recebidas.Valor_Rec ")
		strSql.AppendLine("    + Recebidas.VlJurosParc_Rec ")
		strSql.AppendLine("    + Recebidas.VlCorrecao_Rec ")
		strSql.AppendLine("    + Recebidas.VlAcres_Rec     ")
		strSql.AppendLine("    + Recebidas.VlTaxaBol_Rec         ")
		strSql.AppendLine("    + Recebidas.VlMulta_Rec           ")
		strSql.AppendLine("    + Recebidas.VlJuros_Rec           ")
		strSql.AppendLine("    + Recebidas.VlCorrecaoAtr_Rec     ")
		strSql.AppendLine("  )  ")
		strSql.AppendLine("  -  ")
		strSql.AppendLine("  (  ")
		strSql.AppendLine("      Recebidas.VlDesconto_Rec              ")
		strSql.AppendLine("    + Recebidas.ValDescontoCusta_Rec        ")
		strSql.AppendLine("    + Recebidas.ValDescontoImposto_Rec      ")
		strSql.AppendLine("    + Recebidas.ValDescontoCondicional_rec  ")
		strSql.AppendLine(" ))  +  ((   Recebidas.ValorConf_Rec                   ")
		strSql.AppendLine("    + Recebidas.VlJurosParcConf_Rec             ")
		strSql.AppendLine("    + Recebidas.VlCorrecaoConf_Rec              ")
		strSql.AppendLine("    + Recebidas.VlAcresConf_Rec                 ")
		strSql.AppendLine("    + Recebidas.VlTaxaBolConf_Rec               ")
		strSql.AppendLine("    + Recebidas.VlMultaConf_Rec                 ")
		strSql.AppendLine("    + Recebidas.VlJurosConf_Rec                 ")
		strSql.AppendLine("    + Recebidas.VlCorrecaoAtrConf_Rec           ")
		strSql.AppendLine("  )  ")
		strSql.AppendLine("  -  ")
		strSql.AppendLine("  (  ")
		strSql.AppendLine("      Recebidas.VlDescontoConf_Rec              ")
		strSql.AppendLine("    + Recebidas.ValDescontoCustaConf_Rec        ")
		strSql.AppendLine("    + Recebidas.ValDescontoImpostoConf_Rec      ")
		strSql.AppendLine("    + Recebidas.ValDescontoCondicionalConf_rec  ")
		strSql.AppendLine(" )) )  AS Valor  ")
		strSql.AppendLine("FROM Recebidas ")
		strSql.AppendLine("INNER JOIN ConfigGestaoFinImob ")
		strSql.AppendLine("	ON Recebidas.Empresa_rec = ConfigGestaoFinImob.Empresa_cgfi ")
		strSql.AppendLine("	AND Recebidas.Obra_rec = ConfigGestaoFinImob.Obra_cgfi ")
		strSql.AppendLine("	AND Recebidas.Tipo_rec = ConfigGestaoFinImob.TipoParcelaResidual_cgfi ")
		strSql.AppendLine(String.Format("WHERE Empresa_rec = {0} ", empresa))
		strSql.AppendLine(String.Format("AND Obra_rec = '{0}' ", TextoSql(obra)))
		strSql.AppendLine(String.Format("AND NumVend_rec = {0} ", venda))

		' The derived table needs an alias for SQL Server to accept a subquery in FROM.
		strSql.AppendLine(") AS Consulta ")

		rec = ConfigRN.ExecuteSql(strSql.ToString)

		' The outer SUM has no GROUP BY, so at most one row comes back and only that row is read.
		BuscaValorDeResFinDaVenda = 0
		If Not rec.EOF Then
			BuscaValorDeResFinDaVenda = rec.Fields("Valor").Value
			rec.MoveNext()
		End If

	End Function


	''' <summary>
	''' Loads the pre-financing installment configuration for the company and project, keeping only
	''' rows whose Desconto is set. An empty list, never Nothing, comes back when nothing matches,
	''' so callers can filter it directly.
	''' </summary>
	Private Function RetornaTiposParcelasFinImobParcelasPreFin(ByVal empresa As Integer, ByVal obra As String) As List(Of ConfigGestaoFinImobParcelasPreFinInfo)
		Try

			Dim confRN = New ConfigGestaoFinImobParcelasPreFin
			confRN.LoadFromSqlRepository(String.Format("
                                            SELECT * 
                                            FROM ConfigGestaoFinImobParcelasPreFin
                                            WHERE Empresa_cgpre =  {0} 
                                               AND Obra_cgpre   = '{1}'
                                               AND Desconto_cgpre IS NOT NULL
                                            ", empresa, TextoSql(obra)))

			' Covers three ways the load can come back empty: no view, zero rows, or a view
			' already at EOF.
			If confRN.DefaultView Is Nothing OrElse confRN.RowCount = 0 OrElse (confRN.DefaultView IsNot Nothing AndAlso confRN.DefaultView.EOF) Then
				Return New List(Of ConfigGestaoFinImobParcelasPreFinInfo)()
			End If

			Return confRN.GetToList(Of ConfigGestaoFinImobParcelasPreFinInfo)()
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Same as the pre-financing loader, but over the post-financing table and its _cgpos columns.
	''' </summary>
	Private Function RetornaTiposParcelasFinImobParcelasPosFin(ByVal empresa As Integer, ByVal obra As String) As List(Of ConfigGestaoFinImobParcelasPosFinInfo)
		Try

			Dim confRN = New ConfigGestaoFinImobParcelasPosFin
			confRN.LoadFromSqlRepository(String.Format("
                                            SELECT * 
                                               FROM ConfigGestaoFinImobParcelasPosFin
                                               WHERE  Empresa_cgpos =  {0} 
                                                  AND Obra_cgpos    = '{1}'
                                                  AND Desconto_cgpos IS NOT NULL
                                            ", empresa, TextoSql(obra)))

			If confRN.DefaultView Is Nothing OrElse confRN.RowCount = 0 OrElse (confRN.DefaultView IsNot Nothing AndAlso confRN.DefaultView.EOF) Then
				Return New List(Of ConfigGestaoFinImobParcelasPosFinInfo)()
			End If

			Return confRN.GetToList(Of ConfigGestaoFinImobParcelasPosFinInfo)()
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <notes>Utilizado na aba resumo do fluxo de gastos no calculo do gráfico</notes>
	Public Function BuscaValorDeCreditoCorrecaoDaVendaMes(
	 ByVal empresa As Integer,
	 ByVal obra As String,
	 ByVal venda As Integer,
	 ByVal dtmMes As Date,
	 ByVal tipoParcelasCred As String) As Double
		' An empty tipoParcelasCred falls back to the configured discount types; either way it
		' must be a comma-separated list of quoted SQL literals, the shape
		' RetornaTiposParcelasFinImobParcelasPosPreDeDesconto produces.
		Try
			If String.IsNullOrEmpty(tipoParcelasCred) Then
				tipoParcelasCred = RetornaTiposParcelasFinImobParcelasPosPreDeDesconto(empresa, obra)
			End If

			'Se não houver parcelas de crédito por correção monetária
			If String.IsNullOrEmpty(tipoParcelasCred) Then
				Return 0
			End If

			' The new instance is replaced by the query result; the GerVenda manager is disposed
			' as soon as the call returns.
			Dim recParcelas As New Recebidas()
			Using gerenciadorVenda As New GerVenda()
				recParcelas = gerenciadorVenda.ConsultarParcelasCreditoCorrVendaPorTipoMes(empresa, obra, venda, tipoParcelasCred, dtmMes)
			End Using

			If recParcelas.DefaultView Is Nothing OrElse recParcelas.RowCount = 0 OrElse (recParcelas.DefaultView IsNot Nothing AndAlso recParcelas.DefaultView.EOF) Then
				Return 0
			End If

			Dim parcelasRmem As List(Of RecebidasInfo) = recParcelas.GetToList(Of RecebidasInfo)()

			' Only Valor_Rec is summed, with none of the interest, fine or discount columns that
			' BuscaValorDeResFinDaVenda adds up.
			Return parcelasRmem.Select(Function(s) s.Valor_Rec).Sum()
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <notes>Utilizado na aba resumo do fluxo de gastos</notes>
	Public Function BuscaValorDeCreditoCorrecaoDaVenda(
	 ByVal empresa As Integer,
	 ByVal obra As String,
	 ByVal venda As Integer,
	 ByVal tipoParcelasCred As String) As Double
		' Same type-list fallback as the monthly variant, but the total comes straight from
		' GerVenda without filtering by month.
		Try
			If String.IsNullOrEmpty(tipoParcelasCred) Then
				tipoParcelasCred = RetornaTiposParcelasFinImobParcelasPosPreDeDesconto(empresa, obra)
			End If

			'Se não houver parcelas de crédito por correção monetária
			If String.IsNullOrEmpty(tipoParcelasCred) Then
				Return 0
			End If
			Using gerenciadorVenda As New GerVenda()
				Return gerenciadorVenda.SomarParcelasReceberRecebidaVendaPorTipo(empresa, obra, venda, tipoParcelasCred)
			End Using
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Builds a comma-separated list of quoted installment types flagged with Desconto = 1,
	''' pre-financing types first, then post-financing. Example: pre type A and post types B and C
	''' give 'A','B','C'. Duplicates across the two tables are kept.
	''' </summary>
	Public Function RetornaTiposParcelasFinImobParcelasPosPreDeDesconto(ByVal empresa As Integer, ByVal obra As String) As String
		Try
			'Pegar o desconto para credito por correcao monetária
			Dim confRNDescontoCredCorrecaoMonetariaPos As List(Of ConfigGestaoFinImobParcelasPosFinInfo) = RetornaTiposParcelasFinImobParcelasPosFin(empresa, obra)
			Dim confRNDescontoCredCorrecaoMonetariaPre As List(Of ConfigGestaoFinImobParcelasPreFinInfo) = RetornaTiposParcelasFinImobParcelasPreFin(empresa, obra)

			' The loaders have already excluded rows with a null Desconto, so only set values are
			' compared here.
			Dim confRNDescontoCredCorrecaoMonetariaPosFiltrado As List(Of ConfigGestaoFinImobParcelasPosFinInfo) = confRNDescontoCredCorrecaoMonetariaPos.Where(Function(d) d.Desconto_cgpos = 1).ToList()
			Dim confRNDescontoCredCorrecaoMonetariaPreFiltrado As List(Of ConfigGestaoFinImobParcelasPreFinInfo) = confRNDescontoCredCorrecaoMonetariaPre.Where(Function(d) d.Desconto_cgpre = 1).ToList()

			If (confRNDescontoCredCorrecaoMonetariaPosFiltrado.Count + confRNDescontoCredCorrecaoMonetariaPreFiltrado.Count) = 0 Then
				' When nothing matches, a single empty literal is returned so that an IN (...)
				' built from it stays valid SQL.
				Return "''"
			Else
				Dim strTiposParcelasCred As New List(Of String)

				If confRNDescontoCredCorrecaoMonetariaPreFiltrado.Count > 0 Then
					strTiposParcelasCred.AddRange(confRNDescontoCredCorrecaoMonetariaPreFiltrado.Select(Function(t) String.Format("'{0}'", TextoSql(t.TipoPar_cgpre))).ToList())
				End If

				If confRNDescontoCredCorrecaoMonetariaPosFiltrado.Count > 0 Then
					strTiposParcelasCred.AddRange(confRNDescontoCredCorrecaoMonetariaPosFiltrado.Select(Function(t) String.Format("'{0}'", TextoSql(t.TipoPar_cgpos))).ToList())
				End If

				Return String.Join(",", strTiposParcelasCred.ToArray())
			End If
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Complement of the discount list: types whose Desconto is any set value other than 1. Rows
	''' with a null Desconto were dropped by the loaders, so they appear in neither list.
	''' </summary>
	Public Function RetornaTiposParcelasFinImobParcelasPosPreNaoEhDesconto(ByVal empresa As Integer, ByVal obra As String) As String
		Try
			'Pegar o desconto para credito por correcao monetária
			Dim confRNDescontoCredCorrecaoMonetariaPos As List(Of ConfigGestaoFinImobParcelasPosFinInfo) = RetornaTiposParcelasFinImobParcelasPosFin(empresa, obra)
			Dim confRNDescontoCredCorrecaoMonetariaPre As List(Of ConfigGestaoFinImobParcelasPreFinInfo) = RetornaTiposParcelasFinImobParcelasPreFin(empresa, obra)

			Dim confRNDescontoCredCorrecaoMonetariaPosFiltrado As List(Of ConfigGestaoFinImobParcelasPosFinInfo) = confRNDescontoCredCorrecaoMonetariaPos.Where(Function(d) d.Desconto_cgpos <> 1).ToList()
			Dim confRNDescontoCredCorrecaoMonetariaPreFiltrado As List(Of ConfigGestaoFinImobParcelasPreFinInfo) = confRNDescontoCredCorrecaoMonetariaPre.Where(Function(d) d.Desconto_cgpre <> 1).ToList()

			If (confRNDescontoCredCorrecaoMonetariaPosFiltrado.Count + confRNDescontoCredCorrecaoMonetariaPreFiltrado.Count) = 0 Then
				Return "''"
			Else
				Dim strTiposParcelasCred As New List(Of String)

				If confRNDescontoCredCorrecaoMonetariaPreFiltrado.Count > 0 Then
					strTiposParcelasCred.AddRange(confRNDescontoCredCorrecaoMonetariaPreFiltrado.Select(Function(t) String.Format("'{0}'", TextoSql(t.TipoPar_cgpre))).ToList())
				End If

				If confRNDescontoCredCorrecaoMonetariaPosFiltrado.Count > 0 Then
					strTiposParcelasCred.AddRange(confRNDescontoCredCorrecaoMonetariaPosFiltrado.Select(Function(t) String.Format("'{0}'", TextoSql(t.TipoPar_cgpos))).ToList())
				End If

				Return String.Join(",", strTiposParcelasCred.ToArray())
			End If
		Catch ex As Exception
			Throw
		End Try
	End Function

#End Region

#Region "Metodos Privados"

	''' <summary>
	''' Runs the SQL built below through a ConfigGestaoFinImob repository; the Using block disposes
	''' that repository once Return leaves it.
	''' </summary>
	Private Function BuscarVendasDaEmpresaEObraDaConfiguracao(ByVal empresa As String, ByVal obra As String, ByVal configCobranca As Byte, Optional ByVal venda As Integer = 0) As UAUADODB.Recordset
		Try
			Using confGestaoRN = New Talledex.UAU.Repositorio.ConfigGestaoFinImob()

				Return confGestaoRN.ExecuteSql(BuscarVendasDaEmpresaEObraDaConfiguracaoSQL(empresa, obra, configCobranca, venda))

			End Using
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Gathers sale keys from three sources, giving them the same columns; only
	''' VendasFinanciamentoImobiliario supplies a signing date. The join to ContasReceber keeps only
	''' sales that have open installments of the configured financing types, and UNION plus DISTINCT
	''' remove repeated rows.
	''' </summary>
	Private Function BuscarVendasDaEmpresaEObraDaConfiguracaoSQL(ByVal empresa As String, ByVal obra As String, ByVal configCobranca As Byte, Optional ByVal venda As Integer = 0) As String

		Try
			Dim tiposDeParcelas As String = String.Empty

			Dim strSQL As New System.Text.StringBuilder

			'Buscar as configurações da empresa e obras
			tiposDeParcelas = BuscarTodosTiposDeParcelasDeFinanciamentoConfiguradas(empresa, obra)

			' tiposDeParcelas goes into IN without escaping, so it must already be a quoted,
			' comma-separated list; the company is compared as a quoted string.
			strSQL.Append(String.Format("
                            SELECT DISTINCT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.DataAssinatura_vfi 
                                FROM (
                                    SELECT Empresa_ven,  Obra_Ven,  Num_Ven,    NULL AS DataAssinatura_vfi
                                    FROM Vendas
                                    UNION 
                                    SELECT Empresa_vrec, Obra_VRec, Num_VRec,   NULL AS DataAssinatura_vfi
                                    FROM VendasRecebidas
                                    UNION 
                                    SELECT Empresa_vfi,  Obra_vfi,  NumVen_vfi, DataAssinatura_vfi
                                    FROM VendasFinanciamentoImobiliario
                                    ) AS Vendas 
                                INNER JOIN ContasReceber 
                                ON  Vendas.Empresa_ven = ContasReceber.Empresa_prc 
                                AND Vendas.Obra_Ven    = ContasReceber.Obra_Prc 
                                AND Vendas.Num_Ven     = ContasReceber.NumVend_prc 
                                WHERE  ContasReceber.Tipo_Prc IN  ({0}) 
                                AND ContasReceber.Empresa_prc = '{1}' 
                                AND ContasReceber.Obra_Prc    ='{2}'", tiposDeParcelas, TextoSql(empresa), TextoSql(obra)))

			'Caso a configuração de cobrança selecionada pelo usuário for a cobrança das vendas que não foram assinadas, retirar do SQL, as vendas assinadas.
			Select Case configCobranca
				' A sale found in Vendas and in VendasFinanciamentoImobiliario yields two rows,
				' one with a NULL date and one with a date. Case 0 keeps the dated row. Case 1
				' needs NOT EXISTS to drop such a sale entirely rather than keep its NULL row from
				' Vendas. Any other value adds no signing filter.
				Case 0 'Somente Assinados
					strSQL.AppendLine("    AND Vendas.DataAssinatura_vfi IS NOT NULL ")
				Case 1 'Somente não assinados
					strSQL.AppendLine("    AND Vendas.DataAssinatura_vfi IS NULL ")
					strSQL.AppendLine("    AND NOT EXISTS (SELECT 1 FROM VendasFinanciamentoImobiliario WHERE Empresa_vfi = Vendas.Empresa_ven AND Obra_vfi = Vendas.Obra_Ven AND NumVen_vfi = Vendas.Num_Ven AND DataAssinatura_vfi IS NOT NULL) ")
			End Select

			' A venda of 0, the default, leaves the query over all sales of the company and
			' project.
			If venda <> 0 Then
				strSQL.AppendLine(String.Format("    AND ContasReceber.NumVend_prc = '{0}' ", venda))
			End If

			Return strSQL.ToString
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Doubles single quotes so a value can sit inside a SQL string literal, for example d'Agua
	''' becomes d''Agua; Convert.ToString turns Nothing into an empty string.
	''' </summary>
	Private Shared Function TextoSql(ByVal valor As Object) As String
		Return Convert.ToString(valor).Replace("'", "''")
	End Function
#End Region

#End Region

End Class
End Namespace
