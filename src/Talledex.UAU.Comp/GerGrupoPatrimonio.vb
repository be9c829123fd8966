' Validates, queries, inserts, updates and deletes asset group records through a GrupoPatrimonio
' data object. Saving goes through GravarGrupoPatrimonio, which validates first and then picks
' insert or update by operation type. The insert and update routines are private, so in this class
' they are reached only from there. Each write opens its own GrupoPatrimonio in a Using block,
' while a query returns a loaded object that the caller keeps.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerGrupoPatrimonio

#Region "Enumeradores"

	Public Enum ConsultarPor
		Codigo
		Descricao
		Todos
	End Enum

#End Region

#Region "Funções/Rotinas Públicas"

	Public Function ValidarGravacaoGrupoPatrimonio(InfoGrupoPat As GrupoPatrimonioInfo) As ResultadoExecucao

		Dim InfoGrupo As New ResultadoExecucao
		Dim DadosValidos As Boolean = True

		Try

			InfoGrupo.Sucesso = False

			With InfoGrupoPat

				If InfoGrupoPat.IsColumnNull(InfoGrupoPat.ColumnNames.Codigo_GrPat) Then
					InfoGrupo.AddMensagem("O código do grupo de patrimônio deve ser informado. Verifique!")
					DadosValidos = False
				End If

				If .IsColumnNull(InfoGrupoPat.ColumnNames.Descricao_GrPat) Then
					InfoGrupo.AddMensagem("A descrição do grupo de patrimônio deve ser informada. Verifique!")
					DadosValidos = False
				End If

				' Sucesso is set only after both checks run, so a record missing both code and
				' description collects two messages.
				InfoGrupo.Sucesso = DadosValidos

			End With

			ValidarGravacaoGrupoPatrimonio = InfoGrupo

		Catch ex As Exception

			Throw

		End Try

	End Function

	Public Function ConsultarGrupoPatrimonio(ConsultarPor As ConsultarPor, Optional FiltroPesquisa As String = "") As GrupoPatrimonio

		Dim CamposGrupoPat As New GrupoPatrimonio

		Try

			With CamposGrupoPat
				Select Case ConsultarPor
					Case ConsultarPor.Codigo
						.Where.Codigo_GrPat.Operator = WhereParameter.Operand.Igual
						' Integer.Parse throws on an empty or non-numeric filter, such as the
						' default "", so a Codigo search needs a numeric FiltroPesquisa.
						.Where.Codigo_GrPat.Value = Integer.Parse(FiltroPesquisa)
					Case ConsultarPor.Descricao
						.Where.Descricao_GrPat.Operator = WhereParameter.Operand.Like
						' For example, "Veic" becomes "%Veic%", a contains match.
						.Where.Descricao_GrPat.Value = String.Format("%{0}%", FiltroPesquisa)
				End Select
			End With

			CamposGrupoPat.Query.Load("AND")

			ConsultarGrupoPatrimonio = CamposGrupoPat

		Catch ex As Exception

			Throw

		End Try

	End Function

	Private Sub InserirGrupoPatrimonio(InfoGrupoPat As GrupoPatrimonioInfo)

		Try

			Using CamposGrupoPat As New GrupoPatrimonio

				CamposGrupoPat.Insert(InfoGrupoPat)

			End Using

		Catch ex As Exception

			Throw

		End Try

	End Sub

	Private Sub AlterarGrupoPatrimonio(InfoGrupoPat As GrupoPatrimonioInfo)

		Try

			Using CamposGrupoPat As New GrupoPatrimonio

				CamposGrupoPat.Alter(InfoGrupoPat)

			End Using

		Catch ex As Exception

			Throw

		End Try

	End Sub

	Public Sub ExcluirGrupoPatrimonio(CodigoGrupoPat As Integer)

		Try

			Using CamposGrupoPat As New GrupoPatrimonio

				' Deletion takes only the code and runs no validation.
				CamposGrupoPat.Delete(CodigoGrupoPat)

			End Using

		Catch ex As Exception

			Throw

		End Try

	End Sub

	Public Function GravarGrupoPatrimonio(TipoOperacao As EnumPermissaoUAU, InfoGrupoPat As GrupoPatrimonioInfo) As String

		Try

			With ValidarGravacaoGrupoPatrimonio(InfoGrupoPat)
				If .Sucesso Then
					' Any operation other than Inclusao is treated as an update.
					If TipoOperacao = EnumPermissaoUAU.Inclusao Then
						InserirGrupoPatrimonio(InfoGrupoPat)
					Else
						AlterarGrupoPatrimonio(InfoGrupoPat)
					End If
				End If

				' The validation message text is returned whether or not a write happened; a
				' failing insert or update surfaces as an exception instead.
				GravarGrupoPatrimonio = .Mensagem
			End With

		Catch ex As Exception

			Throw

		End Try

	End Function

#End Region

End Class
