' Validates the items of a sales proposal and returns the first problem found as a message, or an
' empty string when every check passes. It walks the item rows one at a time. For each item it
' checks decimal precision and loads the personalization's price and contract data. It then checks
' restrictions, quantity, contract type, permissions, the approval limit, direct-commission rows,
' rent retention rules and presence in the sales planning. While walking the items it builds
' running totals, and after the loop it compares them with the proposal total, the commission rows
' and the generated parcels. The item, commission, retention and parcel tables are navigated
' through their DefaultView cursors, and commission filters are set and cleared along the way.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Web
Imports UAU.BoletoRegistroOnLine
Imports UAU.Cobranca.Services
Imports UAU.ContratosVendas.Servicos
Imports UAU.Dal.Contracts
Imports UAU.Dal.Interfaces
Imports UAU.DocumentosDigitais.Servicos
Imports UAU.EmprestimoFolha.Servicos
Imports UAU.GestaoArmazenamentos.Servicos
Imports UAU.Helpers
Imports UAU.Injector
Imports UAU.Integracao.SenhorSistemas.Servicos
Imports UAU.packages.UAU.Cobranca.Boleto.Servicos.Infra.Email.LogEmailvm
Imports UAU.packages.UAU.DadosBasicosEDI.Services
Imports UAU.packages.UAU.Pessoas.Services.Interfaces
Imports UAU.Recebimentos.Servicos
Imports Talledex.UAU.Repositorio
Imports UAU.Seguranca
Imports UAUADODB
Imports Talledex.UAU.Intf.SynMsgQueueWSProxy
Imports Talledex.UAU.Intf.GoogleAgendaWSProxy
Imports Talledex.UAU.Intf.EDIProxy
Imports UAU.TeldeLin.Servicos
Imports UAU.Pagamentos.Services
Imports UAU.Pagamentos.Services.Infra
Imports System.Data.OleDb
Imports UAU.ConfigInadimplencia.Services
Imports UAU.packages.UAU.Cobranca.Boleto.Servicos.Infra
Imports PropostaVendaServicoProxy
Imports CRMProxy
Imports UAU.HashCodes.HashCode

Partial Public Class GerPropostaVenda

