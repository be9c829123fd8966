' Records the delivery follow-up of a payment process, item by item, and then re-aligns the
' process, its contract advances, central warehouse transfers, assets, SI appropriations and
' installments with what was delivered. A ProcessoAcompanhamento built for the process holds the
' data tables. The same tables are handed to a ProcessoAtlzEstoque, so stock updates and process
' updates work on shared state. Each item first updates stock, then the process item and central
' warehouse exits. After the loop, the stock changes and the follow-up are committed, and several
' validations run. Any failed step returns its ResultadoExecucao at once, and later steps are
' skipped.
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers


Partial Public Class GerAcompEntrega


	''' <summary>
	''' Faz o acompanhamento de entrega dos processos de pagamento
	''' </summary>
	''' <param name="empresa">Empresa do processo</param>
	''' <param name="obra">Obra do processo</param>
	''' <param name="processo">Número do processo</param>
	''' <param name="usuario">Usuário</param>
	''' <param name="moeda">Moeda da instância</param>
	''' <param name="itens">Itens que estão sendo acompanhados</param>
	''' <param name="acompWeb">Flag que indica se é acompanhamento via obra web</param>
	''' <param name="dataRealEntrega">Data real de entrega</param>
	''' <returns>ResultadoExecucao</returns>
	''' <remarks>OFS-39027</remarks>
	Public Function AtualizarProcessoEntrega(ByVal empresa As Integer, ByVal obra As String, ByRef processo As Integer,
											 ByVal usuario As String, ByVal moeda As String, ByVal itens As ItensAcompanhados,
											 Optional ByVal acompWeb As Boolean = False,
											 Optional ByVal dataRealEntrega As Date = Nothing) As ResultadoExecucao

		' Working copies of company and site; every later call uses these rather than the
		' parameters.
		Dim empresaProc As Integer = empresa
		Dim obraProc As String = obra

		Try


			' The user name is upper-cased before any collaborator is created, so every downstream
			' call and record sees the same form.
			usuario = usuario.ToUpper()
			Dim resultado As New ResultadoExecucao
			' Much of the rest of the method reads or changes the tables loaded here (dadosProc,
			' parcProc, adiantamentoCont, adContSiProc, novoProcesso).
			Dim gProc As New ProcessoAcompanhamento(empresaProc, obraProc, processo, usuario)
			Dim procAtlzEstoque As New ProcessoAtlzEstoque(usuario)
			Dim gerenciadorContratos As New GerContratos
			' gerTransf, processoAlmoxCentral, destinoAlmoxCentral and numVenda are reassigned for
			' every item, so after the loop they describe the last item processed.
			Dim gerTransf As New UAU.Repositorio.TransfAlmoxCentralInfo ' GERENCIADOR ALMOX CENTRAL
			Dim processoAlmoxCentral As Boolean = False ' GERENCIADOR ALMOX CENTRAL
			Dim gerenciadorAlmoxCentral As New Comp.GerAlmoxCentral ' GERENCIADOR ALMOX CENTRAL
			Dim destinoAlmoxCentral As UAU.Repositorio.TransfAlmoxCentral ' GERENCIADOR ALMOX CENTRAL
			Dim numVenda As Integer = 0 'GERENCIADOR VENDAS
			Dim gerenciadorVenda As New GerVenda
			Dim realMaiorPrevisto As Boolean = False
			Dim itensProcZerados As New Dictionary(Of String, Boolean)
			Dim gerenciadorEstoque As New GerEstoque
			Dim gerenciadorSiAprov As New GerSiAprov
			Dim apropDt As New ApropriacaoDataPagamento
			Dim expProcMed As Date
			Dim qtdeAcompRestante As Double = 0
			Dim resto As Double = 0
			Dim gerenciadorSaida As New GerSaida
			Dim saidaConsultada As UAU.Repositorio.Saida
			Dim excluirSaida As New ExclusaoDevolucaoMaterial
			Dim saidas As New List(Of SaidaInfo)
			Dim gerPlan As New GerPlanejamento
			Dim gerenciadorFVM As New GerFVM

			' The stock helper gets the same table objects as gProc, so changes made through one
			' are visible through the other.
			procAtlzEstoque.dadosProc = gProc.dadosProc
			procAtlzEstoque.dadosProcPar = gProc.dadosProcPar
			procAtlzEstoque.itemProcSI = gProc.itemProcSI
			' itemProcSI2 is the one table loaded through a separate helper instead of being taken
			' directly from gProc.
			procAtlzEstoque.itemProcSI2 = CarregarItemProcSIZerado(gProc)
			procAtlzEstoque.procVinc = gProc.procVinc

			_EventosAcoesValue.onExecutarAcao("Executando as validações necessárias para o acompanhamento da entrega...")
			' Validation runs before the per-item loop; on failure nothing in the loop or after it
			' is executed.
			resultado = Me.ValidarDadosAcompEntrega(itens.listaItens, gProc, acompWeb)
			If Not resultado.Sucesso Then
				Return resultado
			End If

			' Contract links and per-item advance values are loaded only when the process has
			' contract advance rows.
			If gProc.adiantamentoCont.RowCount > 0 Then
				gProc.CarregarVinculosContrato()
				gProc.CarregarListaValorAdContSiPorItem()
			End If
			'Ordena de forma crescente, sendo o primeiro item 
			'será aquele com menor preço o item possui a diferença de preço em menor quantidade, então a diferença de custos será possivel ser distribuida com mais facilidade.
			Dim lista As List(Of ItemAcompanhado) = itens.listaItens.OrderBy(Function(x) x.diferencaPreco).ToList
			' The column is checked for null before its flag is read. AndAlso keeps a null column
			' from being read. The recalculation and reload happen only if at least one item
			' follows up the remainder.
			If lista.FindIndex(Function(x) x.AcompanhaRestante) <> -1 AndAlso
			   Not gProc.dadosProcPar.IsColumnNull("ApropDataPgto_procpar") AndAlso
			   gProc.dadosProcPar.ApropDataPgto_procpar Then
				gerenciadorSiAprov.AtualizaPorcentItemProcSi(empresaProc, obraProc, processo, moeda, usuario, False, False, True, 0, GerSiAprov.FechamentoAutomatico.AutomaticoNãoUsuário, False, True)
				gProc.CarregarDadosSiAprovadas()
			End If
			Dim validaProc As ValidaProcessoPagamento
			' Items arrive in ascending diferencaPreco order. For example, items with differences
			' -2, 0 and 5 are handled in that order.
			For Each item As ItemAcompanhado In lista

				' Dictionary.Add throws on a repeated key, so each CodInsProc_Item may appear only
				' once in the list. The map records item code to AcompanhaRestante for
				' EfetivarProcessoEstoque.
				itensProcZerados.Add(item.ItensProcesso.CodInsProc_Item, item.AcompanhaRestante)
				_EventosAcoesValue.onExecutarAcao("Realizando operações de atualização de estoque do item " & item.ItensProcesso.CodInsProc_Item, itens.CountListItensAcomp)

				gerTransf = RetornaInfoDestinoAlmoxCentral(-1, -1, empresaProc, obraProc, processo, item.ItensProcesso.CodInsProc_Item)

				processoAlmoxCentral = gerenciadorAlmoxCentral.VerificarProcessoAlmoxarifadoCentral(gerTransf).Sucesso
				' A sale number is generated only for central warehouse processes, using the exit
				' company and trimmed Obra_sai of the destination row; it is used later by
				' AtualizarVendasParcial.
				If processoAlmoxCentral Then
					destinoAlmoxCentral = gerenciadorAlmoxCentral.ConsultarDestinoAlmoxCentralEmpresaOrigem(gerTransf)
					numVenda = gerenciadorVenda.GerarNumeroDaVenda(CShort(Dbl(destinoAlmoxCentral.EmpresaSai_ItemAlmC)), Trim(destinoAlmoxCentral.UAURecordset.Fields("Obra_sai").Value), True)
				End If

				' Stock is updated for the item before any quantity or price branch, and before
				' the process item itself changes.
				resultado = procAtlzEstoque.AtualizarEstoque(item, dataRealEntrega)
				If Not resultado.Sucesso Then
					Return resultado
				End If

				' Quantity at or above plan: extra quantity at the same price goes to
				' AcompanharQtdeAMais; any price change goes to the price routine. Example: 12
				' delivered against 10 at 5.00 is extra quantity; 10 delivered at 4.50 is a price
				' change. Equal quantity and equal price do nothing.
				If item.quantidadeAcompanhada >= item.ItensProcesso.QtdeProc_Item Then
					If item.quantidadeAcompanhada > item.ItensProcesso.QtdeProc_Item And item.PrecoNovo = item.ItensProcesso.ValUnitProc_Item Then

						resultado = procAtlzEstoque.AcompanharQtdeAMais(gProc.dadosProc.OrdemCompra_Proc, item)
						If Not resultado.Sucesso Then
							Return resultado
						End If
						realMaiorPrevisto = True

					ElseIf item.PrecoNovo > item.ItensProcesso.ValUnitProc_Item Or item.PrecoNovo < item.ItensProcesso.ValUnitProc_Item Then

						resultado = procAtlzEstoque.AcompanharComPrecoMaiorOuMenor(gProc.dadosProc.OrdemCompra_Proc, item)
						If Not resultado.Sucesso Then
							Return resultado
						End If

						' Only a higher price marks realMaiorPrevisto. A lower price still runs
						' the price routine but leaves the flag unchanged.
						If Dec(item.PrecoNovo) > Dec(item.ItensProcesso.ValUnitProc_Item) Then
							realMaiorPrevisto = True
						End If
					End If
				Else
					' Below plan, only a price difference triggers extra work. Decimal conversion
					' avoids floating point noise, so a partial delivery at the planned price
					' reaches AtualizarItem only.
					If Dec(item.PrecoNovo) <> Dec(item.ItensProcesso.ValUnitProc_Item) Then
						resultado = procAtlzEstoque.AcompanharComPrecoMaiorOuMenor(gProc.dadosProc.OrdemCompra_Proc, item)
						If Not resultado.Sucesso Then
							Return resultado
						End If
						If Dec(item.PrecoNovo) > Dec(item.ItensProcesso.ValUnitProc_Item) Then
							realMaiorPrevisto = True
						End If
					End If
				End If

				_EventosAcoesValue.onExecutarAcao("Realizando as operações pertinentes a dados do processo do item " & item.ItensProcesso.CodInsProc_Item, itens.CountListItensAcomp)

				' The process item is updated with delivered quantity, new price and the remainder
				' flag. The planned quantity is passed as the reference.
				resultado = gProc.AtualizarItem(item.ItensProcesso.CodInsProc_Item, item.quantidadeAcompanhada, item.PrecoNovo, item.AcompanhaRestante, item.ItensProcesso.QtdeProc_Item)

				If Not resultado.Sucesso Then
					Return resultado
				End If

				' Formatting to a short date and parsing back drops the time part. Because this
				' runs per item, the value used for the new process due dates comes from the last
				' item.
				expProcMed = CDate(Microsoft.VisualBasic.Format(CDate(item.NovaDataEntrega), "d"))
				' The destination is looked up again after AtualizarItem, this time with the
				' process number held in dadosProc.
				gerTransf = RetornaInfoDestinoAlmoxCentral(-1, -1, empresaProc, obraProc, gProc.dadosProc.Num_Proc, item.ItensProcesso.CodInsProc_Item)
				destinoAlmoxCentral = gerenciadorAlmoxCentral.ConsultarDestinoAlmoxCentralEmpresaOrigem(gerTransf)

				If destinoAlmoxCentral.RowCount > 0 Then

					' Undelivered quantity is handed back across exit rows in order, each row
					' giving up at most its Qtde_sai. Example: planned 10, delivered 6 gives 4. A
					' row of 3 returns 3 (1 left), a row of 5 returns 1 (0 left), and further rows
					' return nothing.
					qtdeAcompRestante = item.ItensProcesso.QtdeProc_Item - item.quantidadeAcompanhada
					resto = 0

					Do While Not destinoAlmoxCentral.DefaultView.EOF
						' Nothing is returned when the item follows up its remainder, or when the
						' delivered quantity covers the plan.
						If qtdeAcompRestante > 0 And Not item.AcompanhaRestante Then
							If qtdeAcompRestante > Dbl(destinoAlmoxCentral.GetColumn("Qtde_sai")) Then
								resto = Dbl(destinoAlmoxCentral.GetColumn("Qtde_sai"))
								qtdeAcompRestante = qtdeAcompRestante - Dbl(destinoAlmoxCentral.GetColumn("Qtde_sai"))
							Else
								resto = qtdeAcompRestante
								qtdeAcompRestante = 0
							End If
							saidaConsultada = gerenciadorSaida.ConsultarSaidaPorChave(destinoAlmoxCentral.EmpresaSai_ItemAlmC, destinoAlmoxCentral.NumSai_ItemAlmC)

							' If returning the central requisition fails, the whole follow-up
							' stops with a fixed message.
							If Not excluirSaida.VoltaRequisicaoGeral(saidaConsultada.GetInfoData(), usuario, resto, True).Sucesso Then
								resultado.Sucesso = False
								resultado.Mensagem = "Quebra do processo não pode ser realizada." & vbCrLf &
													 "Porque não foi possível retornar requisição da Obra Central."
								Return resultado
							Else
								' Only company and exit number matter here; this list feeds
								' ExcluirSaidaZerada for central warehouse processes.
								saidas.Add(New SaidaInfo(saidaConsultada.Empresa_sai, saidaConsultada.NumSai_sai, "", "", 0, 0, 0, 0, 0, 0, 0, DateTime.Now, "", "", "", "", "", 0, 0, "", 0))
							End If
						End If

						destinoAlmoxCentral.DefaultView.MoveNext()
					Loop
				End If

				' The FVM key joins process, item, site and company. For example, process 120,
				' item A10, site OB01 and company 1 give "ITENS_PROC 120-A10-OB01-1".
				gerenciadorFVM.AlterarFVMEntregue(empresaProc, obraProc, "ITENS_PROC " & processo & "-" & item.ItensProcesso.CodInsProc_Item & "-" & obraProc & "-" & empresaProc)

			Next

			_EventosAcoesValue.onExecutarAcao("Atualizando o 'Q' nas parcelas...")
			' Installment and advance percentages are refreshed once, after every item has changed
			' the process.
			gProc.AtualizarConfQParcelas()

			gProc.AtualizarPorcentagemAdiantamentoContrato()

			If gProc.novoProcesso IsNot Nothing Then
				_EventosAcoesValue.onExecutarAcao("Atualizando as datas de vencimento do novo processo...")
				' Due dates of a split-off process are based on the delivery date captured for the
				' last item.
				gProc.AtualizarVencimentoNovoProcesso(expProcMed)
			End If

			'20130325GG030293: Fazer validação do desembolso aqui pois os FVM estava sumindo porque o processo é excluído antes da validação
			_EventosAcoesValue.onExecutarAcao("Validando desembolso para os novos processos gerados...")
			resultado = ValidarDesembolso(gProc)
			If Not resultado.Sucesso Then
				Return resultado
			End If

			' New stock movements go to gProc for confirmation. Only history entries without a
			' real delivery user are carried over.
			gProc.ListaFestoque.AddRange(procAtlzEstoque.ListaFestoqueNovo)
			gProc.DadosHistoricoDTEntrega = procAtlzEstoque.ListaHistoricoDTEntrega.FindAll(Function(x) x.GetValueColumn("UsrRealEnt_HDT") = "")

			'Não mais existirá o fechar processo pai e gerar novo processo

			_EventosAcoesValue.onExecutarAcao("Efetivando as atualizações referentes a estoque...")
			' The stock changes are committed before the follow-up is confirmed. The
			' item-to-remainder map tells the stock helper how each item was followed up.
			procAtlzEstoque.EfetivarProcessoEstoque(itensProcZerados)

			_EventosAcoesValue.onExecutarAcao("Confirmando o acompanhamento...")
			' The discarded total is passed through ArredN with 2 decimals, together with whether
			' this is a central warehouse process.
			resultado = gProc.ConfirmarAcompanhamento(ArredN(TotalDescartado, 2), processoAlmoxCentral)

			If Not resultado.Sucesso Then
				Return resultado
			End If

			' Exposes gProc's decision about unlinking installments from invoices through this
			' instance's field.
			_ExcluirVinculoDaParcelaComNF = gProc.ExcluirVinculoDaParcelaComNF

			'********************************************************
			'ARRUMAR NUMÉRICAÇÃO DO PROCESSO NO CONTRATO
			'PARA CADA ITEM POSSIVELMENTE SERÁ ATRIBUIDO UM PROCESSO QUE FICA COMO PRINCIPAL
			'O QUE FOI ACOMPANHADO RESTANTE PASSA A SER UM NOVO PROCESSO QUE SE GUARDA PARA
			'ATUALIZAR A PREVISTO NO CONTRATO
			'********************************************************
			Dim pagouCustosMedicao As Boolean
			' A split produced a new process, so advance and measurement links must be moved to
			' it.
			If Not IsNothing(gProc.novoProcesso) Then
				pagouCustosMedicao = False
				'VERIFICAR PARA CADA ADIANTAMENTO NA SI DE ADTO, SE EXISTE O MESMO ADIANTAMENTO NA RESTANTE
				While Not gProc.adiantamentoCont.DefaultView.EOF
					' pagouCustosMedicao is overwritten on every advance row, so only the last
					' row's result decides the extra validation below.
					pagouCustosMedicao = gerenciadorContratos.AtualizarVincAdiantMedicao(empresaProc, obraProc, processo, gerenciadorContratos.RetornaUltNumAdiant(empresaProc, gProc.adiantamentoCont.Contrato_AdCont))
					gProc.adiantamentoCont.DefaultView.MoveNext()
				End While
				' The cursor is rewound because later code reads Contrato_AdCont from the current
				' row.
				If gProc.adiantamentoCont.RowCount > 0 Then
					gProc.adiantamentoCont.DefaultView.MoveFirst()
				End If

				Do While Not gProc.adContSiProc.DefaultView.EOF
					gerenciadorContratos.AtualizarVinculosAdiantamentoMedicao(empresaProc, obraProc, processo, gProc.novoProcesso.dadosProc.Num_Proc, usuario, gProc.adContSiProc.Num_AdSi)

					' The block runs only on the row whose position equals the record count. That
					' is after each advance SI has been relinked, and at most once per pass.
					If gProc.adContSiProc.DefaultView.AbsolutePosition = gProc.adContSiProc.DefaultView.RecordCount Then

						Using gerenciadorSiAprovada As New GerSiAprovada
							gerenciadorSiAprovada.AtualizarVincAdiantMedicaoSemAdcontSIMed(empresaProc)
						End Using

						Using transf As New Obras.TransferenciaAdiantamento()
							transf.PrepararAmbiente(usuario, moeda)
							transf.TransferirCustoAdiantamentoPorNumeroProcesso(empresaProc, obraProc, processo)
						End Using
					End If

					gProc.adContSiProc.DefaultView.MoveNext()
				Loop

				' When measurement costs were not reported as paid, advance SIs are validated here
				' as well as in the check that follows the branch.
				If Not pagouCustosMedicao Then
					resultado = ValidarSiAdiantamentosMedicao(gProc)
					If Not resultado.Sucesso Then
						Return resultado
					End If
				End If

				If gProc.adContSiProc.RowCount > 0 Then
					gProc.CarregarDadosAdiantamento()
					gProc.adContSiProc.DefaultView.MoveFirst()
				End If

			Else

				' Without a new process, advance SIs are relinked in ascending Preco_adsi order.
				gProc.adContSiProc.Sort = "Preco_adsi"
				While Not gProc.adContSiProc.DefaultView.EOF
					gerenciadorContratos.AtualizarVinculosAdiantamentoMedicao(empresaProc, obraProc, processo, gProc.adContSiProc.Num_AdSi)
					gProc.adContSiProc.DefaultView.MoveNext()
				End While

				If gProc.adContSiProc.RowCount > 0 Then
					gProc.adContSiProc.DefaultView.MoveFirst()
				End If

			End If

			' This check runs in both branches.
			resultado = ValidarSiAdiantamentosMedicao(gProc)
			If Not resultado.Sucesso Then
				Return resultado
			End If

			If gProc.adiantamentoCont.RowCount > 0 Then
				_EventosAcoesValue.onExecutarAcao("Validando alterações do adiantamento...")

				resultado = ValidarProcAdiantamentoAcompEntrega(empresaProc, obraProc, processo, gProc)
				If Not resultado.Sucesso Then
					Return resultado
				End If

				' Unless the remainder is being followed up, every contratoPL row is saved again
				' with its own current data.
				If Not _acompanhaResto Then
					While Not gProc.contratoPL.DefaultView.EOF
						gProc.contratoPL.Alter(gProc.contratoPL.GetInfoData())
						gProc.contratoPL.DefaultView.MoveNext()
					End While
				End If
			End If

			' Central warehouse follow-up creates transfers for a new process, updates partial
			' sales with the saved sale number, and clears the zeroed transfers and exits.
			If processoAlmoxCentral Then
				If gProc.novoProcesso IsNot Nothing Then
					CriarTransfAlmoxCentral(empresaProc, obraProc, gProc.novoProcesso.dadosProc.Num_Proc, itens)
				End If

				AtualizarVendasParcial(gProc, numVenda)

				ExcluirTransAlmoxCentralSaida(gProc.dadosProc.Num_Proc, empresaProc, obraProc)
				gProc.ExcluirRegistrosZerados()

				For Each item As SaidaInfo In saidas
					gerenciadorSaida.ExcluirSaidaZerada(item.Empresa_sai, item.NumSai_sai)
				Next
			End If

			' Document type 11 also updates assets. The target is the new process, else the
			' original one when it is an advance, else 0.
			If gProc.dadosProc.TipoDoc_Proc = 11 Then
				For Each item As ItemAcompanhado In itens.listaItens
					Dim processoPat As Integer = 0
					If gProc.novoProcesso IsNot Nothing Then
						processoPat = gProc.novoProcesso.dadosProc.Num_Proc
					ElseIf gProc.dadosProcPar.Adiantamento_ProcPar Then
						processoPat = gProc.dadosProc.Num_Proc
					End If
					resultado = AtualizarPatrimonio(processoPat, item.ItensProcesso, item.quantidadeAcompanhada, item.AcompanhaRestante, gProc.dadosProcPar.CasaDecPreco_ProcPar, usuario, item.PrecoNovo)
					If Not resultado.Sucesso Then
						Return resultado
					End If
				Next
				gProc.ExcluirRegistrosZerados()
			End If
			' Nothing for a number compares as 0, so this branch covers processes without contract
			' advances.
			If gProc.adiantamentoCont.RowCount = Nothing Then
				If gProc.parcProc.RowCount Then
					gProc.parcProc.DefaultView.MoveFirst()
					gProc.parcProc.Filter = ""
					' The filter is cleared so every installment is checked. Any net value (value
					' plus additions minus discounts, rounded to 2 places away from zero) at or
					' below zero stops the follow-up. For example, 100 + 0 - 100 gives 0.
					While Not gProc.parcProc.DefaultView.EOF
						If Round(gProc.parcProc.ValorParc_Proc + gProc.parcProc.AcrescParc_Proc - gProc.parcProc.DescParc_Proc, 2, MidpointRounding.AwayFromZero) <= 0 Then
							resultado.Sucesso = False
							resultado.Mensagem = "Não será possível realizar o acompanhamento, pois o mesmo produziu valor de parcela zerado."
							Return resultado
						End If

						gProc.parcProc.MoveNext()
					End While
					gProc.parcProc.DefaultView.MoveFirst()
				End If
			Else
				validaProc = New ValidaProcessoPagamento(empresaProc, obraProc, gProc.dadosProc.Num_Proc)
				resultado = validaProc.ValidarAdiantamentoVinculadoMedicao()
				If Not resultado.Sucesso Then
					Return resultado
				End If

				Dim siAdContMedicao As New AdContSiMed
				Dim gerenciadorMedicao As New GerMedicao
				' Contrato_AdCont is read from the first advance row, because the cursor was
				' rewound earlier.
				siAdContMedicao = gerenciadorMedicao.ConsultarSiAdiantamentoMedicaoPorProcessos(empresaProc, obraProc, gProc.adiantamentoCont.Contrato_AdCont, gProc.dadosProc.Num_Proc)
				gProc.ExcluirRegistrosZerados()
				Dim processos As String
				' The list holds the original process and, if present, the new one. For example,
				' "120,121".
				If siAdContMedicao.RowCount > Nothing Then
					processos = gProc.dadosProc.Num_Proc
					If Not IsNothing(gProc.novoProcesso) Then
						processos = processos & "," & gProc.novoProcesso.dadosProc.Num_Proc
					End If
					resultado = ValidarSiAdiantamentosMedicao(empresaProc, obraProc, gProc.adiantamentoCont.Contrato_AdCont, processos)
					If Not resultado.Sucesso Then
						Return resultado
					End If
				End If
			End If

			' The new process gets the full process validation, and also a contract balance check
			' when any item raised the price or exceeded quantity at the same price.
			If gProc.novoProcesso IsNot Nothing Then
				' Valida o total dos itens
				validaProc = New ValidaProcessoPagamento(empresaProc, obraProc, gProc.novoProcesso.dadosProc.Num_Proc)

				'Esta validação não se faz necessária para processos de medição de compra
				If gProc.dadosProc.TipoDoc_Proc = TipoDocumento.MedicaoCompra Then
					' Measurement-of-purchase processes clear the SI total check before Validar
					' runs.
					validaProc.validarTotalSi = Nothing 'em processos de medição de compra, não é necessário verificar o total se
				End If

				resultado = validaProc.Validar
				If Not resultado.Sucesso Then
					Return resultado
				End If

				'GG030438: Qualquer acompanhamento a mais ou a menos gera um novo processo e é nessa rotina que não respeita o 
				'saldo do contrato de pagamento vinculado ao adiantamento. Foi necessário fazer essa validação aqui

				If realMaiorPrevisto Then
					resultado = ValidarSaldoContratoAcompEntregaPrecoMaiorProcAdiantamento(empresaProc, obraProc, gProc.novoProcesso.dadosProc.Num_Proc)
					If Not resultado.Sucesso Then
						Return resultado
					End If
				End If

			End If
			' For document type 4, the SIs of the linked process are updated instead of this
			' process's own SIs.
			If gProc.dadosProc.TipoDoc_Proc <> 4 Then
				resultado = AtualizarSI(gProc.itemProcSI, usuario, moeda)
			Else
				Dim proc As New ProcessoAcompanhamento(empresaProc, obraProc, gProc.procVinc.NumProc_PrVinc, usuario)
				resultado = AtualizarSI(proc.itemProcSI, usuario, moeda)
			End If

			' processo is ByRef: the caller receives the new process number, or 0 without a split.
			' From here on, processo is the new number, while gProc.dadosProc.Num_Proc still holds
			' the original.
			If Not IsNothing(gProc.novoProcesso) Then
				processo = gProc.novoProcesso.dadosProc.Num_Proc
			Else
				processo = 0
			End If

			'PATCH INSERIDO GLOS 20070502D
			Dim retSql As String = ""
			If IsNothing(gProc.novoProcesso) = False And gProc.dadosProc.TipoDoc_Proc <> TipoDocumento.MedicaoCompra Then
				Dim parcelas As New List(Of Parc_ProcInfo)
				Dim parcelasAgrupadas As New List(Of Parc_ProcInfo)
				Dim CDS As New DataSetConverter
				gProc.parcProc.DefaultView.MoveFirst()
				gProc.novoProcesso.parcProc.DefaultView.MoveFirst()
				retSql = ""
				parcelas = CDS.DataTableToList(Of Parc_ProcInfo)(gProc.novoProcesso.parcProc.GetDataSet.Tables(0))

				' Installments of the new process are grouped by year and month. Each group is
				' dated the first of its month, summed, and numbered by its first member. For
				' example, 100 on the 10th and 50 on the 25th of March become one entry of 150
				' dated March 1.
				parcelasAgrupadas = (From p In parcelas
									 Group By ano = p.DtPagParc_Proc.Year, mes = p.DtPagParc_Proc.Month Into Group
									 Select New Parc_ProcInfo With {.Empresa_proc = Group(0).Empresa_proc, .Obra_Proc = Group(0).Obra_Proc, .DtPagParc_Proc = New DateTime(ano, mes, 1), .NumParc_Proc = Group(0).NumParc_Proc, .ValorParc_Proc = Group.Sum(Function(x) x.ValorParc_Proc)}).ToList()

				For Each parc As Parc_ProcInfo In parcelasAgrupadas
					' Filtering the original installments to the same number lets its old payment
					' date be passed beside the new month date. All installment numbers of that
					' month are passed joined by commas.
					gProc.parcProc.DefaultView.Filter = "NumParc_Proc = " & parc.NumParc_Proc
					resultado = gerenciadorSiAprov.AjustarCustoApropiacaoDtPgto(parc.Empresa_proc, parc.Obra_Proc, gProc.parcProc.DtPagParc_Proc.ToString("dd/MM/yyyy"), parc.DtPagParc_Proc.ToString("dd/MM/yyyy"), gProc.novoProcesso.dadosProc.TipoDoc_Proc = TipoDocumento.Adiantamento, processo, String.Join(",", parcelas.FindAll(
					Function(y) y.DtPagParc_Proc.ToString("MM/yyyy") = parc.DtPagParc_Proc.ToString("MM/yyyy")).Select(Function(x) x.NumParc_Proc).ToArray()), parc.ValorParc_Proc, moeda, usuario, True, False)

					If Not resultado.Sucesso Then
						' Errors from all months are collected before returning. Web follow-up
						' gets a fixed balance message per installment, and other callers get the
						' manager's own message.
						If acompWeb Then
							retSql = retSql & "Data de prorrogação da parcela " & parc.NumParc_Proc & " do processo " & processo & ", obra " &
							parc.Obra_Proc & " não foi alterada, pois não possui saldo suficiente no planejamento no mês " &
							parc.DtPagParc_Proc.ToString("MM/yyyy") & "." & vbCrLf
						Else
							retSql = retSql & resultado.Mensagem & vbCrLf
						End If

					End If
				Next
				If retSql.Equals("") = False Then
					resultado.Sucesso = False
					resultado.LimparMensagem()
					resultado.AddMensagem(retSql)
					Return resultado
				End If

			End If
			'GLOS-13111: Permite que as parcelas de apropriação tenham seu custo ajustado no planejamento para Alteração de Data de Pagamento.
			'Trecho adicionado para a correção das parcelas que foram apropriadas com o processo antigo ao processo negativo criado 
			'não estavam sendo ajustadas
			If gProc.dadosProc.TipoDoc_Proc <> TipoDocumento.MedicaoCompra Then

				' The list holds the original process plus the new one when it differs and is
				' positive, with repeats and zeros removed. For example, original 120 with no
				' split gives [120], and a split to 121 gives [120, 121].
				Dim processos As List(Of Integer) = New List(Of Integer) From {gProc.dadosProc.Num_Proc}

				If processo > 0 AndAlso processo <> gProc.dadosProc.Num_Proc Then
					processos.Add(processo)
				End If

				processos = processos.Distinct().ToList()

				Dim processosSIZero = processos.Where(Function(x) x > 0).ToList()

				If processosSIZero.Count > 0 Then
					apropDt.EliminarItemProcSIZerado = False
					' Every process is adjusted and SI-validated first. The disbursement check
					' runs in a second pass, so it sees the adjustments of both processes.
					For Each processoValidar As Integer In processosSIZero
						apropDt.AtualizarAcrescDescApropDataPagamento(empresaProc, obraProc, processoValidar, moeda, usuario)
						apropDt.AjustarDifDecimalApropDataProcesso(empresaProc, obraProc, processoValidar)
						gerenciadorSiAprov.EliminarItemProcSIZero(empresaProc, obraProc, processoValidar, 0, True, "")

						resultado = apropDt.ValidarSIsAprovadasXContratoPL(empresaProc, obraProc, processoValidar)
						If Not resultado.Sucesso Then
							Return resultado
						End If
					Next

					Dim gerProcesso As New GerProcessoPagamento

					For Each processoValidar As Integer In processosSIZero
						resultado = gerProcesso.ValidarCustoDesembolsoDataPgtoProcesso(empresaProc, obraProc, processoValidar, False)
						If Not resultado.Sucesso Then
							resultado.AddMensagem("Processo: " & processoValidar)
							Return resultado
						End If
					Next
					gerProcesso = Nothing

				End If
			End If

			' Marks extra follow-up when gProc reports more quantity or a price above the current
			' one.
			_acompanhaAMais = gProc.AcompanhaAMais OrElse gProc.PrecoAcompanhadoAcimaDoAtual

			' Stock difference validation is skipped for document types 10 and 11.
			If gProc.dadosProc.TipoDoc_Proc <> 10 And gProc.dadosProc.TipoDoc_Proc <> 11 Then
				resultado = gerenciadorEstoque.ValidarDiferencaEstoqueItensProcesso(gProc.dadosProc.Empresa_proc, gProc.dadosProc.Obra_Proc, gProc.dadosProc.Num_Proc)
				If Not resultado.Sucesso Then
					Return resultado
				End If
			End If

			Dim ValidarParcelasProcesso As String
			' The setting defaults to "Não"; only the exact trimmed value "Sim" enables the
			' installment check, and it then covers the new process too.
			ValidarParcelasProcesso = New GerConfiguracoesUAU().ConsultarConfigGerais("ConfGeral", "WValidarParcelaDiferenteProcesso", "Não")

			If Trim(ValidarParcelasProcesso) = "Sim" Then
				resultado = ValidarParcelaDiferenteProcesso(gProc.dadosProc.Empresa_proc, gProc.dadosProc.Obra_Proc, gProc.dadosProc.Num_Proc)
				If Not resultado.Sucesso Then
					Return resultado
				Else
					If Not IsNothing(gProc.novoProcesso) Then
						resultado = ValidarParcelaDiferenteProcesso(gProc.dadosProc.Empresa_proc, gProc.dadosProc.Obra_Proc, gProc.novoProcesso.dadosProc.Num_Proc)
						If Not resultado.Sucesso Then
							Return resultado
						End If
					End If
				End If
			End If

			resultado.Sucesso = True

			Return resultado

		Catch ex As Exception
			' Throw rethrows the same exception with its original stack; nothing is undone here.
			Throw
		End Try
	End Function

End Class
