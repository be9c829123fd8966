' Rebuilds the address entries of an incoming invoice DTO from two database lookups. The one
' method first discards the DTO's existing address entries, then reads the person record for the
' given code. If that lookup returns a row, it adds one entry of type 0 from it. It then reads the
' company record and, if a row comes back, adds two entries of types 1 and 2, both copied from
' that same row. Each source field that holds DBNull is marked null through SetColumnNullBase
' instead of being assigned, and the DTO passed by reference is the method's only output.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports UAU.Fiscal
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Comp

Partial Public Class GerNotaFiscalEntrada

	''' <summary>
	''' On success the DTO ends with the entries built here: one if only the person lookup returns a
	''' row, two if only the company lookup does, three if both do, and none if neither does.
	''' </summary>
	Public Sub PreencherDTOEnderecos(empresa As Integer, codigoPessoa As Integer,
									 ByRef DTONFEntrada As DTONotaFiscalEntrada)

		Dim GerPes As New Comp.GerPessoas() ' novo classe para os metodos do social
		Dim RepPes As New Repositorio.Pessoas ' Camada Repositorio
		Dim GerEmp As New Comp.GerEmpresas() ' classe das empresas para pegar o endereço da mesma como se nele vcs comprassem
        Dim rstEmpresa As New UAUADODB.Recordset

        Try

			' This runs before either lookup, so whatever it discards stays gone even when both
			' lookups come back empty or one of them throws.
			DTONFEntrada.DeletarEnderecosNF()

			Dim infoEnd As New NotaFiscalEntEnderecoInfoExt()
			' The extra parentheses make Visual Basic pass a copy of codigoPessoa, so the callee
			' cannot change the local even through a ByRef parameter. The Repositorio.Pessoas
			' created at declaration is replaced here by the lookup result.
			RepPes = GerPes.ConsultarPessoasComEnderecoPorChave((codigoPessoa))

			' Only the current row of the default view is read, and no loop follows. EOF means no
			' row, so no type 0 entry is added.
			If Not RepPes.DefaultView.EOF Then

				With infoEnd
					.Tipo_nfee = 0 ''Forçando o valor "Fornecedor" para manter a mesma regra de antes quando não havia enderecos na propria nota
					' Unlike the fields below, UF and CodIBGE are not checked for DBNull, so a
					' null column goes through ToString instead of being marked null.
					.UFFornecedor = RepPes.DefaultView.Fields("UF").Value.ToString()
					.CodIBGE = RepPes.DefaultView.Fields("CodIBGE").Value.ToString()

					If Not IsDBNull(RepPes.DefaultView.Fields("NumBairro").Value) Then
                        ' CType to Integer throws if the column holds a value that cannot convert,
                        ' and the Catch below passes that exception on.
                        .NumBrrLogBrr_nfee = CType(RepPes.DefaultView.Fields("NumBairro").Value, Integer)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If

                    If Not IsDBNull(RepPes.DefaultView.Fields("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = CType(RepPes.DefaultView.Fields("NumLogradouro").Value, Integer)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If

                    If Not IsDBNull(RepPes.DefaultView.Fields("NumEndereco").Value) Then
                        .NumEnd_nfee = RepPes.DefaultView.Fields("NumEndereco").Value.ToString()
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If

                    If Not IsDBNull(RepPes.DefaultView.Fields("Complemento").Value) Then
                        ' The person's complement is cut to its first 60 characters, so a
                        ' 75-character value keeps characters 1 to 60. The company branch copies
                        ' its complement without this limit.
                        If RepPes.DefaultView.Fields("Complemento").Value.ToString().Length > 60 Then
                            .Compl_nfee = RepPes.DefaultView.Fields("Complemento").Value.ToString().Substring(0, 60)
                        Else
                            .Compl_nfee = RepPes.DefaultView.Fields("Complemento").Value.ToString()
                        End If
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If

                    If Not IsDBNull(RepPes.DefaultView.Fields("TipoPes").Value) Then
                        ' CType to Byte overflows for values outside 0 to 255. Here a DBNull is
                        ' guarded against, unlike in the company branches.
                        .TipoPes_Nfee = CType(RepPes.DefaultView.Fields("TipoPes").Value, Byte)
                    Else
                        .SetColumnNullBase(.ColumnNames.TipoPes_Nfee)
                    End If

                    If Not IsDBNull(RepPes.DefaultView.Fields("CNPJ").Value) Then
                        .CNPJ_Nfee = CType(RepPes.DefaultView.Fields("CNPJ").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If

                    If Not IsDBNull(RepPes.DefaultView.Fields("InscEstadual").Value) Then
                        .InscrEst_Nfee = RepPes.DefaultView.Fields("InscEstadual").Value.ToString()
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If

                    If Not IsDBNull(RepPes.DefaultView.Fields("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = RepPes.DefaultView.Fields("InscMunicipal").Value.ToString()
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If

				End With
				''Adiciona na coleção de entidades no DTO de nota fiscal
				DTONFEntrada.AddEnderecosNF(infoEnd)
			End If
			' A new instance is made so the company entry does not reuse the object already handed
			' to AddEnderecosNF.
			infoEnd = New NotaFiscalEntEnderecoInfoExt()
            ' Seta o endereco para empresa
            rstEmpresa = GerEmp.ConsultarEmpresaNotaFiscal(empresa)
            ' If the company recordset is at EOF, no company entries are added and any person
            ' entry already added stays on the DTO.
            If Not rstEmpresa.EOF Then

                With infoEnd
                    .Tipo_nfee = 1
                    .UFFornecedor = rstEmpresa.Fields("UF").Value.ToString()
                    .CodIBGE = rstEmpresa.Fields("CodIBGE").Value.ToString()

                    If Not IsDBNull(rstEmpresa.Fields("NumBairro").Value) Then
                        .NumBrrLogBrr_nfee = CType(rstEmpresa.Fields("NumBairro").Value, Integer)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = CType(rstEmpresa.Fields("NumLogradouro").Value, Integer)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("NumEndereco").Value) Then
                        .NumEnd_nfee = CType(rstEmpresa.Fields("NumEndereco").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("Complemento").Value) Then
                        ' No 60-character cut is applied here, unlike the person branch, so the
                        ' complement is stored at its full length.
                        .Compl_nfee = CType(rstEmpresa.Fields("Complemento").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If

                    ' TipoPes is converted without a DBNull check, and CByte of DBNull throws. In
                    ' that case the method fails before this entry is added, leaving only the
                    ' person entry on the DTO.
                    .TipoPes_Nfee = CByte(rstEmpresa.Fields("TipoPes").Value)

                    If Not IsDBNull(rstEmpresa.Fields("CNPJ").Value) Then
                        .CNPJ_Nfee = CType(rstEmpresa.Fields("CNPJ").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("InscEstadual").Value) Then
                        .InscrEst_Nfee = CType(rstEmpresa.Fields("InscEstadual").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = CType(rstEmpresa.Fields("InscMunicipal").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If

                End With
                ''Adiciona na coleção de entidades no DTO de nota fiscal
                DTONFEntrada.AddEnderecosNF(infoEnd)

                ' The type 2 entry repeats the type 1 assignments from the same company row field
                ' for field and differs only in Tipo_nfee. A fresh instance keeps the two entries
                ' as separate objects, so later changes to one do not show in the other.
                infoEnd = New NotaFiscalEntEnderecoInfoExt()
                With infoEnd
                    .Tipo_nfee = 2
                    .UFFornecedor = rstEmpresa.Fields("UF").Value.ToString()
                    .CodIBGE = rstEmpresa.Fields("CodIBGE").Value.ToString()

                    If Not IsDBNull(rstEmpresa.Fields("NumBairro").Value) Then
                        .NumBrrLogBrr_nfee = CType(rstEmpresa.Fields("NumBairro").Value, Integer)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = CType(rstEmpresa.Fields("NumLogradouro").Value, Integer)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("NumEndereco").Value) Then
                        .NumEnd_nfee = CType(rstEmpresa.Fields("NumEndereco").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("Complemento").Value) Then
                        .Compl_nfee = CType(rstEmpresa.Fields("Complemento").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If

                    ' This has the same unguarded CByte as the type 1 entry. If it throws here,
                    ' the type 1 entry has already been added.
                    .TipoPes_Nfee = CByte(rstEmpresa.Fields("TipoPes").Value)

                    If Not IsDBNull(rstEmpresa.Fields("CNPJ").Value) Then
                        .CNPJ_Nfee = CType(rstEmpresa.Fields("CNPJ").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("InscEstadual").Value) Then
                        .InscrEst_Nfee = CType(rstEmpresa.Fields("InscEstadual").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If

                    If Not IsDBNull(rstEmpresa.Fields("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = CType(rstEmpresa.Fields("InscMunicipal").Value, String)
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If

                End With
                ''Adiciona na coleção de entidades no DTO de nota fiscal
                DTONFEntrada.AddEnderecosNF(infoEnd)
            End If

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. Entries added before the failure remain
            ' on the DTO, because nothing removes them on the error path.
            Throw
        End Try

	End Sub

End Class
