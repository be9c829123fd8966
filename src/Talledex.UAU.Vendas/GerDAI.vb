' Builds the text of a DAI declaration for one company's sales in a reference month and exposes it
' through ArquivoDaiFormatado. GerarArquivoDAI first reads the declaring company to fill the
' header record 00. It then walks the sales query, which is ordered by company, work and sale
' number, and adds one record 10 per sale. For each sale it also adds record 20 entries for the
' other IPTU inscriptions of the sold unit. FormatarArquivo then turns the whole structure into
' newline-separated lines. Callers must read ArquivoDaiFormatado only after GerarArquivoDAI has
' returned.
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.MotivoRepositorio
Imports Talledex.UAU.Vendas.Arquivos

<ComClass()>
Public Class GerDAI
	Implements IDisposable

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Set only at the end of a GerarArquivoDAI call that completes; a call that throws leaves the
	''' text of any previous run in place.
	''' </summary>
	Public Property ArquivoDaiFormatado As String

	''' <summary>
	''' Every exception is rethrown, so a returned result always has Sucesso True. The empresa
	''' string is converted implicitly to the Short parameter of ConsultarEmpresaDeclarante, so a
	''' non-numeric value throws there. The obras list goes to fn_listempobr with a comma separator,
	''' and vendedores is a comma-separated list of numeric codes.
	''' </summary>
	Public Function GerarArquivoDAI(empresa As String, obras As String, vendedores As String, dataReferencia As Date) As UAU.Comp.ResultadoExecucao
		Dim Response As New UAU.Comp.ResultadoExecucao
		Dim Dados As UAUADODB.Recordset
		Dim IPTU As UAUADODB.Recordset
		' Holds the "empresa-obra-numero" key of the previous row, so rows belonging to the same
		' sale can be recognised and skipped.
		Dim ObraEmpresaAnterior = ""

		Response.Sucesso = False

		Try
			Dim arquivoDAI As New UAU.Vendas.Arquivos.DAI

			Dados = ConsultarEmpresaDeclarante(empresa)

			' When the company has no row, for example because it has no EmpRH record, Reg00DAI is
			' not filled by this method.
			If Not Dados.EOF Then
				arquivoDAI.Reg00DAI = MontarRegistro00(Dados("Ind_Pf_PJ").Value, Dados("CPF_CNPJ").Value, Dados("RazaoSocial").Value, Dados("Matriz_Filial").Value, dataReferencia)
			End If

			Dados = ConsultarVendas(obras, vendedores, dataReferencia)

			' The query can return several rows per sale, one per item and IPTU account. Its ORDER
			' BY keeps a sale's rows together, with the most valuable item and the largest IPTU
			' total first.
			Do While Not Dados.EOF
				' Only the first row of each sale builds a record 10. For example, rows keyed
				' "1-OB1-15" for items worth 300000 and 50000 produce one record, taken from the
				' 300000 row; the second row matches ObraEmpresaAnterior and is skipped.
				If ObraEmpresaAnterior <> Dados("Empresa_ven").Value & "-" & Dados("Obra_Ven").Value & "-" & Dados("Num_Ven").Value Then
					arquivoDAI.Reg10List.Add(MontarRegistro10(Dados))

					' Num_ct is DBNull when the LEFT JOIN found no IPTU account for the unit in
					' the reference year; DBNull.ToString gives "", so no record 20 is looked for.
					If Not String.IsNullOrEmpty(Dados("Num_ct").Value.ToString) Then

						IPTU = RetornaIPTUSecundario(Dados("Empresa_ven").Value, Dados("Produto_Itv").Value, Dados("CodPerson_Itv").Value, Dados("Num_ct").Value, dataReferencia)

						Do While Not IPTU.EOF
							' Last() is the record 10 added just above, so each secondary
							' inscription is attached to the sale it belongs to.
							arquivoDAI.Reg10List.Last().Reg20List.Add(MontarRegistro20(IPTU("Inscricao_ct").Value))

							IPTU.MoveNext()
						Loop

					End If
				End If

				' Updated on every row, skipped or not, so the comparison always uses the row just
				' before.
				ObraEmpresaAnterior = Dados("Empresa_ven").Value & "-" & Dados("Obra_Ven").Value & "-" & Dados("Num_Ven").Value

				Dados.MoveNext()
			Loop

			Me.ArquivoDaiFormatado = FormatarArquivo(arquivoDAI)

			Response.Sucesso = True
			Return Response
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Ano takes the four-digit year and Mes the two-digit month, so a reference date in March
	''' gives Mes "03".
	''' </summary>
	Private Function MontarRegistro00(TipoPessoa As Byte, CpfCnpj As String, nomeEmpresa As String, matrizFilial As Byte, dataReferencia As Date) As Reg00
		Dim Registro As New Reg00
		Try
			Registro.Tipo.Valor = "00"
			Registro.TipoPessoa.Valor = TipoPessoa
			Registro.CpfCnpj.Valor = CpfCnpj
			Registro.RazaoSocial.Valor = nomeEmpresa
			Registro.MatrizFilial.Valor = matrizFilial
			Registro.Ano.Valor = dataReferencia.ToString("yyyy")
			Registro.Mes.Valor = dataReferencia.ToString("MM")

			Return Registro
		Catch ex As Exception
			Throw
		End Try
	End Function

	Private Function MontarRegistro10(dados As UAUADODB.Recordset) As Reg10
		Dim Registro As New Reg10

		Try
			Registro.Tipo.Valor = "10"
			' Builds a ddMMyyyy string by padding each part. For example, day 5 of month 7 becomes
			' "0507" followed by the four-digit year.
			Registro.DataTransacao.Valor = Date.Parse(dados("Data_Transacao").Value).Day.ToString.PadLeft(2, "0") & Date.Parse(dados("Data_Transacao").Value).Month.ToString.PadLeft(2, "0") & Date.Parse(dados("Data_Transacao").Value).Year.ToString.PadLeft(4, "0")
			Registro.CodNatureza.Valor = dados("Cod_Natureza").Value
			Registro.CodSituacao.Valor = dados("Cod_Situacao").Value
			Registro.NumIPTU.Valor = dados("Numero_IPTU").Value
			Registro.ValorTransacao.Valor = dados("Valor_Transacao").Value
			Registro.CEP.Valor = dados("CEP").Value
			Registro.Logradouro.Valor = dados("Logradouro").Value
			Registro.NumEndereco.Valor = dados("Numero").Value
			Registro.Complemento.Valor = dados("Complemento").Value
			Registro.Bairro.Valor = dados("Bairro").Value
			Registro.CodTipoImovel.Valor = dados("Cod_Tipo_Imovel").Value
			Registro.AreaUtilConstruida.Valor = dados("Area_Util_Construida").Value
			Registro.AreaTotalConstruida.Valor = dados("Area_Total_Construida").Value

			' Ano_Conclusao is the delivery date from a LEFT JOIN, so it may be DBNull. In that
			' case ToString is empty and the field is set to ""; otherwise only the year is kept.
			If Not String.IsNullOrEmpty(dados("Ano_Conclusao").Value.ToString()) Then
				Registro.AnoConclusao.Valor = Date.Parse(dados("Ano_Conclusao").Value).Year
			Else
				Registro.AnoConclusao.Valor = ""
			End If

			Registro.AreaTerreno.Valor = dados("Area_Terreno").Value
			Registro.QtdeVagasGaragem.Valor = dados("Qtd_Vagas_garagem").Value
			Registro.QtdeDormitorios.Valor = dados("Qtd_Dormitorios").Value
			Registro.QtdeBanheiros.Valor = dados("Qtd_Banheiros").Value
			Registro.FracaoIdeal.Valor = dados("Fracao_ideal").Value

			Return Registro
		Catch ex As Exception
			Throw
		End Try
	End Function

	Private Function MontarRegistro20(iptu As String) As Reg20
		Dim registro As New Reg20

		Try
			registro.Tipo.Valor = "20"
			registro.NumeroIPTU.Valor = iptu

			Return registro
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Returns the distinct inscriptions of the unit's other IPTU-type accounts, meaning the same
	''' company, product and personalization but a different account number, that have installments
	''' for the reference year. ISNULL turns a missing inscription into 0. All filters are numeric
	''' values formatted directly into the SQL.
	''' </summary>
	Private Function RetornaIPTUSecundario(codigoEmpresa As Integer, codigoProduto As Integer, codigoPersonalizacao As Integer, codigoIptuPrincipal As Integer, dataReferencia As Date) As UAUADODB.Recordset

		Dim Sql As New Text.StringBuilder
		Dim busEntity As New ContaTributo

		Try
			Sql.AppendLine("Select DISTINCT ISNULL(Inscricao_ct,0) AS Inscricao_ct")
			Sql.AppendLine("FROM ContaTributo")

			Sql.AppendLine("INNER JOIN TipoContaTributo")
			Sql.AppendLine("   On Tipo_tct = Tipo_ct")
			Sql.AppendLine("   And IPTU_tct = 1")

			Sql.AppendLine("INNER Join ContaTributoParcela ")
			Sql.AppendLine("On TipoCt_ctp = Tipo_ct ")
			Sql.AppendLine("And NumCt_ctp = Num_ct")

			' AppendFormat adds no line break, so each filter is followed by AppendLine("") to
			' keep the clauses separated.
			Sql.AppendFormat("WHERE Empresa_ct = {0}", codigoEmpresa)
			Sql.AppendLine("")
			Sql.AppendFormat("   And ProdUnid_ct = {0}", codigoProduto)
			Sql.AppendLine("")
			Sql.AppendFormat("   And NumPerUnid_ct = {0}", codigoPersonalizacao)
			Sql.AppendLine("")
			Sql.AppendFormat("   And Num_ct <> {0}", codigoIptuPrincipal)
			Sql.AppendLine("")
			Sql.AppendFormat("   And AnoExercicio_ctp = {0}", dataReferencia.Year)


			Return busEntity.LoadSqlRecordset(Sql.ToString)

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Writes the header first, then each record 10 immediately followed by its own record 20
	''' lines. Every line, including the last, ends with vbNewLine. A file with one sale and two
	''' secondary inscriptions therefore has four lines.
	''' </summary>
	Private Function FormatarArquivo(arquivoDAI As UAU.Vendas.Arquivos.DAI) As String
		Dim Linha As String

		Try
			Linha = arquivoDAI.getLinha(arquivoDAI.Reg00DAI) + vbNewLine
			For Each regReg10 As Reg10 In arquivoDAI.Reg10List
				Linha = Linha + arquivoDAI.getLinha(regReg10) & vbNewLine
				For Each regReg20 As Reg20 In regReg10.Reg20List
					Linha = Linha + arquivoDAI.getLinha(regReg20) & vbNewLine
				Next
			Next

			Return Linha
		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Combines Vendas and VendasRecebidas, keeping sale types 0, 1 and 2 and statuses 0, 1, 3 and
	''' 4. Cod_Natureza is 1 for type 0 and 2 otherwise. Cod_Situacao is 1 when the sale date is on
	''' or after the delivery date, and 2 otherwise, including when the delivery date is null. Only
	''' sales in the month and year of dataVenda are kept.
	''' </summary>
	Private Function ConsultarVendas(obras As String, vendedores As String, dataVenda As Date) As UAUADODB.Recordset
		Dim busEntity As New VendasRecebidas
		Dim Dados As UAUADODB.Recordset
		Dim Sql As New Text.StringBuilder

		Sql.AppendLine("Select Vendas.*, ItensVenda.Produto_Itv, ItensVenda.CodPerson_Itv, ContaTributo.Num_ct, ")
		Sql.AppendLine("	Case When Data_Transacao >= ObraBlocoEtapa.DataEntrega_obe")
		Sql.AppendLine("		Then 1 /*CONSTRUÍDO*/")
		Sql.AppendLine("		Else 2 /*NÃO CONSTRUÍDO*/")
		Sql.AppendLine("	End As Cod_Situacao, ")
		Sql.AppendLine("	ISNULL(ContaTributo.Inscricao_ct,'0') As Numero_IPTU, ")
		Sql.AppendLine("((ItensVenda.Qtde_Itv * ItensVenda.PrecoProc_Itv) - ItensVenda.ValComissaoDir_Itv) As ValorItem, ")
		Sql.AppendLine("Vendas.ValorTot_Ven As Valor_Transacao, ")
		Sql.AppendLine("	ISNULL(ValorTotalIPTU, 0) As ValorTotalIPTU, ")
		Sql.AppendLine("    ISNULL(Logradouro.CEP_Logr,'0') /*CEP da unidade*/")
		Sql.AppendLine("	As CEP, ")
		Sql.AppendLine("	Logradouro.Desc_Logr /*Logradouro da unidade*/")
		Sql.AppendLine("	As Logradouro, ")
		Sql.AppendLine("	UnidadeDetalhe.NumEnd_udt /*Numero da unidade*/")
		Sql.AppendLine("	As Numero, ")
		Sql.AppendLine("	UnidadeDetalhe.ComplEnd_udt /*Complemento da unidade*/")
		Sql.AppendLine("	As Complemento, ")
		Sql.AppendLine("	Bairro.Desc_brr /*Bairro da unidade*/")
		Sql.AppendLine("	As Bairro, ")
		Sql.AppendLine("	UnidadeDetalhe.TipoImovelDAI_udt As Cod_Tipo_Imovel, ")
		Sql.AppendLine("    ISNULL(UnidadeDetalhe.AreaUtilConstruida_udt, 0) As Area_Util_Construida, ")
		Sql.AppendLine("	ISNULL(UnidadeDetalhe.AreaTotalConstruida_udt, 0) As Area_Total_Construida, ")
		Sql.AppendLine("	ObraBlocoEtapa.DataEntrega_obe As Ano_Conclusao, Cod_Natureza, ")
		Sql.AppendLine("	ISNULL(UnidadeDetalhe.AreaTerreno_udt, 0) As Area_Terreno, ISNULL(UnidadeDetalhe.QtdeGaragem_udt, 0) As Qtd_Vagas_Garagem, ")
		Sql.AppendLine("	ISNULL(UnidadeDetalhe.QtdeQuarto_udt, 0) As Qtd_Dormitorios, ISNULL(UnidadeDetalhe.QtdeBanheiros_udt, 0) As Qtd_Banheiros, ")
		Sql.AppendLine("	ISNULL(UnidadePer.FracaoIdealDecimal_unid, 0) As Fracao_Ideal")
		Sql.AppendLine("FROM (")
		Sql.AppendLine("		Select DISTINCT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendedor_Ven, ValorTot_Ven, Status_Ven, ")
		Sql.AppendLine("				Data_Ven As Data_Transacao, ")
		Sql.AppendLine("				Case TipoVenda_Ven ")
		Sql.AppendLine("					When 0 Then 1 /*VENDA*/")
		Sql.AppendLine("					Else 2 /*LOCAÇÃO*/")
		Sql.AppendLine("				End As Cod_Natureza")
		Sql.AppendLine("		FROM Vendas ")
		Sql.AppendLine("		WHERE TipoVenda_Ven In (0,1,2) AND Status_Ven IN (0,1,3,4)")
		Sql.AppendLine("		UNION")
		Sql.AppendLine("		Select DISTINCT Empresa_vrec, Obra_VRec, Num_VRec, Vendedor_VRec, ValorTot_VRec, Status_VRec, Data_VRec, ")
		Sql.AppendLine("				Case TipoVenda_VRec ")
		Sql.AppendLine("					When 0 Then 1 /*VENDA*/")
		Sql.AppendLine("					Else 2 /*LOCAÇÃO*/")
		Sql.AppendLine("				End As Cod_Natureza ")
		Sql.AppendLine("		FROM VendasRecebidas ")
		Sql.AppendLine("		WHERE TipoVenda_VRec In (0,1,2) AND Status_VRec IN (0,1,3,4)")
		Sql.AppendLine(") As Vendas")
		' Quotes are doubled so the list stays inside the SQL literal, and Nothing is treated as
		' an empty list.
		Sql.AppendFormat("INNER JOIN fn_listempobr('{0}', ',' ) AS EmpObr ", If(obras, "").Replace("'", "''"))
		Sql.AppendLine(" ")
		Sql.AppendLine("    On Vendas.Empresa_ven = EmpObr.Empresa ")
		Sql.AppendLine("    And Vendas.Obra_Ven = EmpObr.Obra ")
		Sql.AppendLine("INNER JOIN ( ")
		Sql.AppendLine("			SELECT Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, ")
		Sql.AppendLine("				CodPerson_Itv, Qtde_Itv, PrecoProc_Itv, ValComissaoDir_Itv ")
		Sql.AppendLine("			FROM ItensVenda ")
		Sql.AppendLine("			UNION ")
		Sql.AppendLine("			SELECT Empresa_itr, Obra_Itr, NumVend_Itr, Produto_Itr, ")
		Sql.AppendLine("				CodPerson_Itr, Qtde_Itr, PrecoProc_Itr, ValComissaoDir_itr ")
		Sql.AppendLine("			FROM ItensRecebidas ")
		Sql.AppendLine(") AS ItensVenda ")
		Sql.AppendLine("	On Vendas.Empresa_ven = ItensVenda.Empresa_itv")
		Sql.AppendLine("	And Vendas.Obra_Ven = ItensVenda.Obra_Itv")
		Sql.AppendLine("	And Vendas.Num_Ven = ItensVenda.NumVend_Itv")
		' VendaHistAnt matches history rows where this sale is the new sale of a type 2 or 8
		' change. VendaHistProx matches rows where this sale is the earlier one.
		Sql.AppendLine("LEFT JOIN  VendaHist AS VendaHistAnt ")
		Sql.AppendLine("	ON VendaHistAnt.Empresa_vhist = Vendas.Empresa_ven ")
		Sql.AppendLine("	AND VendaHistAnt.Obra_vhist = Vendas.Obra_ven ")
		Sql.AppendLine("	AND VendaHistAnt.NumNovaVend_vhist = Vendas.Num_ven ")
		Sql.AppendLine("	AND VendaHistAnt.TipoMnt_vhist IN (2,8) ")
		Sql.AppendLine("LEFT JOIN VendaHist AS VendaHistProx ")
		Sql.AppendLine("	ON VendaHistProx.Empresa_vhist = Vendas.Empresa_ven ")
		Sql.AppendLine("	AND VendaHistProx.Obra_vhist = Vendas.Obra_ven ")
		Sql.AppendLine("	AND VendaHistProx.NumVend_vhist = Vendas.Num_ven ")
		Sql.AppendLine("	AND VendaHistProx.TipoMnt_vhist IN (2,8) ")
		Sql.AppendLine("INNER JOIN UnidadePer ")
		Sql.AppendLine("	On UnidadePer.Empresa_unid = ItensVenda.Empresa_itv")
		Sql.AppendLine("	And UnidadePer.Obra_unid = ItensVenda.Obra_Itv")
		Sql.AppendLine("	And UnidadePer.Prod_unid = ItensVenda.Produto_Itv")
		Sql.AppendLine("	And UnidadePer.NumPer_unid = ItensVenda.CodPerson_Itv")
		Sql.AppendLine("LEFT JOIN UnidadeDetalhe ")
		Sql.AppendLine("	On UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid ")
		Sql.AppendLine("	And UnidadeDetalhe.Prod_udt = UnidadePer.Prod_unid ")
		Sql.AppendLine("	And UnidadeDetalhe.NumPer_udt = UnidadePer.NumPer_unid")
		Sql.AppendLine("LEFT JOIN LogBairro ")
		Sql.AppendLine("	On LogBairro.NumBrr_logBrr = UnidadeDetalhe.NumBrrLogBrr_udt ")
		Sql.AppendLine("	And LogBairro.NumLogr_logBrr = UnidadeDetalhe.NumLogrLogBrr_udt")
		Sql.AppendLine("LEFT JOIN Logradouro ")
		Sql.AppendLine("	On Logradouro.Num_logr = LogBairro.NumLogr_logBrr")
		Sql.AppendLine("LEFT JOIN Bairro ")
		Sql.AppendLine("	On Bairro.Num_brr = LogBairro.NumBrr_logBrr")
		Sql.AppendLine("LEFT JOIN Cidades ")
		Sql.AppendLine("	On Cidades.Num_cid = Bairro.NumCid_brr")
		Sql.AppendLine("LEFT JOIN ObraBlocoEtapa ")
		Sql.AppendLine("	On ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid ")
		Sql.AppendLine("	And ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid ")
		Sql.AppendLine("	And ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid")
		' Sums installments per IPTU account and year, then joins only the year of dataVenda. A
		' unit can still match several accounts, which is why GerarArquivoDAI deduplicates by
		' sale.
		Sql.AppendLine("LEFT JOIN (")
		Sql.AppendLine("		Select ContaTributo.Inscricao_ct, ContaTributo.Num_ct, ContaTributo.Empresa_ct, ContaTributo.ProdUnid_ct, ContaTributo.NumPerUnid_ct, ")
		Sql.AppendLine("			SUM(ContaTributoParcela.Valor_ctp) As ValorTotalIPTU, ContaTributoParcela.AnoExercicio_ctp ")
		Sql.AppendLine("		FROM ContaTributo ")
		Sql.AppendLine("		INNER JOIN TipoContaTributo ")
		Sql.AppendLine("			On TipoContaTributo.Tipo_tct = ContaTributo.Tipo_ct")
		Sql.AppendLine("			And IPTU_tct = 1 /*IPTU/ITU*/")
		Sql.AppendLine("		INNER JOIN ContaTributoParcela ")
		Sql.AppendLine("			On ContaTributoParcela.TipoCt_ctp = ContaTributo.Tipo_ct ")
		Sql.AppendLine("			And ContaTributoParcela.NumCt_ctp = ContaTributo.Num_ct")
		Sql.AppendLine("		GROUP BY ContaTributo.Inscricao_ct, ContaTributo.Num_ct, ContaTributo.Empresa_ct, ContaTributo.ProdUnid_ct, ")
		Sql.AppendLine("			ContaTributo.NumPerUnid_ct, ContaTributoParcela.AnoExercicio_ctp ")
		Sql.AppendLine(") As ContaTributo ")
		Sql.AppendLine("	On ContaTributo.ProdUnid_ct = UnidadePer.Prod_unid ")
		Sql.AppendLine("	And ContaTributo.Empresa_ct = UnidadePer.Empresa_unid")
		Sql.AppendLine("	And ContaTributo.NumPerUnid_ct = UnidadePer.NumPer_unid")
		Sql.AppendFormat("	And ContaTributo.AnoExercicio_ctp = '{0}'", dataVenda.ToString("yyyy"))
		Sql.AppendLine(" ")
		Sql.AppendFormat("WHERE (MONTH(Vendas.Data_Transacao) = '{0}'", dataVenda.ToString("MM"))
		Sql.AppendLine(" ")
		Sql.AppendFormat("  AND YEAR(Vendas.Data_Transacao) = {0})", dataVenda.ToString("yyyy"))
		Sql.AppendLine(" ")
		' Keeps sales with no history link in either direction and status other than 1. It also
		' keeps status-1 sales that have a later sale linked but no earlier one.
		Sql.AppendLine("	AND ((VendaHistAnt.NumVend_vhist IS NULL AND VendaHistProx.NumNovaVend_vhist IS NULL AND Vendas.Status_Ven <> 1) ")
		Sql.AppendLine("		OR (VendaHistProx.NumNovaVend_vhist IS NOT NULL AND VendaHistAnt.NumVend_vhist IS NULL  AND Vendas.Status_Ven = 1 )) ")

		' In VB, Nothing compares equal to "", so a Nothing list also skips the seller filter.
		If vendedores <> "" Then Sql.AppendFormat("	AND Vendas.Vendedor_Ven IN ({0})", MontarListaVendedores(vendedores))

		' This order is what the sale-key comparison in GerarArquivoDAI relies on: sale rows
		' together, with the highest item value and IPTU total first.
		Sql.AppendLine("ORDER BY Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven,")
		Sql.AppendLine("	((ItensVenda.Qtde_Itv * ItensVenda.PrecoProc_Itv) - ItensVenda.ValComissaoDir_Itv) DESC, ")
		Sql.AppendLine("	ContaTributo.ValorTotalIPTU DESC")


		Dados = busEntity.LoadSqlRecordset(Sql.ToString)

		Try
			Return Dados
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Trims spaces and single quotes from each entry, drops empty entries and reprints each value
	''' as an invariant-culture Long. For example, "'12', 7 ,," becomes "12,7". Non-numeric text
	''' throws FormatException, and a value outside the Long range throws OverflowException.
	''' </summary>
	Private Function MontarListaVendedores(vendedores As String) As String
		Dim codigos As New List(Of String)

		For Each item As String In vendedores.Split(","c)
			Dim valor As String = item.Trim().Trim("'"c).Trim()
			If valor = "" Then Continue For
			codigos.Add(Long.Parse(valor, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
		Next

		Return String.Join(",", codigos)
	End Function

	Private Function ConsultarEmpresaDeclarante(empresa As Short) As UAUADODB.Recordset
		Dim busEntity As New Empresas

		Dim Dados As UAUADODB.Recordset
		Dim Sql As New Text.StringBuilder

		' Ind_Pf_PJ is TipoInsc_emp plus one. GerarArquivoDAI reads only the first row returned.
		Sql.AppendLine("SELECT TipoInsc_emp +1 AS Ind_Pf_PJ, Empresas.CGC_emp AS CPF_CNPJ, ")
		Sql.AppendLine("    Empresas.Desc_emp AS RazaoSocial, EmpRH.EmpresaMatriz_erh, EmpRH.Tipo_erh AS Matriz_Filial ")
		Sql.AppendLine("FROM Empresas ")
		Sql.AppendLine("INNER JOIN EmpRH ON EmpRH.Empresa_erh = Empresas.Codigo_emp ")
		Sql.AppendLine("WHERE Codigo_emp = " & empresa)

		Dados = busEntity.LoadSqlRecordset(Sql.ToString)

		Try
			Return Dados
		Catch ex As Exception
			Throw ex
		End Try
	End Function

#Region " IDisposable Support "
	Private disposedValue As Boolean ' Para detectar chamadas redundantes

	''' <summary>
	''' Nothing is released here; the method only marks the instance as disposed.
	''' </summary>
	Protected Overridable Sub Dispose(disposing As Boolean)
		If Not Me.disposedValue Then

		End If
		Me.disposedValue = True
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Dispose(True)
	End Sub

#End Region


End Class
