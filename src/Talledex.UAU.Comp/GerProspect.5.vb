' Builds unsaved record objects that carry a person's data into the prospect tables, and prospect
' physical-person and dependant data back into the person tables. Each MontaObjeto function loads
' its source rows through GerPessoas or the prospect queries. It then copies the data column by
' column, turning database nulls (and, in one direction, some negative or below-one codes) into
' null columns, and returns an Info object or a collection built with AddNew. The RetornaCod pair
' maps a person code to a prospect code and back through the Prospect table, with -1 meaning not
' found. MontaObjetoDependenteProspectDependente uses that mapping to link each dependant to its
' own prospect. Every exception is rethrown unchanged.
Imports System.Security.Permissions
Imports System.Security.Principal
Imports UAUADODB
Imports System.Linq

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

#Const TRACE = DEBUG
Partial Public Class GerProspect
	
#Region "Private Methods"
	
#Region "MontaObjeto"
        ''' <summary>
        ''' Builds a PesFisInfo from the prospect's additional physical-person data and returns
        ''' Nothing when the prospect has no such row. With UtilizarPesInfoDaPessoa it starts from
        ''' the person's current PesFisInfo, so any column not mapped below keeps the person's
        ''' value; otherwise it starts from an empty PesFisInfo. Cod_pf is always forced to
        ''' codPessoa.
        ''' </summary>
        Private Function MontaObjetoProspectFisPesFis(ByVal codProspect As Integer, ByVal codPessoa As Integer, ByVal UtilizarPesInfoDaPessoa As Boolean) As PesFisInfo

            Dim objProspectFisInfo As New ProspectFisInfo
            Dim objProspectFis As New ProspectFis
            Dim objPesFisComp As New Repositorio.PesFisInfo
            Dim objPessoasDocInfo As New Repositorio.PessoasDocInfo
            Dim objPesFis As New Repositorio.PesFis
            Dim objLocalidade As New GerLocalidade

            Try
                ' Besides the ProspectFis columns, this result carries the Nacionalidade_Nacao,
                ' DescCid_Nat and DescUFCid_Nat fields, which are read below through DefaultView.
                ' The object is disposed in Finally.
                objProspectFis = ConsultarDadosAdicionaisProspect(codProspect)

                If (UtilizarPesInfoDaPessoa) Then
                    Dim objPessoas As New GerPessoas
                    objPesFisComp = objPessoas.ConsultarPesFisCodigo(codPessoa).GetInfoData()
                End If

                ' When no row is found the function returns Nothing, and the Finally block still
                ' runs.
                If Not objProspectFis.RowCount <= 0 Then
                    objProspectFisInfo = objProspectFis.GetInfoData()

                    With objProspectFis

                        ' Sexo, EstCiv and RegCasamento treat any negative code as unset, so a
                        ' prospect value of -1 becomes a null column rather than being copied.
                        If (.IsColumnNull("Sexo_ppf")) OrElse (.Sexo_ppf < 0) Then
                            objPesFisComp.SetColumnNull("Sexo_pf")
                        Else
                            objPesFisComp.Sexo_pf = .Sexo_ppf
                        End If

                        If (.IsColumnNull("EstCiv_ppf")) OrElse (.EstCiv_ppf < 0) Then
                            objPesFisComp.SetColumnNull("Estciv_pf")
                        Else
                            objPesFisComp.Estciv_pf = .EstCiv_ppf
                        End If


                        If (.IsColumnNull("RegCasamento_ppf")) OrElse (.RegCasamento_ppf < 0) Then
                            objPesFisComp.SetColumnNull("RegCasamento_pf")
                        Else
                            objPesFisComp.RegCasamento_pf = .RegCasamento_ppf
                        End If

                        If (.IsColumnNull("Mae_ppf")) Then
                            objPesFisComp.SetColumnNull("Mae_pf")
                        Else
                            objPesFisComp.Mae_pf = .Mae_ppf
                        End If

                        If (.IsColumnNull("Pai_ppf")) Then
                            objPesFisComp.SetColumnNull("Pai_pf")
                        Else
                            objPesFisComp.Pai_pf = .Pai_ppf
                        End If

                        ' Here the cut-off is below one, so a profession number of 0 also becomes
                        ' null, while 1 is kept.
                        If (.IsColumnNull("NumPro_ppf")) OrElse (.NumPro_ppf < 1) Then
                            objPesFisComp.SetColumnNull("NumPro_pf")
                        Else
                            objPesFisComp.NumPro_pf = .NumPro_ppf
                        End If

                        If (.IsColumnNull("Cargo_ppf")) Then
                            objPesFisComp.SetColumnNull("Cargo_pf")
                        Else
                            objPesFisComp.Cargo_pf = .Cargo_ppf
                        End If

                        If (.IsColumnNull("CodigoNacao_ppf")) Then
                            objPesFisComp.SetColumnNull("CodNacao_pf")
                            objPesFisComp.Nacion_pf = String.Empty
                        Else
                            objPesFisComp.CodNacao_pf = .CodigoNacao_ppf
                            ' Pads the nationality text with 15 spaces, keeps the first 15
                            ' characters and trims. For example, a 10-character name comes back
                            ' whole, and a 20-character one is cut to its first 15. A database
                            ' null formats as empty, which gives "".
                            Dim nacionalidade As String = String.Format("{0}{1}", _
                                                      .DefaultView.Fields("Nacionalidade_Nacao").Value, Space(15)).Substring(0, 15).Trim()
                            objPesFisComp.Nacion_pf = nacionalidade
                        End If

                        If (.IsColumnNull("NumCidNatural_ppf")) OrElse _
                           (.NumCidNatural_ppf < 1) Then
                            objPesFisComp.SetColumnNull("CidadeNat_pf")
                            objPesFisComp.Naturalid_pf = String.Empty
                        Else
                            objPesFisComp.CidadeNat_pf = .NumCidNatural_ppf
                            ' Appending "" turns a database null into an empty string, and Trim
                            ' removes the space added by the format. In the null branch UfNasc_pf
                            ' is not touched, so when the person's data is reused the person's
                            ' earlier birth UF stays.
                            objPesFisComp.Naturalid_pf = String.Format("{0}" & " ", _
                                                       .DefaultView.Fields("DescCid_Nat").Value & _
                                                       "").Trim()
                            objPesFisComp.UfNasc_pf = String.Format("{0}" & " ", _
                                                      .DefaultView.Fields("DescUFCid_Nat").Value & _
                                                      "").Trim()
                        End If

                        If (.IsColumnNull("UniaoEstavel_ppf")) Then
                            objPesFisComp.SetColumnNull("UniaoEstavel_pf")
                        Else
                            objPesFisComp.UniaoEstavel_pf = .UniaoEstavel_ppf
                        End If

                        ' Numdep_pf is never copied from the prospect. It only gets a default of 0
                        ' when it is null, for example when starting from an empty PesFisInfo.
                        If objPesFisComp.IsColumnNull(objPesFisComp.ColumnNames.Numdep_pf) Then
                            objPesFisComp.Numdep_pf = 0
                        End If

                        objPesFisComp.Cod_pf = codPessoa

                        ' The returned reference is taken before Finally runs, so setting
                        ' objPesFisComp to Nothing there clears only the local variable, not the
                        ' result.
                        Return objPesFisComp
                    End With
                Else
                    Return Nothing
                End If

            Catch ex As Exception
                Throw
            Finally
                objProspectFis.Dispose()
                objPesFisComp = Nothing
                objPesFis.Dispose()
            End Try

        End Function

		''' <summary>
		''' Copies a prospect dependant into a DependenteInfo that links holder codPessoa to
		''' dependant codPessoaDep, stamped with the given user and the current time. Only NumGPar,
		''' DataCasam and Cartorio come from the prospect. Invalido is always False, and the seven
		''' columns listed below are always null, whatever the prospect holds.
		''' </summary>
		Private Function MontaObjetoDependenteProspPes(ByVal oProspectDepInfo As ProspectDependenteInfo, _
													   ByVal codPessoa As Integer, ByVal codPessoaDep As Integer, ByVal usuarioLogado As String) As DependenteInfo

			Dim ObjDependenteInfo As New DependenteInfo

			Try
				ObjDependenteInfo.CodFunc_Dep = codPessoa
				ObjDependenteInfo.CodDepCad_Dep = codPessoaDep

				ObjDependenteInfo.NumGPar_Dep = oProspectDepInfo.NumGPar_Pdep
				ObjDependenteInfo.UsrAlt_Dep = usuarioLogado
				ObjDependenteInfo.DataAlt_Dep = DateTime.Now

				If oProspectDepInfo.IsColumnNull("DataCasam_Pdep") Then
					ObjDependenteInfo.SetColumnNull("DataCasam_Dep")
				Else
					ObjDependenteInfo.DataCasam_Dep = oProspectDepInfo.DataCasam_Pdep
				End If

				If oProspectDepInfo.IsColumnNull("Cartorio_Pdep") Then
					ObjDependenteInfo.SetColumnNull("CartorioNasc_Dep")
				Else
					ObjDependenteInfo.CartorioNasc_Dep = oProspectDepInfo.Cartorio_Pdep
				End If

				ObjDependenteInfo.Invalido_Dep = False

				ObjDependenteInfo.SetColumnNull("TermoNasc_Dep")
				ObjDependenteInfo.SetColumnNull("LivroNasc_Dep")
				ObjDependenteInfo.SetColumnNull("FolhaNasc_Dep")
				ObjDependenteInfo.SetColumnNull("DataCertidao_Dep")
				ObjDependenteInfo.SetColumnNull("DataBaixa_Dep")
				ObjDependenteInfo.SetColumnNull("DepIrrf_Dep")
				ObjDependenteInfo.SetColumnNull("DepSalFam_Dep")

				Return ObjDependenteInfo

			Catch ex As Exception
				Throw
			End Try

		End Function

#End Region

#Region "RetornaCod"

		''' <summary>
		''' Loads only Num_ppt for the prospect whose CodPes_ppt equals codPessoa and reads it from
		''' the current row after the load. It returns -1 when no prospect exists, and callers test
		''' for a value greater than -1.
		''' </summary>
		Public Function RetornaCodProspectPorCodPessoa(ByVal codPessoa As Integer) As Integer

			Try
				Dim objProspect As New Prospect
				objProspect.Query.AddResultColumn("Num_ppt")
				objProspect.Where.CodPes_ppt.Value = codPessoa
				objProspect.Query.Load()

				If objProspect.RowCount > 0 Then
					Return objProspect.Num_ppt
				Else
					Return -1
				End If

			Catch ex As Exception
				Throw
			End Try

		End Function

		''' <summary>
		''' Returns -1 both when no prospect has this number and when its CodPes_ppt is null.
		''' </summary>
		Public Function RetornaCodPessoaPorCodProspect(ByVal codProspect As Integer) As Integer

			Try
				Dim objProspect As New Prospect
				objProspect.Query.AddResultColumn("CodPes_ppt")
				objProspect.Where.Num_ppt.Value = codProspect
				objProspect.Query.Load()

				If objProspect.RowCount > 0 Then
					' Appending "" turns a database null into an empty string, so the null case is
					' caught before the typed CodPes_ppt property is read.
					If String.IsNullOrEmpty(objProspect.DefaultView.Fields("CodPes_ppt").Value & "") Then
						Return -1
					Else
						Return objProspect.CodPes_ppt
					End If
				Else
					Return -1
				End If

			Catch ex As Exception
				Throw
			End Try

		End Function

#End Region


	''' <summary>
	''' Builds a ProspectInfo from the person record. When utilizarDadosProspect is set and
	''' codProspect is not -1, it starts from the stored prospect, so columns not copied here keep
	''' their prospect values. Name, type, CPF and email always come from the person.
	''' </summary>
	Public Function MontaObjetoPessoaProspect(ByVal codPessoa As Integer, ByVal codProspect As Integer, ByVal usuarioLogado As String, _
									ByVal utilizarDadosProspect As Boolean) As ProspectInfo

		Dim objGerPessoas As New GerPessoas
		Dim objPessoasInfo As New PessoasInfo
		Dim objProspectInfo As New ProspectInfo

		Try
			'Carrega Pessoa...
			objPessoasInfo = objGerPessoas.ConsultarPessoasPorChave(codPessoa).GetInfoData

			'Verifica se precisará utilizar um prospect existente...
			If utilizarDadosProspect And (codProspect <> -1) Then
				' If utilizarDadosProspect is True but codProspect is -1, this is skipped, and the
				' block below also skips DataCad_ppt and UsrCad_ppt. The result is then a new
				' ProspectInfo with no registration date or user.
				objProspectInfo = ConsultarProspectPorChave(codProspect).GetInfoData
			End If

			With objProspectInfo

				.Nome_ppt = objPessoasInfo.Nome_pes
				.Tipo_ppt = objPessoasInfo.Tipo_pes
				.CPF_ppt = objPessoasInfo.Cpf_pes

				' A null birth date leaves DataNasc_ppt as it was, so a stored prospect keeps its
				' own date. Email, by contrast, is nulled below when the person has none.
				If Not objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames.Dtnasc_pes) Then
					.DataNasc_ppt = objPessoasInfo.Dtnasc_pes
				End If


				' Registration date and user are set only for a new prospect, so an existing
				' prospect keeps its original values.
				If (Not utilizarDadosProspect) Then
					.DataCad_ppt = DateTime.Now

					' With no logged user given, the person's own registering user is used.
					If String.IsNullOrEmpty(usuarioLogado) Then
						.UsrCad_ppt = objPessoasInfo.UsrCad_pes
					Else
						.UsrCad_ppt = usuarioLogado
					End If
				End If

				If (objPessoasInfo.IsColumnNull(objPessoasInfo.ColumnNames.Email_pes)) Then
					.SetColumnNull(objProspectInfo.ColumnNames.Email_ppt)
				Else
					.Email_ppt = objPessoasInfo.Email_pes
				End If

			End With

			Return objProspectInfo

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Builds a ProspectFisInfo from the person's physical-person row plus the current salary, and
	''' returns Nothing when the person has no PesFis row. Unlike the reverse mapping in
	''' MontaObjetoProspectFisPesFis, codes are copied as they are, with no negative or below-one
	''' filtering.
	''' </summary>
	Public Function MontaObjetoPessoaFisProspectFis(ByVal codPessoa As Integer, ByVal codProspect As Integer, ByVal utilizarDadosProspect As Boolean) As ProspectFisInfo

		Dim objProspectFisInfo As New ProspectFisInfo
		Dim objProspectFis As New ProspectFis
		Dim objPesFisInfo As New PesFisInfo
		Dim objPesFis As New PesFis
		Dim objGerPessos As New GerPessoas
		Dim Sql As String
		Dim qtConsulta As UAURecordset

		Try

			objPesFis = objGerPessos.ConsultarPesFisCodigo(codPessoa)

			If Not objPesFis.RowCount <= 0 Then

				objPesFisInfo = objPesFis.GetInfoData()

				'Verifica se precisará utilizar um prospect existente...
				If utilizarDadosProspect And (codProspect <> -1) Then
					' The stored prospect becomes the starting point, so columns not mapped below
					' keep their prospect values.
					objProspectFis.LoadByPrimaryKey(codProspect)
					objProspectFisInfo = objProspectFis.GetInfoData()
				End If

				With objPesFisInfo

					If (.IsColumnNull("Sexo_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.Sexo_ppf)
					Else
						objProspectFisInfo.Sexo_ppf = .Sexo_pf
					End If

					If (.IsColumnNull("Estciv_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.EstCiv_ppf)
					Else
						objProspectFisInfo.EstCiv_ppf = .Estciv_pf
					End If

					If (.IsColumnNull("RegCasamento_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.RegCasamento_ppf)
					Else
						objProspectFisInfo.RegCasamento_ppf = .RegCasamento_pf
					End If

					If (.IsColumnNull("Mae_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.Mae_ppf)
					Else
						objProspectFisInfo.Mae_ppf = .Mae_pf
					End If

					If (.IsColumnNull("Pai_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.Pai_ppf)
					Else
						objProspectFisInfo.Pai_ppf = .Pai_pf
					End If

					If (.IsColumnNull("NumPro_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.NumPro_ppf)
					Else
						objProspectFisInfo.NumPro_ppf = .NumPro_pf
					End If

					If (.IsColumnNull("Cargo_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.Cargo_ppf)
					Else
						objProspectFisInfo.Cargo_ppf = .Cargo_pf
					End If

					If (.IsColumnNull("CodNacao_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.CodigoNacao_ppf)
					Else
						objProspectFisInfo.CodigoNacao_ppf = .CodNacao_pf
					End If

					If (.IsColumnNull("CidadeNat_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.NumCidNatural_ppf)
					Else
						objProspectFisInfo.NumCidNatural_ppf = .CidadeNat_pf
					End If

					If (.IsColumnNull("UniaoEstavel_pf")) Then
						objProspectFisInfo.SetColumnNull(objProspectFisInfo.ColumnNames.UniaoEstavel_ppf)
					Else
						objProspectFisInfo.UniaoEstavel_ppf = .UniaoEstavel_pf
					End If

					' codPessoa is an Integer, so the concatenated text holds only digits. Only
					' salary rows with a null NumCapRH_SalF are selected.
					Sql = "SELECT renda_salf, moeda_salf FROM SalarioFunc WHERE codpes_salf = " & codPessoa & " AND NumCapRH_SalF IS null"

					' A Prospect instance is created just to run the raw query through
					' LoadSqlRecordset and is disposed at End Using.
					Using Prospect As New Prospect

						qtConsulta = Prospect.LoadSqlRecordset(Sql)

						' An empty recordset is at BOF, so Renda_ppf and Moeda_ppf keep their
						' previous values, either the stored prospect's or unset. When several
						' rows match, only the first is read.
						If Not qtConsulta.BOF Then
							objProspectFisInfo.Renda_ppf = qtConsulta.Fields("renda_salf").Value
							objProspectFisInfo.Moeda_ppf = qtConsulta.Fields("moeda_salf").Value
						End If

					End Using

				End With

				Return objProspectFisInfo

			Else

				Return Nothing

			End If

		Catch ex As Exception
			Throw
		Finally
			' Runs on every path, including the Nothing return and rethrown errors.
			objPesFis.Dispose()
			qtConsulta = Nothing
		End Try

	End Function

	''' <summary>
	''' Copies the person's documents of types 1 to 4 into new ProspectDoc rows for codProspect.
	''' Each row is stamped with today's date (no time part) and the given user. Other types are
	''' skipped, and the collection may come back empty.
	''' </summary>
	Public Function MontaObjetoPesDocProspectDoc(ByVal codProspect As Integer, ByVal codPessoa As Integer, ByVal usuarioLogado As String) As ProspectDoc

		Dim objPessoas As New GerPessoas
		Dim objPesFis As New PesFis
		Dim objProspectDoc As New ProspectDoc
		Dim objProspectDocInfo As ProspectDocInfo
		Dim objPesDoc As New PessoasDoc

		Try

			objPesDoc = objPessoas.ConsultarDocumentosPorPesFis(codPessoa)

			If Not objPesDoc.RowCount <= 0 Then

				While Not objPesDoc.DefaultView.EOF

					With objPesDoc

						' The type is read from the current row. For example, a document of type 5
						' falls to Case Else and is not copied.
						Select Case .Tipo_Doc
							Case 1, 2, 3, 4

								objProspectDocInfo = New ProspectDocInfo

								' GetInfoData takes the current document row, so its values match
								' the Tipo_Doc just tested.
								With objPesDoc.GetInfoData()
									'Preenchendo dados do ProspectDoc

									objProspectDocInfo.NumPpt_ppd = codProspect
									objProspectDocInfo.Registro_ppd = .Registro_Doc
									objProspectDocInfo.DataAlt_ppd = DateTime.Today
									objProspectDocInfo.UsrAlt_ppd = usuarioLogado

									If .IsColumnNull("DataEmissao_Doc") Then
										objProspectDocInfo.SetColumnNull("DataDoc_ppd")
									Else
										objProspectDocInfo.DataDoc_ppd = .DataEmissao_Doc
									End If

									If .IsColumnNull("CodNacao_Doc") Then
										objProspectDocInfo.SetColumnNull("CodNacao_ppd")
									Else
										objProspectDocInfo.CodNacao_ppd = .CodNacao_Doc
									End If

									If .IsColumnNull("DataValidade_Doc") Then
										objProspectDocInfo.SetColumnNull("DataValidade_ppd")
									Else
										objProspectDocInfo.DataValidade_ppd = .DataValidade_Doc
									End If

									If .IsColumnNull("OrgaoEmissor_Doc") Then
										objProspectDocInfo.SetColumnNull("OrgaoEmissor_ppd")
									Else
										objProspectDocInfo.OrgaoEmissor_ppd = .OrgaoEmissor_Doc
									End If

									If .IsColumnNull("UF_Doc") Then
										objProspectDocInfo.SetColumnNull("UfDoc_ppd")
									Else
										objProspectDocInfo.UfDoc_ppd = .UF_Doc
									End If

									' These four tests copy the type unchanged. Since the Case
									' already limits it to 1–4, exactly one of them fires per
									' document.
									If (.Tipo_Doc = 1) Then
										'Rg
										objProspectDocInfo.Tipo_ppd = 1
									End If

									If (.Tipo_Doc = 2) Then
										'CPF
										objProspectDocInfo.Tipo_ppd = 2
									End If

									If (.Tipo_Doc = 4) Then
										'CNH
										objProspectDocInfo.Tipo_ppd = 4
									End If

									If (.Tipo_Doc = 3) Then
										'Carteira Profissional
										objProspectDocInfo.Tipo_ppd = 3
									End If

									'Se achar um doc tipo 1-4 adiciona informações do documento na lista de ProspectDoc.
									objProspectDoc.AddNew(objProspectDocInfo)
									' AddNew leaves the view filtered to this document's key.
									objProspectDoc.DefaultView.Filter = ""

								End With

							Case Else
								'Ignora
						End Select

						' MoveNext sits outside the Select, so skipped document types still
						' advance the cursor; moving it inside a Case would loop forever on an
						' ignored type.
						objPesDoc.MoveNext()

					End With

				End While

			End If

			' Rewinds so callers start reading at the first copied document. It is guarded because
			' an empty collection has no row to move to.
			If Not objProspectDoc.RowCount <= 0 Then
				objProspectDoc.DefaultView.MoveFirst()
			End If

			Return objProspectDoc

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' For each dependant of codPessoa, finds the dependant person's own prospect and adds a
	''' ProspectDependente row linking it to codProspect. Dependants without a prospect are skipped
	''' without notice. The registration user and date come from the dependant's UsrAlt_Dep and
	''' DataAlt_Dep.
	''' </summary>
	Public Function MontaObjetoDependenteProspectDependente(ByVal codProspect As Integer, ByVal codPessoa As Integer) As ProspectDependente

		Dim objGerPessoas As New GerPessoas
		Dim objDependente As New Dependente
		Dim codProspDep As Integer
		Dim objProspDep As New ProspectDependente

		Try

			objDependente = objGerPessoas.ConsultarDependentesPessoa(codPessoa)

			' There is no RowCount check; for an empty result the loop relies on EOF already being
			' true.
			While Not objDependente.DefaultView.EOF

				Dim objProspectDependenteInfo As New ProspectDependenteInfo

				' Runs one query per dependant. A result of -1 means the dependant person has no
				' prospect.
				codProspDep = RetornaCodProspectPorCodPessoa(objDependente.CodDepCad_Dep)

				If codProspDep > -1 Then
					objProspectDependenteInfo.NumPpt_Pdep = codProspect
					objProspectDependenteInfo.NumPptDep_Pdep = codProspDep
					objProspectDependenteInfo.UsrCad_Pdep = objDependente.UsrAlt_Dep
					objProspectDependenteInfo.NumGPar_Pdep = objDependente.NumGPar_Dep
					objProspectDependenteInfo.DataCad_Pdep = objDependente.DataAlt_Dep

					If objDependente.IsColumnNull("DataCasam_Dep") Then
						objProspectDependenteInfo.SetColumnNull("DataCasam_Pdep")
					Else
						objProspectDependenteInfo.DataCasam_Pdep = objDependente.DataCasam_Dep
					End If


					' Empty cartório text is treated the same as null, so an empty string is never
					' stored in Cartorio_Pdep.
					If (objDependente.IsColumnNull("CartorioNasc_Dep")) Or String.IsNullOrEmpty(objDependente.CartorioNasc_Dep) Then
						objProspectDependenteInfo.SetColumnNull("Cartorio_Pdep")
					Else
						objProspectDependenteInfo.Cartorio_Pdep = objDependente.CartorioNasc_Dep
					End If

					objProspDep.AddNew(objProspectDependenteInfo)
					' AddNew leaves the view filtered to this dependant's key.
					objProspDep.DefaultView.Filter = ""

				End If

				' Advances whether or not the dependant was copied, so unmatched dependants do not
				' stall the loop.
				objDependente.MoveNext()

			End While

			' Rewinds to the first added row, only when at least one dependant was linked.
			If Not objProspDep.RowCount <= 0 Then
				objProspDep.DefaultView.MoveFirst()
			End If

			Return objProspDep

		Catch ex As Exception
			Throw
		End Try

	End Function

#End Region

End Class
