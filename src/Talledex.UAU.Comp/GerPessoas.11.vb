' Checks and prepares a person's document and address records before they are written.
' ValidarPessoasDoc collects every rule a document breaks into one ResultadoExecucao instead of
' stopping at the first, so a caller can show all messages together. The MontarListaDeCampos
' helpers turn a record into an ordered Campos list. Along the way they set the record's empty
' strings, Date.MinValue dates and zero or negative codes to null on the caller's object.
' ListaDeCamposPessoaDoc then attaches type and size to that list by position, so the order built
' in MontarListaDeCamposPessoaDoc is a contract between the two.
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports UAU.Seguranca.Model.Dao
Imports UAU.Seguranca.Model.Object
Imports System.Data.SqlClient
Imports UAU.Helpers
Imports UAU.Pessoas.Services.Model.Interface
Imports UAU.Seguranca.Model.Business
Imports Talledex.UAU.Dal.Contracts

Partial Public Class GerPessoas

#Region "Métodos Privados"

	''' <summary>
	''' Starts as success and sets Sucesso to False on each failed rule, adding one message per
	''' rule. A document with a 30-character registry and a 6-character UF returns False with two
	''' messages. The record is only read here, even though it is passed ByRef.
	''' </summary>
	Private Function ValidarPessoasDoc(ByRef pesDoc As PessoasDocInfo) As ResultadoExecucao

		Dim _resultadoExecucao As New ResultadoExecucao
		' Built again on each call and used only for the digit check on document types 4 and 5.
		Dim _reg As New Regex("^\d*[0-9](\\d*[0-9])?$")

		Try
			_resultadoExecucao.Sucesso = True

			' Any other Tipo_Doc, including 0, gets only the length checks below.
			Select Case pesDoc.Tipo_Doc
			  Case 4, 5
				' Types 4 and 5 must hold only digits. An empty value skips this check.
				If Not String.IsNullOrEmpty(pesDoc.Registro_Doc) AndAlso Not _reg.IsMatch(pesDoc.Registro_Doc, 0) Then	'Validar somente números aqui
					_resultadoExecucao.Sucesso = False
					_resultadoExecucao.AddMensagem("Não é permitido o uso de letras e caracteres especiais no registro deste documento, somente números!")
				End If
			End Select

			' The registry may not pass the column's 25 characters, as each limit below.
			If Len(pesDoc.Registro_Doc) > 25 Then
				' Len returns 0 for Nothing, so a field that was never set can't fail a length
				' rule.
				_resultadoExecucao.Sucesso = False
				' A 30-character registry produces a message ending in "25 | atual: 30.", which
				' quotes both the limit and the real length.
				_resultadoExecucao.AddMensagem($"O campo [Registro] do documento está com o tamanho acima do permitido: 25 | atual: {Len(pesDoc.Registro_Doc)}.")
			End If

			' Each remaining field follows the same shape: a limit, Sucesso set to False, and a
			' message quoting the limit and the actual length. Changing a limit means editing both
			' numbers in its block.
			If Len(pesDoc.OrgaoEmissor_Doc) > 20 Then
				_resultadoExecucao.Sucesso = False
				_resultadoExecucao.AddMensagem($"O campo [Orgão emissor] do documento está com o tamanho acima do permitido: 20 | atual: {Len(pesDoc.OrgaoEmissor_Doc)}.")
			End If

			If Len(pesDoc.CodNacao_Doc) > 5 Then
				_resultadoExecucao.Sucesso = False
				_resultadoExecucao.AddMensagem($"O campo [Código da nação] do documento está com o tamanho acima do permitido: 5 | atual: {Len(pesDoc.CodNacao_Doc)}.")
			End If

			If Len(pesDoc.UF_Doc) > 5 Then
				_resultadoExecucao.Sucesso = False
				_resultadoExecucao.AddMensagem($"O campo [UF] do documento está com o tamanho acima do permitido: 5 | atual: {Len(pesDoc.UF_Doc)}.")
			End If

			If Len(pesDoc.Categoria_Doc) > 5 Then
				_resultadoExecucao.Sucesso = False
				_resultadoExecucao.AddMensagem($"O campo [Categoria] do documento está com o tamanho acima do permitido: 5 | atual: {Len(pesDoc.Categoria_Doc)}.")
			End If

			If Len(pesDoc.ZonaEleit_Doc) > 5 Then
				_resultadoExecucao.Sucesso = False
				_resultadoExecucao.AddMensagem($"O campo [Zona Eleitoral] do documento está com o tamanho acima do permitido: 5 | atual: {Len(pesDoc.ZonaEleit_Doc)}.")
			End If

			If Len(pesDoc.Secao_Doc) > 10 Then
				_resultadoExecucao.Sucesso = False
				_resultadoExecucao.AddMensagem($"O campo [Seção] do documento está com o tamanho acima do permitido: 10 | atual: {Len(pesDoc.Secao_Doc)}.")
			End If

			If Len(pesDoc.SeqConselho_Doc) > 50 Then
				_resultadoExecucao.Sucesso = False
				_resultadoExecucao.AddMensagem($"O campo [Sequencia do conselho] do documento está com o tamanho acima do permitido: 50 | atual: {Len(pesDoc.SeqConselho_Doc)}.")
			End If

			' An alteration user longer than 8 characters fails here, the tightest text limit in
			' this method.
			If Len(pesDoc.UsrAlt_Doc) > 8 Then
				_resultadoExecucao.Sucesso = False
				_resultadoExecucao.AddMensagem($"O campo [Usuario de alteração] do documento está com o tamanho acima do permitido: 8 | atual: {Len(pesDoc.UsrAlt_Doc)}.")
			End If

			' Returned even when Sucesso is False, so callers must test Sucesso. Only unexpected
			' exceptions leave the method, and Throw rethrows them with their stack intact.
			Return _resultadoExecucao

		Catch ex As Exception
			Throw
		End Try

	End Function

#End Region

#Region "Métodos Privados, Helpers"

	''' <summary>
	''' Builds the 15 document fields in a fixed order, indexes 0 to 14, which
	''' ListaDeCamposPessoaDoc relies on when it fills each field by position. Blank values are
	''' turned into nulls on pessoaDoc itself before each field is read, so the caller's object is
	''' changed as a side effect.
	''' </summary>
	Private Function MontarListaDeCamposPessoaDoc(ByRef pessoaDoc As PessoasDocInfo) As Campos

		Dim _campos As New Campos

		Try

			' Code and type are added first and are never nulled, whatever they hold.
			_campos.AdicionarCampo(New Campo("Código", "CodPes_Doc", CType(pessoaDoc.GetValueColumn("CodPes_Doc"), String)))
			_campos.AdicionarCampo(New Campo("Tipo documento", "Tipo_Doc", CType(pessoaDoc.GetValueColumn("Tipo_Doc"), String)))

			With _campos

				' An empty string is treated as not given and the column is set to null before the
				' value is read. The same pattern repeats for each optional text field below.
				If pessoaDoc.GetValueColumn("Registro_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("Registro_Doc")
				End If

				.AdicionarCampo(New Campo("Número documento", "Registro_Doc", CType(pessoaDoc.GetValueColumn("Registro_Doc"), String)))

				If pessoaDoc.GetValueColumn("OrgaoEmissor_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("OrgaoEmissor_Doc")
				End If

				.AdicionarCampo(New Campo("Orgão emissor", "OrgaoEmissor_Doc", CType(pessoaDoc.GetValueColumn("OrgaoEmissor_Doc"), String)))

				If pessoaDoc.GetValueColumn("CodNacao_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("CodNacao_Doc")
				End If

				.AdicionarCampo(New Campo("Nação", "CodNacao_Doc", CType(pessoaDoc.GetValueColumn("CodNacao_Doc"), String)))

				If pessoaDoc.GetValueColumn("UF_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("UF_Doc")
				End If

				.AdicionarCampo(New Campo("UF", "UF_Doc", CType(pessoaDoc.GetValueColumn("UF_Doc"), String)))

				' Dates use Date.MinValue as the unset marker, so an emission date that was never
				' filled becomes null rather than the minimum date.
				If pessoaDoc.GetValueColumn("DataEmissao_Doc") = Date.MinValue Then
					pessoaDoc.SetColumnNull("DataEmissao_Doc")
				End If

				.AdicionarCampo(New Campo("Data emissão", "DataEmissao_Doc", CType(pessoaDoc.GetValueColumn("DataEmissao_Doc"), String)))

				If pessoaDoc.GetValueColumn("DataValidade_Doc") = Date.MinValue Then
					pessoaDoc.SetColumnNull("DataValidade_Doc")
				End If

				.AdicionarCampo(New Campo("Data de validade", "DataValidade_Doc", CType(pessoaDoc.GetValueColumn("DataValidade_Doc"), String)))

				If pessoaDoc.GetValueColumn("Categoria_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("Categoria_Doc")
				End If

				.AdicionarCampo(New Campo("Categoria", "Categoria_Doc", CType(pessoaDoc.GetValueColumn("Categoria_Doc"), String)))

				If pessoaDoc.GetValueColumn("ZonaEleit_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("ZonaEleit_Doc")
				End If

				.AdicionarCampo(New Campo("Zona eleitoral", "ZonaEleit_Doc", CType(pessoaDoc.GetValueColumn("ZonaEleit_Doc"), String)))

				If pessoaDoc.GetValueColumn("Secao_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("Secao_Doc")
				End If

				.AdicionarCampo(New Campo("Seção eleitoral", "Secao_Doc", CType(pessoaDoc.GetValueColumn("Secao_Doc"), String)))

				' For the class entity type, 0 is the unset marker.
				If pessoaDoc.GetValueColumn("TipoEntClasse_Doc") = 0 Then
					pessoaDoc.SetColumnNull("TipoEntClasse_Doc")
				End If

				.AdicionarCampo(New Campo("Entidade da classe", "TipoEntClasse_Doc", CType(pessoaDoc.GetValueColumn("TipoEntClasse_Doc"), String)))

				If pessoaDoc.GetValueColumn("SeqConselho_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("SeqConselho_Doc")
				End If

				.AdicionarCampo(New Campo("Sequencial Do conselho", "SeqConselho_Doc", CType(pessoaDoc.GetValueColumn("SeqConselho_Doc"), String)))

				If pessoaDoc.GetValueColumn("DataAlt_Doc") = Date.MinValue Then
					pessoaDoc.SetColumnNull("DataAlt_Doc")
				End If

				.AdicionarCampo(New Campo("Data de alteração", "DataAlt_Doc", CType(pessoaDoc.GetValueColumn("DataAlt_Doc"), String)))

				If pessoaDoc.GetValueColumn("UsrAlt_Doc") = String.Empty Then
					pessoaDoc.SetColumnNull("UsrAlt_Doc")
				End If

				' UsrAlt_Doc is the last field, at index 14, which matches the last index filled
				' by ListaDeCamposPessoaDoc.
				.AdicionarCampo(New Campo("Usuário que realizou a alteração", "UsrAlt_Doc", CType(pessoaDoc.GetValueColumn("UsrAlt_Doc"), String)))

			End With

			Return _campos

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Builds the 17 address fields, indexes 0 to 16, the same way: code and type come first and
	''' are never nulled. Then each optional field is nulled on pesEndereco when blank, before it is
	''' added, so the caller's object is changed too.
	''' </summary>
	Private Function MontarListaDeCamposPesEndereco(ByRef pesEndereco As PesEnderecoInfo) As Campos

		Dim _campos As New Campos

		Try

			_campos.AdicionarCampo(New Campo("Código", "CodPes_pend", CType(pesEndereco.GetValueColumn("CodPes_pend"), String)))
			_campos.AdicionarCampo(New Campo("Tipo Endereço", "Tipo_pend", CType(pesEndereco.GetValueColumn("Tipo_pend"), String)))

			With _campos

				If pesEndereco.GetValueColumn("Endereco_pend") = String.Empty Then
					pesEndereco.SetColumnNull("Endereco_pend")
				End If

				.AdicionarCampo(New Campo("Endereço", "Endereco_pend", CType(pesEndereco.GetValueColumn("Endereco_pend"), String)))

				If pesEndereco.GetValueColumn("Bairro_pend") = String.Empty Then
					pesEndereco.SetColumnNull("Bairro_pend")
				End If

				.AdicionarCampo(New Campo("Bairro", "Bairro_pend", CType(pesEndereco.GetValueColumn("Bairro_pend"), String)))

				If pesEndereco.GetValueColumn("Cidade_pend") = String.Empty Then
					pesEndereco.SetColumnNull(pesEndereco.ColumnNames().Cidade_pend)
				End If

				.AdicionarCampo(New Campo("Cidade", "Cidade_pend", CType(pesEndereco.GetValueColumn("Cidade_pend"), String)))

				If pesEndereco.GetValueColumn("UF_pend") = String.Empty Then
					pesEndereco.SetColumnNull("UF_pend")
				End If

				.AdicionarCampo(New Campo("UF", "UF_pend", CType(pesEndereco.GetValueColumn("UF_pend"), String)))

				If pesEndereco.GetValueColumn("CEP_pend") = String.Empty Then
					pesEndereco.SetColumnNull("CEP_pend")
				End If

				.AdicionarCampo(New Campo("CEP", "CEP_pend", CType(pesEndereco.GetValueColumn("CEP_pend"), String)))

				' The street number is tested only against an empty string, so just an empty value
				' is nulled here.
				If pesEndereco.GetValueColumn("NumEnd_pend") = String.Empty Then
					pesEndereco.SetColumnNull("NumEnd_pend")
				End If

				.AdicionarCampo(New Campo("Número Do endereço", "NumEnd_pend", CType(pesEndereco.GetValueColumn("NumEnd_pend"), String)))

				If pesEndereco.GetValueColumn("ComplEndereco_pend") = String.Empty Then
					pesEndereco.SetColumnNull("ComplEndereco_pend")
				End If

				.AdicionarCampo(New Campo("Complemento Do endereço", "ComplEndereco_pend", CType(pesEndereco.GetValueColumn("ComplEndereco_pend"), String)))

				If pesEndereco.GetValueColumn("ReferEnd_pend") = String.Empty Then
					pesEndereco.SetColumnNull("ReferEnd_pend")
				End If

				.AdicionarCampo(New Campo("Referência Do endereço", "ReferEnd_pend", CType(pesEndereco.GetValueColumn("ReferEnd_pend"), String)))

				' Numeric codes use <= 0 as the unset test, so a negative value is nulled as well
				' as 0. For example, Proprio_pend at -1 becomes null.
				If pesEndereco.GetValueColumn("Proprio_pend") <= 0 Then
					pesEndereco.SetColumnNull("Proprio_pend")
				End If

				.AdicionarCampo(New Campo("Endereço próprio", "Proprio_pend", CType(pesEndereco.GetValueColumn("Proprio_pend"), String)))

				If pesEndereco.GetValueColumn("NumCid_pend") <= 0 Then
					pesEndereco.SetColumnNull("NumCid_pend")
				End If

				.AdicionarCampo(New Campo("Cód. Ident. da cidade", "NumCid_pend", CType(pesEndereco.GetValueColumn("NumCid_pend"), String)))

				If pesEndereco.GetValueColumn("NumBrr_pend") <= 0 Then
					pesEndereco.SetColumnNull("NumBrr_pend")
				End If

				.AdicionarCampo(New Campo("Cód. Ident. Do bairro", "NumBrr_pend", CType(pesEndereco.GetValueColumn("NumBrr_pend"), String)))

				If pesEndereco.GetValueColumn("NumLogr_pend") <= 0 Then
					pesEndereco.SetColumnNull("NumLogr_pend")
				End If

				.AdicionarCampo(New Campo("Cód. Ident. Do logradouro", "NumLogr_pend", CType(pesEndereco.GetValueColumn("NumLogr_pend"), String)))

				If pesEndereco.GetValueColumn("CodEmp_pend") <= 0 Then
					pesEndereco.SetColumnNull("CodEmp_pend")
				End If

				.AdicionarCampo(New Campo("Cód. Ident. da empresa", "CodEmp_pend", CType(pesEndereco.GetValueColumn("CodEmp_pend"), String)))

				If pesEndereco.GetValueColumn("NomeEmp_pend") = String.Empty Then
					pesEndereco.SetColumnNull("NomeEmp_pend")
				End If

				.AdicionarCampo(New Campo("Nome da empresa", "NomeEmp_pend", CType(pesEndereco.GetValueColumn("NomeEmp_pend"), String)))

				' TipoEndEmp_pend, the last field at index 16, follows the same <= 0 rule as the
				' other numeric codes.
				If pesEndereco.GetValueColumn("TipoEndEmp_pend") <= 0 Then
					pesEndereco.SetColumnNull("TipoEndEmp_pend")
				End If

				.AdicionarCampo(New Campo("Tipo de endereço empresarial", "TipoEndEmp_pend", CType(pesEndereco.GetValueColumn("TipoEndEmp_pend"), String)))

			End With

			Return _campos

		Catch ex As Exception
			Throw
		End Try

	End Function

