' Builds prospect queries on Repositorio.Prospect objects by adding result columns, joins and
' where conditions, and then either executes the generated SQL or calls Query.Load.
' ConsultarProspect gets its configured object from MontarObjetoProspect and runs it as a wrapped
' SELECT that returns an ADO recordset. The other public methods configure a new Prospect, load it
' and return the repository object itself. Enum options decide which filters apply: matching on
' the responsible person or on the prospect number, and keeping prospects that are in progress,
' closed or all. The object must be fully configured before SQL is generated or Load runs, because
' each of those reads whatever conditions have been added up to that point.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Security.AccessControl
Imports UAUADO = UAUADODB
Imports Talledex.UAU.Repositorio

Partial Public Class GerProspect

#Region "Enums Sessao"

#Region "ConsultaProspect"

#End Region

#Region "ConsultaTodosProspects"

#End Region
	Public Enum EnumOpcaoConsTodosProsp
		Todos = 0
		Restrito = 1
		Somente = 2
		RespNaoResp = 3
		RespNaoRespProsp = 4
	End Enum
#End Region 'Fim de EnumOpcoesSessão

	''' <summary>
	''' Returns the rows as an ADO recordset rather than a loaded repository. Any exception is
	''' rethrown unchanged with its original stack.
	''' </summary>
	Public Function ConsultarProspect(EnumOpcao As EnumOpcaoConsProsp, strCod As String, EnumVisao As EnumVisaoProsp, Optional blnPermissao As Boolean = False, Optional blnTrataSemResponsavel As Boolean = False, Optional blnTrataTodosProspect As Boolean = False) As UAUADO.Recordset
		Try
			Dim ProspMain = New Repositorio.Prospect()

			ProspMain = MontarObjetoProspect(EnumOpcao, strCod, EnumVisao, blnPermissao, blnTrataSemResponsavel, blnTrataTodosProspect)

			' The generated statement is nested as a derived table aliased with the repository's
			' QuerySource. It runs together with the parameters that MontarObjetoProspect
			' collected while adding its filters.
			Return ProspMain.ExecuteSqlParameter("SELECT * FROM (" & ProspMain.Query.GenerateSQL("AND") & ") As " & ProspMain.QuerySource, ProspMain.Query.QueryParameters, CommandType.Text)

		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Returns a configured Prospect that has not been loaded. The caller must generate SQL from
	''' its Query or load it.
	''' </summary>
	Private Function MontarObjetoProspect(EnumOpcao As EnumOpcaoConsProsp, strCod As String, EnumVisao As EnumVisaoProsp, blnPermissao As Boolean, blnTrataSemResponsavel As Boolean, blnTrataTodosProspect As Boolean) As Repositorio.Prospect
		Dim ObjProspect = New Repositorio.Prospect

		Dim CidadeMain = New Repositorio.Cidades()
		Dim ObjProspectEndereco = New Repositorio.ProspectEndereco

		' Distinct collapses repeated rows from the left join to ProspectGrupoRelacionamento when
		' a prospect has several group rows.
		ObjProspect.Query.Distinct = True
		ObjProspect.Query.AddResultColumn("Num_ppt")
		ObjProspect.Query.AddResultColumn("Nome_ppt")
		ObjProspect.Query.AddResultColumn("Tipo_ppt")
		ObjProspect.Query.AddResultColumn("CPF_ppt")

		' ISNULL keeps a missing complement from turning the whole concatenation into NULL. For
		' example, 'Rua A' + ' ' + '' gives 'Rua A '. The street and complement are also returned
		' separately under their own aliases.
		ObjProspect.Query.AddResultExpression("ProspectEndereco.Endereco_pend + ' ' + ISNULL(ProspectEndereco.ComplEndereco_pend,'')", "Endereco_pend")
		ObjProspect.Query.AddResultExpression("ProspectEndereco.Endereco_pend", "EnderecoPrincipal_pend")
		ObjProspect.Query.AddResultExpression("ProspectEndereco.ComplEndereco_pend", "ComplementoPrincipal_pend")
		ObjProspect.Query.AddResultColumn("NumEnd_pend")
		ObjProspect.Query.AddResultColumn("Bairro_pend")
		ObjProspect.Query.AddResultColumn("Cidade_pend")
		ObjProspect.Query.AddResultColumn("UF_pend")
		ObjProspect.Query.AddResultColumn("CEP_pend")

		ObjProspect.Query.AddResultColumn("Email_ppt")
		ObjProspect.Query.AddResultColumn("DataCad_ppt")
		ObjProspect.Query.AddResultColumn("DataNasc_ppt")
		ObjProspect.Query.AddResultColumn("UsrCad_ppt")

		ObjProspect.Query.AddResultColumn("Contato_ppt")
		ObjProspect.Query.AddResultColumn("NumCcm_ppt")
		ObjProspect.Query.AddResultColumn("Descr_Ccm")
		ObjProspect.Query.AddResultColumn("CodDvg_ppt")
		ObjProspect.Query.AddResultColumn("Descr_dvg")
		' With blnTrataSemResponsavel, unassigned prospects come back as -1 and 'SEM RESPONSÁVEL'
		' instead of NULL. The aliases keep the same column names, so readers of the recordset do
		' not change.
		If blnTrataSemResponsavel Then
			ObjProspect.Query.AddResultExpression("COALESCE(CodPesRespons_ppt,-1)", "CodPesRespons_ppt")
			ObjProspect.Query.AddResultExpression("COALESCE(Nome_pes,'SEM RESPONSÁVEL')", "Nome_pes")
		Else
			ObjProspect.Query.AddResultColumn("CodPesRespons_ppt")
			ObjProspect.Query.AddResultColumn("Nome_pes")
		End If

		ObjProspect.Query.AddResultColumn("CodPes_ppt")
		ObjProspect.Query.AddResultColumn("Anexos_ppt")
		ObjProspect.Query.AddResultColumn("NumLca_ppt")
		ObjProspect.Query.AddResultColumn("Descr_Lca")
		ObjProspect.Query.AddResultColumn("Descr_Nacao")
		ObjProspect.Query.AddResultColumn("BloqueioLgpd_ppt")

		'Juncoes necessárias das tabelas
		ObjProspect.Joins.Add("CanalComunicacao", JoinParameter.enumJoinType.Inner)
		' The CanalComunicacao join above is Inner, so prospects whose NumCcm_ppt has no channel
		' row are dropped. Every other join here is Left, which leaves nulls when related data is
		' missing.
		ObjProspect.Joins("CanalComunicacao").NumCcm_ppt.JoinColumn = "Num_Ccm"

		ObjProspect.Joins.Add("Divulgacao", JoinParameter.enumJoinType.Left)
		ObjProspect.Joins("Divulgacao").CodDvg_ppt.JoinColumn = "Cod_dvg"

		ObjProspect.Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
		ObjProspect.Joins("Pessoas").CodPesRespons_ppt.JoinColumn = "Cod_pes"

		' The address join is a derived table built from its own ProspectEndereco query. Only rows
		' with Tipo_pend 0 are joined. UseParameter = False writes the 0 into the generated
		' subquery text instead of leaving it as a parameter.
		Dim ObjPpEndWhere As New ProspectEndereco
		ObjPpEndWhere.Where.Tipo_pend.UseParameter = False
		ObjPpEndWhere.Where.Tipo_pend.Value = 0
		ObjProspect.Joins.Add(ObjPpEndWhere.Query.GenerateSQL, "ProspectEndereco", JoinParameter.enumJoinType.Left, True)
		' The derived table is linked explicitly to Prospect.Num_ppt through NumPpt_pend.
		ObjProspect.Joins("ProspectEndereco").AddJoinCondition(ObjProspect.Joins.Item("Prospect"), Prospect.Parameters.Num_ppt).JoinColumn = "NumPpt_pend"

		ObjProspect.Joins.Add("ProspectGrupoRelacionamento", JoinParameter.enumJoinType.Left)
		ObjProspect.Joins("ProspectGrupoRelacionamento").Num_ppt.JoinColumn = "NumProsp_pgr"

		ObjProspect.Joins.Add("LocalAtendimento", JoinParameter.enumJoinType.Left)
		ObjProspect.Joins("LocalAtendimento").NumLca_ppt.JoinColumn = "Num_Lca"

		ObjProspect.Joins.Add("Cidades", JoinParameter.enumJoinType.Left)
		' Cidades hangs off the address's NumCid_pend, and Nacao hangs off Cidades.CodNacao_cid.
		' Descr_Nacao is therefore null whenever the type-0 address or its city is missing.
		ObjProspect.Joins("Cidades").AddJoinCondition(ObjProspect.Joins.Item("ProspectEndereco"), ProspectEndereco.Parameters.NumCid_pend).JoinColumn = "Num_cid"

		ObjProspect.Joins.Add("Nacao", JoinParameter.enumJoinType.Left)
		ObjProspect.Joins("Nacao").AddJoinCondition(ObjProspect.Joins.Item("Cidades"), Cidades.Parameters.CodNacao_cid).JoinColumn = "Codigo_Nacao"

		'Define a opção de consulta dependendo da Combo das opções
		If Not blnTrataTodosProspect Then
			' The whole selection is skipped when blnTrataTodosProspect is set. Hierarquia matches
			' CodPesRespons_ppt Like strCod, and with blnPermissao a torn-off condition adds OR
			' CodPesRespons_ppt IS NULL inside the same parentheses. CodProspect matches Num_ppt
			' Like strCod. Any other option uses strCod as an IN list on the responsible code, but
			' only without permission; with permission no responsible filter is added.
			Select Case EnumOpcao
				Case EnumOpcaoConsProsp.Hierarquia
					ObjProspect.Query.OpenParenthesis()
					ObjProspect.Where.CodPesRespons_ppt.Operator = WhereParameter.Operand.Like
					ObjProspect.Where.CodPesRespons_ppt.Value = strCod
					If blnPermissao Then
						With ObjProspect.Where.TearOff.CodPesRespons_ppt
							.Conjuction = WhereParameter.Conj.Or
							.Operator = WhereParameter.Operand.IsNull
						End With
					End If
					ObjProspect.Query.CloseParenthesis()
				Case EnumOpcaoConsProsp.CodProspect
					ObjProspect.Query.OpenParenthesis()
					ObjProspect.Where.Num_ppt.Operator = WhereParameter.Operand.Like
					ObjProspect.Where.Num_ppt.Value = strCod
					ObjProspect.Query.CloseParenthesis()
				Case Else
					If Not blnPermissao Then
						ObjProspect.Where.CodPesRespons_ppt.Operator = WhereParameter.Operand.In
						ObjProspect.Where.CodPesRespons_ppt.Value = strCod
					End If
			End Select
		End If

		'Filtra os Andamentos dos Prospects
		Select Case EnumVisao
			Case EnumVisaoProsp.EmAndamento
				' The text opens a parenthesis and this call appends IS NULL, so CloseParenthesis
				' must follow. The result is ( EXISTS open group row OR joined DataFim_pgr IS NULL
				' ). It keeps prospects with an open relationship, or with no group row at all
				' because the left join yields NULL.
				ObjProspect.Query.AddWhereParemeter(WhereParameter.Conj.And, "( EXISTS ( SELECT ProspectGrupoRelacionamento.NumProsp_pgr FROM ProspectGrupoRelacionamento WHERE Prospect.Num_ppt = ProspectGrupoRelacionamento.NumProsp_pgr AND ProspectGrupoRelacionamento.DataFim_pgr IS NULL ) OR ProspectGrupoRelacionamento.DataFim_pgr ", SqlDbType.Int, WhereParameter.Operand.IsNull, "", "")
				ObjProspect.Query.CloseParenthesis()
			Case EnumVisaoProsp.Encerrado
				ObjProspect.Query.AddWhereParemeter(WhereParameter.Conj.And, " NOT ( EXISTS ( SELECT ProspectGrupoRelacionamento.NumProsp_pgr FROM ProspectGrupoRelacionamento WHERE Prospect.Num_ppt = ProspectGrupoRelacionamento.NumProsp_pgr AND ProspectGrupoRelacionamento.DataFim_pgr IS NULL ) OR ProspectGrupoRelacionamento.DataFim_pgr ", SqlDbType.Int, WhereParameter.Operand.IsNull, "", "")
				ObjProspect.Query.CloseParenthesis()
			Case EnumVisaoProsp.Todos
		End Select

		Return ObjProspect
	End Function

	''' <summary>
	''' Monta o repositório de acordo com as opções necessárias do Sistema
	''' </summary>
	''' <param name="EnumOpcao">Enum de Opções (prospect, hierarquia ou produtividade)</param>
	''' <param name="strCod">String com código do prospect</param>
	''' <param name="EnumVisao">Enum dos filtros Visão (em andamento, encerrado ou todos)</param>
	''' <param name="blnPermissao">Define se o usuário logado possuí permissão para visualizar os Prospects da sua hierarquia</param>
	Private Function MontarObjetoProspectUAUWeb(EnumOpcao As EnumOpcaoConsProsp, strCod As String, EnumVisao As EnumVisaoProsp, blnPermissao As Boolean, lbnTodosProspect As Boolean) As Repositorio.Prospect

		' The web variant returns a smaller column set than MontarObjetoProspect and always maps
		' missing responsible persons to -1 and 'SEM RESPONSÁVEL'.
		Dim strJoinComAcomp As String = ""

		Try
			Dim ProspMain = New Repositorio.Prospect()
			'Resgata os dados dos prospect para a Grid The CRM (Contact Relationship Management)

			ProspMain.Query.Distinct = True
			ProspMain.Query.AddResultColumn("Num_ppt")
			ProspMain.Query.AddResultColumn("DataCad_ppt")
			ProspMain.Query.AddResultColumn("Nome_ppt")
			ProspMain.Query.AddResultColumn("CPF_ppt")
			ProspMain.Query.AddResultColumn("DataAcomp_ppa")

			ProspMain.Query.AddResultColumn("CodPes_ppt")
			ProspMain.Query.AddResultExpression("COALESCE(CodPesRespons_ppt,-1)", "CodPesRespons_ppt")
			ProspMain.Query.AddResultExpression("COALESCE(Nome_pes,'SEM RESPONSÁVEL')", "Nome_pes")

			' Grouping by prospect gives one row per prospect holding the latest follow-up date.
			' The left join therefore does not multiply rows, and prospects with no follow-up get
			' a null DataAcomp_ppa.
			strJoinComAcomp = "SELECT NumProsp_ppa, MAX(DataAcomp_ppa) AS DataAcomp_ppa FROM ProspectAcomp GROUP BY NumProsp_ppa"

			'Juncoes necessárias das tabelas
			ProspMain.Joins.Add(strJoinComAcomp, "ProspectAcomp", JoinParameter.enumJoinType.Left, True)
			ProspMain.Joins("ProspectAcomp").Num_ppt.JoinColumn = "NumProsp_ppa"

			ProspMain.Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
			ProspMain.Joins("Pessoas").CodPesRespons_ppt.JoinColumn = "Cod_pes"

			ProspMain.Joins.Add("ProspectGrupoRelacionamento", JoinParameter.enumJoinType.Left)
			ProspMain.Joins("ProspectGrupoRelacionamento").Num_ppt.JoinColumn = "NumProsp_pgr"

			Dim ObjProspectEndereco As New ProspectEndereco
			ObjProspectEndereco.Where.Tipo_pend.UseParameter = False
			ObjProspectEndereco.Where.Tipo_pend.Value = 0
			ProspMain.Joins.Add(ObjProspectEndereco.Query.GenerateSQL, "ProspectEndereco", JoinParameter.enumJoinType.Left, True)
			ProspMain.Joins("ProspectEndereco").AddJoinCondition(ProspMain.Joins.Item("Prospect"), Prospect.Parameters.Num_ppt).JoinColumn = "NumPpt_pend"

			'Define a opção de consulta dependendo da Combo das opções
			If Not lbnTodosProspect Then

				Select Case EnumOpcao
					Case EnumOpcaoConsProsp.Hierarquia
						ProspMain.Query.OpenParenthesis()
						ProspMain.Where.CodPesRespons_ppt.Operator = WhereParameter.Operand.Like
						ProspMain.Where.CodPesRespons_ppt.Value = strCod
						If blnPermissao Then
							With ProspMain.Where.TearOff.CodPesRespons_ppt
								.Conjuction = WhereParameter.Conj.Or
								.Operator = WhereParameter.Operand.IsNull
							End With
						End If
						ProspMain.Query.CloseParenthesis()
					Case EnumOpcaoConsProsp.CodProspect
						ProspMain.Query.OpenParenthesis()
						ProspMain.Where.Num_ppt.Operator = WhereParameter.Operand.Like
						ProspMain.Where.Num_ppt.Value = strCod
						ProspMain.Query.CloseParenthesis()
					Case Else
						' Unlike MontarObjetoProspect, permission here restricts the result to
						' prospects with no responsible person instead of removing the filter.
						If Not blnPermissao Then
							ProspMain.Where.CodPesRespons_ppt.Operator = WhereParameter.Operand.In
							ProspMain.Where.CodPesRespons_ppt.Value = strCod
						Else
							ProspMain.Where.CodPesRespons_ppt.Operator = WhereParameter.Operand.IsNull
							ProspMain.Where.CodPesRespons_ppt.Value = strCod
						End If
				End Select
			End If

			'Filtra os Andamentos dos Prospects
			Select Case EnumVisao
				' This builds the same parenthesized in-progress and closed filters as
				' MontarObjetoProspect, so the same CloseParenthesis pairing applies.
				Case EnumVisaoProsp.EmAndamento
					ProspMain.Query.AddWhereParemeter(WhereParameter.Conj.And, "( EXISTS ( SELECT ProspectGrupoRelacionamento.NumProsp_pgr FROM ProspectGrupoRelacionamento WHERE Prospect.Num_ppt = ProspectGrupoRelacionamento.NumProsp_pgr AND ProspectGrupoRelacionamento.DataFim_pgr IS NULL ) OR ProspectGrupoRelacionamento.DataFim_pgr ", SqlDbType.Int, WhereParameter.Operand.IsNull, "", "")
					ProspMain.Query.CloseParenthesis()
				Case EnumVisaoProsp.Encerrado
					ProspMain.Query.AddWhereParemeter(WhereParameter.Conj.And, " NOT ( EXISTS ( SELECT ProspectGrupoRelacionamento.NumProsp_pgr FROM ProspectGrupoRelacionamento WHERE Prospect.Num_ppt = ProspectGrupoRelacionamento.NumProsp_pgr AND ProspectGrupoRelacionamento.DataFim_pgr IS NULL ) OR ProspectGrupoRelacionamento.DataFim_pgr ", SqlDbType.Int, WhereParameter.Operand.IsNull, "", "")
					ProspMain.Query.CloseParenthesis()
				Case EnumVisaoProsp.Todos
			End Select


			Return ProspMain

		Catch ex As Exception
			Throw
		End Try


	End Function

	Public Function ConsultarTodosProspects(EnumOpcao As EnumOpcaoConsTodosProsp, Optional strCodProsp As String = "-99", Optional DadosPopup As Boolean = False, Optional codigoVendedor As Integer = -1) As Repositorio.Prospect
		Try
			Dim ProspMain = New Repositorio.Prospect()

			' A Nothing value or the literal text "string" is treated as no code and replaced by
			' "-99".
			If IsNothing(strCodProsp) Or strCodProsp = "string" Then
				strCodProsp = "-99"
			End If

			' Only popup mode selects explicit columns. Nome_pes from the Pessoas join is added in
			' every mode.
			If DadosPopup Then
				ProspMain.Query.AddResultColumn("Num_ppt")
				ProspMain.Query.AddResultColumn("Nome_ppt")
				ProspMain.Query.AddResultColumn("CPF_ppt")
				ProspMain.Query.AddResultColumn("CodPesRespons_ppt")
				ProspMain.Query.AddResultExpression("COALESCE(Nome_pes,'SEM RESPONSÁVEL')", "Nome_pes")
			End If

			ProspMain.Joins.Add("Pessoas", JoinParameter.enumJoinType.Left)
			ProspMain.Joins("Pessoas").CodPesRespons_ppt.JoinColumn = "Cod_pes"

			ProspMain.Query.Joins("Pessoas").AddResultColumnFromJoinedTable("Nome_pes")

			' Each handled option ends with Load, and any other value returns the object unloaded.
			' For example, Restrito with "15" loads every prospect where Num_ppt <> 15, while
			' Somente with "15" loads only those where Num_ppt Like 15.
			Select Case EnumOpcao
				Case EnumOpcaoConsTodosProsp.Todos
					ProspMain.Query.Load()

				Case EnumOpcaoConsTodosProsp.Restrito, EnumOpcaoConsTodosProsp.Somente 'Traz todos mas mantendo o primeiro itens como seleção
					If EnumOpcao = EnumOpcaoConsTodosProsp.Restrito Then
						ProspMain.Where.Num_ppt.Operator = WhereParameter.Operand.NotEqual
					Else
						ProspMain.Where.Num_ppt.Operator = WhereParameter.Operand.Like
					End If
					ProspMain.Where.Num_ppt.Value = strCodProsp
					ProspMain.Query.Load()

				Case EnumOpcaoConsTodosProsp.RespNaoResp, EnumOpcaoConsTodosProsp.RespNaoRespProsp
					ProspMain.Query.OpenParenthesis()
					' This produces ( CodPesRespons_ppt IS NULL OR CodPesRespons_ppt =
					' codigoVendedor ). With the default -1 it matches only unassigned prospects,
					' unless a person has code -1.
					ProspMain.Query.AddWhereParemeter(WhereParameter.Conj.And, "CodPesRespons_ppt", SqlDbType.Int, WhereParameter.Operand.IsNull, Nothing)
					ProspMain.Query.AddWhereParemeter(WhereParameter.Conj.Or, "CodPesRespons_ppt", SqlDbType.Int, WhereParameter.Operand.Equal, codigoVendedor)
					ProspMain.Query.CloseParenthesis()
					If EnumOpcao = EnumOpcaoConsTodosProsp.RespNaoRespProsp Then
						' RespNaoRespProsp also drops the prospect in strCodProsp, for example
						' when that prospect is already selected elsewhere.
						ProspMain.Query.AddWhereParemeter(WhereParameter.Conj.And, "Num_ppt", SqlDbType.Int, WhereParameter.Operand.NotEqual, strCodProsp)
					End If
					ProspMain.Query.Load()
			End Select

			Return ProspMain
		Catch ex As Exception
			Throw
		End Try
	End Function


	''' <summary>
	''' Only the value is set, so the where parameter's default operator is applied to
	''' CodPesRespons_ppt.
	''' </summary>
	Public Function ConsultarProspectPorResponsavel(intCodRespons As Integer) As Repositorio.Prospect
		Try
			Dim ProspMain = New Repositorio.Prospect()

			ProspMain.Where.CodPesRespons_ppt.Value = intCodRespons
			ProspMain.Query.Load()
			Return ProspMain
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' NomeProspect and CPFProspect add a Contains filter on the name or the CPF, and other
	''' EnumOpcaoConsProsp values add no text filter. The second selection narrows by number.
	''' RespNaoResp and RespNaoRespProsp match no case, so the object is returned without Load being
	''' called.
	''' </summary>
	Public Function ConsultarProspectPorOpcao(EnumOpConsProsp As EnumOpcaoConsProsp, strConteudoFiltro As String, EnumOpConsTodosProsp As EnumOpcaoConsTodosProsp, Optional strCodProsp As String = "-99") As Repositorio.Prospect
		Dim PrepMain As Repositorio.Prospect
		Dim ProspMain = New Repositorio.Prospect()

		Try
			Select Case EnumOpConsProsp
				Case EnumOpcaoConsProsp.NomeProspect
					ProspMain.Where.Nome_ppt.Operator = WhereParameter.Operand.Contains
					ProspMain.Where.Nome_ppt.Value = strConteudoFiltro
				Case EnumOpcaoConsProsp.CPFProspect
					ProspMain.Where.CPF_ppt.Operator = WhereParameter.Operand.Contains
					ProspMain.Where.CPF_ppt.Value = strConteudoFiltro
			End Select

			Select Case EnumOpConsTodosProsp
				Case EnumOpcaoConsTodosProsp.Todos
					ProspMain.Query.Load()
				Case EnumOpcaoConsTodosProsp.Restrito
					ProspMain.Where.Num_ppt.Operator = WhereParameter.Operand.NotEqual
					ProspMain.Where.Num_ppt.Value = strCodProsp
					ProspMain.Query.Load()
				Case EnumOpcaoConsTodosProsp.Somente
					ProspMain.Where.Num_ppt.Operator = WhereParameter.Operand.Like
					ProspMain.Where.Num_ppt.Value = strCodProsp
					ProspMain.Query.Load()
			End Select
			PrepMain = ProspMain

			Return PrepMain
		Catch ex As Exception
			Throw
		End Try
	End Function

End Class
