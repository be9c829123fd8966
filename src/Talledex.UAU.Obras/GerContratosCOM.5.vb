' Builds SQL text for the links between contract items and plan entries (ContratoPL, ItensContSI)
' and computes linked, approved, available and paid amounts from it. RetornaConsultaSisContrato
' and RetornaSqlAprovadoItensContSi only return SQL strings for callers to run.
' BuscarTotalVinculado, BuscarValDisponivelSIPend and RetornaValorPagoItemProcSi run their queries
' through repository objects and return a Double. BuscarValDisponivelSIPend calls
' BuscarTotalVinculado twice, once for the other contracts and once for the current one, and
' subtracts both results from the pending verba. Filter values are joined straight into the SQL
' text, with single quotes doubled in string values.
Partial Public Class GerContratosCOM
	''' <summary>
	''' Picks one of four queries. blnTabelaTemporaria chooses between the session temp tables
	''' #itenscontsi/#itensvinculo and the permanent tables. lngItemContrato &gt; 0 chooses a
	''' per-item query that works out the approved value live through strAprovado; otherwise the
	''' approved value already stored on each plan row is read.
	''' </summary>
	Private Function RetornaConsultaSisContrato(Optional blnTabelaTemporaria As Boolean = False, Optional lngEmpresa As Integer = 0, Optional lngContrato As Integer = 0, Optional lngItemContrato As Integer = 0) As String
		Try
			Dim strSelect As String

			' Two OUTER APPLY blocks correlated to an outer table aliased "itens", so they only
			' work inside the per-item queries below. AdiantSI sums the AdContSi advances for the
			' row's full plan key, and is NULL when there are none. TABVINC sums Preco_itsi over
			' process items linked to the same plan key. COALESCE makes it 0 when there are none.
			' The LEFT JOIN source unions Dados_Proc and ContasPagas process headers, so a process
			' found in both counts once.
			Dim strAprovado = "OUTER APPLY (
                                    SELECT SUM(AdContSi.Preco_AdSi) AS val_ad
                                    FROM   AdContSi
                                    WHERE  AdContSi.Empresa_AdSi = empresa_itsi
                                           AND AdContSi.NumContrato_AdSi = contrato_itsi
                                           AND AdContSi.ItemCont_AdSi = item_itsi
                                           AND AdContSi.Obra_AdSi = obra_itsi
                                           AND AdContSi.InsumoPL_AdSi = ins_itsi
                                           AND AdContSi.Comp_AdSi = serv_itsi
                                           AND AdContSi.Item_AdSi = itempl_itsi
                                           AND AdContSi.Prod_AdSi = produto_itsi
                                           AND AdContSi.Contrato_AdSi = contratopl_itsi
                                           AND adcontsi.ItemCont_AdSi = Item_itsi
                                )         AS AdiantSI 
                                OUTER APPLY (
                                    SELECT COALESCE(SUM(Preco_itsi), 0) Valor_Aprov
                                    FROM   ItensContrato ic
                                           INNER JOIN ItensContSi ics
                                                ON  ics.empresa_itsi = ic.Empresa_itens
                                                AND ics.contrato_itsi = ic.Contrato_itens
                                                AND ics.item_itsi = ic.Item_itens
                                           LEFT JOIN (SELECT dp.Empresa_proc, dp.Obra_Proc, dp.Num_Proc, dp.Contrato_Proc
						                                FROM Dados_Proc AS dp
						                                UNION 
						                                SELECT cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, cp.Contrato_Pag
						                                FROM ContasPagas AS cp
						                                GROUP BY cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, cp.Contrato_Pag) Dados_proc
                                                ON  empresa_proc = empresa_itens
                                                AND contrato_proc = contrato_itens
                                           LEFT JOIN Itens_Proc ip
                                                ON  ip.Empresa_item = ic.Empresa_itens
                                                AND ip.CodInsProc_Item = ic.Serv_itens
                                                AND ip.ItemContProc_Item = ic.Item_itens
                                                AND ip.NumProc_Item = Num_proc
                                                AND ObraProc_item = Obra_proc
                                           LEFT JOIN ItemProcSI ips
                                                ON  ips.empresa_itsi = ip.Empresa_item
                                                AND ips.NumProc_itsi = ip.NumProc_Item
                                                AND ips.obra_itsi = ip.ObraProc_Item
                                                AND ips.InsumoProc_itsi = ip.CodInsProc_Item
                                                AND ics.empresa_itsi = ips.empresa_itsi
                                                AND ics.contratopl_itsi = ips.contrato_itsi
                                                AND ics.ins_itsi = ips.InsumoPL_itsi
                                                AND ics.obra_itsi = ips.obra_itsi
                                                AND ics.serv_itsi = ips.Comp_itsi
                                                AND ics.itempl_itsi = ips.item_itsi
                                                AND ics.produto_itsi = ips.Prod_itsi
                                    WHERE  ics.empresa_itsi = itens.empresa_itsi
                                           AND ics.contrato_itsi = itens.contrato_itsi
                                           AND ics.item_itsi = itens.item_itsi
                                           AND ics.obra_itsi = itens.obra_itsi
                                           AND ics.ins_itsi = itens.ins_itsi
                                           AND ics.serv_itsi = itens.serv_itsi
                                           AND ics.itempl_itsi = itens.itempl_itsi
                                           AND ics.produto_itsi = itens.produto_itsi
                                           AND ics.contratopl_itsi = itens.contratopl_itsi
                                )         AS TABVINC"

			' Temp tables prefixed with # exist only in the connection session that created them,
			' so this branch needs #itenscontsi and #itensvinculo to be built earlier on the same
			' connection.
			If blnTabelaTemporaria Then
				If lngItemContrato > 0 Then
					' Keeps only item rows with a matching #itensvinculo entry on all five plan
					' keys. Approved is TABVINC plus advances, with NULL turned into 0.
					' totalvinculado is the sum of total_itsi over every row of the same company,
					' contract and item.
					strSelect = " SELECT contratopl_itsi as contrato_contpl, produto_itsi As produto_contpl, serv_itsi AS serv_contpl, ins_itsi AS ins_contpl, itempl_itsi AS item_contpl, " &
																	" total_itsi AS valorvinc_contpl, " &
																	" ISNULL((TABVINC.Valor_Aprov + ISNULL(AdiantSI.val_ad, 0)), 0) ValorAprov_contpl, " &
																	" (SELECT SUM(itsi.total_itsi) FROM #itenscontsi AS itsi WHERE itsi.empresa_itsi = itens.empresa_itsi" &
																	" AND itsi.contrato_itsi = itens.contrato_itsi AND itsi.item_itsi = itens.item_itsi) AS totalvinculado " &
																	" FROM #itenscontsi itens INNER JOIN #itensvinculo " &
																	" ON ins_itsi = ins_tmp AND produto_itsi = produto_tmp AND itempl_itsi = itempl_tmp AND serv_itsi = serv_tmp AND contratopl_itsi = contrato_tmp " &
						strAprovado &
						" WHERE empresa_itsi = " & lngEmpresa & " AND contrato_itsi = " & lngContrato & " AND item_itsi = " & lngItemContrato
				Else
					' Reads #itensvinculo as it is, using its precomputed saldo_tmp. lngEmpresa
					' and lngContrato are not applied here, and totalvinculado sums valorvinc_tmp
					' over the whole temp table.
					strSelect = " SELECT ins_tmp AS ins_contpl, produto_tmp AS produto_contpl, itempl_tmp AS item_contpl, serv_tmp AS serv_contpl, " &
																	"contrato_tmp AS contrato_contpl, " &
																	" valorvinc_tmp AS valorvinc_contpl, " &
																	" ISNULL(valoraprov_tmp, 0) AS valoraprov_contpl, " &
																	" saldo_tmp AS saldo, " &
																	" ( SELECT SUM(valorvinc_tmp) FROM #itensvinculo AS iv " &
																	" ) AS totalvinculado " &
																	" FROM #itensvinculo "
				End If
			Else
				If lngItemContrato > 0 Then
					' The INNER JOIN to ContratoPL on company, contract and the plan keys drops
					' item rows that have no ContratoPL link.
					strSelect = "SELECT ContratoPl_itsi AS Contrato_contpl, Produto_itsi AS Produto_ContPl, Serv_itsi AS Serv_ContPl, Ins_itsi AS Ins_ContPl, ItemPL_itsi AS Item_ContPl, Total_itsi AS ValorVinc_contpl, " &
																	"ISNULL((TABVINC.Valor_Aprov + ISNULL(AdiantSI.val_ad, 0)), 0) ValorAprov_contpl, " &
																	" (SELECT SUM(ITSI.Total_itsi) FROM ItensContSI AS ITSI WHERE ITSI.Empresa_itsi = itens.Empresa_itsi AND ITSI.Contrato_itsi = itens.Contrato_itsi AND ITSI.Item_itsi = itens.Item_itsi) AS TotalVinculado FROM ItensContSI itens " &
																	" INNER JOIN ContratoPL ON Empresa_itsi = Empresa_contpl AND Contrato_itsi = CodCont_contpl AND ContratoPL_itsi = Contrato_contpl AND Produto_itsi = Produto_contpl AND ItemPL_itsi = Item_contpl AND Serv_itsi = Serv_contpl AND Ins_itsi = Ins_contpl " &
						strAprovado &
																	" WHERE Empresa_itsi = " & lngEmpresa & " AND Contrato_itsi = " & lngContrato & " AND Item_itsi = " & lngItemContrato
				Else
					' Per contract, Saldo is computed row by row as linked minus approved, with
					' NULL approved taken as 0. TotalVinculado is the linked sum across every
					' ContratoPL row of the same company and contract.
					strSelect = "SELECT Contrato_contpl, Produto_ContPl, Serv_ContPl, Ins_ContPl, Item_ContPl, ValorVinc_ContPl, ISNULL(ValorAprov_ContPl, 0) ValorAprov_ContPl, (ValorVinc_ContPl - ISNULL(ValorAprov_ContPl, 0)) AS Saldo, " &
	"(     SELECT SUM(CPL.ValorVinc_ContPl) FROM ContratoPL AS CPL     WHERE CPL.Empresa_contpl = ContratoPL.Empresa_contpl        " &
										"AND CPL.CodCont_contpl = ContratoPL.CodCont_contpl ) AS TotalVinculado " &
	"FROM ContratoPl " &
										" WHERE Empresa_ContPl = " & lngEmpresa & " AND CodCont_ContPl = " & lngContrato
				End If
			End If
			' Only the per-item queries lack a saldo column, so they are wrapped to add one. Here
			' saldo is the item-wide TotalVinculado minus the row's approved value. Example:
			' TotalVinculado 1000 and ValorAprov_contpl 300 give saldo 700.
			If lngItemContrato > 0 Then
				strSelect = String.Format("SELECT *, TotalVinculado - ValorAprov_contpl saldo FROM ({0}) itens", strSelect)
			End If
			RetornaConsultaSisContrato = strSelect

		Catch ex As Exception

			' Rethrows the original exception with its stack intact; the Catch blocks in the other
			' methods behave the same way.
			Throw
		End Try
	End Function
	''' <summary>
	''' Returns only the TABVINC OUTER APPLY fragment, using the view vwdadosproc as process source.
	''' It is correlated to an outer table named Itenscontsi, so the caller's FROM must use that
	''' name or alias. The trailing vbCrLf lets the next clause be appended directly.
	''' </summary>
	Public Function RetornaSqlAprovadoItensContSi() As String
		Try
			Return "     OUTER APPLY (SELECT COALESCE(SUM(Preco_itsi), 0) Valor_Aprov " &
							"                    FROM ItensContrato ic " &
							"         INNER JOIN ItensContSi ics " &
							"               ON  ics.empresa_itsi = ic.Empresa_itens " &
							"               AND ics.contrato_itsi = ic.Contrato_itens " &
							"               AND ics.item_itsi = ic.Item_itens " &
							"         LEFT JOIN vwdadosproc " &
							"               ON  empresa_dproc = empresa_itens " &
							"               AND contrato_dproc = contrato_itens " &
							"         LEFT JOIN Itens_Proc ip " &
							"               ON  ip.Empresa_item = ic.Empresa_itens " &
							"               AND ip.CodInsProc_Item = ic.Serv_itens " &
							"               AND ip.ItemContProc_Item = ic.Item_itens " &
							"               AND ip.NumProc_Item = NumProc_dproc " &
							"               AND ObraProc_item = Obra_dproc " &
							"         LEFT JOIN ItemProcSI ips " &
							"          ON  ips.empresa_itsi = ip.Empresa_item " &
							"          AND ips.NumProc_itsi = ip.NumProc_Item " &
							"          AND ips.obra_itsi = ip.ObraProc_Item " &
							"          AND ips.InsumoProc_itsi = ip.CodInsProc_Item " &
							"          AND ics.empresa_itsi = ips.empresa_itsi " &
							"          AND ics.contratopl_itsi = ips.contrato_itsi " &
							"          AND ics.ins_itsi = ips.InsumoPL_itsi " &
							"          AND ics.obra_itsi = ips.obra_itsi " &
							"          AND ics.serv_itsi = ips.Comp_itsi " &
							"          AND ics.itempl_itsi = ips.item_itsi " &
							"          AND ics.produto_itsi = ips.Prod_itsi " &
							"        WHERE ics.empresa_itsi = Itenscontsi.empresa_itsi " &
							"          AND ics.contrato_itsi = Itenscontsi.contrato_itsi " &
							"          AND ics.item_itsi = Itenscontsi.item_itsi " &
							"          AND ics.obra_itsi = Itenscontsi.obra_itsi " &
							"          AND ics.ins_itsi = Itenscontsi.ins_itsi " &
							"          AND ics.serv_itsi = Itenscontsi.serv_itsi " &
							"          AND ics.itempl_itsi = Itenscontsi.itempl_itsi " &
							"          AND ics.produto_itsi = Itenscontsi.produto_itsi " &
							"          AND ics.contratopl_itsi = Itenscontsi.contratopl_itsi " &
							") AS TABVINC " & vbCrLf
		Catch ex As Exception

			Throw
		End Try
	End Function

	'Nesta função são passados como parâmetros:
	'o empresa, obra, insumo, serviço, item, contrato de contrato e número do contrato do item de contrato a ser
	'verificado, função utilizada na classe InsumosItemContrato  e ItensContrato
	Private Function BuscarValDisponivelSIPend(ByVal lngEmpresa As Integer, ByVal strObra As String, ByVal lngContratoPl As Integer, ByVal lngProduto As Integer, ByVal strServVinc As String, ByVal strInsVinc As String, ByVal strItem As String, ByVal lngContrato As Integer, ByVal blnTelaManutencao As Boolean) As Double
		Dim recordSet As UAUADODB.Recordset
		Dim dblTotalVinc As Double
		Dim strComp As String
		Dim contratoRepositorio As New Repositorio.Contratos


		Try
			' blnDifCont True turns the contract filter into "<>", so this call gives
			' linked-minus-approved across every other contract of the obra for the same plan
			' entry. It always reads ContratoPL.
			dblTotalVinc = BuscarTotalVinculado(EnTipoSI.Verba, Trim(strObra), strServVinc, strInsVinc, strItem, lngContratoPl, lngProduto, lngContrato, True, EnTipoRetornoValorVincCont.SaldoVinculado, False, lngEmpresa, "", True, False)
			' Adds the same balance for this contract only. When blnTelaManutencao is True the
			' figures come from #itensvinculo, where company, obra and contract filters are not
			' applied.
			dblTotalVinc = dblTotalVinc + BuscarTotalVinculado(EnTipoSI.Verba, Trim(strObra), strServVinc, strInsVinc, strItem, lngContratoPl, lngProduto, lngContrato, False, EnTipoRetornoValorVincCont.SaldoVinculado, False, lngEmpresa, "", True, blnTelaManutencao)

			' Builds a query that sums quantity times price of the pending SiPend rows for this
			' plan entry. The sum is limited to inputs with TPagto_insM = 1 and G1G2_ins = 2 and
			' returned as column Verba.
			strComp = Obras.MobileIntegration.Utilitarios.UAUObras.ConsultarInsumosPL(Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.EnumCompIns, lngEmpresa, Trim(strObra), strInsVinc,
								 "", strItem, strServVinc, lngProduto, lngContratoPl, " ISNULL(SUM(COALESCE(SiPend.Qdade_si,0) * COALESCE(SiPend.Preco_si,0)), 0) as Verba",
								 " AND InsumoMes.TPagto_insM = 1 AND Insumos.G1G2_ins = 2", "", "", False, True, True, True,
								 Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER,
								 Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.Relacionamentos.RetornarJOIN(Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABJOINS.CompIns_Com_SiPend,
																																								   Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, "", "", ""),
								 False, False, False, False, "", "")

			recordSet = contratoRepositorio.LoadSqlRecordset(strComp)
			' If the query returns no row the function returns 0, the default Double. Otherwise it
			' returns verba minus the total linked balance, rounded to 2 places with midpoint away
			' from zero. Example: Verba 5000, other contracts 1200, this contract 800 gives 3000.
			If Not recordSet.EOF Then
				BuscarValDisponivelSIPend = Comp.MetodosGerais.Round(CDbl(recordSet.Fields("Verba").Value - dblTotalVinc), 2, MidpointRounding.AwayFromZero)
			End If
			contratoRepositorio.Dispose()

			Return BuscarValDisponivelSIPend
		Catch ex As Exception

			Throw
		End Try
	End Function
	''' <summary>
	''' Without Verba the result depends on blnTelaCont. Verba reads ContratoPL or #itensvinculo
	''' sums. blnTelaCont True sums quantities of SI order items. Any other case returns 0, because
	''' neither branch assigns the result.
	''' </summary>
	Public Function BuscarTotalVinculado(ByVal bytTipo As EnTipoSI, ByVal strObra As String, Optional ByVal strServico As String = "", Optional ByVal strInsumo As String = "", Optional ByVal strItem As String = "",
																					 Optional ByVal lngContrato As Integer = 0, Optional ByVal lngProduto As Integer = 0, Optional ByVal lngNumContrato As Integer = 0, Optional ByVal blnDifCont As Boolean = False,
																					 Optional ByVal tipoRetorno As EnTipoRetornoValorVincCont = EnTipoRetornoValorVincCont.SaldoVinculado, Optional ByVal blnTelaCont As Boolean = False, Optional ByVal intEmpresa As Integer = -1,
																					 Optional ByVal strMes As String = "", Optional ByVal blnTPagtoMedicao As Boolean = True, Optional ByVal utilizarTemporaria As Boolean = False) As Double
		Dim recordSet As UAUADODB.Recordset
		Dim strSelect As String
		Dim strWhere, strJoin As String
		Dim contPLRepositorio As New Repositorio.ContratoPl


		If bytTipo = EnTipoSI.Verba Then
			' ISNULL and CAST make the aggregate return 0 instead of NULL when no row matches. An
			' aggregate with no GROUP BY always yields one row.
			strSelect = "SELECT CAST(ISNULL(SUM(ValorVinc_ContPl), 0) AS NUMERIC(18, 2)) AS ValorVinculado, CAST(ISNULL(SUM(ValorAprov_ContPl), 0) AS NUMERIC(18, 2)) AS ValorAprovado"

			' "WHERE 1=1" lets every later filter be appended starting with " AND ".
			strSelect &=
					$" From {If(utilizarTemporaria, "#itensvinculo", "ContratoPL")} " &
					"WHERE 1=1 "
			' Company, obra and contract-number filters are applied only to ContratoPL. In temp
			' mode every #itensvinculo row that passes the remaining filters is summed.
			If utilizarTemporaria = False Then
				strSelect &=
						" AND Empresa_ContPl = " & intEmpresa &
						" AND Obra_ContPl = '" & Replace(strObra, "'", "''") & "'"
				' lngNumContrato 0 means no contract filter. Otherwise blnDifCont chooses between
				' "<>" and "=".
				If lngNumContrato <> 0 Then strSelect = strSelect & " AND CodCont_ContPl " & If(blnDifCont = True, " <> ", " = ") & lngNumContrato
			End If
			' An empty string or a zero value skips the filter for that field.
			If strInsumo <> "" Then strSelect = strSelect & " AND Ins_ContPl = '" & Replace(strInsumo, "'", "''") & "'"
			If strServico <> "" Then strSelect = strSelect & " AND Serv_ContPl = '" & Replace(strServico, "'", "''") & "'"
			If strItem <> "" Then strSelect = strSelect & " AND Item_ContPl = '" & Replace(strItem, "'", "''") & "'"
			If lngProduto <> 0 Then strSelect = strSelect & " AND Produto_ContPl = " & lngProduto
			If lngContrato <> 0 Then strSelect = strSelect & " AND Contrato_ContPl = " & lngContrato

			If utilizarTemporaria Then
				' Maps ContratoPL column names to temp-table names. The whole statement, quoted
				' values included, is uppercased first. ITEM_CONTPL becomes ITEMPL_TMP before any
				' other _CONTPL becomes _TMP, for example VALORVINC_CONTPL becomes VALORVINC_TMP.
				' In the reverse order Item_ContPl would end up as ITEM_TMP.
				strSelect = strSelect.ToUpper().Replace("Item_ContPL".ToUpper(), "itempl_tmp".ToUpper()).Replace("_ContPL".ToUpper(), "_tmp".ToUpper())
			End If
			recordSet = contPLRepositorio.LoadSqlRecordset(strSelect)

			If Not recordSet.EOF Then
				' SaldoVinculado is linked minus approved. Example: ValorVinculado 1000 and
				' ValorAprovado 250 give 750. A tipoRetorno not listed leaves the result 0.
				Select Case tipoRetorno
					Case EnTipoRetornoValorVincCont.Aprovado
						BuscarTotalVinculado = Comp.MetodosGerais.Dec(recordSet.Fields("ValorAprovado").Value)
					Case EnTipoRetornoValorVincCont.SaldoVinculado
						BuscarTotalVinculado = Comp.MetodosGerais.Dec(recordSet.Fields("ValorVinculado").Value) - Comp.MetodosGerais.Dec(recordSet.Fields("ValorAprovado").Value)
					Case EnTipoRetornoValorVincCont.Vinculado
						BuscarTotalVinculado = Comp.MetodosGerais.Dec(recordSet.Fields("ValorVinculado").Value)
				End Select
			End If
		ElseIf (blnTelaCont = True) Then
			' When the order unit equals the plan unit of a ConversaoUnid row, the quantity is
			' multiplied by Fator_cu. Example: Qtde_pedsi 10 with Fator_cu 2 counts as 20. With no
			' conversion row it is summed unchanged.
			strSelect = "SUM(CASE WHEN [UnidPL_cu]=[Unid_temp] THEN (Qtde_pedsi * ([Fator_cu])) ELSE Qtde_pedsi END) as SomaQtdeCot"
			strJoin = Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.Relacionamentos.RetornarJOIN(Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABJOINS.ItemPedSI_Com_Insumos,
										 Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, "", "", "") &
									Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.Relacionamentos.RetornarJOIN(Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABJOINS.ItemPedSI_Com_InsumoMes,
										Obras.MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, "", "", "") &
									" LEFT OUTER JOIN ConversaoUnid ON ItensCot_temp.Unid_temp = ConversaoUnid.UnidPL_cu AND Insumos.Unid_ins = ConversaoUnid.UnidConvertida_cu"
			' Keeps only non-excluded order rows below stage 5 whose input has G1G2_ins = 1.
			' blnTPagtoMedicao also requires TPagto_insm = 1.
			strWhere = "AND Excluido_Temp = 0 AND Estagio_Temp < 5 AND G1G2_ins = 1"
			If blnTPagtoMedicao = True Then
				strWhere = strWhere & " AND TPagto_insm = 1"
			End If
			strSelect = Obras.MobileIntegration.Utilitarios.UAUObras.ConsultarItensDoPedido(EnumTipoPedido.SI, intEmpresa, strObra, "", 0, 0, strInsumo, strMes, strItem, strServico, lngProduto, lngContrato,
											strSelect, strWhere, "", "", strJoin, "")
			recordSet = contPLRepositorio.LoadSqlRecordset(strSelect)
			If Not recordSet.EOF Then
				BuscarTotalVinculado = Comp.MetodosGerais.Dec(recordSet.Fields("SomaQtdeCot").Value)
			End If
		End If
		BuscarTotalVinculado = BuscarTotalVinculado
	End Function

	''' <summary>Retorna o valor pago a partir das medições nos processos amarradas com determinada obra e contrato e item de contrato</summary>
	''' <param name="empresa">Empresa</param>
	''' <param name="obra">Obra</param>
	''' <param name="contrato">Contrato</param>
	''' <param name="codigoItemContrato">Itens do contrato</param>
	''' <param name="InsPL">Insumo do PL</param>
	''' <param name="compPl">Servico do PL</param>
	''' <param name="produtoPL">Produto do PL</param>
	''' <param name="contratoPL">Contrato do PL</param>
	''' <param name="itemPL">Item do PL</param>
	''' <remarks>Este método foi criado para que fosse possível exibir uma validação sobre a Quantidade Total Comprada e a Quantidade Prevista</remarks>
	Public Function RetornaValorPagoItemProcSi(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer,
																						 ByVal codigoItemContrato As String, Optional ByVal InsPl As String = "",
																						 Optional ByVal compPl As String = "", Optional ByVal produtoPL As Integer = 0,
																						 Optional ByVal contratoPL As Integer = 0, Optional ByVal itemPL As String = "",
																						 Optional ByVal medicao As Integer = 0, Optional ByVal numItemCont As Integer = 0) As Double
		Dim objBuilder As New System.Text.StringBuilder
		Dim ItemProcSi As New Repositorio.ItemProcSI
		Try
			' TABELA lists process headers that have a measurement code or document/process type
			' 7. It draws from Dados_Proc rows having a parcel with status 0, 1 or 3, and from
			' ContasPagas. UNION removes duplicates so each process counts once. The process items
			' are then joined and Qtde_ItSi times Preco_ItSi is summed for the given company, obra
			' and contract.
			objBuilder.AppendLine(String.Format("SELECT CAST(SUM(Qtde_ItSi * Preco_ItSi) AS NUMERIC(18,2)) AS ValorPago  
             FROM (SELECT Dados_Proc.Empresa_proc AS Empresa, Dados_Proc.Obra_proc AS Obra, Dados_Proc.Num_proc AS Processo, Dados_Proc.Contrato_proc AS Contrato, Dados_Proc.CodMed_proc AS Medicao 
                    FROM Dados_Proc 
                    INNER JOIN Parc_proc  
                       ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc  
                       AND Dados_Proc.Obra_proc = Parc_Proc.Obra_proc 
                       AND Dados_Proc.Num_proc = Parc_Proc.Num_proc 
                    WHERE (Dados_Proc.TipoDoc_Proc = 7 OR COALESCE(Dados_Proc.CodMed_Proc,0) <> 0) 
                       AND Parc_Proc.StatusParc_proc IN (0,1,3)  
                   GROUP BY Dados_Proc.Empresa_proc, Dados_Proc.Obra_proc, Dados_Proc.Num_proc, Dados_Proc.Contrato_proc, Dados_Proc.CodMed_proc 
                   UNION 
                   SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, Contrato_pag AS Contrato, CodMed_pag AS Medicao 
                   FROM ContasPagas 
                   WHERE (TipoProc_pag = 7 OR COALESCE(CodMed_Pag,0) <> 0) 
                   GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, CodMed_pag 
                   ) AS TABELA 
             INNER JOIN Itens_Proc 
                ON Itens_Proc.Empresa_item = TABELA.Empresa 
                AND Itens_Proc.NumProc_Item = TABELA.Processo 
                AND Itens_Proc.ObraProc_Item = TABELA.Obra 
             INNER JOIN ItemProcSi 
                ON ItemProcSi.Empresa_ItSi = Itens_Proc.Empresa_item 
                AND ItemProcSi.Obra_Itsi = Itens_Proc.ObraProc_Item 
                And ItemProcSi.NumProc_ItSi = Itens_Proc.NumProc_Item And ItemProcSi.InsumoProc_itSi = Itens_Proc.CodInsProc_item 
             WHERE TABELA.Empresa = {0}
                And TABELA.Obra = '{1}'
                And TABELA.Contrato = {2} ", empresa, Replace(obra, "'", "''"), contrato))

			' Each optional filter below is skipped when its argument is 0 or an empty string.
			If Not medicao = 0 Then
				objBuilder.AppendLine(" AND Medicao = " & medicao)
			End If

			' codigoItemContrato is matched against the process item's input code,
			' InsumoProc_itSi.
			If Not codigoItemContrato = "" Then
				objBuilder.AppendLine(" AND ItemProcSi.InsumoProc_itSi = '" & Replace(codigoItemContrato, "'", "''") & "'")
			End If

			If Not InsPl = "" Then
				objBuilder.AppendLine(" AND ItemProcSi.InsumoPl_ItSi = '" & Replace(InsPl, "'", "''") & "'")
			End If

			If Not compPl = "" Then
				objBuilder.AppendLine(" AND ItemProcSi.Comp_itSi = '" & Replace(compPl, "'", "''") & "'")
			End If

			If Not produtoPL = 0 Then
				objBuilder.AppendLine(" AND ItemProcSi.Prod_itsi = " & produtoPL)
			End If
			If Not contratoPL = 0 Then
				objBuilder.AppendLine(" AND ItemProcSi.Contrato_itsi = " & contratoPL)
			End If
			If Not itemPL = "" Then
				objBuilder.AppendLine(" AND ItemProcSi.Item_itsi = '" & Replace(itemPL, "'", "''") & "'")
			End If

			If Not numItemCont = 0 Then
				objBuilder.AppendLine(" AND Itens_Proc.ItemContProc_Item = " & numItemCont)
			End If
			ItemProcSi.loadDefaultView(objBuilder.ToString)

			' An aggregate query returns one row even with no matches, so a NULL sum normally
			' reaches Comp.MetodosGerais.Dbl. Return 0 covers an empty result.
			If Not ItemProcSi.RowCount = 0 Then
				Return Comp.MetodosGerais.Dbl(ItemProcSi.GetColumn("ValorPago"))
			End If

			Return 0


		Catch ex As Exception

			Throw
		End Try
	End Function
End Class
