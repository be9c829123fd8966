' Builds and runs the item query for delivery tracking of a purchase process, checks whether a
' process may go back to non-anticipated, and provides the record changes used when a delivery is
' cancelled. Those changes touch installment confirmations, the event log, stock rows, outputs,
' assets, temporary stock and per-location stock. Each method creates its own manager objects,
' works row by row through the loaded view with EOF and MoveNext, and rethrows any exception. No
' state is shared between calls.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

Partial Public Class GerAcompEntrega

	''' <summary>
	''' Returns SQL text only. {0} is the company, {1} is the site with single quotes doubled, and
	''' {2} is the process, so the argument order differs from the order in the WHERE clause. Only
	''' stock rows with Status_est = 1 are included. Qtde_Est is the ordered item quantity.
	''' QtdeSaldo is that quantity minus the sum of entries, or the full quantity when there are no
	''' entries: ordered 10 with entries 3 and 4 gives 3. MyVal is quantity × unit price plus the
	''' difference, rounded to 2 places: 10 × 2.5 + 0.3 = 25.30.
	''' </summary>
	Public Function MontarConsultaItensProcessoEntrega(ByVal Empresa As Short, ByVal Obra As String, ByVal Processo As Integer) As String
		Dim sql As New StringBuilder
		Try
			sql.AppendFormat(" SELECT Tabela.* 
								  FROM (SELECT *, ROUND(((Qtde_Est * ValUnitProc_item) + ValDiferenca_Item), 2) AS MyVal,
											   ROUND((Qtde_Est * ValUnitProc_item), 2) AS SubTotal, 0 AS DescartarRestante
										  FROM (SELECT Empresa_est, NumProc_Est, Obra_Est, NumCotProc_Item, CodInsProc_Item, Ins_Est, QtdeProc_Item AS Qtde_Est, QtdeProc_Item AS Qtde_Ent,
														 ValUnitProc_item, Status_Est, ControlaEst_Est, NumOC_Est, G1G2_ins, InsumosGeral.Descr_ins, Itens_Proc.UnidProc_item,
														 crite_ins, InsumosSGQ.Controlar_ins, Codigo_Cger, COALESCE(CAP.Desc_cger, 'CAP inexistente') AS 
														 Desc_Cger, ValDiferenca_Item,
														 CASE WHEN SaldoEst IS NULL THEN (QtdeProc_Item) ELSE SaldoEst END AS QtdeSaldo,
														 CASE WHEN TotalEst IS NULL THEN (Itens_Proc.QtdeProc_Item * ValUnitProc_Item) ELSE TotalEst END AS TotalSaldo, 
                                                         CasaDecQtde_ProcPar, CasaDecPreco_ProcPar
													FROM FEstoque 
												   INNER JOIN Itens_Proc
													  ON Empresa_est = Empresa_item
													 AND NumProc_est = NumProc_item
													 AND Ins_est     = CodInsProc_item
													 AND Obra_est    = ObraProc_item 
                                                   INNER JOIN DadosProcParam 
													  ON Empresa_est = DadosProcParam.Empresa_ProcPar
													 AND NumProc_est = DadosProcParam.NumProc_ProcPar
													 AND Obra_est    = DadosProcParam.Obra_ProcPar 
													LEFT OUTER JOIN InsumosGeral
													  ON Ins_est = Cod_ins 
													FULL OUTER JOIN InsumosSGQ
													  ON Cod_ins = CodInsumo_ins 
													LEFT OUTER JOIN Cap
													  ON CapInsProc_Item = Codigo_cger 
													LEFT JOIN (SELECT Empresa_ent, NumProc_ent, Ins_ent,
																	  Obra_ent, MAX(Itens_Proc.QtdeProc_Item) - SUM(Qtde_ent) AS SaldoEst,
																	  ROUND(MAX(Itens_Proc.QtdeProc_Item * ValUnitProc_Item) - SUM(Qtde_ent * ValUnitProc_Item),2) AS TotalEst
																 FROM Entrada 
																INNER JOIN Itens_Proc
																   ON Empresa_ent = Empresa_item
																  AND NumProc_ent = NumProc_item
																  AND Ins_ent = CodInsProc_item
																  AND Obra_ent = ObraProc_item
																GROUP BY Empresa_ent, NumProc_ent, Ins_ent, Obra_ent) AS EntIns
													  ON EntIns.Empresa_ent = Empresa_item
													 AND EntIns.NumProc_ent = NumProc_item
													 AND EntIns.Ins_ent = CodInsProc_item
													 AND EntIns.Obra_ent = ObraProc_item
												   WHERE Empresa_est = {0}
													 AND NumProc_est = {2}
													 AND Obra_est = '{1}'
													 AND Status_est = 1
												   GROUP BY Empresa_est, NumProc_Est, Obra_Est, NumCotProc_Item, CodInsProc_item, Ins_Est,
															ValUnitProc_item, Status_Est, ControlaEst_Est, NumOC_Est, G1G2_ins, InsumosGeral.Descr_ins,
															Itens_Proc.UnidProc_item, crite_ins, InsumosSGQ.Controlar_ins, Codigo_Cger, Desc_Cger,
															ValDiferenca_Item, QtdeProc_Item, SaldoEst, TotalEst, CasaDecQtde_ProcPar, CasaDecPreco_ProcPar) AS Tabela
								   ) AS Tabela
								ORDER BY CodInsProc_item", Empresa, Replace(Obra, "'", "''"), Processo)
			Return sql.ToString()
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Fills an Itens_Proc object's view with the rows of the query above, so its columns are the
	''' query's columns rather than only the item table's.
	''' </summary>
	Public Function ConsultarItensProcessoEntrega(ByVal Empresa As Short, ByVal Obra As String, ByVal Processo As Integer) As Itens_Proc
		Dim itensProc As New Itens_Proc()
		Try
			itensProc.loadDefaultView(MontarConsultaItensProcessoEntrega(Empresa, Obra, Processo))
			Return itensProc
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' An empty return means the process may go back. Otherwise the reasons are joined with no
	''' separator between them. For example, both checks failing gives "Há parcela(s) com
	''' confirmação Q.O processo já possui entrega(s). Não é possível retornar o processo para não
	''' antecipado."
	''' </summary>
	Public Function ValidarVoltarProcessoNaoAntecipado(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As String
		Dim mensagem As String = ""
		Try
			mensagem += VerificarConfQuantidadeParcproc(empresa, obra, numProcesso).Mensagem
			mensagem += VerificarPossuiEntregasAntecipado(empresa, obra, numProcesso).Mensagem

			If mensagem <> "" Then
				mensagem += " Não é possível retornar o processo para não antecipado."
				' Line breaks are removed only from a non-empty message, so the whole text stays
				' on one line.
				mensagem = mensagem.Replace(vbCrLf, "")
			End If

			Return mensagem
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Fails when any installment of the process has a confirmation code containing Q.
	''' </summary>
	Private Function VerificarConfQuantidadeParcproc(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As ResultadoExecucao
		Dim resultado As New ResultadoExecucao
		Dim tabela As New Parc_Proc
		Try
			With tabela
				' Success is the default and is cleared only when a matching row is found.
				resultado.Sucesso = True
				.Query.AddResultColumn("Conf_Proc")
				.Where.Empresa_proc.Value = empresa
				.Where.Obra_Proc.Value = obra
				.Where.Num_Proc.Value = numProcesso
				' LIKE '%Q%' matches Q anywhere in the code, so "Q" and "AQ" both count. Grouping
				' by Conf_Proc gives one row per distinct code, and any row at all means failure.
				.Where.Conf_Proc.Operator = WhereParameter.Operand.Like
				.Where.Conf_Proc.Value = "%Q%"
				.Query.AddGroupBy("Conf_Proc")

				.Query.Load("AND")

				If .RowCount > 0 Then
					resultado.Mensagem = "Há parcela(s) com confirmação Q."
					resultado.Sucesso = False
				End If
			End With
			Return resultado
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Fails when the process has delivery history that was not fully cancelled.
	''' </summary>
	Private Function VerificarPossuiEntregasAntecipado(ByVal empresa As Short, ByVal obra As String, ByVal numProcesso As Integer) As ResultadoExecucao
		Dim resultado As New ResultadoExecucao
		Dim tabela As New HistoricoEntrega
		Dim sql As New StringBuilder
		Try
			' Values are concatenated directly into the text, with quotes in the site doubled.
			' Only rows where Qtde_Hen differs from QtdeCancelada_Hen count, so a delivery of 5
			' with 5 cancelled is ignored, while 5 with 2 cancelled blocks the change.
			sql.AppendFormat("SELECT Empresa_Hen " & vbCrLf &
				  "FROM   HistoricoEntrega " & vbCrLf &
				  "WHERE  Empresa_hen = " & empresa & vbCrLf &
				  "       AND Obra_hen = '" & Replace(obra, "'", "''") & "'" & vbCrLf &
				  "       AND NumProc_hen = " & numProcesso & vbCrLf &
				  "       AND Qtde_Hen <> QtdeCancelada_Hen", System.Environment.NewLine)

			tabela.loadDefaultView(sql.ToString())

			If tabela.RowCount > 0 Then
				resultado.Mensagem = "O processo já possui entrega(s)."
				resultado.Sucesso = False
			End If

			Return resultado
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Removes every uppercase Q from the confirmation code of each installment of the process. For
	''' example, "QAQ" becomes "A". With no installments nothing is changed, and the function still
	''' returns True.
	''' </summary>
	Public Function RemoverConfQPorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Boolean
		Try
			Dim processoPag As New GerProcessoPagamento
			Dim parcelas As Parc_Proc
			parcelas = processoPag.ConsultarParcProc(empresa, obra, processo, False)
			If parcelas.RowCount > 0 Then
				Dim tabela As Parc_ProcInfo
				Do While Not parcelas.DefaultView.EOF
					tabela = parcelas.GetInfoData
					tabela.Conf_Proc = parcelas.Conf_Proc.Replace("Q", "")
					parcelas.Alter(tabela)
					parcelas.DefaultView.MoveNext()
				Loop
			End If

			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Logs one event for the delivery cancellation. The key for company 1, quote 5, order 7,
	''' process 3 is "1 Cot:5 OC:7 Proc:3". The supplier name stays blank when no person matches the
	''' code.
	''' </summary>
	Public Function GravarEventoCancelamentoEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal ordemCompra As Integer, ByVal cotacao As Integer,
												  ByVal fornecedor As Integer, ByVal usuario As String) As Boolean
		Try
			Dim chave As String = empresa & " Cot:" & cotacao & " OC:" & ordemCompra & " Proc:" & processo
			Dim insProc As Pessoas = New GerPessoas().ConsultarPessoasPorChave(fornecedor)
			Dim nomeFornecedor As String = ""
			If insProc.RowCount > 0 Then
				nomeFornecedor = insProc.Nome_pes
			End If
			Dim descEvento = " Emp:" & empresa & " Obra:" & obra & " Cot:" & cotacao & " OC:" & ordemCompra & " Proc:" & processo & " Fornec:" & nomeFornecedor
			' The date and the 24-hour time are taken from two separate reads of the clock.
			Dim eventos As New EventosInfo With {.Chave_ev = chave, .Data_ev = Now.Date, .Descricao_ev = descEvento, .Origem_ev = "Acompanhamento de Entrega", .Evento_ev = "Canc. Entrega",
					.Hora_ev = DateTime.Now.ToString("HH:mm:ss"), .Objeto_ev = "Processo", .Usuario_ev = usuario}
			Dim ger As New GerEventos
			ger.InserirEventos(eventos)
			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Recreates stock rows with status 1 from output rows, copying quote, order, item, control
	''' flag and unit price from each output.
	''' </summary>
	Public Function GerarFEstoqueCancelamentoEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, Optional ByVal insumo As String = "", Optional ByVal quantidade As Double = 0) As Boolean
		Dim gerenciadorSaida As New GerSaida
		Dim gerenciadorEstoque As New GerEstoque
		Dim saidas As Saida
		Dim gerenciadorNumControl As New GerNumControl
		Try
			' Without an item, every output of the process is processed. With an item, only the
			' first matching output is used, because of the Exit Do below.
			If insumo = "" Then
				saidas = gerenciadorSaida.ConsultarSaidaPorProcesso(empresa, obra, processo)
			Else
				saidas = gerenciadorSaida.ConsultarSaidaPorItemProcSi(empresa, obra, processo, insumo)
			End If
			Do While Not saidas.DefaultView.EOF
				Dim estoque As New FEstoqueInfo
				' Every new stock row takes a fresh number from the company's "ESTOQUE" counter.
				estoque.NumEst_Est = CInt(gerenciadorNumControl.GeraNumControl("ESTOQUE", empresa))
				estoque.Empresa_est = empresa
				estoque.Obra_Est = obra
				estoque.NumProc_Est = processo
				estoque.NumCot_Est = saidas.NumCot_sai
				estoque.NumOC_Est = saidas.NumOC_sai
				estoque.Ins_Est = saidas.Ins_sai
				estoque.ControlaEst_Est = saidas.ControlaEst_sai
				estoque.DataCad_Est = Now.Date
				' The output's own quantity is used unless both an item and a non-zero quantity
				' were passed. For example, item "X" with quantity 0 still takes Qtde_sai.
				If insumo = "" Or quantidade = 0 Then
					estoque.Qtde_Est = Dbl(saidas.DefaultView.Fields("Qtde_sai").Value)
				Else
					estoque.Qtde_Est = quantidade
				End If
				estoque.Status_Est = CByte(1)
				estoque.ValPrecoUnit_Est = saidas.ValPrecoUnit_sai
				gerenciadorEstoque.GravarFEstoque(estoque)
				If insumo <> "" Then
					Exit Do
				End If
				saidas.DefaultView.MoveNext()
			Loop
			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Delegates to GerSaida and returns its result.
	''' </summary>
	Public Function ExcluirSaidaCancelamentoEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Boolean
		Dim gerenciadorSaida As New GerSaida
		Try
			Return gerenciadorSaida.ExcluirSaidaPorProcesso(empresa, obra, processo)
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Sets the given status on the process's assets, or only on those of one item when an item is
	''' passed.
	''' </summary>
	Public Function AtualizarStatusPatrimonio(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal status As Byte, Optional ByVal insumo As String = "", Optional ByVal precoNovo As Double = 0) As Boolean
		Dim gerenciadorPatrimonio As New GerPatrimonio
		Dim patrimonios As Patrimonio
		Try
			If insumo = "" Then
				patrimonios = gerenciadorPatrimonio.ConsultarPatrimonioPorProcesso(empresa, obra, processo)
			Else
				patrimonios = gerenciadorPatrimonio.ConsultarPatrimonioPorInsumo(empresa, obra, processo, insumo)
			End If
			Do While Not patrimonios.DefaultView.EOF
				Dim patData = patrimonios.GetInfoData
				patData.Status_Pat = status
				' A new price of 0 means the existing unit price is kept.
				If precoNovo <> 0 Then
					patData.ValPrecoUnit_Pat = precoNovo
				End If
				gerenciadorPatrimonio.AtualizarPatrimonio(patData)
				patrimonios.DefaultView.MoveNext()
			Loop
			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Function ExcluirEstoqueTempPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As Boolean
		Dim gerenciadorSaida As New GerSaida
		Dim gerenciadorEstoque As New GerEstoque
		Try
			' The process number is passed as text. The result is then narrowed to distinct
			' MESPL_IREQ values and reloaded, so temporary stock is removed once per distinct
			' month value rather than once per requisition item.
			Dim itemRequisicao As ItensRequisicoes = gerenciadorSaida.ConsultarItensDaRequisicaoPorInsumo(empresa, obra, CStr(processo), insumo)
			itemRequisicao.Query.AddResultColumn("MESPL_IREQ")
			itemRequisicao.Query.Distinct = True
			itemRequisicao.Query.Load("AND")

			Do While Not itemRequisicao.DefaultView.EOF
				gerenciadorEstoque.ExcluirEstoqueTempPorMes(empresa, obra, itemRequisicao.MESPL_IREQ)
				itemRequisicao.DefaultView.MoveNext()
			Loop
			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Deletes every location stock row linked to the process.
	''' </summary>
	Public Function ExcluirLocalInsEstoquePorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Boolean
		Dim gerenciadorEstoque As New GerEstoque
		Try
			Dim local As LocalInsEstoque = gerenciadorEstoque.ConsultarLocalInsEstoquePorProcesso(empresa, obra, processo)
			Do While Not local.DefaultView.EOF
				gerenciadorEstoque.ExcluirLocalInsEstoque(local.GetInfoData)
				local.DefaultView.MoveNext()
			Loop

			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Takes the cancelled quantity from the item's location rows in load order. With rows of 4 and
	''' 6 and a cancelled quantity of 7, the first row is deleted and 3 remains, then the second row
	''' drops to 3 and the method returns. A quantity of 0 or less deletes only the first row. If
	''' the rows run out first, the leftover is dropped and True is still returned.
	''' </summary>
	Public Function ExcluirQuantidadeLocalInsEstoquePorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String, ByVal quantidadeCancelar As Double) As Boolean
		Dim gerenciadorEstoque As New GerEstoque
		Try
			Dim local As LocalInsEstoque = gerenciadorEstoque.ConsultarLocalInsEstoquePorInsumo(empresa, obra, processo, insumo)
			Do While Not local.DefaultView.EOF
				Dim locIns = local.GetInfoData
				' The comparison reads the row object, while the write goes to its info copy taken
				' just above.
				If local.QtdeEst_LocEst > quantidadeCancelar Then
					locIns.QtdeEst_LocEst = locIns.QtdeEst_LocEst - quantidadeCancelar
					gerenciadorEstoque.GravarLocalInsEstoque(locIns)
					Return True
				ElseIf local.QtdeEst_LocEst = quantidadeCancelar Or quantidadeCancelar <= 0 Then
					gerenciadorEstoque.ExcluirLocalInsEstoque(locIns)
					Return True
				Else
					quantidadeCancelar = quantidadeCancelar - locIns.QtdeEst_LocEst
					gerenciadorEstoque.ExcluirLocalInsEstoque(locIns)
				End If
				local.DefaultView.MoveNext()
			Loop

			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Sets status 1 on every stock row of the process.
	''' </summary>
	Public Function AtualizarStatusFEstoquePorProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Boolean
		Dim gerenciadorEstoque As New GerEstoque
		Dim estoqueOr As FEstoque
		Try
			estoqueOr = gerenciadorEstoque.ConsultarEstoquePorProcesso(empresa, obra, processo)
			If estoqueOr.RowCount > 0 Then
				Do While Not estoqueOr.DefaultView.EOF
					Dim estoque = estoqueOr.GetInfoData
					estoque.Status_Est = CByte(1)
					gerenciadorEstoque.GravarFEstoque(estoque)
					estoqueOr.DefaultView.MoveNext()
				Loop
			End If

			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Changes the quantity of only the first stock row found. Quantity arrives as text and is
	''' converted where it is used.
	''' </summary>
	Public Function AtualizarQuantidadeFEstoque(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String, ByVal quantidade As String, ByVal tipo As Byte, ByVal tipoProcesso As Byte) As Boolean
		Dim gerenciadorEstoque As New GerEstoque
		Dim estoqueOr As FEstoque
		Try
			' The Like test is a membership check on the digits of tipo: "01" matches only
			' when tipo is 0 or 1, which look for a naoAcompanhado row, and any other tipo looks for
			' an acompanhado row.
			If "01" Like "*" & tipo & "*" Then
				estoqueOr = gerenciadorEstoque.ConsultarEstoquePorInsumo(empresa, obra, processo, insumo, GerEstoque.statusEstoque.naoAcompanhado)
			Else
				estoqueOr = gerenciadorEstoque.ConsultarEstoquePorInsumo(empresa, obra, processo, insumo, GerEstoque.statusEstoque.acompanhado)
			End If
			' tipo 0 or 2 subtracts with a floor of 0: stock 5 minus "8" gives 0, and stock 5
			' minus "3" gives 2. Any other tipo adds the quantity.
			If estoqueOr.RowCount > 0 Then
				Dim estoque = estoqueOr.GetInfoData
				If "02" Like "*" & tipo & "*" Then
					estoque.Qtde_Est = If(CDec(quantidade) > CDec(estoque.Qtde_Est), 0, CDec(estoque.Qtde_Est) - CDec(quantidade))
				Else
					estoque.Qtde_Est = estoque.Qtde_Est + quantidade
				End If
				gerenciadorEstoque.GravarFEstoque(estoque)
			Else
				' When no row is found, only tipo 1 or 3 does anything. Process types 4, 10, 11
				' and 26 rebuild stock from the item's first output with the given quantity.
				If "13" Like "*" & tipo & "*" Then
					If tipoProcesso = 10 Or tipoProcesso = 11 Or tipoProcesso = 26 Or tipoProcesso = 4 Then
						GerarFEstoqueCancelamentoEntrega(empresa, obra, processo, insumo, quantidade)
					Else
						' This searches the status opposite to the first lookup: tipo 1 first
						' tried naoAcompanhado and now tries acompanhado, while tipo 3 did the
						' reverse.
						If tipo = 1 Then
							estoqueOr = gerenciadorEstoque.ConsultarEstoquePorInsumo(empresa, obra, processo, insumo, GerEstoque.statusEstoque.acompanhado)
						Else
							estoqueOr = gerenciadorEstoque.ConsultarEstoquePorInsumo(empresa, obra, processo, insumo, GerEstoque.statusEstoque.naoAcompanhado)
						End If
						' A row found under the opposite status is copied with the given quantity
						' and a new "ESTOQUE" number. tipo 1 writes status 0 and tipo 3 writes
						' status 1. When no such row exists, nothing is written.
						If estoqueOr.RowCount > 0 Then
							Dim gerenciadorNumControl As New GerNumControl
							Dim estoque = estoqueOr.GetInfoData
							estoque.Qtde_Est = quantidade
							estoque.NumEst_Est = CInt(gerenciadorNumControl.GeraNumControl("ESTOQUE", empresa))
							If tipo = 1 Then
								estoque.Status_Est = CByte(0)
							Else
								estoque.Status_Est = CByte(1)
							End If
							gerenciadorEstoque.GravarFEstoque(estoque)
						End If
					End If
				End If
			End If

			Return True
		Catch ex As Exception
			Throw
		End Try
	End Function
End Class