#End Region

#Region "Mapeadores"

	''' <summary>
	''' Adds type, size and two flags to each field built by MontarListaDeCamposPessoaDoc,
	''' addressing the fields by index 0 to 14. Inserting or moving a field in that method without
	''' updating these indexes would pair a field with another column's settings.
	''' </summary>
	Private Function ListaDeCamposPessoaDoc(ByRef pessoaDoc As PessoasDocInfo) As Campos

		Dim _campos As New Campos

		Try

			_campos = MontarListaDeCamposPessoaDoc(pessoaDoc)

			' Sizes come from the matching parameter of _PessoasDoc, so field lengths follow the
			' parameter definitions rather than the limits written into ValidarPessoasDoc.
			_campos.PreencherCampo(_campos.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Numerico, _PessoasDoc.Parameters.CodPes_Doc.Size, False, False, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Numerico, _PessoasDoc.Parameters.Tipo_Doc.Size, False, False, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.Registro_Doc.Size, False, False, Nothing))
			' Both flags are True from index 3 to index 12. Code, type, registry and the two
			' alteration fields at 13 and 14 keep both flags False.
			_campos.PreencherCampo(_campos.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.OrgaoEmissor_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.CodNacao_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.UF_Doc.Size, True, True, Nothing))
			' The emission date, the validity date and the alteration date at index 13 are typed
			' Data. Every other field is Numerico or Texto.
			_campos.PreencherCampo(_campos.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Data, _PessoasDoc.Parameters.DataEmissao_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.Data, _PessoasDoc.Parameters.DataValidade_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(8), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.Categoria_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(9), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.ZonaEleit_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(10), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.Secao_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(11), New Campo(Enumeradores.TipoDoCampo.Numerico, _PessoasDoc.Parameters.TipoEntClasse_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(12), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.SeqConselho_Doc.Size, True, True, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(13), New Campo(Enumeradores.TipoDoCampo.Data, _PessoasDoc.Parameters.DataAlt_Doc.Size, False, False, Nothing))
			_campos.PreencherCampo(_campos.ListaCampo(14), New Campo(Enumeradores.TipoDoCampo.Texto, _PessoasDoc.Parameters.UsrAlt_Doc.Size, False, False, Nothing))

			' The returned list is the one built by MontarListaDeCamposPessoaDoc, now carrying
			' these per-field settings.
			Return _campos

		Catch ex As Exception
			Throw
		End Try

	End Function

#End Region

End Class