#Region "Validar Dados da Itens da Proposta"

	''' <summary>
	''' Valida os dados dos itens da proposta (casas decimais, personalização, permissões, comissões, retenções e parcelas)
	''' </summary>
	''' <returns>Mensagem com o motivo da invalidação; vazio se os dados forem válidos</returns>
	Public Function ValidarDadosPropostaItens(propItens As PropostaItens, propInfo As PropostaVendaInfo, oPropCustaRet As PropostaCustasRetencao, oPropCustaRetParc As PropostaCustasRetencaoParcela, oPropParcelasGer As PropostaParcela, propComissao As PropostaComissao, login As String) As String

		' An empty oResultado means the data is valid. Most checks set a message and return at
		' once, so the caller sees only the first failure.
		Dim oResultado As String = String.Empty 'Inicializa variável do resultado
		Dim classePersonaliazacoes As New GerPersonalizacoes
		Dim classeAnexo As New GerAnexo
		Dim classeReserva As New GerReserva
		Dim dataPrimeiraParcelaDesc As Date
		Dim dataUltimaParcelaDesc As Date
		Dim dataPrimeiraParcelaAluguel As Date
		Dim dataUltimaParcelaAluguel As Date
		Dim valPrimeiraParcelaAluguel As Double
		Dim valorRetencaoParc As Double
		Dim qtdeParceladoRetParc As Integer
		Dim percRetParc As Double
		Dim reterAluguel As Integer = 0
		Dim permissao As New GerPermissoes
		Dim alcada As New GerAlcada
		Dim percentualDesconto As Double
		Dim kSomatoriaAlcada As Double
		Dim resultadoAlcada As New ResultadoExecucao
		Dim valComissaoDirProd As Double = 0.00
		Dim objProdServ As New GerProdutoServico
		Dim bComissaoDir As Boolean
		Dim classePPlan As New PlanProd
		Dim valorItensSemComissao As Double
		Dim somaParc As Double
		Dim valorTotParcelas As Double
		Dim somaComissao As Double = 0.00

		Try
			' The cursor starts at the first item and advances only through propItens.MoveNext at
			' the bottom of the loop. Any early Return leaves the cursor on the failing row.
			propItens.DefaultView.MoveFirst()
			'Percorre os itens que serao adicionadoa proposta
			While Not propItens.DefaultView.EOF
				' At most two decimal places are allowed, so 10.12 passes and 10.125 fails. The
				' three precision checks read the typed properties of the current row, while the
				' messages read the same fields through DefaultView.
				If Not MetodosGerais.ValidarQuantidadeDeCasasDecimais(propItens.PrecoProd_pit, 2) Then
					oResultado = "O preço " & CType(propItens.PrecoProd_pit, String) & " da personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "] do produto [" & propItens.DefaultView.Fields("Prod_pit").Value & "] foi informado com mais de 2 casas decimais. Este campo permite no máximo 2 casas decimais."
					Return oResultado
				End If
				If Not MetodosGerais.ValidarQuantidadeDeCasasDecimais(propItens.Qtde_pit, 2) Then
					oResultado = "A quantidade " & CType(propItens.Qtde_pit, String) & " da personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "] do produto [" & propItens.DefaultView.Fields("Prod_pit").Value & "] foi informada com mais de 2 casas decimais. Este campo permite no máximo 2 casas decimais."
					Return oResultado
				End If
				If Not MetodosGerais.ValidarQuantidadeDeCasasDecimais(propItens.ValComissaoDir_pit, 2) Then
					oResultado = "O valor da comissão direta " & CType(propItens.ValComissaoDir_pit, String) & " da personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "] do produto [" & propItens.DefaultView.Fields("Prod_pit").Value & "] foi informada com mais de 2 casas decimais. Este campo permite no máximo 2 casas decimais."
					Return oResultado
				End If
				' The new Recordset is immediately replaced by the query result below.
				Dim rsPersPrecosVenda = New Recordset
				'Consulta dados da personalização somente para a empresa do item
				rsPersPrecosVenda = classePersonaliazacoes.ConsultarPersonalizacoesComPrecos(login,
																							 propItens.Empresa_pit, propItens.Prod_pit, propInfo.Obra_pven, propItens.NumPer_pit, False, GerPersonalizacoes.EnumTipoContratoUnidade.Todos,
																							 Date.Now,
																							 "PorcPrimAluguel_udt,QtdeParcPrimAluguel_udt,",
																							 Nothing, 0, GerPersonalizacoes.EnumFiltroGraficoTipoContrato.SemFiltro)

				' No rows means this personalization is not available for this product, company
				' and work combination.
				If rsPersPrecosVenda.RecordCount < 1 Then
					oResultado = "A personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "] não está cadastrada para o " &
					   "produto [" & propItens.DefaultView.Fields("Prod_pit").Value &
					   "] e empresa [" & propItens.DefaultView.Fields("Empresa_pit").Value & "] " &
					   "ou não está configurada para a obra [" & propInfo.Obra_pven & "]."
					Return oResultado
				End If

				'Valida se a personalização possui um contrato associado
				If String.IsNullOrEmpty(rsPersPrecosVenda.Fields("Contrato_ppl").Value & "") Then
					oResultado = "A personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "] " &
				 "do produto [" & propItens.DefaultView.Fields("Prod_pit").Value & "] " &
				 "da empresa [" & propItens.DefaultView.Fields("Empresa_pit").Value & "] não possui planejamento de venda."
					Return oResultado
				End If

				' The key combines personalization and product, so personalization 3 of product 12
				' gives "PERSONPRODUTO 3-12". When the restriction call returns False, whatever
				' oResultado then holds is returned as the message.
				Dim numpersonprod As String = "PERSONPRODUTO " & propItens.DefaultView.Fields("NumPer_pit").Value & "-" & propItens.DefaultView.Fields("Prod_pit").Value
				If classeAnexo.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaLocacaoVendaObjeto, numpersonprod, propItens.DefaultView.Fields("Empresa_pit").Value, oResultado) Then

				Else
					Return oResultado
				End If

				' A unit quantity of zero is rejected, and a positive quantity must equal the item
				' quantity exactly. Negative values fall through both branches unchecked.
				If rsPersPrecosVenda.Fields("Qtde_unid").Value = 0 Then
					oResultado = "A personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "], do produto [" & propItens.DefaultView.Fields("Prod_pit").Value & "] não possui quantidade."
					Return oResultado
				ElseIf rsPersPrecosVenda.Fields("Qtde_unid").Value > 0 Then
					If rsPersPrecosVenda.Fields("Qtde_unid").Value <> propItens.DefaultView.Fields("Qtde_pit").Value Then
						oResultado = "A quantidade da personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "] é [" & rsPersPrecosVenda.Fields("Qtde_unid").Value & "] e a quantidade informada é [ " & propItens.DefaultView.Fields("Qtde_pit").Value & "]."
						Return oResultado
					End If
				End If

				' A personalization with a contract type must match the proposal's TipoVenda. One
				' without a contract type is accepted only when TipoVenda is 0.
				If rsPersPrecosVenda.Fields("TipoContrato_udt").Value & "" <> "" Then
					If propInfo.TipoVenda_pven <> rsPersPrecosVenda.Fields("TipoContrato_udt").Value Then
						oResultado = "A personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "], " &
						   "Do produto  [" & propItens.DefaultView.Fields("Prod_pit").Value & "] " &
						   "não é do mesmo tipo de contrato Do selecionado na proposta."
						Return oResultado
					End If
				ElseIf Not (propInfo.TipoVenda_pven = 0) Then
					oResultado = "A personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "], " &
					   "Do produto [" & propItens.DefaultView.Fields("Prod_pit").Value & "] " &
					   "não é do mesmo tipo de contrato Do selecionado na proposta."
					Return oResultado
				End If

				' The minimum price is enforced only for TipoVenda 0 and applies to the item
				' total, price times quantity. For example, a price of 100 with quantity 2 gives
				' 200, which is below a PrecoMin of 250 and so needs FIPRECOMINVENDA approval
				' permission. A null PrecoMin skips the check.
				If (propInfo.TipoVenda_pven = 0) Then

					'Validar permissão caso esta venda esteja abaixo do preço mínimo
					If Not (String.IsNullOrEmpty(rsPersPrecosVenda.Fields("PrecoMin").Value & "")) AndAlso (propItens.PrecoProd_pit * propItens.Qtde_pit) < rsPersPrecosVenda.Fields("PrecoMin").Value Then
						If Not permissao.PossuiPermissao(login, "FIPRECOMINVENDA", EnumPermissaoUAU.Autorizacao_Aprovacao) Then
							oResultado = "O usuário não possui permissão para inserir/alterar proposta com preço abaixo do preço mínimo de venda da personalização [" & propItens.DefaultView.Fields("NumPer_pit").Value & "], do produto [" & propItens.DefaultView.Fields("Prod_pit").Value & "] ."
							Return oResultado
						End If
					End If

				End If

				'Validar permissão desconto

				If propInfo.Desconto_pven > 0 Then
					If Not permissao.PossuiPermissao(login, "FIDESCONTO", EnumPermissaoUAU.Inclusao) Then
						oResultado = "O usuário [" & login & "] não possui permissão para conceder desconto."
						Return oResultado
					Else
						' The discount becomes a percentage of the proposal total rounded to two
						' places. For example, a discount of 500 on a total of 20000 gives 2.5,
						' and that value is checked against the user's approval limit.
						percentualDesconto = Math.Round((CType(propInfo.Desconto_pven, Double) / propInfo.ValorTot_pven) * 100, 2)
						resultadoAlcada = alcada.ValidaAlcadaUsuario(propInfo.Empresa_pven, propInfo.Obra_pven, "", "", percentualDesconto, login, GerAlcada.EnumTipoAlcada.PorcentagemDescontoParcelasVenda, kSomatoriaAlcada)
						If Not resultadoAlcada.Sucesso Then
							oResultado = resultadoAlcada.Mensagem
							Return oResultado
						End If
					End If
				End If
				'Validar permissão acréscimo
				If propInfo.Acrescimo_pven > 0 Then
					If Not permissao.PossuiPermissao(login, "FIACRESCIMO", EnumPermissaoUAU.Inclusao) Then
						oResultado = "O usuário [" & login & "] não possui permissão para conceder acréscimo."
						Return oResultado
					End If
				End If

				' This running total is price times quantity minus direct commission for each
				' item. For example, 2 × 150 − 30 adds 270, and the total is compared with
				' ValorTot_pven after the loop.
				valorItensSemComissao += (propItens.DefaultView.Fields("PrecoProd_pit").Value * propItens.DefaultView.Fields("Qtde_pit").Value) - propItens.DefaultView.Fields("ValComissaoDir_pit").Value

				' Direct commissions are summed, rounded to two places per item, and later must
				' equal the sum of the commission rows.
				If propItens.DefaultView.Fields("ValComissaoDir_pit").Value > 0 Then
					valComissaoDirProd = valComissaoDirProd + (MetodosGerais.ArredN(DirectCast(propItens, Repositorio._PropostaItens).ValComissaoDir_pit, 2))
					bComissaoDir = True

					If Not IsNothing(propComissao) Then
						propComissao.DefaultView.MoveFirst()
						' The view is filtered to payment type 0 while its rows are checked. The
						' filter is cleared afterwards so later code sees every commission row.
						propComissao.DefaultView.Filter = "TipoPgto_pcs = 0 "

						While Not propComissao.DefaultView.EOF
							bComissaoDir = True
							' Veirificar caso a regra de liberação seja: 1 este valor deve ser 0.
							If propComissao.DefaultView.Fields("RegraLiberacao_pcs").Value = 1 Then
								oResultado = "Para comissão direta o campo sobre recebimento de ser 0."
								Return oResultado
							End If
							' Veirificar caso o tipo pagamento seja: 1 este valor deve ser 0.
							If propComissao.DefaultView.Fields("TipoPgto_pcs").Value = 1 Then
								oResultado = "Para comissão direta o campo tipo pagamento de ser 0."
								Return oResultado
							End If
							' Veirificar caso o campo  "gera processo" seja: SIM este valor deve ser 0.
							If propComissao.DefaultView.Fields("GerarProcesso_pcs").Value = 1 Then
								oResultado = "Para comissão direta o campo gerar processo de ser 0."
								Return oResultado
							End If

							propComissao.MoveNext()
						End While

						propComissao.DefaultView.Filter = ""

					End If
				End If

				' Retention rules apply to TipoVenda 1 or 2. Only the first retention parcel is
				' read because Exit While stops after one row. It supplies the parcel count, the
				' retention percentage and the first retention date.
				If (propInfo.TipoVenda_pven = 1 Or propInfo.TipoVenda_pven = 2) AndAlso Not rsPersPrecosVenda.EOF Then
					If Not IsNothing(oPropCustaRet) AndAlso Not IsNothing(oPropCustaRetParc) Then
						oPropCustaRet.DefaultView.MoveFirst()
						oPropCustaRetParc.DefaultView.MoveFirst()
						reterAluguel = rsPersPrecosVenda.Fields("ReterPrimAluguel_udt").Value

						While Not oPropCustaRetParc.DefaultView.EOF()
							qtdeParceladoRetParc = CInt(oPropCustaRetParc.DefaultView.Fields("NumParc_pcrp").Value)
							' The percentage is the first parcel's retention over the maximum
							' retention times 100. For example, 300 out of 1000 gives 30, which
							' must equal PorcPrimAluguel_udt.
							percRetParc = ((Double.Parse(CStr(oPropCustaRetParc.DefaultView.Fields("ValRetencao_pcrp").Value)) * 100) / Double.Parse(CStr(oPropCustaRet.DefaultView.Fields("ValMaximo_pcr").Value)))
							dataPrimeiraParcelaDesc = oPropCustaRetParc.DefaultView.Fields("DataVenc_pcrp").Value
							Exit While
						End While
					End If

					If reterAluguel <> rsPersPrecosVenda.Fields("ReterPrimAluguel_udt").Value Then
						oResultado = "A personalização selecionada deve ter a mesma opção de Reter 1º Aluguel."
						Return oResultado
					End If
					' When either retention table is Nothing, the percentage and count keep their
					' initial value of 0. They are still compared with the personalization's
					' configured values.
					If percRetParc <> rsPersPrecosVenda.Fields("PorcPrimAluguel_udt").Value Then
						oResultado = "A personalização selecionada deve ter o mesmo percentual de retenção da 1º Parcela."
						Return oResultado
					End If
					If qtdeParceladoRetParc <> rsPersPrecosVenda.Fields("QtdeParcPrimAluguel_udt").Value Then
						oResultado = "A personalização selecionada deve ter o  mesma quantidade de parcelas para retenção."
						Return oResultado
					End If
					' With retention enabled, the retention period must fall inside the rent
					' parcels. The first retention date cannot precede the first rent parcel, the
					' last cannot follow the last rent parcel, and the amounts cannot exceed the
					' first parcel value.
					If reterAluguel <> 0 Then
						If Not IsNothing(oPropParcelasGer) Then
							oPropParcelasGer.DefaultView.MoveFirst()
							' The row read after sorting ascending is taken as the earliest
							' parcel, including its value. The row read after sorting descending
							' is taken as the latest.
							oPropParcelasGer.DefaultView.Sort = "Data_ppar"
							dataPrimeiraParcelaAluguel = oPropParcelasGer.DefaultView.Fields("DataParc_ppar").Value
							valPrimeiraParcelaAluguel = CDbl(oPropParcelasGer.DefaultView.Fields("Valor_ppar").Value)
							oPropParcelasGer.DefaultView.Sort = "Data_ppar DESC"
							dataUltimaParcelaAluguel = oPropParcelasGer.DefaultView.Fields("DataParc_ppar").Value
						End If
						If dataPrimeiraParcelaDesc < dataPrimeiraParcelaAluguel Then
							oResultado = "A data da 1ª parcela de retenção não pode ser menor que a data da 1ª parcela Do aluguel."
							Return oResultado
						End If
						If Not IsNothing(oPropCustaRetParc) Then
							' The loop continues from where the earlier retention cursor stopped.
							' It sums the retention values and keeps the last due date it reads.
							While Not oPropCustaRetParc.DefaultView.EOF()
								dataUltimaParcelaDesc = oPropCustaRetParc.DefaultView.Fields("DataVenc_pcrp").Value
								valorRetencaoParc = valorRetencaoParc + oPropCustaRetParc.DefaultView.Fields("ValRetencao_pcrp").Value
								oPropCustaRetParc.MoveNext()
							End While
						End If
						If dataUltimaParcelaDesc > dataUltimaParcelaAluguel Then
							oResultado = "A data da última parcela da retenção não pode ser maior que a data da última parcela Do aluguel."
							Return oResultado
						End If
						If Not IsNothing(oPropCustaRet) Then
							oPropCustaRet.DefaultView.MoveFirst()
							While Not oPropCustaRet.DefaultView.EOF()
								' Each retention row's maximum must not exceed the first rent
								' parcel value, and the summed parcel retention must not exceed
								' that maximum.
								If oPropCustaRet.DefaultView.Fields("ValMaximo_pcr").Value > valPrimeiraParcelaAluguel Then
									oResultado = "O valor da retenção não poderá ser maior que o valor da 1ª parcela."
									Return oResultado
								End If
								If valorRetencaoParc > oPropCustaRet.DefaultView.Fields("ValMaximo_pcr").Value Then
									oResultado = "O valor da retenção não poderá ser maior que o valor da 1ª parcela."
									Return oResultado
								End If
								oPropCustaRet.MoveNext()
							End While
						End If
					End If
				End If

				' 7. Validação dos produtos no planejamento
				If (objProdServ.ConsultarControlePlanProd(propItens.Empresa_pit, propInfo.Obra_pven, propItens.Prod_pit, propItens.Contrato_pit) = -1) Then
					oResultado = "Não foi localizado no planejamento o produto [" & propItens.Prod_pit & "] e contrato [" & propItens.Contrato_pit & "]  para a empresa [" & propItens.Empresa_pit & "]  e obra [" & propInfo.Obra_pven & "]."
					Return oResultado
				End If

				propItens.MoveNext()
			End While

			' ValorTot_pven must equal the summed items before increase and discount, compared at
			' two decimals. This mismatch sets the message without returning, so later checks
			' still run and can replace it. If none fails, this message is what the function
			' returns.
			If MetodosGerais.ArredN(propInfo.ValorTot_pven, 2) <> MetodosGerais.ArredN(valorItensSemComissao, 2) Then
				oResultado = "O valor dos produtos (R$ " & MetodosGerais.ArredN(valorItensSemComissao, 2) & "), (qtde * preço - comissão direta) está diferente do valor total da proposta total da proposta (R$ " & MetodosGerais.ArredN(propInfo.ValorTot_pven, 2) & ") sem acréscimo e desconto, campo (valorTotalProposta). Estes valores devem bater, e as diferenças devem ficar no acréscimo e desconto."
			End If

			' This block runs only when at least one item carried a direct commission. The
			' payment-type-0 commission rows are checked again and summed, and must match the item
			' total; items of 30 and 20 need rows summing to 50.
			If bComissaoDir Then

				If Not IsNothing(propComissao) Then
					propComissao.DefaultView.MoveFirst()
					propComissao.DefaultView.Filter = "TipoPgto_pcs = 0 "

					While Not propComissao.DefaultView.EOF
						' Veirificar caso a regra de liberação seja: 1 este valor deve ser 0.
						If propComissao.DefaultView.Fields("RegraLiberacao_pcs").Value = 1 Then
							oResultado = "Para comissão direta o campo sobre recebimento de ser 0."
							Return oResultado
						End If
						' Veirificar caso o tipo pagamento seja: 1 este valor deve ser 0.
						If propComissao.DefaultView.Fields("TipoPgto_pcs").Value = 1 Then
							oResultado = "Para comissão direta o campo tipo pagamento de ser 0."
							Return oResultado
						End If
						' Veirificar caso o campo  "gera processo" seja: SIM este valor deve ser 0.
						If propComissao.DefaultView.Fields("GerarProcesso_pcs").Value = 1 Then
							oResultado = "Para comissão direta o campo gerar processo de ser 0."
							Return oResultado
						End If

						somaComissao += MetodosGerais.ArredN(DirectCast(propComissao, Repositorio._PropostaComissao).ValComissao_pcs, 2)
						propComissao.MoveNext()
					End While

					propComissao.DefaultView.Filter = ""

				End If

				If MetodosGerais.ArredN(somaComissao, 2) <> MetodosGerais.ArredN(valComissaoDirProd, 2) Then
					oResultado = "O valor da comissão direta informado no produto é (R$ " & CStr(valComissaoDirProd) & "), do valor informado na comissão (R$ " & CStr(somaComissao) & ")."
					Return oResultado
				End If
			End If

			' Parcels are checked only when the parcel table exists and has rows. Their rounded
			' sum must equal the total plus increase minus discount; for example, 10000 + 200 −
			' 500 = 9700.
			If Not IsNothing(oPropParcelasGer) Then
				If oPropParcelasGer.RowCount > 0 Then
					oPropParcelasGer.DefaultView.MoveFirst()
					While Not oPropParcelasGer.DefaultView.EOF
						somaParc += MetodosGerais.ArredN(oPropParcelasGer.DefaultView.Fields("Valor_ppar").Value, 2)
						oPropParcelasGer.MoveNext()
					End While
					valorTotParcelas = propInfo.ValorTot_pven + propInfo.Acrescimo_pven - propInfo.Desconto_pven
					If MetodosGerais.ArredN(somaParc, 2) <> MetodosGerais.ArredN(valorTotParcelas, 2) Then
						oResultado = $"O valor total das parcelas geradas (R$ {MetodosGerais.ArredN(somaParc, 2)}), está diferente do valor total da proposta proposta (R$ {MetodosGerais.ArredN(valorTotParcelas, 2)})."
						Return oResultado
					End If
				End If
			End If

		Catch ex As Exception
			' Exceptions are rethrown with their stack intact instead of being turned into a
			' message.
			Throw
		End Try

		' The result is empty when valid, or holds the total-mismatch message set after the loop.
		Return oResultado
	End Function

#End Region

End Class
