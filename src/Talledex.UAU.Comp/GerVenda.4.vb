' Finds every person linked to a set of sales and exports them as XML, and also builds a SQL CASE
' for tax type labels and reads a sale's GerarResiduo flag. The private RetornarSQL* methods each
' return one SELECT of a single column aliased PessoaVenda, filtered by company, obra and a list
' of sale numbers. ConsultaPessoasVendas joins them with UNION ALL under a SELECT DISTINCT.
' ConsultarPessoasVinculadasVendas runs that query once per EmpresaObraVenda, merges the codes
' without repeats, loads full person data, and has MontarObjetoPessoaVenda build a PessoaXSD from
' it. ExportarPessoasDaVenda drives the chain from a keys string and writes the result to a file.
Imports Talledex.UAU.Comp.Pessoas.CadastroSimplificadoCliente
Imports Talledex.UAU.Comp.Pessoas.CadastroSimplificadoCliente.Enumeradores
Imports Talledex.UAU.Comp.Pessoas.WebServices.CadastroSimplificadoClientes
Imports Talledex.UAU.Comp.ImportaDados
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.ExpressoesRegulares
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Infra.LogSistema.Enumeradores
Imports Talledex.UAU.Infra.Security
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Pessoas
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Enumeradores

Partial Public Class GerVenda

