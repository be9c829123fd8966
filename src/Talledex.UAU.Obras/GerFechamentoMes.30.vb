' Builds SQL command text for the month-closing routines of GerFechamentoMes, and also reads
' planning data for the following month and queues closing log entries. The SQL builders work as a
' group: each one pastes values into a String.Format template and returns the text. It runs
' nothing, so callers must execute it. Text values go through EscaparAspas, Double values through
' Str, and dates are parsed with CDate and written as MM/dd/yyyy literals.
' MontaListaServicoMesSubsequente and MontaListaInsumosQtdeMesSubsequente turn GerPlanejamento
' query results into typed lists. AddLogFechamentoAutomatico fills _ListaVoltaLogExecucao, which
' GravarLogFechamentoAutomatico then writes.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Extensions.System.Collections.Generic
Imports Talledex.UAU.Helpers.JSON
Imports Talledex.UAU.DAL.Fluent.BasicQuery
Imports Talledex.UAU.Helpers.Extensions.Talledex.UAU.DAL.Selection
Imports Talledex.UAU.Helpers.Extensions.System.Data
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.TeldeLin.API

Partial Public Class GerFechamentoMes

#Region " Métodos Internos "

	''' <summary>
	''' Duplica as aspas simples de um valor textual para uso dentro de literais SQL
	''' </summary>
	Private Shared Function EscaparAspas(ByVal valor As Object) As String
		' Convert.ToString turns Nothing into an empty string, so a null value produces an empty
		' literal. Each single quote is doubled so the value stays inside its quoted literal, e.g.
		' ab'c becomes ab''c.
		Return Convert.ToString(valor).Replace("'", "''")
	End Function

	''' <summary>
	''' Monta o insert ou update da CompIns
	''' </summary>
	''' <param name="complementoWhere">Complemento da cláusula where, incluir o AND antes do parametro</param>
	''' <param name="relacionarComInsumos">Se True, insere o join com a tabela de insumos</param>
	Public Function MontarInsertUpdateCompIns(ByVal Empresa_cins As Integer,
										 Optional ByVal Obra_cins As String = "",
										 Optional ByVal Item_cins As String = "",
										 Optional ByVal Prod_cins As Integer = 0,
										 Optional ByVal Contrato_cins As Integer = 0,
										 Optional ByVal Comp_cins As String = "",
										 Optional ByVal Ins_cins As String = "",
										 Optional ByVal Mes_cins As String = "",
										 Optional ByVal Coef_cins As Double = -1,
										 Optional ByVal CoefOrig_cins As Double = -1,
										 Optional ByVal Preco_cins As Double = -1,
										 Optional ByVal execUpdate As Boolean = True,
										 Optional ByVal complementoWhere As String = "",
										 Optional ByVal relacionarComInsumos As Boolean = False) As String

		' Every builder in this region has a Catch that only rethrows with Throw, which keeps the
		' original stack trace, so callers see the same exception the parsing or formatting
		' raised.
		Try
			Dim FSelect As String
			Dim strComplemento = String.Empty

			' execUpdate chooses the statement: True builds an UPDATE that sets only the supplied
			' values, and False builds an INSERT guarded by a PlanServ check.
			If execUpdate Then
				'UPDATE
				FSelect = "UPDATE CompIns Set "

				'complemento
				If CDec(Coef_cins) > -1 Then
					strComplemento = String.Format(" Coef_cins = {0},", Str(Coef_cins))
				End If
				If CDec(CoefOrig_cins) > -1 Then
					strComplemento = strComplemento & String.Format(" CoefOri_cins = {0},", Str(CoefOrig_cins))
				End If
				If CDec(Preco_cins) > -1 Then
					strComplemento = strComplemento & String.Format(" Preco_cins = {0},", Str(Preco_cins))
				End If
				' Each SET part ends with a comma, so the last character is cut off, e.g. "
				' Coef_cins = 2," becomes " Coef_cins = 2". If Coef, CoefOrig and Preco are all
				' -1, there is nothing to set, and the method returns an empty string instead of
				' an invalid UPDATE, so callers must handle an empty result.
				If Not String.IsNullOrEmpty(strComplemento) Then
					strComplemento = Mid(strComplemento, 1, Len(strComplemento) - 1)
				Else
					Return String.Empty
				End If
				FSelect = FSelect & strComplemento

				' The UPDATE ... FROM join lets complementoWhere filter on Insumos columns. A
				' CompIns row joins its Insumos row by obra, empresa and the insumo code held in
				' Ins_cins.
				If relacionarComInsumos Then
					FSelect = FSelect & " FROM CompIns
                          INNER JOIN Insumos
                                  ON Insumos.Obra_ins = CompIns.Obra_cins
                                 AND Insumos.Empresa_ins = CompIns.Empresa_cins
                                 AND Insumos.Cod_ins = CompIns.Ins_cins "
				End If

				'where
				FSelect = FSelect & String.Format("  WHERE Empresa_cins = {0}  ", Empresa_cins)
				' Only Empresa_cins is always filtered. An empty string or a 0 in the other
				' parameters leaves that column unfiltered, so a call with only the company
				' updates every CompIns row of that company.
				If Not String.IsNullOrEmpty(Obra_cins) Then
					FSelect = FSelect & String.Format(" AND Obra_cins = '{0}' ", EscaparAspas(Obra_cins))
				End If
				If Not String.IsNullOrEmpty(Item_cins) Then
					FSelect = FSelect & String.Format(" AND Item_cins = '{0}' ", EscaparAspas(Item_cins))
				End If
				If Not String.IsNullOrEmpty(Comp_cins) Then
					FSelect = FSelect & String.Format(" AND Comp_cins = '{0}' ", EscaparAspas(Comp_cins))
				End If
				If Not String.IsNullOrEmpty(Ins_cins) Then
					FSelect = FSelect & String.Format(" AND Ins_cins = '{0}' ", EscaparAspas(Ins_cins))
				End If
				If Not Prod_cins = 0 Then
					FSelect = FSelect & String.Format(" AND Prod_cins = {0} ", Prod_cins)
				End If
				If Not Contrato_cins = 0 Then
					FSelect = FSelect & String.Format(" AND Contrato_cins = {0} ", Contrato_cins)
				End If
				If Not String.IsNullOrEmpty(Mes_cins) Then
					' Mes_cins is parsed by CDate using the current culture and rewritten
					' month-first, so a value read as day 5 of month 3 is written as 03/05
					' followed by the year. A string CDate cannot parse throws
					' InvalidCastException.
					FSelect = FSelect & String.Format(" AND Mes_cins = '{0}' ", Format(CDate(Mes_cins), "MM/dd/yyyy"))
				End If
				' Appended word for word, with no escaping, so the caller must begin it with AND
				' and a space.
				If Not String.IsNullOrEmpty(complementoWhere) Then
					FSelect = FSelect & complementoWhere
				End If
			Else
				'INSERT
				FSelect = String.Format("IF EXISTS(SELECT NULL FROM PlanServ WHERE Empresa_pls = {0}
									AND Obra_pls = '{1}'
									AND Item_pls = '{2}'
									AND Mes_pls = '{3}'
									AND Serv_pls = '{4}'
									AND Prod_pls = {5}
									AND Contrato_pls = {6})
						   INSERT INTO CompIns([Empresa_cins],[Obra_cins],[Item_cins],[Prod_cins],[Contrato_cins],[Comp_cins],
                                               [Ins_cins],[Mes_cins],[Coef_cins],[CoefOri_cins],[Preco_cins]) 
                           VALUES({7},'{8}','{9}',{10},{11},'{12}'
                                   ,'{13}','{14}',{15},{16},{17})",
										 Empresa_cins, EscaparAspas(Obra_cins), EscaparAspas(Item_cins), Format(CDate(Mes_cins), "MM/dd/yyyy"), EscaparAspas(Comp_cins), Prod_cins, Contrato_cins,
										 Empresa_cins, EscaparAspas(Obra_cins), EscaparAspas(Item_cins), Prod_cins, Contrato_cins, EscaparAspas(Comp_cins), EscaparAspas(Ins_cins), Format(CDate(Mes_cins), "MM/dd/yyyy"), Str(Coef_cins), Str(CoefOrig_cins), Str(Preco_cins))
			End If

			Return FSelect

		Catch ex As Exception
			Throw

		End Try

	End Function

	''' <summary>
	''' Reads the CompIns recordset from its current position to EOF and leaves the cursor at EOF.
	''' The key joins eight fields with pipes and formats the month as MM/yyyy, so rows that differ
	''' only in the day of the same month share a key. On a duplicate key the first row is kept.
	''' Each value is an anonymous object with Coeficiente and Preco, stored as Object, so readers
	''' need late binding to reach those members.
	''' </summary>
	Private Function MontarDicionarioCompins(repComPins As CompIns) As Dictionary(Of String, Object)
		Dim dicOperacoes = New Dictionary(Of String, Object)()

		Try
			While Not CType(repComPins.DefaultView, UAUADODB.RecordsetClass).EOF
				'chave do dicionario
				Dim chave = $"{repComPins.Empresa_cins}|{repComPins.Obra_cins}|{repComPins.Prod_cins}|{repComPins.Contrato_cins}|{repComPins.Item_cins}|{repComPins.Comp_cins}|{repComPins.Ins_cins}|{repComPins.Mes_cins:MM/yyyy}"

				If Not dicOperacoes.ContainsKey(chave) Then
					dicOperacoes.Add(chave, New With {
												.Coeficiente = repComPins.Coef_cins,
												.Preco = repComPins.Preco_cins
												})
				End If

				repComPins.MoveNext()
			End While

			Return dicOperacoes

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Método que monta o insert/update de itens processados
	''' </summary>
	Public Function MontarInsertUpdateItemProcSI(info As ItemProcSIInfo, update As Boolean) As String
		Try
			Dim FSelect As String

			If update Then
				'update
				FSelect = String.Format("UPDATE ItemProcSI SET Qtde_itsi = {0}, Preco_itsi = {1}, ValDesconto_itsi = {2},
                                                 ValAcrescimo_itsi = {3}, ValParcelaExcluida_itsi = {4}
                           WHERE Empresa_itsi = {5} AND Obra_itsi = '{6}' AND Item_itsi = '{7}'
                                 AND Prod_itsi = {8} AND Contrato_itsi = {9} AND Comp_itsi = '{10}'
                                 AND InsumoPL_itsi = '{11}' AND PLMes_itsi = '{12}'
                                 AND InsumoProc_itsi = '{13}' AND NumProc_itsi = {14}",
											 Str(info.Qtde_itsi), Str(info.Preco_itsi), Str(info.ValDesconto_itsi),
											 Str(info.ValAcrescimo_itsi), Str(info.ValParcelaExcluida_itsi),
											 info.Empresa_itsi, EscaparAspas(info.Obra_itsi), EscaparAspas(info.Item_itsi),
											 info.Prod_itsi, info.Contrato_itsi, EscaparAspas(info.Comp_itsi),
											 EscaparAspas(info.InsumoPL_itsi), Format(info.PLMes_itsi, "MM/dd/yyyy"),
											 EscaparAspas(info.InsumoProc_itsi), info.NumProc_itsi)
			Else
				'insert
				FSelect = String.Format("INSERT INTO ItemProcSI([Empresa_itsi],[Obra_itsi],[Item_itsi],[Prod_itsi],[Contrato_itsi],[Comp_itsi],
                                               [InsumoPL_itsi],[PLMes_itsi], [InsumoProc_itsi], [NumProc_itsi], [Qtde_itsi],[Preco_itsi],[ValDesconto_itsi],[ValAcrescimo_itsi],[ValParcelaExcluida_itsi],[Porc_itsi],[PorcItem_itsi]) 
                           VALUES({0},'{1}','{2}',{3},{4},'{5}'
                                   ,'{6}','{7}','{8}',{9}
                                   ,{10},{11},{12},{13},{14}, 0, 0)",
											 info.Empresa_itsi, EscaparAspas(info.Obra_itsi), EscaparAspas(info.Item_itsi),
											 info.Prod_itsi, info.Contrato_itsi, EscaparAspas(info.Comp_itsi),
											 EscaparAspas(info.InsumoPL_itsi), Format(info.PLMes_itsi, "MM/dd/yyyy"), EscaparAspas(info.InsumoProc_itsi), info.NumProc_itsi,
											 Str(info.Qtde_itsi), Str(info.Preco_itsi), Str(info.ValDesconto_itsi),
											  Str(info.ValAcrescimo_itsi), Str(info.ValParcelaExcluida_itsi))
			End If

			Return FSelect

		Catch ex As Exception
			Throw

		End Try
	End Function

	''' <summary>
	''' Método que monta o insert/update de aditivos contratuais de SI
	''' </summary>
	Public Function MontarInsertUpdateAdContSI(info As AdContSiInfo, update As Boolean) As String
		Try
			Dim FSelect As String

			If update Then
				'update
				FSelect = String.Format("UPDATE AdContSI SET Preco_adsi = {0}
                           WHERE Num_adsi = {1}",
											 Str(info.Preco_AdSi), info.Num_AdSi)
			Else
				'insert
				FSelect = String.Format("INSERT INTO AdContSI([Empresa_adsi],[Obra_adsi],[Item_adsi],[Prod_adsi],[Contrato_adsi],[Comp_adsi],
                                                [InsumoPL_adsi],[PLMes_adsi], [InsumoProc_adsi], [NumProc_adsi], [NumContrato_AdSi],[NumAd_AdSi],[Preco_AdSi],[ItemCont_AdSi]) 
                           VALUES({0},'{1}','{2}',{3},{4},'{5}'
                                   ,'{6}','{7}','{8}',{9}
                                   ,{10},{11},{12},{13})",
											 info.Empresa_AdSi, EscaparAspas(info.Obra_AdSi), EscaparAspas(info.Item_AdSi),
											 info.Prod_AdSi, info.Contrato_AdSi, EscaparAspas(info.Comp_AdSi),
											 EscaparAspas(info.InsumoPL_AdSi), Format(info.PLMes_AdSi, "MM/dd/yyyy"), EscaparAspas(info.InsumoProc_AdSi), info.NumProc_AdSi,
											 info.NumContrato_AdSi, info.NumAd_AdSi, Str(info.Preco_AdSi), info.ItemCont_AdSi)
			End If

			Return FSelect

		Catch ex As Exception
			Throw

		End Try
	End Function

	''' <summary>
	''' Método que monta o insert da procvinc
	''' </summary>
	Public Function MontarInsertProcVinc(info As ProcVincInfo) As String
		Try
			Dim FSelect As String

			'insert
			FSelect = String.Format("INSERT INTO ProcVinc([Empresa_PrVinc],[Obra_PrVinc],[NumProc_PrVinc],[InsumoProc_PrVinc],[Item_PrVinc],[Prod_PrVinc],[Contrato_PrVinc],[Comp_PrVinc],[InsumoPL_PrVinc],[PLMes_PrVinc],[NumProcVinc_PrVinc]) 
                           VALUES({0},'{1}',{2},'{3}','{4}',{5},
                                  {6},'{7}','{8}','{9}',{10})",
										 info.Empresa_PrVinc, EscaparAspas(info.Obra_PrVinc), info.NumProc_PrVinc, EscaparAspas(info.InsumoProc_PrVinc), EscaparAspas(info.Item_PrVinc), info.Prod_PrVinc, info.Contrato_PrVinc, EscaparAspas(info.Comp_PrVinc),
										 EscaparAspas(info.InsumoPL_PrVinc), Format(info.PLMes_PrVinc, "MM/dd/yyyy"), info.NumProcVinc_PrVinc)
			Return FSelect

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Monta o insert ou update da PlanServ
	''' </summary>
	Public Function MontarInsertUpdatePlanServ(codigoEmpresa As Integer, codigoObra As String, numeroProduto As Integer, numeroContrato As Integer, codigoItem As String, codigoServico As String, mesServicoPlan As String, quatidadeServ As Double, dataInicialServ As String, dataFinalServ As String, execUpdate As Boolean) As String
		Try
			Dim fSelect As String

			If execUpdate Then
				'UPDATE
				fSelect = String.Format("UPDATE PlanServ  SET	qdade_pls = {0}
                            WHERE Empresa_pls = {1} AND Obra_pls ='{2}' AND Prod_pls = {3} 
                                  AND Contrato_pls = {4} AND Item_pls = '{5}' AND Serv_pls = '{6}'
                                  AND Mes_pls = '{7}'",
											 Str(quatidadeServ), codigoEmpresa, EscaparAspas(codigoObra), numeroProduto, numeroContrato, EscaparAspas(codigoItem), EscaparAspas(codigoServico),
											 Format(CDate(mesServicoPlan), "MM/dd/yyyy"))
			Else
				'INSERT
				fSelect = String.Format("INSERT INTO PlanServ (Empresa_pls, Obra_pls, Item_pls, Mes_pls, Serv_pls, Prod_pls,	Contrato_pls, 
                                                 qdade_pls, dini_pls, dfim_pls)
                             VALUES({0},'{1}','{2}','{3}',
                                    '{4}',{5},{6},{7},
                                    '{8}','{9}')",
											 codigoEmpresa, EscaparAspas(codigoObra), EscaparAspas(codigoItem), Format(CDate(mesServicoPlan), "MM/dd/yyyy"), EscaparAspas(codigoServico), numeroProduto, numeroContrato, Str(quatidadeServ),
											 Format(CDate(dataInicialServ), "MM/dd/yyyy"), Format(CDate(dataFinalServ), "MM/dd/yyyy"))

			End If

			Return fSelect

		Catch ex As Exception
			Throw
		End Try
	End Function


	''' <summary>
	''' Writes one row to the ItemPedSITemp work table. The month goes through CDate, and the
	''' quantity through Str so it always has a period as the decimal separator.
	''' </summary>
	Public Function MontarInsertItemPedSITemp(empresa_Tmp As Integer, obra_Tmp As String, item_Tmp As String, prod_Tmp As Integer,
																						contrato_Tmp As Integer, comp_Tmp As String, insumoPL_Tmp As String, insumo_Tmp As String,
																						mes_Tmp As String, numPedido_Tmp As Integer, itemPed_Tmp As Integer, qtde_Tmp As Double) As String
		Try
			Dim returnValue As String

			returnValue = String.Format("INSERT INTO ItemPedSITemp(Empresa_Tmp, Obra_Tmp, Item_Tmp, Mes_Tmp, Comp_Tmp, Prod_Tmp, Contrato_Tmp, 
                                               InsumoPL_Tmp, Insumo_Tmp,  NumPedido_Tmp, ItemPed_Tmp, Qtde_Tmp) 
                                       VALUES ({0}, '{1}', '{2}', '{3}', '{4}', {5}, {6}, 
                                              '{7}', '{8}', {9}, {10}, {11} )",
																	 empresa_Tmp, EscaparAspas(obra_Tmp), EscaparAspas(item_Tmp),
																	 Format(CDate(mes_Tmp), "MM/dd/yyyy"),
																	 EscaparAspas(comp_Tmp), prod_Tmp, contrato_Tmp,
																	 EscaparAspas(insumoPL_Tmp), EscaparAspas(insumo_Tmp),
																	 numPedido_Tmp,
																	 itemPed_Tmp,
																	 Str(qtde_Tmp))

			Return returnValue

		Catch ex As Exception
			Throw

		End Try
	End Function

	''' <summary>
	''' Matches on the same eleven columns the insert builder writes, except Qtde_Tmp, so calling it
	''' with the same arguments removes exactly the rows that insert created for that order item.
	''' </summary>
	Public Function MontarDeleteItemPedSITemp(empresa_Tmp As Integer, obra_Tmp As String,
																						item_Tmp As String, prod_Tmp As Integer,
																						contrato_Tmp As Integer, comp_Tmp As String,
																						insumoPL_Tmp As String, insumo_Tmp As String,
																						mes_Tmp As String, numPedido_Tmp As Integer,
																						itemPed_Tmp As Integer) As String
		Try
			Dim returnValue As String

			returnValue = String.Format("DELETE FROM ItemPedSiTemp 
                      WHERE Empresa_Tmp = {0} 
                        AND Obra_Tmp = '{1}' 
                        AND Item_Tmp = '{2}' 
                        AND Mes_Tmp = '{3}' 
                        AND Comp_Tmp = '{4}'
                        AND Prod_Tmp = {5}
                        AND Contrato_Tmp = {6} 
                        AND InsumoPl_Tmp = '{7}' 
                        AND Insumo_Tmp = '{8}' 
                        AND NumPedido_Tmp = {9} 
                        AND ItemPed_Tmp = {10}",
																	 empresa_Tmp, EscaparAspas(obra_Tmp), EscaparAspas(item_Tmp),
																	 Format(CDate(mes_Tmp), "MM/dd/yyyy"), EscaparAspas(comp_Tmp), prod_Tmp, contrato_Tmp,
																	 EscaparAspas(insumoPL_Tmp), EscaparAspas(insumo_Tmp), numPedido_Tmp, itemPed_Tmp)

			Return returnValue

		Catch ex As Exception
			Throw

		End Try
	End Function

	''' <summary>
	''' The UPDATE changes only Qtde_ep, matched on eight key columns including Sequencia_ep. The
	''' INSERT records usuarioCad and stamps DataCad_ep with the machine's local Date.Today rather
	''' than a server date.
	''' </summary>
	Public Function MontarInsertUpdateEstruturaPlan(codigoEmpresa As Integer, codigoObra As String, produtoPl As Integer, contratoPl As Integer, codigoItem As String,
																								codigoServico As String, mesPlanej As String, sequenciaEst As String,
																								quantidadeEst As Double, usuarioCad As String, execUpdate As Boolean) As String
		Try
			Dim returnValue As String

			If execUpdate Then
				'update
				returnValue = String.Format("UPDATE EstruturaPlan SET	Qtde_ep = {0}
                        WHERE Empresa_ep = {1} AND Obra_ep = '{2}' AND Prod_ep = {3} AND Contrato_ep = {4} 
                              AND Item_ep = '{5}' AND Serv_ep = '{6}' AND Mes_ep = '{7}' 
                              AND Sequencia_ep = '{8}'",
									 Str(quantidadeEst), codigoEmpresa, EscaparAspas(codigoObra), produtoPl, contratoPl, EscaparAspas(codigoItem), EscaparAspas(codigoServico),
									 Format(CDate(mesPlanej), "MM/dd/yyyy"), EscaparAspas(sequenciaEst))

			Else
				'INSERT
				returnValue = String.Format("INSERT INTO EstruturaPlan(Empresa_ep, Obra_ep, Item_ep, Mes_ep, Serv_ep, Prod_ep, 
	                                                 Contrato_ep, Sequencia_ep, Qtde_ep, Usuario_ep, DataCad_ep)
                           VALUES({0}, '{1}', '{2}', '{3}', '{4}',	
                                  {5}, {6}, '{7}', {8},	'{9}',	'{10}')",
									codigoEmpresa, EscaparAspas(codigoObra), EscaparAspas(codigoItem), Format(CDate(mesPlanej), "MM/dd/yyyy"), EscaparAspas(codigoServico), produtoPl, contratoPl,
									EscaparAspas(sequenciaEst), Str(quantidadeEst), EscaparAspas(usuarioCad), Format(Date.Today, "MM/dd/yyyy"))
			End If

			Return returnValue

		Catch ex As Exception
			Throw

		End Try
	End Function

	''' <summary>
	''' Queries PlanServ for the MesSubsequente of the first entry in listaMesesFechamento; First
	''' throws InvalidOperationException when that list is empty. When the query returns no rows, an
	''' empty list is returned, not Nothing. Each row is mapped by column name, so the dataset must
	''' contain ProdEq_plt alongside the _pls columns, or reading that column fails.
	''' </summary>
	Private Function MontaListaServicoMesSubsequente(dadosObra As DadosObraFecharMes) As List(Of ServicosNaoAcompanhados)
		Try
			Dim repPlanServ = New PlanServ
			Dim objGerPlan = New Comp.GerPlanejamento
			Dim listaServicosMesSub = New List(Of ServicosNaoAcompanhados)

			'monta a lista convertendo o Dataset
			repPlanServ = objGerPlan.ConsultarPlanServPorEmpresaObraMes(dadosObra.Empresa, dadosObra.Obra, dadosObra.listaMesesFechamento.First.MesSubsequente)

			If repPlanServ.RowCount > 0 Then
				listaServicosMesSub = repPlanServ.GetDataSet.Tables(0).AsEnumerable().
																					Select(Function(item) New ServicosNaoAcompanhados With {
																										 .Produto = item("Prod_pls"),
																										 .Contrato = item("Contrato_pls"),
																										 .ItemPl = item("Item_pls"),
																										 .Servico = item("Serv_pls"),
																										 .QtdeServico = item("Qdade_pls"),
																										 .ProdEquiq = item("ProdEq_plt"),
																										 .MesPl = item("Mes_pls")
																								 }).ToList()
			End If

			Return listaServicosMesSub

		Catch ex As Exception
			Throw
		End Try
	End Function
	''' <summary>
	''' Same pattern as the service list, but reads CompIns coefficients and prices for the
	''' following month, matching the month with the Equal operand. It relies on the first closing
	''' month in the same way and returns an empty list when no rows are found.
	''' </summary>
	Private Function MontaListaInsumosQtdeMesSubsequente(dadosObra As DadosObraFecharMes) As List(Of InsumosQuantidadeSaldoPL)
		Try
			Dim repCompIns = New CompIns
			Dim objGerPlan = New Comp.GerPlanejamento
			Dim listaInsumosQtdeMesSub = New List(Of InsumosQuantidadeSaldoPL)

			'monta a lista convertendo o Dataset
			repCompIns = objGerPlan.ConsultarCoefPrecoCompIns(dadosObra.Empresa, dadosObra.Obra, 0, 0, "", "", "", dadosObra.listaMesesFechamento.First.MesSubsequente, DAL.WhereParameter.Operand.Equal, False, False)

			If repCompIns.RowCount > 0 Then
				listaInsumosQtdeMesSub = repCompIns.GetDataSet.Tables(0).AsEnumerable().
						Select(Function(item) New InsumosQuantidadeSaldoPL With {
											 .InsumoPl = item("Ins_cins"),
											 .Produto = item("Prod_cins"),
											 .Contrato = item("Contrato_cins"),
											 .ItemPl = item("Item_cins"),
											 .Servico = item("Comp_cins"),
											 .Coeficiente = item("coef_cins"),
											 .Preco = item("preco_cins"),
											 .MesFechamento = item("Mes_cins")
								 }).ToList()
			End If

			Return listaInsumosQtdeMesSub

		Catch ex As Exception
			Throw
		End Try
	End Function
	''' <summary>
	''' Builds one log entry with Num_vle fixed at 1. The description is trimmed at both ends, so a
	''' Nothing description throws NullReferenceException.
	''' </summary>
	Private Sub AddLogFechamentoAutomatico(ByVal dadosObra As DadosObraFecharMes, mesfecha As Date, tipoLog As Integer, descricaoLog As String, LogErroInfo As Integer, Optional blnGravarApenasLogAtual As Boolean = False)
		Dim voltaLogExecucao As New VoltaLogExecucaoInfo()
		Try
			' When blnGravarApenasLogAtual is True, the pending list is cleared first and written
			' right away, so earlier queued entries are dropped and only this entry is written.
			' Otherwise the entry stays queued until GravarLogFechamentoAutomatico is called
			' elsewhere.
			If blnGravarApenasLogAtual Then
				Me._ListaVoltaLogExecucao.Clear()
			End If
			With voltaLogExecucao
				.Empresa_vle = dadosObra.Empresa
				.Obra_vle = dadosObra.Obra
				.Mes_vle = mesfecha
				.Num_vle = 1
				.Tipo_vle = tipoLog
				.Log_vle = Trim(descricaoLog.TrimStart())
				.LogErro_vle = LogErroInfo
			End With
			Me._ListaVoltaLogExecucao.Add(voltaLogExecucao)

			If blnGravarApenasLogAtual Then
				GravarLogFechamentoAutomatico()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region '" Métodos Internos "

End Class
