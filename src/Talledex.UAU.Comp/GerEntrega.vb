' A COM-visible business layer over the Entrega (delivery) table: it wraps the Entrega data-access
' class for inserts, key lookups, filtered queries and deletes, and it builds delivery schedules
' from quotation data. Both GerarEntregasPorFornecedorCotacao overloads read quotation and
' quotation-item rows through GerCotacao and GerItensCotacao. They build EntregaInfo and
' ItensEntregaInfo objects and pass each delivery to GravarEntregas, all inside one thread
' transaction from TransactionMgr. GravarEntregas refuses to write while the quotation has
' installments. Otherwise it deletes the existing items and delivery with the same key, then
' inserts the new ones.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL


<ComClass()> _
Public Class GerEntrega

#Region " Regras de Negócio "

	''' <summary>
	''' Insere um registro na tabela Entrega através da classe de acesso de dados.
	''' </summary>
	''' <param name="Info">Objeto do tipo EntregaInfo que contém os dados a serem inseridos. Os valores de cada coluna da tabela podem ser acessados através dos parâmetros do objeto.</param>
	Public Sub InserirEntrega(ByVal Info As EntregaInfo)
		Try
			Dim objEntrega As New Entrega()

			objEntrega.Insert(Info)
		Catch ex As Exception
			Throw ex
		End Try

	End Sub

	''' <summary>
	''' Consulta um registro da tabela Entrega por uma chave
	''' </summary>
	''' <param name="intEmpresa">Param descrição.</param>
	''' <param name="intNumCot">Param descrição.</param>
	''' <param name="intForn">Param descrição.</param>
	''' <param name="bytCondPagto">Param descrição.</param>
	''' <param name="intNumEntrega">Param descrição.</param>
	''' <returns>Objeto do tipo Entrega contendo os dados do(s) registro(s) encontrado(s).</returns>
	Public Function ConsultarEntregaPorChave(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal bytCondPagto As Byte, ByVal intNumCot As Integer, ByVal intNumEntrega As Integer) As Entrega
		Try

			Dim Entrega As New Entrega()

			' LoadByPrimaryKey takes its key in supplier, payment option, company, quotation,
			' delivery order, which differs from this method's company-first parameter order.
			Entrega.LoadByPrimaryKey(intForn, bytCondPagto, intEmpresa, intNumCot, intNumEntrega)

			Return Entrega


		Catch ex As Exception
			Throw ex
		End Try

	End Function

	''' <summary>
	''' Consulta através de uma lista de parâmetros
	''' </summary>
	''' <param name="intEmpresa">Param descrição.</param>
	''' <param name="SinalCondPagto">Param descrição.</param>
	''' <param name="intNumCot">Param descrição.</param>
	''' <param name="SinalNumEntrega">Param descrição.</param>
	''' <returns>Objeto Recordset contendo os dados da consulta</returns>
	Public Function ConsultaEntregaRetornaRecordset(ByVal intEmpresa As Integer, Optional ByVal intForn As Integer = -1, Optional ByVal intCondPagto As Integer = -1, Optional ByVal SinalCondPagto As WhereParameter.Operand = WhereParameter.Operand.Equal, Optional ByVal intNumCot As Integer = -1, Optional ByVal SinalNumCot As WhereParameter.Operand = WhereParameter.Operand.Equal, Optional ByVal intNumEntrega As Integer = -1, Optional ByVal SinalNumEntrega As WhereParameter.Operand = WhereParameter.Operand.Equal) As Recordset
		Try
			' Every filter parameter treats -1 as "not filtered". For example,
			' ConsultaEntregaRetornaRecordset(1, intNumCot:=10) filters only on Empresa_ent = 1
			' and NumCot_ent = 10, with equality.
			Dim DAOEntrega As New Entrega

			' Montar Select
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.Empresa_ent)
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.NumCot_ent)
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.CondPag_ent)
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.CodForn_ent)
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.Num_ent)
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.TipoComent_ent)
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.DataEntrega_ent)
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.UsrCad_ent)
			DAOEntrega.Query.AddResultColumn(EntregaMetadata.ColumnNames.DataCad_ent)

			' Montar Where
			If (intEmpresa <> -1) Then
				' intEmpresa is required but still honours -1, so passing -1 queries deliveries of
				' every company.
				DAOEntrega.Where.Empresa_ent.Value = intEmpresa
			End If

			If (intForn <> -1) Then
				DAOEntrega.Where.CodForn_ent.Value = intForn
			End If

			If (intCondPagto <> -1) Then
				' Payment option, quotation and delivery number take a comparison operator. The
				' other filters always compare for equality.
				DAOEntrega.Where.CondPag_ent.Operator = SinalCondPagto
				DAOEntrega.Where.CondPag_ent.Value = intCondPagto
			End If

			If (intNumCot <> -1) Then
				DAOEntrega.Where.NumCot_ent.Operator = SinalNumCot
				DAOEntrega.Where.NumCot_ent.Value = intNumCot
			End If

			If (intNumEntrega <> -1) Then
				DAOEntrega.Where.Num_ent.Operator = SinalNumEntrega
				DAOEntrega.Where.Num_ent.Value = intNumEntrega
			End If
			' Rows come back ordered by delivery number, ascending.
			DAOEntrega.Query.AddOrderBy(EntregaMetadata.ColumnNames.Num_ent, DAL.WhereParameter.Dir.ASC)

			' Load("AND") combines every Where condition set above with AND.
			DAOEntrega.Query.Load("AND")

			Return DAOEntrega.DefaultView
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Deleta um registro na tabela Entrega através de uma chave
	''' </summary>
	''' <param name="intEmpresa">Param descrição.</param>
	''' <param name="intNumCot">Param descrição.</param>
	''' <param name="intForn">Param descrição.</param>
	''' <param name="bytCondPagto">Param descrição.</param>
	''' <param name="intNumEntrega">Param descrição.</param>
	''' <returns>True se o registro for deletado ou uma exceção caso ocorra um erro</returns>
	Public Function DeletaEntregaPorChave(ByVal intEmpresa As Integer, ByVal intForn As Integer, ByVal bytCondPagto As Byte, ByVal intNumCot As Integer, ByVal intNumEntrega As Integer) As Boolean
		Try
			Dim DAOEntrega As New Entrega
			' Key order matches LoadByPrimaryKey: supplier, payment option, company, quotation,
			' delivery.
			DAOEntrega.Delete(intForn, bytCondPagto, intEmpresa, intNumCot, intNumEntrega)

			' This method never returns False, because any failure propagates as an exception;
			' DeletaEntrega instead turns failures into False.
			Return True
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Deleta um registro da tabela Entrega através de uma lista de parâmetros
	''' </summary>
	''' <param name="intEmpresa">Param descrição.</param>
	''' <param name="intNumCot">Param descrição.</param>
	''' <returns>True se o registro for deletado com sucesso ou False se não for possível deletar o registro.</returns>
	Public Function DeletaEntrega(ByVal intEmpresa As Integer, Optional ByVal intForn As Integer = -1, Optional ByVal intCondPagto As Integer = -1, Optional ByVal intNumCot As Integer = -1, Optional ByVal intNumEntrega As Integer = -1) As Boolean
		Try
			' The ItensEntrega object is used only to run raw SQL, and the statement it runs
			' targets the Entrega table.
			Dim objItensEntrega As New ItensEntrega()

			Dim strWhere As String
			' The company condition is always present, and each optional -1 argument is left out.
			' DeletaEntrega(1, 5, -1, 10) builds "DELETE FROM Entrega WHERE Empresa_Ent = 1 AND
			' CodForn_ent = 5 AND NumCot_ent = 10", which removes every payment option and
			' delivery number of that supplier and quotation.
			strWhere = " WHERE Empresa_Ent = " & intEmpresa

			If (intForn <> -1) Then
				strWhere = strWhere & " AND CodForn_ent = " & intForn
			End If

			If (intCondPagto <> -1) Then
				strWhere = strWhere & " AND CondPag_ent = " & intCondPagto
			End If

			If (intNumCot <> -1) Then
				strWhere = strWhere & " AND NumCot_ent = " & intNumCot
			End If

			If (intNumEntrega <> -1) Then
				strWhere = strWhere & " AND Num_ent = " & intNumEntrega
			End If

			Dim strSql As String
			strSql = " DELETE FROM Entrega " & strWhere

			objItensEntrega.ExecuteSql(strSql)

			Return True
		Catch
			' Every exception becomes False. GravarEntregas reads False as a failed exclusion and
			' reports it in a message.
			Return False
		End Try
	End Function

	''' <summary>
	''' Gera entregas aos fornecedores com prazo copiando dados da cotação
	''' </summary>
	Public Function GerarEntregasPorFornecedorCotacao(ByVal codigoFornecedor As Integer, ByVal codigoCotacao As Integer, ByVal opcaoPagamento As Integer, ByVal dataEntrega As Date, ByVal usuarioCadastro As String) As ResultadoExecucao

		' For each quotation row of the supplier, this overload creates a single delivery, number
		' 1, on the given date. The delivery copies the quantity of every quotation item whose
		' quantity and price are both positive.
		Dim resultado As New ResultadoExecucao

		Dim geradorCotacao As New GerCotacao
		Dim geradorItensCotacao As New GerItensCotacao

		Dim dadosCotacao As Cotacao
		Dim dadosItensCotacao As ItensCotacao

		Dim entrega As EntregaInfo
		Dim listaDadosItensEntrega As List(Of ItensEntregaInfo)

		' The transaction starts after the quotation query, and it is committed only after every
		' quotation row is processed. A failed save or any exception rolls it back, so the
		' generation succeeds or fails as a whole.
		Dim transMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

		resultado.Sucesso = True

		Try
			dadosCotacao = geradorCotacao.ConsultarCotacoesPorFornecedorCotacaoEspecifica(codigoFornecedor, codigoCotacao)

			transMgr.BeginTransaction()
			Dim cotacao As New CotacaoInfo
			While Not dadosCotacao.DefaultView.EOF
				' The same CotacaoInfo variable supplies the target type, and GetInfoDataCOM fills
				' it from the current quotation row.
				cotacao = CType(dadosCotacao.GetInfoDataCOM(cotacao.GetType), CotacaoInfo)

				entrega = New EntregaInfo

				entrega.CodForn_ent = codigoFornecedor
				entrega.CondPag_ent = CType(opcaoPagamento, Byte)
				' Converting to the short date string and back drops the time of day, leaving
				' today at midnight. Both conversions use the current culture.
				entrega.DataCad_ent = CDate(Date.Now.ToString("d"))
				entrega.DataEntrega_ent = dataEntrega
				entrega.Empresa_ent = cotacao.Empresa_cot
				' Every delivery here is number 1, so GravarEntregas replaces any existing
				' delivery 1 with the same company, supplier, payment option and quotation.
				entrega.Num_ent = 1
				entrega.NumCot_ent = cotacao.Num_cot
				entrega.TipoComent_ent = 0
				entrega.UsrCad_ent = usuarioCadastro

				dadosItensCotacao = geradorItensCotacao.ConsultarItensCotacoesPorCotacaoEspecifica(codigoFornecedor, cotacao.Num_cot, opcaoPagamento)

				' A quotation without items is skipped. MoveNext must come before Continue While,
				' or the loop would reread the same row forever.
				If dadosItensCotacao.RowCount = 0 Then
					dadosCotacao.DefaultView.MoveNext()
					Continue While
				End If

				listaDadosItensEntrega = New List(Of ItensEntregaInfo)
				Dim itensCotacao As New ItensCotacaoInfo
				' The service flag decides whether the item code goes into CodServ_ItensEnt or
				' CodIns_ItensEnt.
				Dim cotacaoServico As Boolean = geradorCotacao.ValidarCotacaoServicoPorEmpresaCotacao(CShort(cotacao.Empresa_cot), CInt(cotacao.Num_cot))

				While Not dadosItensCotacao.DefaultView.EOF
					itensCotacao = CType(dadosItensCotacao.GetInfoDataCOM(itensCotacao.GetType), ItensCotacaoInfo)

					' Quantity and price are re-read from the columns as Double and overwrite the
					' values GetInfoDataCOM produced.
					itensCotacao.QtdeCot_item = CDbl(dadosItensCotacao.GetColumn(ItensCotacaoMetadata.ColumnNames.QtdeCot_item))
					itensCotacao.Preco_item = CDbl(dadosItensCotacao.GetColumn(ItensCotacaoMetadata.ColumnNames.Preco_item))

					' Zero or negative quantities and prices exclude the item; the other overload
					' excludes only zeros.
					If itensCotacao.QtdeCot_item > 0 And itensCotacao.Preco_item > 0 Then
						Dim itemEntrega As New ItensEntregaInfo

						itemEntrega.CodForn_ItensEnt = codigoFornecedor
						itemEntrega.Empresa_ItensEnt = itensCotacao.Empresa_item

						If Not cotacaoServico Then
							itemEntrega.CodIns_ItensEnt = itensCotacao.CodIns_item
						Else
							itemEntrega.CodServ_ItensEnt = itensCotacao.CodIns_item
						End If

						itemEntrega.NumCot_ItensEnt = itensCotacao.NumCot_item
						itemEntrega.CondPag_ItensEnt = itensCotacao.CondPag_item
						itemEntrega.NumEnt_ItensEnt = 1
						itemEntrega.Qtde_ItensEnt = itensCotacao.QtdeCot_item

						listaDadosItensEntrega.Add(itemEntrega)


					End If

					dadosItensCotacao.DefaultView.MoveNext()


				End While

				' If no item qualified, nothing is written for this quotation, and resultado keeps
				' its previous value.
				If listaDadosItensEntrega.Count > 0 Then
					' Each save overwrites resultado, so a successful return carries the result of
					' the last save, or the initial success if nothing was saved.
					resultado = GravarEntregas(entrega, listaDadosItensEntrega.ToArray)
					If Not resultado.Sucesso Then
						transMgr.RollbackTransaction()
						Return resultado
					End If
				End If


				dadosCotacao.DefaultView.MoveNext()
			End While
			transMgr.CommitTransaction()

			Return resultado
		Catch
			' Throw without an argument rethrows the original exception after the rollback.
			transMgr.RollbackTransaction()
			Throw
		End Try

	End Function

	''' <summary>
	''' Gera entregas aos fornecedores copiando dados da cotação
	''' </summary>
	''' <param name="codigoFornecedor">Código do fornecedor</param>
	''' <param name="codigoCotacao">Código da cotação</param>
	''' <param name="opcaoPagamento">Opção do pagamento</param>
	''' <param name="usuarioCadastro">Usuário que está gerando as entregas</param>
	Public Function GerarEntregasPorFornecedorCotacao(ByVal empresa As Short, ByVal codigoFornecedor As Integer, ByVal codigoCotacao As Integer, ByVal opcaoPagamento As Integer,
	 ByVal usuarioCadastro As String, ByVal qtdeEntregas As Integer, ByVal diasEntrega As Integer, ByVal intervaloEntregas As Integer,
	 ByVal numEntregaInicial As Integer) As ResultadoExecucao

		' This overload splits each item's quantity across qtdeEntregas deliveries numbered from
		' numEntregaInicial. The first is dated diasEntrega days from now, and each later one
		' comes intervaloEntregas days after the previous one.
		Dim resultado As New ResultadoExecucao
		Dim validarCotacaoServico As Boolean

		Dim geradorCotacao As New GerCotacao
		Dim geradorItensCotacao As New GerItensCotacao

		Dim dadosCotacao As Cotacao
		Dim dadosItensCotacao As ItensCotacao

		Dim cotacao As New CotacaoInfo
		Dim entrega As EntregaInfo
		Dim itensEntrega As New GerItensEntrega
		Dim listaDadosItensEntrega As New List(Of ItensEntregaInfo)
		' It sums the rounded portions already assigned to each item code, so the last delivery
		' can absorb the rounding remainder.
		Dim somaQtdeItemEntrega As New Dictionary(Of String, Double)

		Dim qtdeComQtdeCasasDec As Double
		Dim strCasasDec As String
		Dim qtdeAjusteUtimoItem As Double

		Dim dataBaseEntrega As Date

		Dim itensCotacao As New ItensCotacaoInfo

		Dim transMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

		resultado.Sucesso = True

		Try
			' The service check picks the service or the input query pair. Both queries run before
			' the transaction starts.
			validarCotacaoServico = (New GerCotacao).ValidarCotacaoServicoPorEmpresaCotacao(empresa, codigoCotacao)
			If validarCotacaoServico Then
				dadosCotacao = geradorCotacao.ConsultarCotacoesServicoPorEmpresaFornecedorCotacaoEspecifica(empresa, codigoFornecedor, codigoCotacao)
				dadosItensCotacao = geradorItensCotacao.ConsultarItensCotacoesServicoPorCotacaoEspecificaEFornecedor(empresa, codigoFornecedor, codigoCotacao, opcaoPagamento)
			Else
				dadosCotacao = geradorCotacao.ConsultarCotacoesPorEmpresaFornecedorCotacaoEspecifica(empresa, codigoFornecedor, codigoCotacao)
				dadosItensCotacao = geradorItensCotacao.ConsultarItensCotacoesPorCotacaoEspecificaEFornecedor(empresa, codigoFornecedor, codigoCotacao, opcaoPagamento)
			End If

			transMgr.BeginTransaction()

			While Not dadosCotacao.DefaultView.EOF

				strCasasDec = "0"
				' PadLeft sets the number of decimal places from CasaDecQtde_Cot of the current
				' row. A value of 3 gives "000", so the format is "##0.000". A value of 0 or 1
				' leaves "0", so at least one decimal place is always kept.
				strCasasDec = strCasasDec.PadLeft(dadosCotacao.CasaDecQtde_Cot, "0"c)

				cotacao = CType(dadosCotacao.GetInfoDataCOM(cotacao.GetType), CotacaoInfo)

				' All existing items and deliveries for this company, supplier, payment option and
				' quotation are removed before regenerating, so no old delivery outlives a shorter
				' new schedule. The Boolean results are not checked.
				itensEntrega.DeletaItensEntrega(cotacao.Empresa_cot, codigoFornecedor, opcaoPagamento, codigoCotacao, -1, "")
				DeletaEntrega(cotacao.Empresa_cot, codigoFornecedor, opcaoPagamento, codigoCotacao)

				dataBaseEntrega = Now
				dataBaseEntrega = dataBaseEntrega.AddDays(diasEntrega)

				' If qtdeEntregas is zero or less, no delivery is created, yet the deletes above
				' still happen and are committed.
				For i As Integer = 1 To qtdeEntregas

					entrega = New EntregaInfo

					entrega.CodForn_ent = codigoFornecedor
					entrega.CondPag_ent = CType(opcaoPagamento, Byte)
					entrega.DataCad_ent = CDate(Date.Now.ToString("d"))
					entrega.DataEntrega_ent = CDate(dataBaseEntrega.ToString("d"))
					entrega.Empresa_ent = cotacao.Empresa_cot
					entrega.Num_ent = numEntregaInicial
					entrega.NumCot_ent = cotacao.Num_cot
					entrega.TipoComent_ent = 0
					entrega.UsrCad_ent = usuarioCadastro

					While Not dadosItensCotacao.DefaultView.EOF

						itensCotacao = CType(dadosItensCotacao.GetInfoDataCOM(itensCotacao.GetType), ItensCotacaoInfo)

						itensCotacao.QtdeCot_item = CDbl(dadosItensCotacao.GetColumn(ItensCotacaoMetadata.ColumnNames.QtdeCot_item))
						itensCotacao.Preco_item = CDbl(dadosItensCotacao.GetColumn(ItensCotacaoMetadata.ColumnNames.Preco_item))

						If itensCotacao.QtdeCot_item <> 0 And itensCotacao.Preco_item <> 0 Then
							Dim itemEntrega As New ItensEntregaInfo

							itemEntrega.CodForn_ItensEnt = codigoFornecedor
							itemEntrega.Empresa_ItensEnt = itensCotacao.Empresa_item
							itemEntrega.NumCot_ItensEnt = itensCotacao.NumCot_item
							itemEntrega.CondPag_ItensEnt = itensCotacao.CondPag_item
							itemEntrega.NumEnt_ItensEnt = numEntregaInicial
							' Each delivery gets the item quantity divided by the number of
							' deliveries, rounded through Format. For example, a quantity of 10
							' over 3 deliveries with 2 decimals gives 3.33.
							qtdeComQtdeCasasDec = Double.Parse(Format(itensCotacao.QtdeCot_item / qtdeEntregas, "##0." & strCasasDec))

							If Not validarCotacaoServico Then
								itemEntrega.CodIns_ItensEnt = itensCotacao.CodIns_item
								If somaQtdeItemEntrega.ContainsKey(itemEntrega.CodIns_ItensEnt) Then
									somaQtdeItemEntrega(itemEntrega.CodIns_ItensEnt) += qtdeComQtdeCasasDec
								Else
									somaQtdeItemEntrega.Add(itemEntrega.CodIns_ItensEnt, qtdeComQtdeCasasDec)
								End If
							Else
								itemEntrega.CodServ_ItensEnt = itensCotacao.CodIns_item
								If somaQtdeItemEntrega.ContainsKey(itemEntrega.CodServ_ItensEnt) Then
									somaQtdeItemEntrega(itemEntrega.CodServ_ItensEnt) += qtdeComQtdeCasasDec
								Else
									somaQtdeItemEntrega.Add(itemEntrega.CodServ_ItensEnt, qtdeComQtdeCasasDec)
								End If
							End If

							itemEntrega.Qtde_ItensEnt = qtdeComQtdeCasasDec
							If i = qtdeEntregas Then
								' On the last delivery, the remainder is the total minus the
								' accumulated sum, and the sum already includes this portion.
								' Continuing the example, 10 - 9.99 = 0.01, so the last delivery
								' gets 3.34.
								qtdeAjusteUtimoItem = Double.Parse(Format(itensCotacao.QtdeCot_item - somaQtdeItemEntrega(itensCotacao.CodIns_item), "##0." & strCasasDec))
								If qtdeAjusteUtimoItem <> 0 Then
									itemEntrega.Qtde_ItensEnt += qtdeAjusteUtimoItem
								End If
							End If

							listaDadosItensEntrega.Add(itemEntrega)

						End If

						dadosItensCotacao.DefaultView.MoveNext()

					End While

					' One delivery is saved per iteration. The item list is cleared afterwards, so
					' each delivery holds only its own items.
					If listaDadosItensEntrega.Count > 0 Then
						resultado = GravarEntregas(entrega, listaDadosItensEntrega.ToArray)
						If Not resultado.Sucesso Then
							transMgr.RollbackTransaction()
							Return resultado
						End If
					End If

					' With diasEntrega 5, intervaloEntregas 7, three deliveries and
					' numEntregaInicial 1, deliveries 1, 2 and 3 fall on today+5, +12 and +19. The
					' number is not reset for the next quotation row.
					dataBaseEntrega = dataBaseEntrega.AddDays(intervaloEntregas)
					numEntregaInicial += 1

					listaDadosItensEntrega.Clear()
					dadosItensCotacao.DefaultView.MoveFirst()

				Next

				dadosCotacao.DefaultView.MoveNext()


			End While

			transMgr.CommitTransaction()

			Return resultado
		Catch
			transMgr.RollbackTransaction()
			Throw
		End Try

	End Function

	''' <summary>
	''' Grava uma entrega para a cotação
	''' </summary>
	''' <param name="infoEntrega">Entidade da entrega</param>
	''' <param name="listaItensEntrega">Array com a lista dos itens da entrega</param>
	Public Function GravarEntregas(ByVal infoEntrega As EntregaInfo, ByVal listaItensEntrega() As ItensEntregaInfo) As ResultadoExecucao
		Dim resultado As New ResultadoExecucao
		Dim itemEntrega As ItensEntregaInfo
		Dim itensEntrega As New GerItensEntrega
		' resultado starts as a failure and becomes a success only after the delivery and all its
		' items are inserted.
		resultado.Sucesso = False

		Try

			Dim geradorParcela As New GerParcela_cot
			' Any installment found for this company, supplier, payment option and quotation
			' blocks the save with a message; nothing is deleted in that case.
			Dim parcelas As Recordset = geradorParcela.ConsultaParcelasRetornaRecordset(infoEntrega.Empresa_ent, infoEntrega.CodForn_ent, infoEntrega.CondPag_ent, WhereParameter.Operand.Equal, infoEntrega.NumCot_ent, WhereParameter.Operand.Equal, -1, WhereParameter.Operand.Equal, -1, WhereParameter.Operand.Equal)

			If parcelas.RecordCount > 0 Then
				resultado.AddMensagem("Para gravar entregas é necessário deletar parcelas!")
				Return resultado
			End If

			' Items are removed before their delivery, and the delivery is inserted before its
			' items. The rows with the same key, including the delivery number, are replaced.
			If itensEntrega.DeletaItensEntrega(infoEntrega.Empresa_ent, infoEntrega.CodForn_ent, infoEntrega.CondPag_ent, infoEntrega.NumCot_ent, infoEntrega.Num_ent, "") Then
				If (DeletaEntrega(infoEntrega.Empresa_ent, infoEntrega.CodForn_ent, infoEntrega.CondPag_ent, infoEntrega.NumCot_ent, infoEntrega.Num_ent)) Then
					Me.InserirEntrega(infoEntrega)
					' Items are inserted as given, and their key fields are not compared with
					' infoEntrega.
					For Each itemEntrega In listaItensEntrega
						itensEntrega.InserirItensEntrega(itemEntrega)
					Next
					resultado.Sucesso = True
				Else
					resultado.AddMensagem("Falha ao Excluir a Entrega!")
				End If
			Else
				resultado.AddMensagem("Falha ao Excluir Itens da Entrega!")
			End If

			Return resultado
		Catch ex As Exception
			resultado.Sucesso = False
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Consulta as entregas do fornecedor selecionado, ordenado por data de entrega.
	''' </summary>
	''' <param name="codigoEmpresa">Empresa</param>
	''' <param name="codigoFornecedor">Fornecedor</param>
	''' <param name="condicaoPagamento">Condição de pagamento</param>
	''' <param name="codigoCotacao">Código da cotação</param>
	Public Function ConsultarEntregaPorFornecedorOrdenadaPorData(ByVal codigoEmpresa As Integer, ByVal codigoFornecedor As Integer, ByVal condicaoPagamento As Integer, ByVal codigoCotacao As Integer) As Entrega
		Try
			Dim geradorCotacao As New GerCotacao
			Dim cotaGlobal As New Cotacao()
			Dim numCotaGlobal As Integer = 0

			' The quotation is read to find its NumCotG_cot. A null or zero value keeps the plain
			' company and quotation filter.
			cotaGlobal = geradorCotacao.ConsultarCotacaoPorChave(codigoEmpresa, codigoCotacao)
			If Not cotaGlobal.IsColumnNull(CotacaoMetadata.ColumnNames.NumCotG_cot) Then
				numCotaGlobal = cotaGlobal.NumCotG_cot
			End If

			Dim dao As New Entrega

			With dao
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.Empresa_ent)
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.NumCot_ent)
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.CondPag_ent)
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.CodForn_ent)
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.Num_ent)
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.TipoComent_ent)
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.DataEntrega_ent)
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.UsrCad_ent)
				.Query.AddResultColumn(EntregaMetadata.ColumnNames.DataCad_ent)
				' When NumCotG_cot is set, the query joins Cotacao on company and quotation number
				' and filters on that value. It therefore returns deliveries of every quotation
				' sharing it, not only codigoCotacao.
				If numCotaGlobal > 0 Then
					.Joins.Add("Cotacao", JoinParameter.enumJoinType.Inner)
					.Joins("Cotacao").Empresa_ent.JoinColumn = CotacaoMetadata.ColumnNames.Empresa_cot
					.Joins("Cotacao").NumCot_ent.JoinColumn = CotacaoMetadata.ColumnNames.Num_cot
					.Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "numCotG_cot", SqlDbType.Int, DAL.WhereParameter.Operand.Equal, numCotaGlobal)
				Else
					.Where.Empresa_ent.Value = codigoEmpresa
					.Where.NumCot_ent.Value = codigoCotacao
				End If
				' The supplier and payment option filters apply in both branches.
				.Where.CodForn_ent.Value = codigoFornecedor
				.Where.CondPag_ent.Value = condicaoPagamento
				.Query.AddOrderBy(EntregaMetadata.ColumnNames.DataEntrega_ent, DAL.WhereParameter.Dir.ASC)
				.Query.Load("AND")
			End With

			Return dao
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Returns every delivery number for the key, in no set order.
	''' </summary>
	Public Function ConsultarEntregaPorFornecedorECotacao(ByVal empresa As Integer, ByVal codFornecedor As Integer, ByVal numCot As Integer, ByVal numCondPag As Integer) As Entrega
		Dim dao As New Entrega()
		Try
			With dao
				.Where.Empresa_ent.Value = empresa
				.Where.CodForn_ent.Value = codFornecedor
				.Where.NumCot_ent.Value = numCot
				.Where.CondPag_ent.Value = numCondPag
				.Query.Load("AND")
			End With

			Return dao

		Catch
			Throw
		End Try
	End Function

	''' <summary>
	''' This check fails when the quotation has no deliveries, or when any delivery date is earlier
	''' than today. The failure message lists each overdue delivery.
	''' </summary>
	Public Function ValidarDataEntregaCotacao(ByVal empresa As Integer, ByVal codFornecedor As Integer, ByVal numCot As Integer, ByVal condPag As Integer) As ResultadoExecucao
		Dim resultado As New ResultadoExecucao
		Dim entregas As Entrega
		Dim listaEntregas As New List(Of EntregaInfo)
		Dim mensagem As String = ""

		Try
			resultado.Sucesso = True
			entregas = Me.ConsultarEntregaPorFornecedorECotacao(empresa, codFornecedor, numCot, condPag)
			While Not entregas.DefaultView.EOF
				listaEntregas.Add(entregas.GetInfoData())
				entregas.MoveNext()
			End While

			If listaEntregas.Any Then
				' The comparison is against Now.Date, so a delivery dated today is not overdue,
				' and one dated yesterday is.
				listaEntregas = listaEntregas.Where(Function(x) x.DataEntrega_ent < Now.Date).ToList

				If listaEntregas.Any Then
					mensagem &= "A cotação possui entregas com datas vencidas." & Environment.NewLine & Environment.NewLine
					mensagem &= String.Format("Empresa: {0} ", empresa) & Environment.NewLine
					mensagem &= String.Format("Cotação: {0} ", numCot) & Environment.NewLine
					mensagem &= "Entrega(s) vencida(s):" & Environment.NewLine & Environment.NewLine
					For Each entregaVencida As EntregaInfo In listaEntregas
						' Dates in the message use the dd/MM/yyyy pattern, whatever the current
						' culture.
						mensagem &= String.Format("Entrega: {0}      Data: {1}", entregaVencida.Num_ent, Format(entregaVencida.DataEntrega_ent, "dd/MM/yyyy")) & Environment.NewLine
					Next
					resultado.Sucesso = False
					resultado.Mensagem = mensagem
				Else
					resultado.Sucesso = True
				End If
			Else
				resultado.Sucesso = False
				resultado.Mensagem = "A cotação não possui entregas." & Environment.NewLine
			End If

			Return resultado
		Catch
			Throw
		End Try
	End Function

	''' <summary>
	''' This only builds the UPDATE text; the caller must execute it. The WHERE clause has no
	''' payment option, so the matching delivery number is updated under every payment option.
	''' </summary>
	Public Function MontarUpdateAtualizaDtEntregaCotacao(ByVal empresa As Integer, ByVal codFornecedor As Integer, ByVal numCot As Integer, ByVal numEntrega As Integer, ByVal novaData As Date) As String
		Try
			Dim query As String
			query = String.Format("UPDATE Entrega SET DataEntrega_ent = {0}" & vbCrLf &
			                      "                              WHERE Empresa_ent = {1}" & vbCrLf &
			                      "                                 AND NumCot_ent = {2}" & vbCrLf &
			                      "                                 AND CodForn_ent = {3}" & vbCrLf &
			                      "                                 AND Num_ent = {4}", MetodosGerais.FormatarDataBD(novaData, False), empresa, numCot, codFornecedor, numEntrega)

			Return query

		Catch
			Throw
		End Try
	End Function

#End Region

End Class
