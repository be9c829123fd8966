' Ends a prospect's current responsibility once it has gone a configured number of days without
' follow-up, checks whether a CPF/CNPJ is already in use, and turns placeholder values of a
' physical-person prospect into nulls. The release routine reads the day limit once and then runs
' three independent queries inside a single thread transaction. Each query yields prospect
' numbers, and each number has its open history rows closed and is then passed to
' DefinirResponsavel. The CPF/CNPJ check looks at other prospects first and at people second. The
' field routine edits the object it receives in place.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Repositorio.User

Partial Public Class GerProspect

	''' <summary>
	''' UsrCad_phr is only passed through to DefinirResponsavel. The three passes differ in which
	''' prospects they pick, and the (1), (2) or (3) suffix in Obs_phr records which pass closed a
	''' history row.
	''' </summary>
	Public Sub GerenciarRetiradaResponsPorTempo(ByVal UsrCad_phr As String)
		
		Dim ConfiguracoesUAU As New GerConfiguracoesUAU
		Dim strCriterios As String = ""
        Dim strSQL As String = ""
        Dim ConfigGerais As New Repositorio.ConfigGerais
        Dim Tempo As Integer

        ConfigGerais = ConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WTempoProspect")
        ' A missing key leaves Tempo at 0. TryParse also leaves 0 for a non-numeric value, so both
        ' cases return at the next check without reading or changing anything. For example,
        ' Valor_cfg "30" gives Tempo 30.
        If ConfigGerais.RowCount = 0 Then
            Tempo = 0
        Else
            Integer.TryParse(ConfigGerais.Valor_cfg, Tempo)
        End If
        If Tempo = 0 Then
            Return
        End If

        Dim strMsg As String
        Dim rs As Recordset

        Dim validarConjuge As Boolean
        ' The spouse check is on only when the setting is exactly "Não". Any other value,
        ' including the "-1" default, leaves it off, and every selected prospect is then released.
        If ConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WResponsaveisDiferentes", "-1") = "Não" Then
            validarConjuge = True
        Else
            validarConjuge = False
        End If


        ' All updates from all three passes share this transaction. They are committed together at
        ' the end or rolled back together on the first exception.
        Dim objtran As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            objtran.BeginTransaction()

            ' Pass 1 picks prospects whose non-null responsible matches an open history row
            ' (DataFim_phr null) and that have no relationship-group row at all. This is the left
            ' join tested for NumProsp_pgr IS NULL.
            Dim coll As New Prospect
            'Obtem todos os prospects sem acompanhamento que estao ha mais tempo
            '  sem um acompanhamento
            coll.Query.AddResultColumn("Num_ppt")
            coll.Query.AddResultColumn("DataCad_phr")
            coll.Query.AddResultColumn("CodPesRespons_ppt")
            Dim phr As New ProspectHistoricoRespons
            coll.Joins.Add("ProspectHistoricoRespons", JoinParameter.enumJoinType.Inner)
            coll.Joins("ProspectHistoricoRespons").Num_ppt.JoinColumn = "NumProsp_phr"
            coll.Joins("ProspectHistoricoRespons").CodPesRespons_ppt.JoinColumn = "CodPesRespons_phr"
            Dim pgr As New ProspectGrupoRelacionamento
            coll.Joins.Add("ProspectGrupoRelacionamento", JoinParameter.enumJoinType.LeftJoin)
            coll.Joins("ProspectGrupoRelacionamento").Num_ppt.JoinColumn = "NumProsp_pgr"
            coll.Query.OpenParenthesis()
            phr.Where.DataFim_phr.Operator = WhereParameter.Operand.IsNull
            coll.Query.AddWhereParemeter(phr.Where.DataFim_phr)
            coll.Query.CloseParenthesis()
			coll.Query.AddConjunction(WhereParameter.Conj.And)
			coll.Query.OpenParenthesis()
            coll.Where.CodPesRespons_ppt.Operator = WhereParameter.Operand.IsNotNull
            coll.Query.CloseParenthesis()
            coll.Query.AddConjunction(WhereParameter.Conj.And)
            coll.Query.OpenParenthesis()
            pgr.Where.NumProsp_pgr.Operator = WhereParameter.Operand.IsNull
            coll.Query.AddWhereParemeter(pgr.Where.NumProsp_pgr)
            coll.Query.CloseParenthesis()
            coll.Query.AddConjunction(WhereParameter.Conj.And)
            coll.Query.OpenParenthesis()
            ' DATEDIFF with Day counts date boundaries crossed. With Tempo 30, a history row
            ' registered 31 days ago is selected and one registered 30 days ago is not.
            coll.Query.AddWhereParemeter(WhereParameter.Conj.And, "DATEDIFF (Day, DataCad_phr, getdate())", SqlDbType.Int, WhereParameter.Operand.GreaterThan, Tempo)
            coll.Query.CloseParenthesis()
            coll.Query.Load("AND")
            strMsg = "Tempo máximo de " & Tempo & " dias, para o prospect sem acompanhamento foi atingido. (1)"

            Dim validarProsp As Boolean
            While Not coll.DefaultView.EOF
                validarProsp = True
                If validarConjuge Then
                    ' With the spouse check on, the prospect is skipped whenever
                    ' ConjugePossuiAcompanhamentoTempoValido returns true for its number and the
                    ' same Tempo.
                    validarProsp = Not ConjugePossuiAcompanhamentoTempoValido(coll.DefaultView.Fields("Num_ppt").Value, Tempo)
                End If
                If validarProsp Then

                    ' This closes every open history row of the prospect, not only the joined one.
                    ' Today's date goes into the SQL text as month/day/year, and the row is closed
                    ' before DefinirResponsavel is called for the prospect.
                    strSQL = "UPDATE " & phr.QuerySource & " SET DataFim_phr = '" & Date.Today.ToString("MM/dd/yyyy") & "', Obs_phr = '" & strMsg & "' WHERE (NumProsp_phr = " & coll.DefaultView.Fields("Num_ppt").Value.ToString & ") AND (DataFim_phr IS NULL)"
                    phr.ExecuteSql(strSQL)
                    DefinirResponsavel(0, coll.DefaultView.Fields("Num_ppt").Value, UsrCad_phr, True, GerarHistPara.Todos)
                End If
                coll.DefaultView.MoveNext()
            End While

            ' obtem os prospects que possuem o ultimo acomapmanhamento em um periodo maior que 0
            coll = New Prospect
            ' Pass 2 picks prospects with an open history row and an open group row (DataFim_pgr
            ' null) whose most recent qualifying follow-up is older than Tempo days.
            coll.Query.AddResultColumn("Num_ppt")
            coll.Query.AddResultColumn("DataCad_phr")
            coll.Query.AddResultColumn("CodPesRespons_ppt")
            coll.Query.AddResultColumn("Max(DataAcomp_ppa)", "DataAcomp_ppa")
            phr = New ProspectHistoricoRespons
            coll.Joins.Add("ProspectHistoricoRespons", JoinParameter.enumJoinType.Inner)
            coll.Joins("ProspectHistoricoRespons").Num_ppt.JoinColumn = "NumProsp_phr"
            coll.Joins("ProspectHistoricoRespons").CodPesRespons_ppt.JoinColumn = "CodPesRespons_phr"
            pgr = New ProspectGrupoRelacionamento
            coll.Joins.Add("ProspectGrupoRelacionamento", JoinParameter.enumJoinType.Inner)
            coll.Joins("ProspectGrupoRelacionamento").Num_ppt.JoinColumn = "NumProsp_pgr"
            Dim ppa As New ProspectAcomp
            coll.Joins.Add("ProspectAcomp", JoinParameter.enumJoinType.Inner)
            ' The three join conditions match a follow-up to the exact group row by prospect
            ' number, group number and group row number. Follow-ups from other group rows
            ' therefore do not count.
            coll.Joins("ProspectAcomp").AddJoinCondition(coll.Joins("ProspectGrupoRelacionamento"), pgr.Parameters.NumProsp_pgr, WhereParameter.Operand.Equal).JoinColumn = "NumProsp_ppa"
            coll.Joins("ProspectAcomp").AddJoinCondition(coll.Joins("ProspectGrupoRelacionamento"), pgr.Parameters.NumGrlc_pgr, WhereParameter.Operand.Equal).JoinColumn = "NumGrlc_ppa"
            coll.Joins("ProspectAcomp").AddJoinCondition(coll.Joins("ProspectGrupoRelacionamento"), pgr.Parameters.Num_pgr, WhereParameter.Operand.Equal).JoinColumn = "NumPgr_ppa"
            coll.Query.OpenParenthesis()
            phr.Where.DataFim_phr.Operator = WhereParameter.Operand.IsNull
            coll.Query.AddWhereParemeter(phr.Where.DataFim_phr)
            coll.Query.CloseParenthesis()
            coll.Query.AddConjunction(WhereParameter.Conj.And)
            coll.Query.OpenParenthesis()
            coll.Where.CodPesRespons_ppt.Operator = WhereParameter.Operand.IsNotNull
            coll.Query.CloseParenthesis()
            coll.Query.AddConjunction(WhereParameter.Conj.And)
            coll.Query.OpenParenthesis()
            pgr.Where.DataFim_pgr.Operator = WhereParameter.Operand.IsNull
            coll.Query.AddWhereParemeter(pgr.Where.DataFim_pgr)
            coll.Query.CloseParenthesis()
            coll.Query.AddConjunction(WhereParameter.Conj.And)
            coll.Query.OpenParenthesis()
            ' Only follow-ups dated on or after the history row's DataCad_phr feed the MAX.
            ' Follow-ups made before the current responsibility began are ignored.
            coll.Query.AddWhereParemeter(WhereParameter.Conj.And, "DataAcomp_ppa", SqlDbType.DateTime, WhereParameter.Operand.GreaterThanOrEqual, "ProspectAcomp", "DataCad_phr")
            coll.Query.CloseParenthesis()
            coll.Query.AddGroupBy("Num_ppt")
            coll.Query.AddGroupBy("DataCad_phr")
            coll.Query.AddGroupBy("CodPesRespons_ppt")
            ' The HAVING clause is appended as text after the generated SQL, so it must come after
            ' the GROUP BY built above. For example, a last follow-up 40 days ago with Tempo 30
            ' gives 40 > 30, and the prospect is selected.
            strCriterios = " HAVING (DATEDIFF (Day, MAX(ProspectAcomp.DataAcomp_ppa), getdate()) > " & Tempo & ")"
            strSQL = coll.Query.GenerateSQL("AND") & strCriterios
            rs = New Recordset
            rs = coll.LoadSqlRecordset(strSQL)
            ' A prospect with no follow-up since registration produces no row in this pass,
            ' because the follow-up join is inner. Such prospects are handled by pass 3.
            strMsg = "Tempo máximo de " & Tempo & " dias, para o prospect sem acompanhamento foi atingido. (2)"
            While Not rs.EOF

                validarProsp = True
                If validarConjuge Then
                    validarProsp = Not ConjugePossuiAcompanhamentoTempoValido(rs.Fields("Num_ppt").Value, Tempo)
                End If
                If validarProsp Then
                    strSQL = "UPDATE " & phr.QuerySource & " SET DataFim_phr = '" & Date.Today.ToString("MM/dd/yyyy") & "', Obs_phr = '" & strMsg & "' WHERE (NumProsp_phr = " & rs.Fields("Num_ppt").Value.ToString & ") AND (DataFim_phr IS NULL)"
                    phr.ExecuteSql(strSQL)
                    DefinirResponsavel(0, rs.Fields("Num_ppt").Value, UsrCad_phr, True, GerarHistPara.Todos)
                End If
                rs.MoveNext()

            End While
            'obtem os prospects que não possuem acompanhamento e que exponhavel, e estao sem ac
            ' por mais de X dias
            coll = New Prospect
            ' Pass 3 picks prospects in an open group whose open history row is older than Tempo
            ' days and that have no follow-up for that group since the history row was registered.
            coll.Query.AddResultColumn("Num_ppt")
            coll.Query.AddResultColumn("DataCad_phr")
            coll.Query.AddResultColumn("CodPesRespons_ppt")
            phr = New ProspectHistoricoRespons
            coll.Joins.Add("ProspectHistoricoRespons", JoinParameter.enumJoinType.Inner)
            coll.Joins("ProspectHistoricoRespons").Num_ppt.JoinColumn = "NumProsp_phr"
            coll.Joins("ProspectHistoricoRespons").CodPesRespons_ppt.JoinColumn = "CodPesRespons_phr"
            pgr = New ProspectGrupoRelacionamento
            coll.Joins.Add("ProspectGrupoRelacionamento", JoinParameter.enumJoinType.Inner)
            coll.Joins("ProspectGrupoRelacionamento").Num_ppt.JoinColumn = "NumProsp_pgr"
            ' All filtering for this pass is in this hand-written text, because no where parameter
            ' is added to coll in this pass. The NOT EXISTS subquery is correlated to the outer
            ' ProspectGrupoRelacionamento row by prospect number and group number. The final GROUP
            ' BY yields one row per prospect, history date and responsible.
            strCriterios = " WHERE NOT EXISTS (SELECT ProspectAcomp.NumGrlc_ppa, ProspectAcomp.NumProsp_ppa " &
                                " FROM Prospect " &
                                " INNER JOIN ProspectHistoricoRespons " &
                                " ON Prospect.Num_ppt = ProspectHistoricoRespons.NumProsp_phr " &
                                " AND Prospect.CodPesRespons_ppt = ProspectHistoricoRespons.CodPesRespons_phr " &
                                " INNER JOIN ProspectAcomp " &
                                " ON Prospect.Num_ppt = ProspectAcomp.NumProsp_ppa " &
                                " AND ProspectHistoricoRespons.DataCad_phr <= ProspectAcomp.DataAcomp_ppa " &
                                " WHERE ProspectAcomp.NumProsp_ppa = ProspectGrupoRelacionamento.NumProsp_pgr " &
                                " AND ProspectAcomp.NumGrlc_ppa = ProspectGrupoRelacionamento.NumGrlc_pgr " &
                                " AND (ProspectHistoricoRespons.DataFim_phr IS NULL) " &
                                " AND (NOT (Prospect.CodPesRespons_ppt IS NULL)) " &
                                " GROUP BY ProspectAcomp.NumGrlc_ppa, ProspectAcomp.NumProsp_ppa) " &
                                " AND (ProspectHistoricoRespons.DataFim_phr IS NULL) " &
                                " AND (NOT (Prospect.CodPesRespons_ppt IS NULL)) " &
                                " AND (ProspectGrupoRelacionamento.DataFim_pgr IS NULL) " &
                                " AND (DATEDIFF (Day, ProspectHistoricoRespons.DataCad_phr, getdate()) > " & Tempo & ")" &
                                " GROUP BY Prospect.Num_ppt, ProspectHistoricoRespons.DataCad_phr, Prospect.CodPesRespons_ppt"
            strSQL = coll.Query.GenerateSQL("AND") & strCriterios

            rs = New Recordset
            rs = coll.LoadSqlRecordset(strSQL)
            strMsg = "Tempo máximo de " & Tempo & " dias, para o prospect sem acompanhamento foi atingido. (3)"
            While Not rs.EOF

                validarProsp = True
                If validarConjuge Then
                    validarProsp = Not ConjugePossuiAcompanhamentoTempoValido(rs.Fields("Num_ppt").Value, Tempo)
                End If
                If validarProsp Then
                    strSQL = "UPDATE " & phr.QuerySource & " SET DataFim_phr = '" & Date.Today.ToString("MM/dd/yyyy") & "', Obs_phr = '" & strMsg & "' WHERE (NumProsp_phr = " & rs.Fields("Num_ppt").Value.ToString & ") AND (DataFim_phr IS NULL)"
                    phr.ExecuteSql(strSQL)
                    ' Here the number is converted through its text form with Integer.Parse. A
                    ' value that is not an integer throws and rolls back every earlier update in
                    ' the call.
                    DefinirResponsavel(0, Integer.Parse(rs.Fields("Num_ppt").Value.ToString), UsrCad_phr, True, GerarHistPara.Todos)
                End If
                rs.MoveNext()
            End While
            objtran.CommitTransaction()
        Catch ex As Exception
            ' The rollback undoes the updates of all passes run so far, and Throw rethrows the
            ' original exception unchanged.
            objtran.RollbackTransaction()
            Throw
        End Try

    End Sub


	''' <summary>
	''' The result is Nenhum unless WNaoDuplicarCpfCnpj is exactly "Sim". When it is, a match among
	''' prospects returns OutroProspect before people are checked, and a match among people returns
	''' OutraPessoa.
	''' </summary>
	Public Function ValidarCPFCNPJProspect(Num_ppt As Integer, CPF_ppt As String, Cod_pes As Integer) As EnumCPFCNPJProspect
		Dim configGerais As New GerConfiguracoesUAU
		Try			
			' The "-1" default means a missing setting does not equal "Sim", so no duplicate check
			' runs.
			If configGerais.ConsultarConfigGerais("ConfGeral", "WNaoDuplicarCpfCnpj", "-1") = "Sim" Then
				If ExisteCPF_CNPJProspect(Num_ppt, CPF_ppt) Then
					Return Talledex.UAU.Comp.GerProspect.EnumCPFCNPJProspect.OutroProspect
				Else
					Dim GerPessoasComp As New GerPessoas
					If GerPessoasComp.ExisteCPF_CNPJPessoa(Cod_pes, CPF_ppt) Then
						Return Talledex.UAU.Comp.GerProspect.EnumCPFCNPJProspect.OutraPessoa
					End If
				End If
			End If
			Return Talledex.UAU.Comp.GerProspect.EnumCPFCNPJProspect.Nenhum
		Catch exp As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Placeholder values are set to null directly on the passed object. When the argument is
	''' Nothing, the new instance exists only inside this call because the parameter is ByVal, so
	''' the caller still holds Nothing.
	''' </summary>
	Public Sub TrataPreenchimentoProspFis(ProspFisInfo As ProspectFisInfo)

		Try
			If ProspFisInfo Is Nothing Then
				ProspFisInfo = New ProspectFisInfo
			Else
				With ProspFisInfo
					'Devido ao preenchimento incorreto da F6018 das empresas (prospect e colaboradores)
					'Decidiu-se limpar os campos do acesso, pois não faz sentido estarem preenchidas na interface
					If Not .IsColumnNull(.ColumnNames().NumCidNatural_ppf) AndAlso .NumCidNatural_ppf = 0 Then
						.SetColumnNull(.ColumnNames().NumCidNatural_ppf)
					End If

					' For sex, marital status and marriage regime, the code 99 is treated as not
					' filled in and stored as null.
					If Not .IsColumnNull(.ColumnNames().Sexo_ppf) AndAlso .Sexo_ppf = 99 Then
						.SetColumnNull(.ColumnNames().Sexo_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().EstCiv_ppf) AndAlso .EstCiv_ppf = 99 Then
						.SetColumnNull(.ColumnNames().EstCiv_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().RegCasamento_ppf) AndAlso .RegCasamento_ppf = 99 Then
						.SetColumnNull(.ColumnNames().RegCasamento_ppf)
					End If

					' Parent names that are empty strings become real nulls, so empty and missing
					' text are stored the same way.
					If Not .IsColumnNull(.ColumnNames().Mae_ppf) AndAlso String.IsNullOrEmpty(.Mae_ppf) Then
						.SetColumnNull(.ColumnNames().Mae_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().Pai_ppf) AndAlso String.IsNullOrEmpty(.Pai_ppf) Then
						.SetColumnNull(.ColumnNames().Pai_ppf)
					End If

					' A profession number of -1 is treated as not chosen.
					If Not .IsColumnNull(.ColumnNames().NumPro_ppf) AndAlso .NumPro_ppf = -1 Then
						.SetColumnNull(.ColumnNames().NumPro_ppf)
					End If

					' Both personal references, including their area code and phone fields, follow
					' the same empty-string-to-null rule.
					If Not .IsColumnNull(.ColumnNames().RefPessoal1_ppf) AndAlso String.IsNullOrEmpty(.RefPessoal1_ppf) Then
						.SetColumnNull(.ColumnNames().RefPessoal1_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().RefPessoal1DDD_ppf) AndAlso String.IsNullOrEmpty(.RefPessoal1DDD_ppf) Then
						.SetColumnNull(.ColumnNames().RefPessoal1DDD_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().RefPessoal1Fone_ppf) AndAlso String.IsNullOrEmpty(.RefPessoal1Fone_ppf) Then
						.SetColumnNull(.ColumnNames().RefPessoal1Fone_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().RefPessoal2_ppf) AndAlso String.IsNullOrEmpty(.RefPessoal2_ppf) Then
						.SetColumnNull(.ColumnNames().RefPessoal2_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().RefPessoal2DDD_ppf) AndAlso String.IsNullOrEmpty(.RefPessoal2DDD_ppf) Then
						.SetColumnNull(.ColumnNames().RefPessoal2DDD_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().RefPessoal2Fone_ppf) AndAlso String.IsNullOrEmpty(.RefPessoal2Fone_ppf) Then
						.SetColumnNull(.ColumnNames().RefPessoal2Fone_ppf)
					End If

					If Not .IsColumnNull(.ColumnNames().Cargo_ppf) AndAlso String.IsNullOrEmpty(.Cargo_ppf) Then
						.SetColumnNull(.ColumnNames().Cargo_ppf)
					End If

					' An income of exactly 0 is stored as null, so a zero income cannot be kept as
					' the number 0.
					If Not .IsColumnNull(.ColumnNames().Renda_ppf) AndAlso .Renda_ppf = 0 Then
						.SetColumnNull(.ColumnNames().Renda_ppf)
					End If

					' Comparing with Nothing means comparing with the default value of the
					' property's type: 0 for a number, or Nothing or an empty string for a String.
					If Not .IsColumnNull(.ColumnNames().Moeda_ppf) AndAlso .Moeda_ppf = Nothing Then
						.SetColumnNull(.ColumnNames().Moeda_ppf)
					End If
				End With
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