#Region "Interface para Importação"
	''' <summary>
	''' Returns a SQL CASE expression, ending in "END AS Descricao", so it must go into a SELECT
	''' list. It turns each tax type code listed below, read from the column named by campo, into a
	''' literal 'code - description'. For a code C with description D it emits WHEN TipoImposto_vdi
	''' = C THEN 'C - D'. Codes not listed match no WHEN and, with no ELSE, give NULL. campo is
	''' inserted as written, so it must be a valid column expression in the caller's query.
	''' </summary>
	Public Function MontaCaseSQLTipoImposto(Optional campo As String = "TipoImposto_vdi") As String
		Dim SQL As New System.Text.StringBuilder
		Dim Enum_TipoImposto As New EnumeradorTipoImposto
		SQL.AppendLine("CASE")
		' AppendFormat adds no line break, so each AppendLine here and below puts the next WHEN on
		' its own line.
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.IRRF.Codigo, Enum_TipoImposto.IRRF.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.IRPJ.Codigo, Enum_TipoImposto.IRPJ.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.PIS.Codigo, Enum_TipoImposto.PIS.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.COFINS.Codigo, Enum_TipoImposto.COFINS.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.CSLL.Codigo, Enum_TipoImposto.CSLL.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.INSS.Codigo, Enum_TipoImposto.INSS.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.ISS.Codigo, Enum_TipoImposto.ISS.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.IPI.Codigo, Enum_TipoImposto.IPI.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.IOF.Codigo, Enum_TipoImposto.IOF.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.CIDE.Codigo, Enum_TipoImposto.CIDE.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.RET.Codigo, Enum_TipoImposto.RET.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.CSRF.Codigo, Enum_TipoImposto.CSRF.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.COSIRF.Codigo, Enum_TipoImposto.COSIRF.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.ContribuicoesPrev.Codigo,
				Enum_TipoImposto.ContribuicoesPrev.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.ICMS.Codigo, Enum_TipoImposto.ICMS.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.Outros.Codigo, Enum_TipoImposto.Outros.Descricao,
				campo)
		SQL.AppendLine()
		SQL.AppendFormat("   WHEN {2} = {0} THEN '{0} - {1}'", Enum_TipoImposto.OutrasMultas.Codigo,
				Enum_TipoImposto.OutrasMultas.Descricao,
				campo)
		SQL.AppendLine()
		' Every row of the caller's query gets this label column under the name Descricao.
		SQL.AppendLine("END AS Descricao")
		Return SQL.ToString
	End Function

#Region "Consulta Pessoas das Vendas"
	''' <summary>
	''' Returns the SQL text for the customers in VendaClientes; it does not run it. UseParameter =
	''' False writes each filter value straight into the SQL, so text values must be quoted and
	''' escaped here. The shared alias PessoaVenda lets ConsultaPessoasVendas stack this with the
	''' other fragments through UNION ALL.
	''' </summary>
	Private Function RetornarSQLPessoaVendaClientes(EmpresaObraVendas As EmpresaObraVenda) As String
		'exigência contábil (VALD-953 e VALD-2261)
		Dim Regra As New VendaClientes
		Try
			With Regra
				.Query.AddResultColumn(VendaClientes.ColumnNames.Cliente_CVen, "PessoaVenda")
				With .Where
					.Empresa_cven.Operator = WhereParameter.Operand.Equal
					.Empresa_cven.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_cven.UseParameter = False
					.Obra_CVen.Operator = WhereParameter.Operand.Equal
					' Wraps the obra in quotes and doubles any embedded quote, so O'Neil becomes
					' 'O''Neil' in the generated SQL.
					.Obra_CVen.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.Obra_CVen.UseParameter = False
					.Num_CVen.Operator = WhereParameter.Operand.In
					' CodigosVendas is passed unchanged as the operand of IN, so the sale list
					' must already be in the form the IN clause accepts.
					.Num_CVen.Value = EmpresaObraVendas.CodigosVendas
					.Num_CVen.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		' GenerateSQL("AND") joins the three conditions with AND and gives back the statement
		' text.
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Same filters as RetornarSQLPessoaVendaClientes, applied to VendaRecClientes, returning
	''' Cliente_Vrc as PessoaVenda.
	''' </summary>
	Private Function RetornarSQLPessoaVendaRecClientes(EmpresaObraVendas As EmpresaObraVenda) As String
		Dim Regra As New VendaRecClientes
		Try
			With Regra
				.Query.AddResultColumn(VendaRecClientes.ColumnNames.Cliente_Vrc, "PessoaVenda")
				With .Where
					.Empresa_vrc.Operator = WhereParameter.Operand.Equal
					.Empresa_vrc.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_vrc.UseParameter = False
					.Obra_Vrc.Operator = WhereParameter.Operand.Equal
					.Obra_Vrc.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.Obra_Vrc.UseParameter = False
					.Num_Vrc.Operator = WhereParameter.Operand.In
					.Num_Vrc.Value = EmpresaObraVendas.CodigosVendas
					.Num_Vrc.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Returns the customer of each matching row in Vendas, filtered by Empresa_ven, Obra_Ven and
	''' Num_Ven.
	''' </summary>
	Private Function RetornarSQLPessoaVendas(EmpresaObraVendas As EmpresaObraVenda) As String
		Dim Regra As New Vendas
		Try
			With Regra
				.Query.AddResultColumn(Vendas.ColumnNames.Cliente_Ven, "PessoaVenda")
				With .Where
					.Empresa_ven.Operator = WhereParameter.Operand.Equal
					.Empresa_ven.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_ven.UseParameter = False
					.Obra_Ven.Operator = WhereParameter.Operand.Equal
					.Obra_Ven.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.Obra_Ven.UseParameter = False
					.Num_Ven.Operator = WhereParameter.Operand.In
					.Num_Ven.Value = EmpresaObraVendas.CodigosVendas
					.Num_Ven.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Returns the customer (Cliente_VRec) of each matching row in VendasRecebidas, with the same
	''' three filters.
	''' </summary>
	Private Function RetornarSQLPessoaVendasRecebidas(EmpresaObraVendas As EmpresaObraVenda) As String
		Dim Regra As New VendasRecebidas
		Try
			With Regra
				.Query.AddResultColumn(VendasRecebidas.ColumnNames.Cliente_VRec, "PessoaVenda")
				With .Where
					.Empresa_vrec.Operator = WhereParameter.Operand.Equal
					.Empresa_vrec.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_vrec.UseParameter = False
					.Obra_VRec.Operator = WhereParameter.Operand.Equal
					.Obra_VRec.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.Obra_VRec.UseParameter = False
					.Num_VRec.Operator = WhereParameter.Operand.In
					.Num_VRec.Value = EmpresaObraVendas.CodigosVendas
					.Num_VRec.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Same table and filters as RetornarSQLPessoaVendas, but selects Vendedor_Ven. This puts the
	''' seller into the same PessoaVenda column as the customers.
	''' </summary>
	Private Function RetornarSQLPessoaVendasVendedor(EmpresaObraVendas As EmpresaObraVenda) As String
		Dim Regra As New Vendas
		Try
			With Regra
				.Query.AddResultColumn(Vendas.ColumnNames.Vendedor_Ven, "PessoaVenda")
				With .Where
					.Empresa_ven.Operator = WhereParameter.Operand.Equal
					.Empresa_ven.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_ven.UseParameter = False
					.Obra_Ven.Operator = WhereParameter.Operand.Equal
					.Obra_Ven.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.Obra_Ven.UseParameter = False
					.Num_Ven.Operator = WhereParameter.Operand.In
					.Num_Ven.Value = EmpresaObraVendas.CodigosVendas
					.Num_Ven.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Seller counterpart of RetornarSQLPessoaVendasRecebidas: selects Vendedor_VRec from
	''' VendasRecebidas.
	''' </summary>
	Private Function RetornarSQLPessoaVendasRecebidasVendedor(EmpresaObraVendas As EmpresaObraVenda) As String
		Dim Regra As New VendasRecebidas
		Try
			With Regra
				.Query.AddResultColumn(VendasRecebidas.ColumnNames.Vendedor_VRec, "PessoaVenda")
				With .Where
					.Empresa_vrec.Operator = WhereParameter.Operand.Equal
					.Empresa_vrec.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_vrec.UseParameter = False
					.Obra_VRec.Operator = WhereParameter.Operand.Equal
					.Obra_VRec.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.Obra_VRec.UseParameter = False
					.Num_VRec.Operator = WhereParameter.Operand.In
					.Num_VRec.Value = EmpresaObraVendas.CodigosVendas
					.Num_VRec.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Returns CodPes_ctrc from ControleComissao. Here the sale list is matched against
	''' NumVend_ctrc.
	''' </summary>
	Private Function RetornarSQLPessoaControleComissao(EmpresaObraVendas As EmpresaObraVenda) As String
		Dim Regra As New ControleComissao
		Try
			With Regra
				.Query.AddResultColumn(ControleComissao.ColumnNames.CodPes_ctrc, "PessoaVenda")
				With .Where
					.Empresa_ctrc.Operator = WhereParameter.Operand.Equal
					.Empresa_ctrc.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_ctrc.UseParameter = False
					.Obra_ctrc.Operator = WhereParameter.Operand.Equal
					.Obra_ctrc.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.Obra_ctrc.UseParameter = False
					.NumVend_ctrc.Operator = WhereParameter.Operand.In
					.NumVend_ctrc.Value = EmpresaObraVendas.CodigosVendas
					.NumVend_ctrc.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Starts from RecebAutoConfirmado and inner-joins BoletoConfirmado on SeuNum, Banco and
	''' NumBol, returning the boleto's ClienteVen_Bol. Because the join is inner, rows with no
	''' matching confirmed boleto add no person.
	''' </summary>
	Private Function RetornarSQLPessoasBoletoConfirmado(EmpresaObraVendas As EmpresaObraVenda) As String
		Dim Regra As New RecebAutoConfirmado()
		Try
			With Regra
				.Joins.Add("BoletoConfirmado", JoinParameter.enumJoinType.Inner)

				.Joins("BoletoConfirmado").SeuNum_Rea.JoinColumn = Boleto.ColumnNames.SeuNum_Bol
				.Joins("BoletoConfirmado").Banco_Rea.JoinColumn = Boleto.ColumnNames.Banco_Bol
				.Joins("BoletoConfirmado").NumBol_Rea.JoinColumn = BoletoConfirmado.ColumnNames.Num_Bol
				.Query.AddResultColumn(Boleto.ColumnNames.ClienteVen_Bol, "PessoaVenda")
				With .Where
					.Empresa_Rea.Operator = WhereParameter.Operand.Equal
					.Empresa_Rea.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_Rea.UseParameter = False
					.ObraPrc_Rea.Operator = WhereParameter.Operand.Equal
					.ObraPrc_Rea.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.ObraPrc_Rea.UseParameter = False
					.NumVendPrc_Rea.Operator = WhereParameter.Operand.In
					.NumVendPrc_Rea.Value = EmpresaObraVendas.CodigosVendas
					.NumVendPrc_Rea.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Like RetornarSQLPessoasBoletoConfirmado, but inner-joins Boleto on SeuNum and Banco only.
	''' </summary>
	Private Function RetornarSQLPessoaBoleto(EmpresaObraVendas As EmpresaObraVenda) As String
		Dim Regra As New RecebAutoConfirmado()
		Try
			With Regra
				.Joins.Add("Boleto", JoinParameter.enumJoinType.Inner)
				.Joins("Boleto").SeuNum_Rea.JoinColumn = Boleto.ColumnNames.SeuNum_Bol
				.Joins("Boleto").Banco_Rea.JoinColumn = Boleto.ColumnNames.Banco_Bol
				.Query.AddResultColumn(Boleto.ColumnNames.ClienteVen_Bol, "PessoaVenda")
				With .Where
					.Empresa_Rea.Operator = WhereParameter.Operand.Equal
					.Empresa_Rea.Value = EmpresaObraVendas.CodigoEmpresa
					.Empresa_Rea.UseParameter = False
					.ObraPrc_Rea.Operator = WhereParameter.Operand.Equal
					.ObraPrc_Rea.Value = String.Format("'{0}'", Replace(EmpresaObraVendas.CodigoObra, "'", "''"))
					.ObraPrc_Rea.UseParameter = False
					.NumVendPrc_Rea.Operator = WhereParameter.Operand.In
					.NumVendPrc_Rea.Value = EmpresaObraVendas.CodigosVendas
					.NumVendPrc_Rea.UseParameter = False
				End With
			End With
		Catch ex As Exception
			Throw
		End Try
		Return Regra.Query.GenerateSQL("AND")
	End Function

	''' <summary>
	''' Runs all nine fragments as one query. UNION ALL keeps repeated codes across fragments, and
	''' the outer DISTINCT then leaves each person code once. For example, someone who is both
	''' customer and seller of a sale comes back as a single row. Regra is used only to run the SQL
	''' and return the recordset.
	''' </summary>
	Public Function ConsultaPessoasVendas(EmpresaObraVendas As EmpresaObraVenda) As UAUrecordset
		Dim SQL As New System.Text.StringBuilder
		Dim Regra As New Vendas
		Try
			SQL.Append("SELECT DISTINCT TabPessoasVenda.PessoaVenda FROM (")
			'Montando todo SQL
			SQL.AppendFormat("{0} UNION ALL ", RetornarSQLPessoaVendaClientes(EmpresaObraVendas))
			SQL.AppendFormat("{0} UNION ALL ", RetornarSQLPessoaVendaRecClientes(EmpresaObraVendas))
			SQL.AppendFormat("{0} UNION ALL ", RetornarSQLPessoaVendasRecebidas(EmpresaObraVendas))
			SQL.AppendFormat("{0} UNION ALL ", RetornarSQLPessoaVendas(EmpresaObraVendas))
			SQL.AppendFormat("{0} UNION ALL ", RetornarSQLPessoaVendasVendedor(EmpresaObraVendas))
			SQL.AppendFormat("{0} UNION ALL ", RetornarSQLPessoaVendasRecebidasVendedor(EmpresaObraVendas))
			SQL.AppendFormat("{0} UNION ALL ", RetornarSQLPessoaControleComissao(EmpresaObraVendas))
			SQL.AppendFormat("{0} UNION ALL ", RetornarSQLPessoasBoletoConfirmado(EmpresaObraVendas))
			' The last fragment has no trailing UNION ALL, so any fragment added to this list must
			' keep that pattern.
			SQL.AppendFormat("{0}", RetornarSQLPessoaBoleto(EmpresaObraVendas))
			' The derived table needs an alias, because the outer SELECT refers to
			' TabPessoasVenda.PessoaVenda.
			SQL.AppendLine(") AS TabPessoasVenda ")
			Return Regra.LoadSqlRecordset(SQL.ToString)
		Catch
			Throw
		End Try
	End Function


	''' <summary>
	''' Builds one tcPessoa per row of tabelaPessoa, in row order. Each row must have cod_pes,
	''' Cobranca.Tipo_pend, RecebeBoletoCorreio_pven and RecebeBoletoEmail_pven. An empty table
	''' gives an empty PessoaXSD. Phones come from tabelaTelefones, matched by the row's person
	''' code.
	''' </summary>
	Public Function MontarObjetoPessoaVenda(tabelaPessoa As DataTable, tabelaTelefones As DataTable) As PessoaXSD
		Dim GerPessoaImportacao As New GerPessoasImpDados
		Dim GerPessoa As New GerPessoas
		Dim xsdPessoas As New PessoaXSD
		Dim xsdPessoa As tcPessoa
		Dim xsdPessoaFisica As tcPessoaFisica
		Dim xsdPessoaJuridica As tcPessoaJuridica
		Dim xsdPessoaEnderecoCobranca As tcPessoaEndereco
		Dim xsdPessoaVenda As tcPessoaVenda
		Dim xsdPessoaTelefone As List(Of tcTelefone)
		Dim CodigoPessoa As Integer
		Try
			For Each linhaPessoa As DataRow In tabelaPessoa.Rows
				CodigoPessoa = linhaPessoa("cod_pes")
				xsdPessoa = GerPessoaImportacao.PreencherPessoaSerializada(linhaPessoa)
				xsdPessoaEnderecoCobranca = GerPessoaImportacao.PreencherPessoaEnderecoCobrancaSerializada(linhaPessoa)
				xsdPessoa.EnderecoCobranca = xsdPessoaEnderecoCobranca
				' The *Specified flags follow the XmlSerializer convention: the billing address
				' and PessoaVenda elements are written only when their source columns are not
				' NULL.
				If Not IsDBNull(linhaPessoa("Cobranca.Tipo_pend")) Then
					xsdPessoa.EnderecoCobrancaSpecified = True
				End If
				xsdPessoaVenda = GerPessoaImportacao.PreencherPessoaVendaSerializada(linhaPessoa)
				xsdPessoa.PessoaVenda = xsdPessoaVenda
				' One non-NULL column of the two is enough to mark PessoaVenda as present.
				If Not IsDBNull(linhaPessoa("RecebeBoletoCorreio_pven")) OrElse Not IsDBNull(linhaPessoa("RecebeBoletoEmail_pven")) Then
					xsdPessoa.PessoaVendaSpecified = True
				End If
				' FisJur 0 fills PessoaFisica, with documents of type 1 queried through a new
				' GerPessoas instance. Any other value fills PessoaJuridica.
				If xsdPessoa.FisJur = 0 Then
					xsdPessoaFisica = GerPessoaImportacao.PreencherPessoaFisSerializada(linhaPessoa, New GerPessoas().ConsultaPessoaDocPorTipoDocumento(CodigoPessoa, 1))
					xsdPessoa.PessoaFisica = xsdPessoaFisica
				Else
					xsdPessoaJuridica = GerPessoaImportacao.PreencherPessoaJurSerializada(linhaPessoa)
					xsdPessoa.PessoaJuridica = xsdPessoaJuridica
				End If
				xsdPessoaTelefone = GerPessoaImportacao.PreencherPessoaTelSerializada(tabelaTelefones, CodigoPessoa)
				xsdPessoa.Telefones = xsdPessoaTelefone
				xsdPessoas.Pessoa.Add(xsdPessoa)
			Next
			Return xsdPessoas
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' DISTINCT in ConsultaPessoasVendas removes repeats only within one EmpresaObraVenda, so codes
	''' are merged again across entries here. For example, entries giving 10, 12 and then 12, 15
	''' yield the list 10, 12, 15, in first-seen order. All people are then fetched in one call.
	''' </summary>
	Public Function ConsultarPessoasVinculadasVendas(ListaEmpresaObraVendas As List(Of EmpresaObraVenda)) As PessoaXSD
		Dim Pessoas As New PessoaXSD
		Dim DadosPessoas As New GerPessoas
		Dim DadosCompletosPessoas As New DataSet
		Dim chavePessoa As Integer = 0
		Dim oReader As UAUrecordset
		Dim asPessoas As New List(Of Integer)
		Try
			For Each voEmpresaObraVenda As EmpresaObraVenda In ListaEmpresaObraVendas
				oReader = ConsultaPessoasVendas(voEmpresaObraVenda)
				While Not oReader.EOF
					' The field is converted with CStr and Integer.Parse, so a NULL or non-numeric
					' PessoaVenda raises an exception and stops the whole export.
					chavePessoa = Integer.Parse(CStr(oReader.Fields("PessoaVenda").Value))
					' A linear scan per code. The cost grows with the square of the number of
					' distinct people, which is cheap for small lists.
					If asPessoas.Where(Function(idpsv) idpsv = chavePessoa).Count = 0 Then
						asPessoas.Add(chavePessoa)
					End If
					oReader.MoveNext()
				End While
			Next
			' Codes are sent comma-separated, as in "10,12,15". The returned DataSet must contain
			' tables named Pessoas and PesTel.
			DadosCompletosPessoas = DadosPessoas.ConsultarDadosCompletosPessoas(String.Join(",", asPessoas.ToArray()))
			Pessoas = MontarObjetoPessoaVenda(DadosCompletosPessoas.Tables("Pessoas"), DadosCompletosPessoas.Tables("PesTel"))
		Catch ex As Exception
			Throw
		End Try
		Return Pessoas
	End Function


	''' <summary>
	''' Entry point of the export. It turns the keys string into EmpresaObraVenda entries and passes
	''' them through AgruparEmpresaObra; each resulting entry costs one query in
	''' ConsultarPessoasVinculadasVendas. It writes the XML next to the given path and returns the
	''' message from GerarXMLPessoas, not a success flag.
	''' </summary>
	Public Function ExportarPessoasDaVenda(ChavesVendas As String, CaminhoArquivo As String) As String
		Dim ResultadoExecucao As New ResultadoExecucao
		Dim GerPessoaImp As New GerPessoasImpDados
		Try
			Dim EmpresaObraVenda As New EmpresaObraVenda
			Dim ListaEmpresaObraVenda As New List(Of EmpresaObraVenda)
			' Only the file's own ".xml" extension, in any case, is replaced, so "vendas.XML" becomes
			' "vendas-Pessoas.xml". A path that does not end in ".xml" is left unchanged.
			CaminhoArquivo = System.Text.RegularExpressions.Regex.Replace(CaminhoArquivo, "\.xml$", "-Pessoas.xml", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
			ListaEmpresaObraVenda = EmpresaObraVenda.ConverterStringParaEmpresaObraVendas(ChavesVendas)
			' Each entry kept after this call becomes one ConsultaPessoasVendas round trip, so
			' fewer entries mean fewer queries.
			ListaEmpresaObraVenda = EmpresaObraVenda.AgruparEmpresaObra(ListaEmpresaObraVenda)
			Dim XSDPessoa As PessoaXSD = ConsultarPessoasVinculadasVendas(ListaEmpresaObraVenda)
			ResultadoExecucao = GerPessoaImp.GerarXMLPessoas(XSDPessoa, CaminhoArquivo)
			Return ResultadoExecucao.Mensagem
		Catch ex As Exception
			Throw ex
		End Try
	End Function
#End Region
	''' <summary>
	''' Reads GerarResiduo_Ven for the one sale identified by company, obra and number. Any nonzero
	''' value gives True. When no row matches, it returns False instead of raising an error. Unlike
	''' the fragments above, the filter values are assigned directly, without the manual quoting.
	''' </summary>
	Public Function ConsultarVendasGerarResiduo(Empresa As Integer, Obra As String, NumVenda As Integer) As Boolean
		Dim Regra As New Vendas()
		Try
			Regra.Query.AddResultColumn(Vendas.ColumnNames.GerarResiduo_Ven)
			Regra.Where.Empresa_ven.Value = Empresa
			Regra.Where.Obra_Ven.Value = Obra
			Regra.Where.Num_Ven.Value = NumVenda
			Regra.Query.Load("AND")
			' EOF right after Load means no sale matched, so the field must not be read.
			If Not Regra.DefaultView.EOF Then
				Return Regra.GerarResiduo_Ven <> 0
			End If
			Return False
		Catch ex As Exception
			Throw ex
		End Try
	End Function

#End Region

End Class
