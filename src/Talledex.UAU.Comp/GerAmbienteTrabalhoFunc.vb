' Manages one employee's occupational-risk records as a chain of dependent tables: exposure
' periods (ExposicaoRiscoFunc), work environments under each period, risk factors under each
' environment, protective equipment under each risk, plus special-condition records
' (InsalubAposentFunc) linked to environments through AmbInsApoFunc, and the people responsible
' for an exposure period. Read methods obtain a pre-joined entity from a private MontaJoin or
' MontarConsulta helper, add their own Where filters and call Query.Load. Most saves stamp user
' and time, validate, then use LoadByPrimaryKey to choose between Insert and Alter, each gated by
' the "FLAMBTRABALHO" permission. Deletes work child-first: children go through their own public
' delete methods, then stored comments, then the row itself. Inserting a new environment also
' copies the risks and equipment configured for the general environment, so writes flow downward
' through the same public save methods.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
#End Region

''' <summary>
''' ComClass makes the class visible to COM clients. Instances hold no data between calls: every
''' method builds fresh entity objects, and the only field is the disposal flag.
''' </summary>
<ComClass()> _
Public Class GerAmbienteTrabalhoFunc
    Implements IDisposable

#Region "IDisposable"
    ''' <summary>
    ''' Only Dispose(Boolean) reads or writes this flag. The class holds no resources, so disposing
    ''' only marks the instance as disposed.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Both branches are empty, so the outcome is the same whether disposing is True or False.
        ' The guard only matters if cleanup is ever added here.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Passing True follows the standard dispose pattern. No finalizer is declared, so this is
        ' the only caller of the protected overload.
        Dispose(True)
    End Sub
#End Region
#End Region

#Region "Exposição Ao Risco"

#Region "Select"

    ''' <summary>
    ''' Loads every exposure of the given NumCapRH_ExpRFun with no joins and no user or status
    ''' filter, sorted by Num_ExpRFun descending, so the first recordset row carries the highest
    ''' number in use. For example, with stored numbers 1, 2 and 5 the first row holds 5.
    ''' </summary>
    Public Function ConsultarMAXExposicaoRiscoFunc(infoExp As ExposicaoRiscoFuncInfo) As ExposicaoRiscoFunc
        Try
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc

            With ColExposicaoRiscoFunc
                .Where.NumCapRH_ExpRFun.Value = infoExp.NumCapRH_ExpRFun
                .Query.AddOrderBy(ColExposicaoRiscoFunc.ColumnNames.Num_ExpRFun, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return ColExposicaoRiscoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the shared, not yet filtered query for exposure periods. Because every join is inner,
    ''' an exposure appears only when its CapacitacaoRH row, company, work, person and a matching
    ''' ObrUsr row all exist. Callers then add their Where conditions and call Load on the returned
    ''' entity.
    ''' </summary>
    Private Function MontarConsultaExposicaoRiscoFunc(blnComQuery As Boolean) As ExposicaoRiscoFunc
        Try
            Dim condicao As JoinCondition
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc
            Dim ColObrUsr As New ObrUsr

            With ColExposicaoRiscoFunc
                ' Links each exposure to its CapacitacaoRH row through NumCapRH_ExpRFun =
                ' Num_CapRH. The later joins hang off this table, so it must be added first.
                .Joins.Add("CapacitacaoRH", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CapacitacaoRH").NumCapRH_ExpRFun.JoinColumn = "Num_CapRH"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                ' AddJoinCondition ties the new join to a column of an earlier join rather than to
                ' the base table. JoinColumn names the column on the newly joined table, here
                ' Empresas.Codigo_emp = CapacitacaoRH.Empresa_CapRH.
                condicao = .Joins("Empresas").AddJoinCondition(.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                ' Obras receives two conditions, work code and company, so a work code is matched
                ' only inside the company of the CapacitacaoRH row.
                condicao = .Joins("Obras").AddJoinCondition(.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.Obra_CapRH, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "Cod_obr"
                condicao = .Joins("Obras").AddJoinCondition(.Joins("Empresas"), _Empresas.Parameters.Codigo_emp, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "Empresa_obr"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                ' Pessoas is joined through CodPes_CapRH so Nome_pes can be returned with each
                ' exposure.
                condicao = .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.CodPes_CapRH, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "Cod_pes"

                .Joins.Add("ObrUsr", JoinParameter.enumJoinType.InnerJoin)
                ' ObrUsr is matched on both company and work. Callers then filter Usr_uo, which
                ' keeps only rows whose company/work pair has an ObrUsr entry for that user.
                condicao = .Joins("ObrUsr").AddJoinCondition(.Joins("Empresas"), _Empresas.Parameters.Codigo_emp, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "Emp_uo"
                condicao = .Joins("ObrUsr").AddJoinCondition(.Joins("Obras"), _Obras.Parameters.Cod_obr, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "Obr_uo"

                ' When blnComQuery is False, no result columns are added. The joins and the
                ' caller's filters still apply.
                If blnComQuery Then
                    .Query.AddResultColumn(.ColumnNames.Anexos_ExpRFun)
                    .Query.AddResultColumn(.ColumnNames.DataAlt_ExpRFun)
                    .Query.AddResultColumn(.ColumnNames.DataInicio_ExpRFun)
                    .Query.AddResultColumn(.ColumnNames.DataTermino_ExpRFun)
                    .Query.AddResultColumn(.ColumnNames.NumCapRH_ExpRFun)
                    .Query.AddResultColumn(.ColumnNames.Num_ExpRFun)
                    .Query.AddResultColumn(.ColumnNames.UsrAlt_ExpRFun)

                    ' Columns from joined tables are named by string literals, because ColumnNames
                    ' only covers ExposicaoRiscoFunc. Renaming any of these database columns means
                    ' editing these strings.
                    .Query.AddResultColumn("CodPes_CapRH")
                    .Query.AddResultColumn("Empresa_CapRH")
                    .Query.AddResultColumn("Obra_CapRH")
                    .Query.AddResultColumn("DtAdimissao_CapRH")

                    .Query.AddResultColumn("Codigo_emp")
                    .Query.AddResultColumn("Desc_emp")

                    .Query.AddResultColumn("Cod_obr")
                    .Query.AddResultColumn("Empresa_obr")
                    .Query.AddResultColumn("Descr_obr")

                    .Query.AddResultColumn("Cod_pes")
                    .Query.AddResultColumn("Nome_pes")
                End If
            End With

            Return ColExposicaoRiscoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the exposure identified by NumCapRH_ExpRFun and Num_ExpRFun, but only when the user
    ''' passes the ObrUsr filter and the work's status passes the grouped status test. Otherwise the
    ''' recordset comes back empty.
    ''' </summary>
    Public Function ConsultarExposicaoRiscoFuncPorChave(infoExp As ExposicaoRiscoFuncInfo, usuario As String, Optional blnComQuery As Boolean = True) As ExposicaoRiscoFunc
        Try
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc
            Dim ColObrUsr As New ObrUsr
            Dim ColObras As New Obras
            Dim paramStatus As WhereParameter

            ' The entity created on the Dim line is replaced here. Only the joined query returned
            ' by the helper is filtered and loaded.
            ColExposicaoRiscoFunc = MontarConsultaExposicaoRiscoFunc(blnComQuery)

            With ColExposicaoRiscoFunc
                .Where.NumCapRH_ExpRFun.Value = infoExp.NumCapRH_ExpRFun
                .Where.Num_ExpRFun.Value = infoExp.Num_ExpRFun

                ' Usr_uo belongs to ObrUsr, not to ExposicaoRiscoFunc. It is set on a separate
                ' ObrUsr object and attached to this query with AddWhereParemeter, so it applies
                ' to the joined ObrUsr table.
                ColObrUsr.Where.Usr_uo.Value = usuario
                .Query.AddWhereParemeter(ColObrUsr.Where.Usr_uo)
                ' The AND conjunction followed by parentheses makes the shape user AND (status1 OR
                ' status2). Without the parentheses, the OR would bind directly to the user
                ' condition.
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                ' Status_obr is an Obras column, borrowed through a separate Obras object. The
                ' first condition compares it with not-equal against EnumStatusObra.Paralizada.
                ColObras.Where.Status_obr.Operator = WhereParameter.Operand.NOT_EqualS_TO ' <>
                ColObras.Where.Status_obr.Value = GerObras.EnumStatusObra.Paralizada
                .Query.AddWhereParemeter(ColObras.Where.Status_obr)
                ' A second Status_obr parameter, taken from TearOff, lets the same column appear
                ' twice. Only its conjunction (OR) and value are set here, so it joins the first
                ' condition inside the parentheses.
                paramStatus = ColObras.Where.TearOff.Status_obr
                paramStatus.Conjuction = WhereParameter.Conj.OR_
                paramStatus.Value = GerObras.EnumStatusObra.TerminoFinanceiro '<>3 (ignora paralizava ou terminada
                .Query.AddWhereParemeter(paramStatus)
                .Query.CloseParenthesis()

                ' Groups results by company, work and employee in ascending order. Within each
                ' employee, exposures are sorted by start date descending, so the most recent
                ' period comes first.
                .Query.AddOrderBy("Empresa_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Obra_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("CodPes_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.DataInicio_ExpRFun, WhereParameter.Dir.DESC)

                .Query.Load()
            End With

            Return ColExposicaoRiscoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same filters and ordering as the key lookup, but it returns exposures for several
    ''' CapacitacaoRH numbers at once. The list is passed in as a single string.
    ''' </summary>
    Public Function ConsultarExposicaoRiscoFuncPorNumCapRH(listaNumCapRH As String, usuario As String, Optional blnComQuery As Boolean = True) As ExposicaoRiscoFunc
        Try
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc
            Dim ColObrUsr As New ObrUsr
            Dim ColObras As New Obras
            Dim paramStatus As WhereParameter

            ColExposicaoRiscoFunc = MontarConsultaExposicaoRiscoFunc(blnComQuery)

            With ColExposicaoRiscoFunc
                ' With the IN_ operator, the whole listaNumCapRH string travels as one value. Its
                ' format must be what WhereParameter expects for an IN comparison.
                .Where.NumCapRH_ExpRFun.Operator = WhereParameter.Operand.IN_
                .Where.NumCapRH_ExpRFun.Value = listaNumCapRH

                ColObrUsr.Where.Usr_uo.Value = usuario
                .Query.AddWhereParemeter(ColObrUsr.Where.Usr_uo)
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                ColObras.Where.Status_obr.Operator = WhereParameter.Operand.NOT_EqualS_TO ' <>
                ColObras.Where.Status_obr.Value = GerObras.EnumStatusObra.Paralizada
                .Query.AddWhereParemeter(ColObras.Where.Status_obr)
                paramStatus = ColObras.Where.TearOff.Status_obr
                paramStatus.Conjuction = WhereParameter.Conj.OR_
                paramStatus.Value = GerObras.EnumStatusObra.TerminoFinanceiro '<>3 (ignora paralizava ou terminada
                .Query.AddWhereParemeter(paramStatus)
                .Query.CloseParenthesis()

                .Query.AddOrderBy("Empresa_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Obra_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("CodPes_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.DataInicio_ExpRFun, WhereParameter.Dir.DESC)

                .Query.Load()
            End With

            Return ColExposicaoRiscoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the exposure of one CapacitacaoRH that starts exactly at dataInicio. Equality on a
    ''' DateTime includes the time part, so a value carrying a time only matches a stored start with
    ''' that same time.
    ''' </summary>
    Public Function ConsultarExposicaoRiscoFuncPorNumCapRH_DataInicio(numeroCapRH As Integer, dataInicio As DateTime, usuario As String, Optional blnComQuery As Boolean = True) As ExposicaoRiscoFunc
        Try
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc
            Dim ColObrUsr As New ObrUsr
            Dim ColObras As New Obras
            Dim paramStatus As WhereParameter

            ColExposicaoRiscoFunc = MontarConsultaExposicaoRiscoFunc(blnComQuery)

            With ColExposicaoRiscoFunc
                .Where.NumCapRH_ExpRFun.Value = numeroCapRH
                .Where.DataInicio_ExpRFun.Value = dataInicio

                ColObrUsr.Where.Usr_uo.Value = usuario
                .Query.AddWhereParemeter(ColObrUsr.Where.Usr_uo)
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                ColObras.Where.Status_obr.Operator = WhereParameter.Operand.NOT_EqualS_TO ' <>
                ColObras.Where.Status_obr.Value = GerObras.EnumStatusObra.Paralizada
                .Query.AddWhereParemeter(ColObras.Where.Status_obr)
                paramStatus = ColObras.Where.TearOff.Status_obr
                paramStatus.Conjuction = WhereParameter.Conj.OR_
                paramStatus.Value = GerObras.EnumStatusObra.TerminoFinanceiro '<>3 (ignora paralizava ou terminada
                .Query.AddWhereParemeter(paramStatus)
                .Query.CloseParenthesis()

                .Query.AddOrderBy("Empresa_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Obra_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("CodPes_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.DataInicio_ExpRFun, WhereParameter.Dir.DESC)

                .Query.Load()
            End With

            Return ColExposicaoRiscoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the exposures of the same NumCapRH whose Num_ExpRFun is greater than the given one,
    ''' with no joins and no status filter. The operator on Num_ExpRFun is set twice, and
    ''' GREATER_THAN is the one in place at Load. For example, given Num 3, the rows numbered 4 and
    ''' 5 come back.
    ''' </summary>
    Public Function ConsultarExposicaoRiscoFuncSuperior(infoExp As ExposicaoRiscoFuncInfo, usuario As String) As ExposicaoRiscoFunc
        Try
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc

            With ColExposicaoRiscoFunc
                .Where.Num_ExpRFun.Operator = WhereParameter.Operand.Equal
                .Where.NumCapRH_ExpRFun.Value = infoExp.NumCapRH_ExpRFun
                .Where.Num_ExpRFun.Operator = WhereParameter.Operand.GREATER_THAN
                .Where.Num_ExpRFun.Value = infoExp.Num_ExpRFun

                .Query.Load()
            End With

            Return ColExposicaoRiscoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Like the other exposure queries, but optionally narrowed to a list of company/work pairs. A
    ''' null or empty EmpresaObra skips that join, leaving every pair visible to the user.
    ''' </summary>
    Public Function ConsultarExposicaoRiscoFuncPorEmpObra(EmpresaObra As String, usuario As String, Optional blnComQuery As Boolean = True) As ExposicaoRiscoFunc
        Try
            Dim condicao As JoinCondition
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc
            Dim ColObrUsr As New ObrUsr
            Dim ColObras As New Obras
            Dim paramStatus As WhereParameter

            ColExposicaoRiscoFunc = MontarConsultaExposicaoRiscoFunc(blnComQuery)

            With ColExposicaoRiscoFunc
                If Not String.IsNullOrEmpty(EmpresaObra) Then
                    ' The join is raw SQL text aliased as EmpObras, so single quotes are doubled
                    ' to keep EmpresaObra inside one SQL literal. For example, A'B becomes 'A''B'.
                    ' The comma passed as the second argument is the separator handed to
                    ' fn_ListEmpObr.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & EmpresaObra.Replace("'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    ' Matches the function's Empresa and Obra columns to Empresa_CapRH and
                    ' Obra_CapRH. Because the join is inner, only exposures whose pair appears in
                    ' the list remain.
                    condicao = .Joins("EmpObras").AddJoinCondition(.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Equal)
                    condicao.JoinColumn = "Empresa"
                    condicao = .Joins("EmpObras").AddJoinCondition(.Joins("CapacitacaoRH"), _CapacitacaoRH.Parameters.Obra_CapRH, WhereParameter.Operand.Equal)
                    condicao.JoinColumn = "Obra"
                End If

                ColObrUsr.Where.Usr_uo.Value = usuario
                .Query.AddWhereParemeter(ColObrUsr.Where.Usr_uo)
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                ColObras.Where.Status_obr.Operator = WhereParameter.Operand.NOT_EqualS_TO ' <>
                ColObras.Where.Status_obr.Value = GerObras.EnumStatusObra.Paralizada
                .Query.AddWhereParemeter(ColObras.Where.Status_obr)
                paramStatus = ColObras.Where.TearOff.Status_obr
                paramStatus.Conjuction = WhereParameter.Conj.OR_
                paramStatus.Value = GerObras.EnumStatusObra.TerminoFinanceiro '<>3 (ignora paralizava ou terminada
                .Query.AddWhereParemeter(paramStatus)
                .Query.CloseParenthesis()

                .Query.AddOrderBy("Empresa_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Obra_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("CodPes_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.DataInicio_ExpRFun, WhereParameter.Dir.DESC)

                .Query.Load()
            End With

            Return ColExposicaoRiscoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every exposure of one CapacitacaoRH, most recent start first, without the explicit
    ''' column list. Of infoExp, only NumCapRH_ExpRFun is used.
    ''' </summary>
    Public Function ConsultarExposicaoRiscoFuncPorNumCapRHPeriodo(infoExp As ExposicaoRiscoFuncInfo, usuario As String) As ExposicaoRiscoFunc
        Try
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc
            Dim ColObrUsr As New ObrUsr
            Dim ColObras As New Obras
            Dim paramStatus As WhereParameter

            ColExposicaoRiscoFunc = MontarConsultaExposicaoRiscoFunc(False)

            With ColExposicaoRiscoFunc
                .Where.NumCapRH_ExpRFun.Value = infoExp.NumCapRH_ExpRFun

                ColObrUsr.Where.Usr_uo.Value = usuario
                .Query.AddWhereParemeter(ColObrUsr.Where.Usr_uo)
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()
                ColObras.Where.Status_obr.Operator = WhereParameter.Operand.NOT_EqualS_TO ' <>
                ColObras.Where.Status_obr.Value = GerObras.EnumStatusObra.Paralizada
                .Query.AddWhereParemeter(ColObras.Where.Status_obr)
                paramStatus = ColObras.Where.TearOff.Status_obr
                paramStatus.Conjuction = WhereParameter.Conj.OR_
                paramStatus.Value = GerObras.EnumStatusObra.TerminoFinanceiro '<>3 (ignora paralizava ou terminada
                .Query.AddWhereParemeter(paramStatus)
                .Query.CloseParenthesis()

                .Query.AddOrderBy(.ColumnNames.DataInicio_ExpRFun, WhereParameter.Dir.DESC)

                .Query.Load()
            End With

            Return ColExposicaoRiscoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Insert/Alter"

    ''' <summary>
    ''' Inserts or updates one exposure period inside the transaction supplied by
    ''' TransactionMgr.ThreadTransactionMgr. The result carries either the validation messages or
    ''' the permission message.
    ''' </summary>
    Public Function GravarExposicaoRiscoFunc(infoExp As ExposicaoRiscoFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc
        Dim UsrPermissao As New GerPermissoes
        Dim validPerm As New ValidadePermissao
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim resultado As ResultadoExecucao

        Try
            With infoExp
                ' The caller's infoExp is changed in place: the user and the current time are
                ' written into it before validation. Insert and Alter therefore both store the new
                ' audit values.
                .UsrAlt_ExpRFun = usuarioLogado
                .DataAlt_ExpRFun = Date.Now
            End With

            ' The validation result becomes the returned object. When validation fails, the write
            ' block below is skipped and the messages flow straight back to the caller.
            resultado = ValidarDadosExpRiscoFunc(infoExp)

            ' The transaction starts even when validation has failed. In that case the failure
            ' branch below rolls it back, so every begin is paired with a commit or a rollback.
            transacao.BeginTransaction()

            With ColExposicaoRiscoFunc
                If resultado.Sucesso Then
                    ' Looks the row up by (NumCapRH_ExpRFun, Num_ExpRFun). No row means Insert,
                    ' which needs the Inclusao permission; an existing row means Alter, which
                    ' needs Alteracao.
                    .LoadByPrimaryKey(infoExp.NumCapRH_ExpRFun, infoExp.Num_ExpRFun)

                    If .RowCount = 0 Then
                        ' A denial appends MensValidacao and sets Sucesso to False without writing
                        ' anything. The rollback below then runs.
                        validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                        If validPerm.TemPermissao Then
                            .Insert(infoExp)
                            resultado.Sucesso = True
                        Else
                            resultado.AddMensagem(validPerm.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    Else
                        validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                        If validPerm.TemPermissao Then
                            .Alter(infoExp)
                            resultado.Sucesso = True
                        Else
                            resultado.AddMensagem(validPerm.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    End If
                End If
            End With

            ' Commit happens only when validation and permission both succeeded. Every other
            ' outcome that returns normally rolls back.
            If resultado.Sucesso Then
                transacao.CommitTransaction()
            Else
                transacao.RollbackTransaction()
            End If

            Return resultado
        Catch ex As Exception
            ' Any exception rolls back before Throw rethrows it. Throw without an argument keeps
            ' the original stack trace.
            transacao.RollbackTransaction()

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Starts from success with a header message. Each failed check appends one line and sets
    ''' failure. On success the messages are cleared, so a passing result carries none.
    ''' </summary>
    Private Function ValidarDadosExpRiscoFunc(infoExp As ExposicaoRiscoFuncInfo) As Talledex.UAU.Comp.ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True
            resultado.AddMensagem("Verifique o preencimento do(s) campo(s):")

            With infoExp
                ' An unfilled Date holds the midnight-only value built here, so a start date equal
                ' to it counts as missing.
                If .DataInicio_ExpRFun = CDate("#12:00:00 AM#") Then
                    resultado.AddMensagem(" - A data de início e de preenchimento obrigatório. ")
                    resultado.Sucesso = False
                End If

                ' A null or Date.MinValue end date is turned into a database null on infoExp
                ' itself. An open period is therefore stored as null rather than as year 1.
                If .IsColumnNull(.ColumnNames.DataTermino_ExpRFun) OrElse .GetValueColumn(.ColumnNames.DataTermino_ExpRFun) = Date.MinValue Then
                    .SetColumnNull(.ColumnNames.DataTermino_ExpRFun)
                End If
            End With

            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Fails with a message when any environment (AmbienteTrabFunc) exists under the exposure's
    ''' key, and succeeds otherwise. It only reads; nothing is deleted.
    ''' </summary>
    Private Function ValidarExclusaoExposicaoRiscoFunc(infoExp As ExposicaoRiscoFuncInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim ColAmbienteTrabFunc As AmbienteTrabFunc

            ' Uses the default blnComQuery of True, so the joined column list is loaded only to
            ' count rows.
            ColAmbienteTrabFunc = ConsultarAmbienteTrabFunc(infoExp)

            With resultado
                .Sucesso = True

                If ColAmbienteTrabFunc.RowCount > 0 Then
                    .AddMensagem("Não foi possível excluir o registro de exposição ao risco, pois existe ambiente de trabalho vinculado. ")
                    .Sucesso = False
                End If
            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes an exposure and everything that refers to its key, after checking the Exclusao
    ''' permission. The order is responsible people, then environments (which remove their own risks
    ''' and equipment), then stored comments, then the exposure row. It returns at the first child
    ''' whose delete reports failure, passing that child's result back, and the exposure row is then
    ''' not deleted.
    ''' </summary>
    Public Function ExcluirExposicaoRiscoFunc(infoExp As ExposicaoRiscoFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao
            Dim ColExposicaoRiscoFunc As New ExposicaoRiscoFunc
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True

            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)

            If validPerm.TemPermissao Then
                Dim colAmbFunc As AmbienteTrabFunc
                Dim colRespAmb As RespAmbTrab

                ' Loaded with False because only the key values are needed to feed
                ' ExcluirRespAmbTrab.
                colRespAmb = ConsultarRespAmbTrabPorExpRisco(infoExp, False)
                ' The collection's DefaultView is cast to the recordset class so EOF and MoveNext
                ' can drive the loop. GetInfoData is read at the current row before advancing;
                ' without the MoveNext the loop would never reach EOF.
                While Not CType(colRespAmb.DefaultView, UAUADODB.RecordsetClass).EOF
                    resultado = ExcluirRespAmbTrab(colRespAmb.GetInfoData, usuarioLogado)

                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                    CType(colRespAmb.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                End While

                ' Environments are deleted next. ExcluirAmbienteTrabFunc refuses when
                ' special-condition records are linked, and that refusal stops this method right
                ' here.
                colAmbFunc = ConsultarAmbienteTrabFunc(infoExp, False)
                While Not CType(colAmbFunc.DefaultView, UAUADODB.RecordsetClass).EOF
                    resultado = ExcluirAmbienteTrabFunc(colAmbFunc.GetInfoData, usuarioLogado)

                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                    CType(colAmbFunc.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                End While

                'Excluindo todos os comentários associados a um registro de ambiente
                ExcluindoComentario("EXPOSICAORISCOFUNC " & CInt(infoExp.Num_ExpRFun) & "-" & infoExp.NumCapRH_ExpRFun)

                ' The comment key built above joins CInt(Num_ExpRFun) and NumCapRH_ExpRFun with a
                ' hyphen: Num 4 and NumCapRH 15 give "EXPOSICAORISCOFUNC 4-15". Changing that
                ' format changes which comments are found. The exposure row is deleted last, once
                ' nothing left in these tables refers to it.
                With ColExposicaoRiscoFunc
                    .Delete(infoExp)
                End With
            Else
                ' Without the permission nothing is read or deleted, and only the permission
                ' message is returned.
                resultado.AddMensagem(validPerm.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Ambiente De Trabalho Funcionario"

#Region "AmbienteTrabalho"

    ''' <summary>
    ''' Lists work environments joined to their general environment entry. They can optionally be
    ''' restricted to a comma-separated list of company/work pairs; a null or empty EmpresaObra
    ''' returns every environment that has a general entry.
    ''' </summary>
    Public Function ConsultarAmbienteTrabalho(EmpresaObra As String) As AmbienteTrabalho
        Try
            Dim condicao As JoinCondition
            Dim colAmbTrabalho As New AmbienteTrabalho

            With colAmbTrabalho
                ' Inner join on Codigo_AmbTr = CodAmbTr_ambTraGer, so environments without a
                ' general entry are left out.
                .Joins.Add("AmbTrabalhoGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("AmbTrabalhoGeral").Codigo_AmbTr.JoinColumn = "CodAmbTr_ambTraGer"

                If Not String.IsNullOrEmpty(EmpresaObra) Then
                    ' As in the exposure query, quotes are doubled so the list stays one SQL
                    ' literal, and the EmpObras rows are matched on EmpObr_AmbTr and CodObr_AmbTr.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & EmpresaObra.Replace("'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    condicao = .Joins("EmpObras").AddJoinCondition(.Joins("AmbienteTrabalho"), _AmbienteTrabalho.Parameters.EmpObr_AmbTr, WhereParameter.Operand.Equal)
                    condicao.JoinColumn = "Empresa"
                    condicao = .Joins("EmpObras").AddJoinCondition(.Joins("AmbienteTrabalho"), _AmbienteTrabalho.Parameters.CodObr_AmbTr, WhereParameter.Operand.Equal)
                    condicao.JoinColumn = "Obra"
                End If

                .Query.Load()
            End With

            Return colAmbTrabalho
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Ambiente De Trabalho Por Funcionario"

#Region "Select"

    ''' <summary>
    ''' Returns every environment under one exposure, matching NumExpRFun_AmbTrF to Num_ExpRFun and
    ''' NumCapRH_AmbTrF to NumCapRH_ExpRFun. The delete validation and the exposure cascade both use
    ''' it.
    ''' </summary>
    Public Function ConsultarAmbienteTrabFunc(infoExp As ExposicaoRiscoFuncInfo, Optional blnComQuery As Boolean = True) As AmbienteTrabFunc
        Try
            Dim colAmbTrabFunc As New AmbienteTrabFunc

            colAmbTrabFunc = MontaJoinAmbineteTrabFunc(blnComQuery)

            With colAmbTrabFunc
                .Where.NumExpRFun_AmbTrF.Value = infoExp.Num_ExpRFun
                .Where.NumCapRH_AmbTrF.Value = infoExp.NumCapRH_ExpRFun

                .Query.Load()
            End With

            Return colAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each numeric filter applies only when its argument is above zero, so 0 or a negative means
    ''' "any". AtInat_AmbTrF = 0 is always required. For example, ("", 0, 0) returns every row with
    ''' AtInat_AmbTrF 0 that satisfies the joins.
    ''' </summary>
    Public Function ConsultarAmbienteTrabFuncPorEmpObra(EmpresaObra As String, NumeroCapRh As Integer, ExposicaoRisco As Integer, Optional blnComQuery As Boolean = True) As AmbienteTrabFunc
        Try
            Dim condicao As JoinCondition
            Dim colAmbTrabFunc As New AmbienteTrabFunc

            colAmbTrabFunc = MontaJoinAmbineteTrabFunc(blnComQuery)

            With colAmbTrabFunc
                If Not String.IsNullOrEmpty(EmpresaObra) Then
                    ' The quote doubling and EmpObras join follow the same pattern as the other
                    ' list filters, matched here on EmpObr_AmbTrF and CodObr_AmbTrF.
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & EmpresaObra.Replace("'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    condicao = .Joins("EmpObras").AddJoinCondition(.Joins("AmbienteTrabFunc"), _AmbienteTrabFunc.Parameters.EmpObr_AmbTrF, WhereParameter.Operand.Equal)
                    condicao.JoinColumn = "Empresa"
                    condicao = .Joins("EmpObras").AddJoinCondition(.Joins("AmbienteTrabFunc"), _AmbienteTrabFunc.Parameters.CodObr_AmbTrF, WhereParameter.Operand.Equal)
                    condicao.JoinColumn = "Obra"
                End If

                If NumeroCapRh > 0 Then
                    .Where.NumCapRH_AmbTrF.Value = NumeroCapRh
                End If

                If ExposicaoRisco > 0 Then
                    .Where.NumExpRFun_AmbTrF.Value = ExposicaoRisco
                End If

                .Where.AtInat_AmbTrF.Value = 0

                .Query.Load()
            End With

            Return colAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up one environment by its three-part key: exposure number, CapacitacaoRH number and
    ''' environment number.
    ''' </summary>
    Public Function ConsultarAmbienteTrabFuncPorChave(infoAmb As AmbienteTrabFuncInfo, Optional blnComQuery As Boolean = True) As AmbienteTrabFunc
        Try
            Dim colAmbTrabFunc As New AmbienteTrabFunc

            colAmbTrabFunc = MontaJoinAmbineteTrabFunc(blnComQuery)

            With colAmbTrabFunc
                .Where.NumExpRFun_AmbTrF.Value = infoAmb.NumExpRFun_AmbTrF
                .Where.NumCapRH_AmbTrF.Value = infoAmb.NumCapRH_AmbTrF
                .Where.Num_AmbTrF.Value = infoAmb.Num_AmbTrF

                .Query.Load()
            End With

            Return colAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds employee environments using an environment code, with no joins. Company and work are
    ''' both filtered only when empresa is above zero; with empresa 0, obra is ignored even if
    ''' filled.
    ''' </summary>
    Public Function ConsultarAmbienteTrabFuncPorCodAmbiente(codigoAmbiente As String, empresa As Integer, obra As String) As AmbienteTrabFunc
        Try
            Dim colAmbTrabFunc As New AmbienteTrabFunc

            With colAmbTrabFunc
                .Where.CodAmbTr_AmbTrF.Value = codigoAmbiente
                If empresa > 0 Then
                    .Where.EmpObr_AmbTrF.Value = empresa
                    .Where.CodObr_AmbTrF.Value = obra
                End If

                .Query.Load()
            End With

            Return colAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' numeroExposicao is applied only together with a positive numeroCapRH. For example, (code, 0,
    ''' 9) ignores the 9. With blnAtivo True, only rows with AtInat_AmbTrF 0 are kept.
    ''' </summary>
    Public Function ConsultarAmbienteTrabFuncPorAmbiente(codigoAmbiente As String, numeroCapRH As Integer, numeroExposicao As Integer, Optional blnAtivo As Boolean = False) As AmbienteTrabFunc
        Try
            Dim colAmbTrabFunc As New AmbienteTrabFunc

            With colAmbTrabFunc
                .Where.CodAmbTr_AmbTrF.Value = codigoAmbiente
                If numeroCapRH > 0 Then
                    .Where.NumCapRH_AmbTrF.Value = numeroCapRH
                    .Where.NumExpRFun_AmbTrF.Value = numeroExposicao
                End If

                If blnAtivo Then
                    .Where.AtInat_AmbTrF.Value = 0
                End If

                .Query.Load()
            End With

            Return colAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins AmbienteTrabalho on code, company and work, so the same environment code under
    ''' different works stays separate. AmbTrabalhoGeral is joined by code only, and Obras by both
    ''' company and work. All joins are inner, so a missing parent row hides the environment.
    ''' </summary>
    Private Function MontaJoinAmbineteTrabFunc(blnComQuery As Boolean) As AmbienteTrabFunc
        Try
            Dim colAmbTrabFunc As New AmbienteTrabFunc
            With colAmbTrabFunc
                .Joins.Add("AmbienteTrabalho", JoinParameter.enumJoinType.InnerJoin)
                .Joins("AmbienteTrabalho").CodAmbTr_AmbTrF.JoinColumn = "Codigo_AmbTr"
                .Joins("AmbienteTrabalho").EmpObr_AmbTrF.JoinColumn = "EmpObr_AmbTr"
                .Joins("AmbienteTrabalho").CodObr_AmbTrF.JoinColumn = "CodObr_AmbTr"
                .Joins.Add("AmbTrabalhoGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("AmbTrabalhoGeral").CodAmbTr_AmbTrF.JoinColumn = "CodAmbTr_ambTraGer"
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").EmpObr_AmbTrF.JoinColumn = "Codigo_emp"
                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").EmpObr_AmbTrF.JoinColumn = "Empresa_obr"
                .Joins("Obras").CodObr_AmbTrF.JoinColumn = "Cod_obr"

                ' When blnComQuery is False, no result columns are added. The delete paths pass
                ' False.
                If blnComQuery Then
                    .Query.AddResultColumn(.ColumnNames.CodAmbTr_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.Anexos_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.CodObr_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.DataAlt_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.DescAtividade_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.EmpObr_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.NumCapRH_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.NumExpRFun_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.Num_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.UsrAlt_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.Anexos_AmbTrF)
                    .Query.AddResultColumn(.ColumnNames.AtInat_AmbTrF)

                    ' These column names come from the joined tables and are written as literals,
                    ' so they must match the database column names exactly.
                    .Query.AddResultColumn("Codigo_AmbTr")
                    .Query.AddResultColumn("CodObr_AmbTr")
                    .Query.AddResultColumn("Descricao_AmbTr")
                    .Query.AddResultColumn("EmpObr_AmbTr")
                    .Query.AddResultColumn("TipoLocal_AmbTr")

                    .Query.AddResultColumn("CodAmbTr_ambTraGer")
                    .Query.AddResultColumn("Nome_ambTraGer")

                    .Query.AddResultColumn("Desc_emp")

                    .Query.AddResultColumn("Descr_obr")
                End If
            End With

            Return colAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the environments of one exposure with Num_AmbTrF descending. The first row holds the
    ''' highest environment number under that exposure.
    ''' </summary>
    Public Function ConsultarMAXAmbienteTrabFunc(infoAmb As AmbienteTrabFuncInfo) As AmbienteTrabFunc
        Try
            Dim ColAmbienteTrabFunc As New AmbienteTrabFunc

            With ColAmbienteTrabFunc
                .Where.NumExpRFun_AmbTrF.Value = infoAmb.NumExpRFun_AmbTrF
                .Where.NumCapRH_AmbTrF.Value = infoAmb.NumCapRH_AmbTrF
                .Query.AddOrderBy(.ColumnNames.Num_AmbTrF, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return ColAmbienteTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Insert/Alter"

    ''' <summary>
    ''' Saves one employee environment without opening a transaction. A validation failure returns
    ''' before any database access.
    ''' </summary>
    Public Function GravarAmbienteTrabFunc(infoAmb As AmbienteTrabFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao

            With infoAmb
                .UsrAlt_AmbTrF = usuarioLogado
                .DataAlt_AmbTrF = Date.Now
            End With

            resultado = ValidarDadosDoAmbienteTrabFunc(infoAmb)
            If Not resultado.Sucesso Then Return resultado

            ' Using disposes the entity when the block ends, including on an early exception.
            Using ColAmbienteTrabFunc As New AmbienteTrabFunc
                With ColAmbienteTrabFunc
                    ' The key is passed as (NumCapRH, NumExpRFun, Num_AmbTrF). A zero row count
                    ' means Insert; otherwise Alter.
                    .LoadByPrimaryKey(infoAmb.NumCapRH_AmbTrF, infoAmb.NumExpRFun_AmbTrF, infoAmb.Num_AmbTrF)

                    If .RowCount = 0 Then
                        validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                        If validPerm.TemPermissao Then
                            ' Only a new environment triggers AdicionarRiscoAmbTrabGeral, which
                            ' copies risks and equipment from the general environment. An Alter
                            ' leaves existing risk rows untouched. infoAmb must already carry its
                            ' Num_AmbTrF, because the copied rows reference it.
                            .Insert(infoAmb)
                            AdicionarRiscoAmbTrabGeral(infoAmb)
                            resultado.Sucesso = True
                        Else
                            resultado.AddMensagem(validPerm.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    Else
                        validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                        If validPerm.TemPermissao Then
                            .Alter(infoAmb)
                            resultado.Sucesso = True
                        Else
                            resultado.AddMensagem(validPerm.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    End If
                End With
            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Every check runs, so several missing fields add several lines. For example, an empty code
    ''' together with EmpObr_AmbTrF 0 yields the header plus two lines. On success the header is
    ''' cleared.
    ''' </summary>
    Private Function ValidarDadosDoAmbienteTrabFunc(infAmb As AmbienteTrabFuncInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True
            resultado.AddMensagem("Verifique o preencimento do(s) campo(s):")

            With infAmb
                If String.IsNullOrEmpty(.CodAmbTr_AmbTrF) Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código do ambiente de trabalho e obrigatório.")
                    resultado.Sucesso = False
                End If

                ' A company code of zero or below counts as missing, because the field is numeric.
                If .EmpObr_AmbTrF <= 0 Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código da empresa e obrigatório.")
                    resultado.Sucesso = False
                End If

                If String.IsNullOrEmpty(.CodObr_AmbTrF) Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código da obra e obrigatório.")
                    resultado.Sucesso = False
                End If
            End With

            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Fails when any risk row is linked to the environment, and succeeds otherwise. Nothing is
    ''' changed.
    ''' </summary>
    Private Function ValidarExclusaoDoAmbienteTrabFunc(infoAmb As AmbienteTrabFuncInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim ColRiscosAmbTrabFunc As New RiscoAmbTrabFunc

            resultado.Sucesso = True

            With infoAmb
                ColRiscosAmbTrabFunc = ConsultarRiscoAmbTrabFunc(infoAmb, True)

                If ColRiscosAmbTrabFunc.RowCount > 0 Then
                    resultado.AddMensagem("O registro de ambiente de trabalho por funcionário, possui fatores de riscos vinculados. Verifique.")
                    resultado.Sucesso = False
                End If
            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' After the Exclusao permission check, the environment is deleted only when no
    ''' special-condition record is linked. Its risks are deleted first, then comments keyed
    ''' "AMBIENTETRABFUNC " + Num + "-" + NumCapRH + "-" + NumExpRFun, then the row. For example,
    ''' environment 2 of CapacitacaoRH 15 under exposure 3 gives "AMBIENTETRABFUNC 2-15-3".
    ''' </summary>
    Public Function ExcluirAmbienteTrabFunc(infoAmb As AmbienteTrabFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao
            Dim ColAmbienteTrabFunc As New AmbienteTrabFunc
            Dim ColRiscosAmbTrabFunc As New RiscoAmbTrabFunc
            Dim colInsApFunc As New InsalubAposentFunc
            Dim colAmbIns As New AmbInsApoFunc

            resultado = New ResultadoExecucao
            resultado.Sucesso = True

            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)

            If validPerm.TemPermissao Then
                ' Any linked InsalubAposentFunc row blocks the whole deletion before anything is
                ' removed. The caller has to remove those condition links first.
                colInsApFunc = ConsultarInsalubAposentFuncPorAmbiente(infoAmb, False)

                If colInsApFunc.RowCount > 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Não foi possível excluir ambiente de trabalho, pois o mesmo está vinculado à registros de condições especiais (insalubridade e Aposentadoria especial)")
                    Return resultado
                End If

                ' Each risk goes through ExcluirRiscoAmbTrabFunc, which also removes that risk's
                ' equipment rows. The first failure is returned and stops the loop.
                ColRiscosAmbTrabFunc = ConsultarRiscoAmbTrabFunc(infoAmb, False)
                While Not CType(ColRiscosAmbTrabFunc.DefaultView, UAUADODB.RecordsetClass).EOF
                    resultado = ExcluirRiscoAmbTrabFunc(ColRiscosAmbTrabFunc.GetInfoData, usuarioLogado)

                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                    CType(ColRiscosAmbTrabFunc.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                End While

                'Excluindo todos os comentários associados a um registro de ambiente
                ExcluindoComentario("AMBIENTETRABFUNC " & CInt(infoAmb.Num_AmbTrF) & "-" & infoAmb.NumCapRH_AmbTrF & "-" & CInt(infoAmb.NumExpRFun_AmbTrF))

                With ColAmbienteTrabFunc
                    .Delete(infoAmb)
                End With
            Else
                resultado.AddMensagem(validPerm.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Riscos Do Ambiente Do Funcionario"

#Region "Select"

    ''' <summary>
    ''' Loads the risks of one environment with Num_RiscAmb descending, so the first row carries
    ''' that environment's highest risk number.
    ''' </summary>
    Public Function ConsultarMAXRiscoAmbTrabFunc(infoRisco As RiscoAmbTrabFuncInfo) As RiscoAmbTrabFunc
        Try
            Dim ColRiscoAmbTrabFunc As New RiscoAmbTrabFunc

            With ColRiscoAmbTrabFunc
                .Where.NumCapRH_RiscAmb.Value = infoRisco.NumCapRH_RiscAmb
                .Where.NumExpRFun_RiscAmb.Value = infoRisco.NumExpRFun_RiscAmb
                .Where.NumAmbTrF_RiscAmb.Value = infoRisco.NumAmbTrF_RiscAmb

                .Query.AddOrderBy(.ColumnNames.Num_RiscAmb, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return ColRiscoAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins TabelasESocial on both code and table type, so a risk shows up only if that code
    ''' exists under that table type. Descricao_tes supplies the risk's description.
    ''' </summary>
    Private Function MontaJoinRiscoAmbTrabFunc(blnComQuery As Boolean) As RiscoAmbTrabFunc
        Try
            Dim ColRiscoAmbTrabFunc As New RiscoAmbTrabFunc
            With ColRiscoAmbTrabFunc
                .Joins.Add("TabelasESocial", JoinParameter.enumJoinType.InnerJoin)
                .Joins("TabelasESocial").CodTes_RiscAmb.JoinColumn = "Codigo_tes"
                .Joins("TabelasESocial").TipoTabela_RiscAmb.JoinColumn = "TipoTabela_tes"

                If blnComQuery Then
                    .Query.AddResultColumn(.ColumnNames.CodTes_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.DataAltExp_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.DataAlt_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.IntConc_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.NumAmbTrF_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.NumCapRH_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.NumExpRFun_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.Num_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.TecMedicao_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.TipoTabela_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.UsrAlt_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.UtilizEPC_RiscAmb)
                    .Query.AddResultColumn(.ColumnNames.UtilizEPI_RiscAmb)

                    .Query.AddResultColumn("Codigo_tes")
                    .Query.AddResultColumn("TipoTabela_tes")
                    .Query.AddResultColumn("Descricao_tes")
                End If
            End With

            Return ColRiscoAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the environment's key onto the risk columns, with Num_AmbTrF becoming
    ''' NumAmbTrF_RiscAmb, and returns every risk of that environment.
    ''' </summary>
    Public Function ConsultarRiscoAmbTrabFunc(infoAmb As AmbienteTrabFuncInfo, Optional blnComQuery As Boolean = True) As RiscoAmbTrabFunc
        Try
            Dim ColRiscoAmbTrabFunc As New RiscoAmbTrabFunc

            ColRiscoAmbTrabFunc = MontaJoinRiscoAmbTrabFunc(blnComQuery)

            With ColRiscoAmbTrabFunc
                .Where.NumAmbTrF_RiscAmb.Value = infoAmb.Num_AmbTrF
                .Where.NumCapRH_RiscAmb.Value = infoAmb.NumCapRH_AmbTrF
                .Where.NumExpRFun_RiscAmb.Value = infoAmb.NumExpRFun_AmbTrF
                .Query.Load()
            End With

            Return ColRiscoAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters only by CapacitacaoRH and exposure, so it returns the risks of every environment
    ''' under that exposure.
    ''' </summary>
    Public Function ConsultarRiscoAmbTrabFuncPorExposicaoRisco(infoExp As ExposicaoRiscoFuncInfo, Optional blnComQuery As Boolean = True) As RiscoAmbTrabFunc
        Try
            Dim ColRiscoAmbTrabFunc As New RiscoAmbTrabFunc

            ColRiscoAmbTrabFunc = MontaJoinRiscoAmbTrabFunc(blnComQuery)

            With ColRiscoAmbTrabFunc
                .Where.NumCapRH_RiscAmb.Value = infoExp.NumCapRH_ExpRFun
                .Where.NumExpRFun_RiscAmb.Value = infoExp.Num_ExpRFun

                .Query.Load()
            End With

            Return ColRiscoAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up one risk by all four key parts.
    ''' </summary>
    Public Function ConsultarRiscoAmbTrabFuncPorChave(infoRisco As RiscoAmbTrabFuncInfo, Optional blnComQuery As Boolean = True) As RiscoAmbTrabFunc
        Try
            Dim ColRiscoAmbTrabFunc As New RiscoAmbTrabFunc

            ColRiscoAmbTrabFunc = MontaJoinRiscoAmbTrabFunc(blnComQuery)

            With ColRiscoAmbTrabFunc
                .Where.Num_RiscAmb.Value = infoRisco.Num_RiscAmb
                .Where.NumAmbTrF_RiscAmb.Value = infoRisco.NumAmbTrF_RiscAmb
                .Where.NumCapRH_RiscAmb.Value = infoRisco.NumCapRH_RiscAmb
                .Where.NumExpRFun_RiscAmb.Value = infoRisco.NumExpRFun_RiscAmb

                .Query.Load()
            End With

            Return ColRiscoAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Insert/Alter"

    ''' <summary>
    ''' Saves one risk without a transaction. The validation failure path returns before the
    ''' database is touched. AdicionarRiscoAmbTrabGeral also calls this, so copied risks pass the
    ''' same validation and permission checks.
    ''' </summary>
    Public Function GravarRiscoAmbTrabFunc(infoRisco As RiscoAmbTrabFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao

            With infoRisco
                .UsrAlt_RiscAmb = usuarioLogado
                .DataAlt_RiscAmb = Date.Now
            End With

            resultado = ValidarDadosDoRisco(infoRisco)
            If Not resultado.Sucesso Then Return resultado

            Using ColRiscoAmbTrabFunc As New RiscoAmbTrabFunc
                With ColRiscoAmbTrabFunc
                    ' The key order here is (NumAmbTrF, NumCapRH, NumExpRFun, Num_RiscAmb). It
                    ' differs from the environment's key order, so check it when editing.
                    .LoadByPrimaryKey(infoRisco.NumAmbTrF_RiscAmb, infoRisco.NumCapRH_RiscAmb, infoRisco.NumExpRFun_RiscAmb, infoRisco.Num_RiscAmb)

                    If .RowCount = 0 Then
                        validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                        If validPerm.TemPermissao Then
                            .Insert(infoRisco)
                            resultado.Sucesso = True
                        Else
                            resultado.AddMensagem(validPerm.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    Else
                        validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                        If validPerm.TemPermissao Then
                            .Alter(infoRisco)
                            resultado.Sucesso = True
                        Else
                            resultado.AddMensagem(validPerm.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    End If
                End With
            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes one risk after the Exclusao permission check. Its equipment rows are removed first
    ''' through ExcluirEpcEpiAmbTrabFunc, and the first refusal is returned before the risk row is
    ''' touched. No comments are removed for risks.
    ''' </summary>
    Public Function ExcluirRiscoAmbTrabFunc(infoRisco As RiscoAmbTrabFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao
            Dim ColEpiAmbTrabFunc As New EpcEpiAmbTrabFunc

            resultado = New ResultadoExecucao
            resultado.Sucesso = True

            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)

            If validPerm.TemPermissao Then
                Using ColRiscoAmbTrabFunc As New RiscoAmbTrabFunc
                    ' Loaded with False because only the key values are needed for each delete.
                    ColEpiAmbTrabFunc = ConsultarEpcEpiAmbTrabFunc(infoRisco, False)
                    While Not CType(ColEpiAmbTrabFunc.DefaultView, UAUADODB.RecordsetClass).EOF
                        resultado = ExcluirEpcEpiAmbTrabFunc(ColEpiAmbTrabFunc.GetInfoData, usuarioLogado)

                        If Not resultado.Sucesso Then
                            Return resultado
                        End If

                        CType(ColEpiAmbTrabFunc.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                    End While

                    With ColRiscoAmbTrabFunc
                        .Delete(infoRisco)
                    End With
                End Using
            Else
                resultado.AddMensagem(validPerm.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Validações"

    ''' <summary>
    ''' Checks three fields; each failure adds its own line, and on success the header is cleared.
    ''' </summary>
    Private Function ValidarDadosDoRisco(infoRisco As RiscoAmbTrabFuncInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True
            resultado.AddMensagem("Verifique o preencimento do(s) campo(s):")

            With infoRisco
                If String.IsNullOrEmpty(.NumAmbTrF_RiscAmb) Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código do ambiente de trabalho e obrigatório.")
                    resultado.Sucesso = False
                End If

                If String.IsNullOrEmpty(.CodTes_RiscAmb) Then
                    resultado.AddMensagem(" - O preenchimento do campo referente ao código do risco e obrigatório.")
                    resultado.Sucesso = False
                End If

                ' Only table type 7 is accepted. Risks copied from a general environment take
                ' TipoTabTes_rat, so a general risk with any other table type fails this check
                ' when copied.
                If Not .TipoTabela_RiscAmb = 7 Then
                    resultado.AddMensagem(" - O tipo do registro não pertence a tabela de risco.")
                    resultado.Sucesso = False
                End If
            End With

            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when any equipment row is linked to the risk; nothing is changed.
    ''' </summary>
    Private Function ValidarExclusaoDoRisco(infoRisco As RiscoAmbTrabFuncInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim ColEpiAmbTrabFunc As New EpcEpiAmbTrabFunc

            resultado.Sucesso = True

            With infoRisco
                ColEpiAmbTrabFunc = ConsultarEpcEpiAmbTrabFunc(infoRisco, True)

                If ColEpiAmbTrabFunc.RowCount > 0 Then
                    resultado.AddMensagem("O registro de risco, possui equipamentos vinculados. Verifique.")
                    resultado.Sucesso = False
                End If
            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Adicionar Riscos Ambientes Gerais Do Funcionario"

    ''' <summary>
    ''' Copies each risk configured for the general environment (same code, company and work) into
    ''' the new employee environment, then copies that risk's equipment. Each copied risk gets a new
    ''' sequence number within the environment.
    ''' </summary>
    Private Sub AdicionarRiscoAmbTrabGeral(infoAmbiente As AmbienteTrabFuncInfo)
        Dim colRiscoAmb As RiscoAmbienteTrabalho
        Dim gerAmbTrab As New GerAmbienteTrabalho
        Dim infoRiscoAmbTrabFunc As RiscoAmbTrabFuncInfo
        Dim infoRiscoAmb As New RiscoAmbTrabFuncInfo
        Dim colRiscoAmbTrabFunc As RiscoAmbTrabFunc
        Dim infoAmbTrab As AmbienteTrabalhoInfo

        Try
            With infoRiscoAmb
                .NumAmbTrF_RiscAmb = infoAmbiente.Num_AmbTrF
                .NumCapRH_RiscAmb = infoAmbiente.NumCapRH_AmbTrF
                .NumExpRFun_RiscAmb = infoAmbiente.NumExpRFun_AmbTrF

                ' The ConsultarMAX lookup uses only the three parent key values set just above.
                colRiscoAmbTrabFunc = ConsultarMAXRiscoAmbTrabFunc(infoRiscoAmb)

                If Not CType(colRiscoAmbTrabFunc.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    infoRiscoAmb = colRiscoAmbTrabFunc.GetInfoData
                    .Num_RiscAmb = .Num_RiscAmb + 1
                Else
                    ' When the environment has no risks yet, numbering starts at 1.
                    .Num_RiscAmb = 1
                End If
            End With

            ' Builds the environment key (code, company, work) that GerAmbienteTrabalho uses to
            ' list the configured risks.
            infoAmbTrab = New AmbienteTrabalhoInfo
            With infoAmbTrab
                .Codigo_AmbTr = infoAmbiente.CodAmbTr_AmbTrF
                .EmpObr_AmbTr = infoAmbiente.EmpObr_AmbTrF
                .CodObr_AmbTr = infoAmbiente.CodObr_AmbTrF
            End With

            colRiscoAmb = gerAmbTrab.ConsultarRiscoDoAmbienteTrabalho(infoAmbTrab)

            While Not CType(colRiscoAmb.DefaultView, UAUADODB.RecordsetClass).EOF
                infoRiscoAmbTrabFunc = New RiscoAmbTrabFuncInfo

                With infoRiscoAmbTrabFunc
                    .NumAmbTrF_RiscAmb = infoAmbiente.Num_AmbTrF
                    .NumCapRH_RiscAmb = infoAmbiente.NumCapRH_AmbTrF
                    .NumExpRFun_RiscAmb = infoAmbiente.NumExpRFun_AmbTrF
                    ' GetInfoData is read at the current row several times in the same pass, so
                    ' all three values come from the same general risk.
                    .CodTes_RiscAmb = colRiscoAmb.GetInfoData.CodTes_rat
                    .TipoTabela_RiscAmb = colRiscoAmb.GetInfoData.TipoTabTes_rat
                    .UtilizEPC_RiscAmb = colRiscoAmb.GetInfoData.UtilizEPC_rat

                    ' These four columns are set to database null rather than left at default
                    ' values.
                    .SetColumnNull(.ColumnNames.UtilizEPI_RiscAmb)
                    .SetColumnNull(.ColumnNames.IntConc_RiscAmb)
                    .SetColumnNull(.ColumnNames.TecMedicao_RiscAmb)
                    .SetColumnNull(.ColumnNames.DataAltExp_RiscAmb)

                    ' The copies take the environment's audit user and time, so they match the
                    ' environment row being inserted.
                    .DataAlt_RiscAmb = infoAmbiente.DataAlt_AmbTrF
                    .UsrAlt_RiscAmb = infoAmbiente.UsrAlt_AmbTrF
                    .Num_RiscAmb = infoRiscoAmb.Num_RiscAmb
                End With

                ' The risk is saved through the public save method, so validation and permission
                ' apply. Then its equipment is copied from the general risk row still current in
                ' colRiscoAmb.
                GravarRiscoAmbTrabFunc(infoRiscoAmbTrabFunc, infoAmbiente.UsrAlt_AmbTrF)

                AdicionarEpcEpiAmbTrabFuncGeral(infoRiscoAmbTrabFunc, colRiscoAmb.GetInfoData)

                ' The number advances after each save, so rows copied in one call are consecutive.
                ' For example, starting at 1 with three general risks gives 1, 2 and 3.
                infoRiscoAmb.Num_RiscAmb = infoRiscoAmb.Num_RiscAmb + 1

                ' MoveNext is called on the collection itself here, while the other loops call it
                ' on the recordset cast of DefaultView.
                colRiscoAmb.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Epi/Epc Do Ambiente Funcionario"

#Region "Select"

    ''' <summary>
    ''' Loads one risk's equipment with Num_EpiEpcF descending, so the first row holds that risk's
    ''' highest equipment number.
    ''' </summary>
    Public Function ConsultarMAXEpcEpiAmbTrabFunc(infoEpc As EpcEpiAmbTrabFuncInfo) As EpcEpiAmbTrabFunc
        Try
            Dim ColEpcEpiAmbTrabFunc As New EpcEpiAmbTrabFunc

            With ColEpcEpiAmbTrabFunc
                .Where.NumCapRH_EpiEpcF.Value = infoEpc.NumCapRH_EpiEpcF
                .Where.NumExpRFun_EpiEpcF.Value = infoEpc.NumExpRFun_EpiEpcF
                .Where.NumAmbTrF_EpiEpcF.Value = infoEpc.NumAmbTrF_EpiEpcF
                .Where.NumRiscAmb_EpiEpcF.Value = infoEpc.NumRiscAmb_EpiEpcF
                .Query.AddOrderBy(.ColumnNames.Num_EpiEpcF, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return ColEpcEpiAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inner join to InsumosGeral on Cod_ins, so an equipment row appears only if its code exists
    ''' there. Descr_ins supplies its description.
    ''' </summary>
    Private Function MontaJoinEpcEpiAmbTrabFunc(blnComQuery As Boolean) As EpcEpiAmbTrabFunc
        Try
            Dim ColEpcEpiAmbTrabFunc As New EpcEpiAmbTrabFunc
            With ColEpcEpiAmbTrabFunc
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").CodEqiProtec_EpiEpcF.JoinColumn = "Cod_ins"

                If blnComQuery Then
                    .Query.AddResultColumn(.ColumnNames.CodEqiProtec_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.CondFuncto_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.DataAlt_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.DescEPC_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.EficEpc_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.EficEpi_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.Higienizacao_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.MedProtecao_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.NumAmbTrF_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.NumCapRH_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.NumExpRFun_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.NumRiscAmb_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.Num_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.PeriodicTroca_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.PrzValid_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.TipoEquip_EpiEpcF)
                    .Query.AddResultColumn(.ColumnNames.UsrAlt_EpiEpcF)

                    .Query.AddResultColumn("Cod_ins")
                    .Query.AddResultColumn("Descr_ins")
                End If
            End With

            Return ColEpcEpiAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every equipment row under one risk, matched on all four parts of the risk's key.
    ''' </summary>
    Public Function ConsultarEpcEpiAmbTrabFunc(infoRisco As RiscoAmbTrabFuncInfo, Optional blnComQuery As Boolean = True) As EpcEpiAmbTrabFunc
        Try
            Dim ColEpcEpiAmbTrabFunc As New EpcEpiAmbTrabFunc

            ColEpcEpiAmbTrabFunc = MontaJoinEpcEpiAmbTrabFunc(blnComQuery)

            With ColEpcEpiAmbTrabFunc
                .Where.NumRiscAmb_EpiEpcF.Value = infoRisco.Num_RiscAmb
                .Where.NumAmbTrF_EpiEpcF.Value = infoRisco.NumAmbTrF_RiscAmb
                .Where.NumCapRH_EpiEpcF.Value = infoRisco.NumCapRH_RiscAmb
                .Where.NumExpRFun_EpiEpcF.Value = infoRisco.NumExpRFun_RiscAmb
                .Query.Load()
            End With

            Return ColEpcEpiAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up one equipment row by its five-part key.
    ''' </summary>
    Public Function ConsultarEpcEpiAmbTrabFuncPorChave(infoEpc As EpcEpiAmbTrabFuncInfo, Optional blnComQuery As Boolean = True) As EpcEpiAmbTrabFunc
        Try
            Dim ColEpcEpiAmbTrabFunc As New EpcEpiAmbTrabFunc

            ColEpcEpiAmbTrabFunc = MontaJoinEpcEpiAmbTrabFunc(blnComQuery)

            With ColEpcEpiAmbTrabFunc
                .Where.NumRiscAmb_EpiEpcF.Value = infoEpc.NumRiscAmb_EpiEpcF
                .Where.NumAmbTrF_EpiEpcF.Value = infoEpc.NumAmbTrF_EpiEpcF
                .Where.NumCapRH_EpiEpcF.Value = infoEpc.NumCapRH_EpiEpcF
                .Where.NumExpRFun_EpiEpcF.Value = infoEpc.NumExpRFun_EpiEpcF
                .Where.Num_EpiEpcF.Value = infoEpc.Num_EpiEpcF

                .Query.Load()
            End With

            Return ColEpcEpiAmbTrabFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Insert/Alter"

    ''' <summary>
    ''' Saves one equipment row without a transaction. When validation fails, the Using block still
    ''' runs but skips the lookup and the write.
    ''' </summary>
    Public Function GravarEpcEpiAmbTrabFunc(infoEPI As EpcEpiAmbTrabFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao

            With infoEPI
                .DataAlt_EpiEpcF = Date.Now
                .UsrAlt_EpiEpcF = usuarioLogado
            End With

            resultado = ValidarDadosDoEpcEpiAmbTrabFunc(infoEPI)

            Using ColEpcEpiAmbTrabFunc As New EpcEpiAmbTrabFunc
                With ColEpcEpiAmbTrabFunc
                    If resultado.Sucesso Then
                        ' The key order is (NumAmbTrF, NumCapRH, NumExpRFun, NumRiscAmb,
                        ' Num_EpiEpcF).
                        .LoadByPrimaryKey(infoEPI.NumAmbTrF_EpiEpcF, infoEPI.NumCapRH_EpiEpcF, infoEPI.NumExpRFun_EpiEpcF, infoEPI.NumRiscAmb_EpiEpcF, infoEPI.Num_EpiEpcF)

                        If .RowCount = 0 Then
                            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                            If validPerm.TemPermissao Then
                                .Insert(infoEPI)
                                resultado.Sucesso = True
                            Else
                                resultado.AddMensagem(validPerm.MensValidacao)
                                resultado.Sucesso = False
                            End If
                        Else
                            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                            If validPerm.TemPermissao Then
                                .Alter(infoEPI)
                                resultado.Sucesso = True
                            Else
                                resultado.AddMensagem(validPerm.MensValidacao)
                                resultado.Sucesso = False
                            End If
                        End If
                    End If
                End With
            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Exclusão"

    ''' <summary>
    ''' Deletes one equipment row after the Exclusao permission check. It has no children, so this
    ''' is the bottom of the delete cascade.
    ''' </summary>
    Public Function ExcluirEpcEpiAmbTrabFunc(infoEPI As EpcEpiAmbTrabFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao

            resultado.Sucesso = True

            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)

            If validPerm.TemPermissao Then
                Using ColEpcEpiAmbTrabFunc As New EpcEpiAmbTrabFunc
                    With infoEPI
                        ColEpcEpiAmbTrabFunc.Delete(infoEPI)
                    End With
                End Using
            Else
                resultado.AddMensagem(validPerm.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Validações"

    ''' <summary>
    ''' No header line is added and the messages are not cleared, so a failing result lists only the
    ''' " - " lines.
    ''' </summary>
    Private Function ValidarDadosDoEpcEpiAmbTrabFunc(infoEPI As EpcEpiAmbTrabFuncInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True

            With infoEPI
                If String.IsNullOrEmpty(.NumAmbTrF_EpiEpcF) Then
                    resultado.AddMensagem(" - O código do ambiente e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If

                If String.IsNullOrEmpty(.NumCapRH_EpiEpcF) Then
                    resultado.AddMensagem(" - O código referente ao risco do ambiente e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If

                If String.IsNullOrEmpty(.NumExpRFun_EpiEpcF) Then
                    resultado.AddMensagem(" - O código da obra e de preenchimento obrigatório.")
                    resultado.Sucesso = False
                End If
            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Adicioar Epi/Epc Geral"

    ''' <summary>
    ''' For one copied risk, copies every protective-equipment entry configured for the matching
    ''' general risk, filling either EPC or EPI columns according to the equipment's usage type.
    ''' Each copied row gets a new sequence number under that risk.
    ''' </summary>
    Private Sub AdicionarEpcEpiAmbTrabFuncGeral(infoRisco As RiscoAmbTrabFuncInfo, infoRiscoAmbTrab As RiscoAmbienteTrabalhoInfo)
        Dim colEquipProtecao As New EquipProtecaoAmbTrab
        Dim infoEpcEpiAmbTrab As EpcEpiAmbTrabFuncInfo
        Dim infoEpiAmbTrabFunc As New EpcEpiAmbTrabFuncInfo
        Dim colEpcEpiAmbTrabFunc As EpcEpiAmbTrabFunc
        Dim objGerInsumos As New GerInsumosGeral
        Dim gerEPI As New GerEquipamentoProtecao

        Try
            With infoEpiAmbTrabFunc
                .NumAmbTrF_EpiEpcF = infoRisco.NumAmbTrF_RiscAmb
                .NumCapRH_EpiEpcF = infoRisco.NumCapRH_RiscAmb
                .NumExpRFun_EpiEpcF = infoRisco.NumExpRFun_RiscAmb
                .NumRiscAmb_EpiEpcF = infoRisco.Num_RiscAmb

                colEpcEpiAmbTrabFunc = ConsultarMAXEpcEpiAmbTrabFunc(infoEpiAmbTrabFunc)

                If Not CType(colEpcEpiAmbTrabFunc.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    infoEpiAmbTrabFunc = colEpcEpiAmbTrabFunc.GetInfoData
                    .Num_EpiEpcF = .Num_EpiEpcF + 1
                Else
                    ' When the risk has no equipment yet, numbering starts at 1.
                    .Num_EpiEpcF = 1
                End If
            End With

            ' General equipment is matched on five values of the general risk: environment code,
            ' risk code, table type, company and work.
            With colEquipProtecao
                .Where.CodAmbTr_epa.Value = infoRiscoAmbTrab.CodAmbTr_rat
                .Where.CodTes_epa.Operator = WhereParameter.Operand.Equal
                .Where.CodTes_epa.Value = infoRiscoAmbTrab.CodTes_rat
                .Where.TipoTabTes_epa.Operator = WhereParameter.Operand.Equal
                .Where.TipoTabTes_epa.Value = infoRiscoAmbTrab.TipoTabTes_rat
                .Where.EmpObr_epa.Value = infoRiscoAmbTrab.EmpObr_rat
                .Where.CodObr_epa.Value = infoRiscoAmbTrab.CodObr_rat

                .Query.Load()
            End With

            While Not CType(colEquipProtecao.DefaultView, UAUADODB.RecordsetClass).EOF
                infoEpcEpiAmbTrab = New EpcEpiAmbTrabFuncInfo

                With infoEpcEpiAmbTrab
                    .NumAmbTrF_EpiEpcF = infoRisco.NumAmbTrF_RiscAmb
                    .NumRiscAmb_EpiEpcF = infoRisco.Num_RiscAmb
                    .NumCapRH_EpiEpcF = infoRisco.NumCapRH_RiscAmb
                    .NumExpRFun_EpiEpcF = infoRisco.NumExpRFun_RiscAmb
                    .CodEqiProtec_EpiEpcF = colEquipProtecao.GetInfoData.CodEqiProtec_epa
                    ' Each equipment row triggers one GerEquipamentoProtecao lookup by code. The
                    ' returned entity is cast to EquipamentoProtecao, and its UsoEquip_ep becomes
                    ' the equipment type.
                    .TipoEquip_EpiEpcF = CType(gerEPI.ConsultarEquipamentoProtecaoPorChave(.CodEqiProtec_EpiEpcF), EquipamentoProtecao).UsoEquip_ep

                    ' All eight type-specific columns start as null, and only the ones for the
                    ' detected type are filled below.
                    .SetColumnNull(.ColumnNames.EficEpc_EpiEpcF)
                    .SetColumnNull(.ColumnNames.DescEPC_EpiEpcF)
                    .SetColumnNull(.ColumnNames.EficEpi_EpiEpcF)
                    .SetColumnNull(.ColumnNames.MedProtecao_EpiEpcF)
                    .SetColumnNull(.ColumnNames.PeriodicTroca_EpiEpcF)
                    .SetColumnNull(.ColumnNames.PrzValid_EpiEpcF)
                    .SetColumnNull(.ColumnNames.CondFuncto_EpiEpcF)
                    .SetColumnNull(.ColumnNames.Higienizacao_EpiEpcF)

                    ' Type 0 fills the EPC efficacy from EficaciaEpi_epa and the description from
                    ' the insumo's Descr_ins, which is one more lookup per row.
                    If .TipoEquip_EpiEpcF = 0 Then
                        .EficEpc_EpiEpcF = colEquipProtecao.GetInfoData.EficaciaEpi_epa
                        .DescEPC_EpiEpcF = CType(objGerInsumos.ConsultarInsumosGeralPorChave(.CodEqiProtec_EpiEpcF), InsumosGeral).Descr_ins
                    End If

                    ' Type 1 fills the six EPI columns from the general equipment row. Any other
                    ' type leaves all eight columns null.
                    If .TipoEquip_EpiEpcF = 1 Then
                        .EficEpi_EpiEpcF = colEquipProtecao.GetInfoData.EficaciaEpi_epa
                        .MedProtecao_EpiEpcF = colEquipProtecao.GetInfoData.MedProtecao_epa
                        .PeriodicTroca_EpiEpcF = colEquipProtecao.GetInfoData.PeriodicTroca_epa
                        .PrzValid_EpiEpcF = colEquipProtecao.GetInfoData.PrzValid_epa
                        .CondFuncto_EpiEpcF = colEquipProtecao.GetInfoData.CondFuncto_epa
                        .Higienizacao_EpiEpcF = colEquipProtecao.GetInfoData.Higienizacao_epa
                    End If

                    .DataAlt_EpiEpcF = infoRisco.DataAlt_RiscAmb
                    .UsrAlt_EpiEpcF = infoRisco.UsrAlt_RiscAmb
                    .Num_EpiEpcF = infoEpiAmbTrabFunc.Num_EpiEpcF
                End With

                ' Saved through the public method, so the Inclusao permission check applies with
                ' the risk's audit user.
                GravarEpcEpiAmbTrabFunc(infoEpcEpiAmbTrab, infoRisco.UsrAlt_RiscAmb)

                ' The number advances after each save, so equipment copied for one risk is
                ' numbered consecutively.
                infoEpiAmbTrabFunc.Num_EpiEpcF = infoEpiAmbTrabFunc.Num_EpiEpcF + 1

                CType(colEquipProtecao.DefaultView, UAUADODB.RecordsetClass).MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

#Region "Insalubridade/Periculosidade Por Funcionario"

#Region "Select"

    ''' <summary>
    ''' Chains InsalubAposentFunc to AmbInsApoFunc, then to AmbienteTrabFunc on its three-part key,
    ''' then to AmbTrabalhoGeral. A condition linked to several environments therefore appears once
    ''' per link. With blnComQuery True, the environment name comes back with each row.
    ''' </summary>
    Private Function MontaJoinInsalubAposentFunc(blnComQuery As Boolean) As InsalubAposentFunc
        Try
            Dim condicao As JoinCondition
            Dim ColInsalubAposentFunc As New InsalubAposentFunc
            With ColInsalubAposentFunc
                .Joins.Add("AmbInsApoFunc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("AmbInsApoFunc").Num_InsApFunc.JoinColumn = "NumInsApFunc_AmbIAF"

                .Joins.Add("AmbienteTrabFunc", JoinParameter.enumJoinType.InnerJoin)
                ' The three conditions match AmbienteTrabFunc's key (Num, NumCapRH, NumExpRFun)
                ' against the link table's columns, so the link points at exactly one environment.
                condicao = .Joins("AmbienteTrabFunc").AddJoinCondition(.Joins("AmbInsApoFunc"), _AmbInsApoFunc.Parameters.NumAmbTrF_AmbIAF, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "Num_AmbTrF"
                condicao = .Joins("AmbienteTrabFunc").AddJoinCondition(.Joins("AmbInsApoFunc"), _AmbInsApoFunc.Parameters.NumCapRH_AmbIAF, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "NumCapRH_AmbTrF"
                condicao = .Joins("AmbienteTrabFunc").AddJoinCondition(.Joins("AmbInsApoFunc"), _AmbInsApoFunc.Parameters.NumExpRFun_AmbIAF, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "NumExpRFun_AmbTrF"

                .Joins.Add("AmbTrabalhoGeral", JoinParameter.enumJoinType.InnerJoin)
                condicao = .Joins("AmbTrabalhoGeral").AddJoinCondition(.Joins("AmbienteTrabFunc"), _AmbienteTrabFunc.Parameters.CodAmbTr_AmbTrF, WhereParameter.Operand.Equal)
                condicao.JoinColumn = "CodAmbTr_ambTraGer"

                If blnComQuery Then
                    .Query.AddResultColumn(.ColumnNames.Anexos_InsApFunc)
                    .Query.AddResultColumn(.ColumnNames.AposentEsp_InsApFunc)
                    .Query.AddResultColumn(.ColumnNames.DataAlt_InsApFunc)
                    .Query.AddResultColumn(.ColumnNames.DataInicio_InsApFunc)
                    .Query.AddResultColumn(.ColumnNames.DataTermino_InsApFunc)
                    .Query.AddResultColumn(.ColumnNames.InsalPeric_InsApFunc)
                    .Query.AddResultColumn(.ColumnNames.Num_InsApFunc)
                    .Query.AddResultColumn(.ColumnNames.UsrAlt_InsApFunc)
                    .Query.AddResultColumn("NumInsApFunc_AmbIAF")
                    .Query.AddResultColumn("NumAmbTrF_AmbIAF")
                    .Query.AddResultColumn("NumCapRH_AmbIAF")
                    .Query.AddResultColumn("NumExpRFun_AmbIAF")
                    .Query.AddResultColumn("NumCapRH_AmbTrF")
                    .Query.AddResultColumn("NumExpRFun_AmbTrF")
                    .Query.AddResultColumn("Num_AmbTrF")
                    .Query.AddResultColumn("CodAmbTr_AmbTrF")
                    .Query.AddResultColumn("Nome_ambTraGer")
                End If
            End With

            Return ColInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters only by Num_InsApFunc, but the joins still produce one row per linked environment.
    ''' </summary>
    Public Function ConsultarInsalubAposentFunc(infoFunc As InsalubAposentFuncInfo, Optional blnComQuery As Boolean = True) As InsalubAposentFunc
        Try
            Dim ColInsalubAposentFunc As New InsalubAposentFunc

            ColInsalubAposentFunc = MontaJoinInsalubAposentFunc(blnComQuery)

            With ColInsalubAposentFunc
                .Where.Num_InsApFunc.Value = infoFunc.Num_InsApFunc
                .Query.Load()
            End With

            Return ColInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The filters target AmbInsApoFunc columns. They are set on a separate AmbInsApoFunc object,
    ''' with UseParameter off, and attached with AddWhereParemeter. Results are ordered by condition
    ''' number ascending.
    ''' </summary>
    Public Function ConsultarInsalubAposentFuncPorExpRisco(infoExp As ExposicaoRiscoFuncInfo, Optional blnComQuery As Boolean = True) As InsalubAposentFunc
        Try
            Dim ColInsalubAposentFunc As New InsalubAposentFunc
            Dim ColAmbInsApoFunc As New AmbInsApoFunc

            ColInsalubAposentFunc = MontaJoinInsalubAposentFunc(blnComQuery)

            With ColInsalubAposentFunc
                ColAmbInsApoFunc.Where.NumCapRH_AmbIAF.Value = infoExp.NumCapRH_ExpRFun
                ColAmbInsApoFunc.Where.NumCapRH_AmbIAF.UseParameter = False
                .Query.AddWhereParemeter(ColAmbInsApoFunc.Where.NumCapRH_AmbIAF)

                ColAmbInsApoFunc.Where.NumExpRFun_AmbIAF.Value = infoExp.Num_ExpRFun
                ColAmbInsApoFunc.Where.NumExpRFun_AmbIAF.UseParameter = False
                .Query.AddWhereParemeter(ColAmbInsApoFunc.Where.NumExpRFun_AmbIAF)

                .Query.AddOrderBy(.ColumnNames.Num_InsApFunc, WhereParameter.Dir.ASC)
            End With

            With ColInsalubAposentFunc.Query
                .Load()
            End With

            Return ColInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the period queries, both flags are always filtered: False becomes 0, not "any". For
    ''' example, blnInsalub True and blnAposent False match only rows with InsalPeric 1 and
    ''' AposentEsp 0 that start exactly at dataInicio.
    ''' </summary>
    Public Function ConsultarInsalubAposentFuncPorExpRisco_DataInicio(numeroCapRH As Integer, numeroExpo As Integer, blnInsalub As Boolean, blnAposent As Boolean, dataInicio As DateTime, Optional blnComQuery As Boolean = True) As InsalubAposentFunc
        Try
            Dim ColInsalubAposentFunc As New InsalubAposentFunc
            Dim ColAmbInsApoFunc As New AmbInsApoFunc

            ColInsalubAposentFunc = MontaJoinInsalubAposentFunc(blnComQuery)

            With ColInsalubAposentFunc
                ColAmbInsApoFunc.Where.NumCapRH_AmbIAF.Value = numeroCapRH
                ColAmbInsApoFunc.Where.NumCapRH_AmbIAF.UseParameter = False
                .Query.AddWhereParemeter(ColAmbInsApoFunc.Where.NumCapRH_AmbIAF)

                ColAmbInsApoFunc.Where.NumExpRFun_AmbIAF.Value = numeroExpo
                ColAmbInsApoFunc.Where.NumExpRFun_AmbIAF.UseParameter = False
                .Query.AddWhereParemeter(ColAmbInsApoFunc.Where.NumExpRFun_AmbIAF)

                .Where.InsalPeric_InsApFunc.Value = IIf(blnInsalub = True, 1, 0)
                .Where.AposentEsp_InsApFunc.Value = IIf(blnAposent = True, 1, 0)
                .Where.DataInicio_InsApFunc.Value = dataInicio

                .Query.AddOrderBy(.ColumnNames.Num_InsApFunc, WhereParameter.Dir.ASC)
            End With

            ColInsalubAposentFunc.Query.Load()

            Return ColInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters on the joined AmbienteTrabFunc key, so it returns the conditions linked to one
    ''' environment. ExcluirAmbienteTrabFunc uses it to block deletion.
    ''' </summary>
    Public Function ConsultarInsalubAposentFuncPorAmbiente(infoAmb As AmbienteTrabFuncInfo, Optional blnComQuery As Boolean = True) As InsalubAposentFunc
        Try
            Dim ColInsalubAposentFunc As New InsalubAposentFunc
            Dim colAmbienteTrabFunc As New AmbienteTrabFunc

            ColInsalubAposentFunc = MontaJoinInsalubAposentFunc(blnComQuery)

            With ColInsalubAposentFunc
                colAmbienteTrabFunc.Where.NumCapRH_AmbTrF.Value = infoAmb.NumCapRH_AmbTrF
                colAmbienteTrabFunc.Where.NumCapRH_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.NumCapRH_AmbTrF)

                colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF.Value = infoAmb.NumExpRFun_AmbTrF
                colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF)

                colAmbienteTrabFunc.Where.Num_AmbTrF.Value = infoAmb.Num_AmbTrF
                colAmbienteTrabFunc.Where.Num_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.Num_AmbTrF)
            End With

            ColInsalubAposentFunc.Query.Load()

            Return ColInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each flag is filtered only when it equals 1, so a flag of 0 means "any". Results are sorted
    ''' by start date descending, so the first row is the latest period for that CapacitacaoRH and
    ''' exposure.
    ''' </summary>
    Public Function ConsultarInsalubAposentFuncPorPeriodo(infoFunc As InsalubAposentFuncInfo, infoAmb As AmbienteTrabFuncInfo) As InsalubAposentFunc
        Try
            Dim ColInsalubAposentFunc As New InsalubAposentFunc
            Dim colAmbienteTrabFunc As New AmbienteTrabFunc

            ColInsalubAposentFunc = MontaJoinInsalubAposentFunc(False)

            With ColInsalubAposentFunc
                colAmbienteTrabFunc.Where.NumCapRH_AmbTrF.Value = infoAmb.NumCapRH_AmbTrF
                colAmbienteTrabFunc.Where.NumCapRH_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.NumCapRH_AmbTrF)

                colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF.Value = infoAmb.NumExpRFun_AmbTrF
                colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF)

                If infoFunc.InsalPeric_InsApFunc = 1 Then
                    .Where.InsalPeric_InsApFunc.Value = infoFunc.InsalPeric_InsApFunc
                End If

                If infoFunc.AposentEsp_InsApFunc = 1 Then
                    .Where.AposentEsp_InsApFunc.Value = infoFunc.AposentEsp_InsApFunc
                End If

                .Query.AddOrderBy(.ColumnNames.DataInicio_InsApFunc, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return ColInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as the period query, but limited to conditions whose end date is null, meaning periods
    ''' still open.
    ''' </summary>
    Public Function ConsultarInsalubAposentFuncPorDataTerminoVazio(infoFunc As InsalubAposentFuncInfo, infoAmb As AmbienteTrabFuncInfo) As InsalubAposentFunc
        Try
            Dim colInsalubAposentFunc As New InsalubAposentFunc
            Dim colAmbienteTrabFunc As New AmbienteTrabFunc

            colInsalubAposentFunc = MontaJoinInsalubAposentFunc(False)

            With colInsalubAposentFunc
                colAmbienteTrabFunc.Where.NumCapRH_AmbTrF.Value = infoAmb.NumCapRH_AmbTrF
                colAmbienteTrabFunc.Where.NumCapRH_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.NumCapRH_AmbTrF)

                colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF.Value = infoAmb.NumExpRFun_AmbTrF
                colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF)

                If infoFunc.InsalPeric_InsApFunc = 1 Then
                    .Where.InsalPeric_InsApFunc.Value = infoFunc.InsalPeric_InsApFunc
                End If

                If infoFunc.AposentEsp_InsApFunc = 1 Then
                    .Where.AposentEsp_InsApFunc.Value = infoFunc.AposentEsp_InsApFunc
                End If

                .Where.DataTermino_InsApFunc.Operator = WhereParameter.Operand.IS_NULL
                .Where.DataTermino_InsApFunc.Value = WhereParameter.Operand.IS_NULL

                .Query.AddOrderBy(.ColumnNames.DataInicio_InsApFunc, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return colInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same filters as the period query, without the end-date condition or any ordering. The flag
    ''' conditions also have UseParameter turned off.
    ''' </summary>
    Public Function ConsultarInsalubAposentFunc_GERAL(infoFunc As InsalubAposentFuncInfo, infoAmb As AmbienteTrabFuncInfo) As InsalubAposentFunc
        Try
            Dim colInsalubAposentFunc As New InsalubAposentFunc
            Dim colAmbienteTrabFunc As New AmbienteTrabFunc

            colInsalubAposentFunc = MontaJoinInsalubAposentFunc(False)

            With colInsalubAposentFunc
                colAmbienteTrabFunc.Where.NumCapRH_AmbTrF.Value = infoAmb.NumCapRH_AmbTrF
                colAmbienteTrabFunc.Where.NumCapRH_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.NumCapRH_AmbTrF)

                colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF.Value = infoAmb.NumExpRFun_AmbTrF
                colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF.UseParameter = False
                .Query.AddWhereParemeter(colAmbienteTrabFunc.Where.NumExpRFun_AmbTrF)

                If infoFunc.InsalPeric_InsApFunc = 1 Then
                    .Where.InsalPeric_InsApFunc.Value = infoFunc.InsalPeric_InsApFunc
                    .Where.InsalPeric_InsApFunc.UseParameter = False
                End If

                If infoFunc.AposentEsp_InsApFunc = 1 Then
                    .Where.AposentEsp_InsApFunc.Value = infoFunc.AposentEsp_InsApFunc
                    .Where.AposentEsp_InsApFunc.UseParameter = False
                End If

                .Query.Load()
            End With

            Return colInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds which existing condition number to reuse. If the latest period matching the flags
    ''' starts on the same date as infoInsApos, its Num_InsApFunc is copied. With no matching rows
    ''' the number becomes 0, and otherwise the number already on infoInsApos is kept. For example,
    ''' a latest row numbered 5 with an equal start date gives NumIns 5. infoInsApos itself is also
    ''' changed.
    ''' </summary>
    Public Function RetornaNumInsalubAposentFunc(infoInsApos As InsalubAposentFuncInfo, infoAmb As AmbienteTrabFuncInfo, ByRef NumIns As Integer) As ResultadoExecucao
        Try
            Dim colInsalubAposentFunc As New InsalubAposentFunc
            Dim infoInsalubAposentFunc As InsalubAposentFuncInfo
            Dim resultado As ResultadoExecucao

            resultado = New ResultadoExecucao
            resultado.Sucesso = True

            colInsalubAposentFunc = ConsultarInsalubAposentFuncPorPeriodo(infoInsApos, infoAmb)
            If Not CType(colInsalubAposentFunc.DefaultView, UAUADODB.RecordsetClass).EOF Then
                infoInsalubAposentFunc = colInsalubAposentFunc.GetInfoData

                If infoInsApos.DataInicio_InsApFunc = infoInsalubAposentFunc.DataInicio_InsApFunc Then
                    infoInsApos.Num_InsApFunc = infoInsalubAposentFunc.Num_InsApFunc
                End If
            Else
                infoInsApos.Num_InsApFunc = 0
            End If

            NumIns = infoInsApos.Num_InsApFunc

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each part of the link key is filtered only when set, so zero parts widen the search.
    ''' </summary>
    Public Function ConsultarInsalubAposentFuncPorAmbInsApoFunc(infoAmb As AmbInsApoFuncInfo, Optional blnComQuery As Boolean = True) As InsalubAposentFunc
        Try
            Dim colInsalubAposentFunc As New InsalubAposentFunc
            Dim colAmbInsApoFunc As New AmbInsApoFunc

            colInsalubAposentFunc = MontaJoinInsalubAposentFunc(blnComQuery)

            With colInsalubAposentFunc
                If infoAmb.NumCapRH_AmbIAF > 0 Then
                    colAmbInsApoFunc.Where.NumCapRH_AmbIAF.Value = infoAmb.NumCapRH_AmbIAF
                    colAmbInsApoFunc.Where.NumCapRH_AmbIAF.UseParameter = False
                    .Query.AddWhereParemeter(colAmbInsApoFunc.Where.NumCapRH_AmbIAF)
                End If

                ' For an Integer, Nothing equals 0, so this test accepts negative values, unlike
                ' the other > 0 tests.
                If infoAmb.NumExpRFun_AmbIAF <> Nothing Then
                    colAmbInsApoFunc.Where.NumExpRFun_AmbIAF.Value = infoAmb.NumExpRFun_AmbIAF
                    colAmbInsApoFunc.Where.NumExpRFun_AmbIAF.UseParameter = False
                    .Query.AddWhereParemeter(colAmbInsApoFunc.Where.NumExpRFun_AmbIAF)
                End If

                If infoAmb.NumAmbTrF_AmbIAF > 0 Then
                    colAmbInsApoFunc.Where.NumAmbTrF_AmbIAF.Value = infoAmb.NumAmbTrF_AmbIAF
                    colAmbInsApoFunc.Where.NumAmbTrF_AmbIAF.UseParameter = False
                    .Query.AddWhereParemeter(colAmbInsApoFunc.Where.NumAmbTrF_AmbIAF)
                End If

                If infoAmb.NumInsApFunc_AmbIAF > 0 Then
                    colAmbInsApoFunc.Where.NumInsApFunc_AmbIAF.Value = infoAmb.NumInsApFunc_AmbIAF
                    colAmbInsApoFunc.Where.NumInsApFunc_AmbIAF.UseParameter = False
                    .Query.AddWhereParemeter(colAmbInsApoFunc.Where.NumInsApFunc_AmbIAF)
                End If
            End With


            colInsalubAposentFunc.Query.Load()

            Return colInsalubAposentFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each argument filters only when above zero. With all four at zero, the whole link table is
    ''' loaded.
    ''' </summary>
    Public Function ConsultarAmbInsApoFunc(NumInsApFunc As Integer, NumCapRh As Integer, NumAmbTrF As Integer, NumExpRFun As Integer) As AmbInsApoFunc
        Try
            Dim colAmbInsApoFunc As New AmbInsApoFunc

            With colAmbInsApoFunc
                If NumInsApFunc > 0 Then
                    .Where.NumInsApFunc_AmbIAF.Value = NumInsApFunc
                End If
                If NumCapRh > 0 Then
                    .Where.NumCapRH_AmbIAF.Value = NumCapRh
                End If
                If NumAmbTrF > 0 Then
                    .Where.NumAmbTrF_AmbIAF.Value = NumAmbTrF
                End If
                If NumExpRFun > 0 Then
                    .Where.NumExpRFun_AmbIAF.Value = NumExpRFun
                End If

                .Query.Load()
            End With

            Return colAmbInsApoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the condition links of one environment, matched on all three parts of its key.
    ''' </summary>
    Public Function ConsultarAmbInsApoFuncPorAmbiente(infoAmb As AmbienteTrabFuncInfo) As AmbInsApoFunc
        Try
            Dim colAmbInsApoFunc As New AmbInsApoFunc

            With colAmbInsApoFunc

                .Where.NumCapRH_AmbIAF.Value = infoAmb.NumCapRH_AmbTrF

                .Where.NumAmbTrF_AmbIAF.Value = infoAmb.Num_AmbTrF

                .Where.NumExpRFun_AmbIAF.Value = infoAmb.NumExpRFun_AmbTrF

                .Query.Load()
            End With

            Return colAmbInsApoFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Insert/Alter"

    ''' <summary>
    ''' Inserts or updates one condition in the thread's transaction. The same flow applies: stamp,
    ''' validate, begin, look up by Num_InsApFunc, choose Insert or Alter by permission, then commit
    ''' on success or roll back.
    ''' </summary>
    Public Function GravarInsalubAposentFunc(infoInsApos As InsalubAposentFuncInfo, infoAmbTrab As AmbienteTrabFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Dim colInsalubAposentFunc As New InsalubAposentFunc
        Dim UsrPermissao As New GerPermissoes
        Dim validPerm As New ValidadePermissao
        Dim numeroResp As Integer = 0
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim resultado As ResultadoExecucao

        Try
            With infoInsApos
                .UsrAlt_InsApFunc = usuarioLogado
                .DataAlt_InsApFunc = Date.Now
            End With

            resultado = ValidarDadosInsalubAposentFunc(infoInsApos)

            transacao.BeginTransaction()

            With colInsalubAposentFunc
                If resultado.Sucesso Then
                    ' The row is found by Num_InsApFunc alone. If no row with that number exists,
                    ' the record is inserted; otherwise it is altered.
                    .LoadByPrimaryKey(infoInsApos.Num_InsApFunc)

                    If .RowCount = 0 Then
                        validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                        If validPerm.TemPermissao Then
                            .Insert(infoInsApos)
                            resultado.Sucesso = True
                        Else
                            resultado.AddMensagem(validPerm.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    Else
                        validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                        If validPerm.TemPermissao Then
                            .Alter(infoInsApos)
                            resultado.Sucesso = True
                        Else
                            resultado.AddMensagem(validPerm.MensValidacao)
                            resultado.Sucesso = False
                        End If
                    End If
                End If
            End With

            If resultado.Sucesso Then
                transacao.CommitTransaction()
            Else
                transacao.RollbackTransaction()
            End If

            Return resultado
        Catch ex As Exception
            ' Rolls back, then Throw rethrows with the original stack trace.
            transacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds a link between a condition and an environment unless the same four-part key already
    ''' exists. There is no permission check here, and an existing link counts as success too.
    ''' </summary>
    Public Function InserirAmbInsApoFunc(infoFunc As AmbInsApoFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Dim colAmbInsApoFunc As New AmbInsApoFunc
        Dim resultado As ResultadoExecucao

        Try
            resultado = New ResultadoExecucao
            resultado.Sucesso = True

            With colAmbInsApoFunc
                ' Key order: (NumAmbTrF, NumCapRH, NumExpRFun, NumInsApFunc).
                .LoadByPrimaryKey(infoFunc.NumAmbTrF_AmbIAF, infoFunc.NumCapRH_AmbIAF, infoFunc.NumExpRFun_AmbIAF, infoFunc.NumInsApFunc_AmbIAF)

                If .RowCount = 0 Then
                    .Insert(infoFunc)
                End If

                resultado.Sucesso = True
            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes one link row after the Exclusao permission check; the condition itself is left in
    ''' place.
    ''' </summary>
    Public Function ExcluirAmbInsApoFunc(infoFunc As AmbInsApoFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao

            resultado.Sucesso = True

            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)

            If validPerm.TemPermissao Then
                Using colAmbInsApoFunc As New AmbInsApoFunc
                    With infoFunc
                        colAmbInsApoFunc.Delete(infoFunc)
                    End With
                End Using
            Else
                resultado.AddMensagem(validPerm.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Validações"

    ''' <summary>
    ''' Same date rules as the exposure validation: a midnight-only start date counts as missing,
    ''' and an empty end date is stored as null on infoFunc.
    ''' </summary>
    Private Function ValidarDadosInsalubAposentFunc(infoFunc As InsalubAposentFuncInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True
            resultado.AddMensagem("Verifique o preencimento do(s) campo(s):")

            With infoFunc
                If .DataInicio_InsApFunc = CDate("#12:00:00 AM#") Then
                    resultado.AddMensagem(" - A data de início e de preenchimento obrigatório. ")
                    resultado.Sucesso = False
                End If

                If .IsColumnNull(.ColumnNames.DataTermino_InsApFunc) OrElse .GetValueColumn(.ColumnNames.DataTermino_InsApFunc) = Date.MinValue Then
                    .SetColumnNull(.ColumnNames.DataTermino_InsApFunc)
                End If
            End With

            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails whenever ConsultarInsalubAposentFunc finds any row for the condition's number.
    ''' </summary>
    Private Function ValidarExclusaoInsalubAposentFunc(infoFunc As InsalubAposentFuncInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim ColInsalubAposentFunc As InsalubAposentFunc

            ColInsalubAposentFunc = ConsultarInsalubAposentFunc(infoFunc, True)

            With resultado
                .Sucesso = True

                If ColInsalubAposentFunc.RowCount > 0 Then
                    .AddMensagem("Não foi possível excluir a condição. ")
                    .Sucesso = False
                End If
            End With

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Excluir Insalub | Aposent Funcionario "

    ''' <summary>
    ''' Removes the links between the condition and the environment given by infoAmbIns, then
    ''' deletes the condition only if no link remains anywhere. For example, a condition linked to
    ''' environments 1 and 2, deleted from environment 1, keeps its row until environment 2's link
    ''' is also removed.
    ''' </summary>
    Public Function ExcluirInsalubAposentFunc(infoFunc As InsalubAposentFuncInfo, infoAmbIns As AmbInsApoFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao
            Dim ColAmbInsApoFunc As AmbInsApoFunc

            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)

            If validPerm.TemPermissao Then
                Using colInsalubAposentFunc As New InsalubAposentFunc
                    ' Zero values in infoAmbIns leave that key part unfiltered, because
                    ' ConsultarAmbInsApoFunc skips them.
                    ColAmbInsApoFunc = ConsultarAmbInsApoFunc(infoFunc.Num_InsApFunc, infoAmbIns.NumCapRH_AmbIAF, infoAmbIns.NumAmbTrF_AmbIAF, infoAmbIns.NumExpRFun_AmbIAF)
                    While Not CType(ColAmbInsApoFunc.DefaultView, UAUADODB.RecordsetClass).EOF
                        resultado = ExcluirAmbInsApoFunc(ColAmbInsApoFunc.GetInfoData, usuarioLogado)

                        If Not resultado.Sucesso Then
                            Return resultado
                        End If

                        CType(ColAmbInsApoFunc.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                    End While

                    ' This second lookup filters by condition number only, to check for links left
                    ' under other environments.
                    ColAmbInsApoFunc = ConsultarAmbInsApoFunc(infoFunc.Num_InsApFunc, 0, 0, 0)
                    If ColAmbInsApoFunc.RowCount = 0 Then
                        'Excluindo todos os comentários associados a um registro de ambiente
                        ExcluindoComentario("INSALUBAPOSENTFUNC " & infoFunc.Num_InsApFunc)

                        ' The condition row goes last, after its comments under key
                        ' "INSALUBAPOSENTFUNC " + Num, such as "INSALUBAPOSENTFUNC 7".
                        colInsalubAposentFunc.Delete(infoFunc)
                    End If
                End Using

                ' Reports success even when other links kept the condition row in place.
                resultado.Sucesso = True
            Else
                resultado.AddMensagem(validPerm.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Responsavel Pelas Informacoes Do Funcionario"

#Region "Select"

    ''' <summary>
    ''' Loads the responsible-person rows of one exposure with Num_ResAmbTr descending, so the first
    ''' row holds the highest number.
    ''' </summary>
    Public Function ConsultarMAXRespAmbTrab(infoFunc As RespAmbTrabInfo) As RespAmbTrab
        Try
            Dim colRespAmbTrab As New RespAmbTrab

            With colRespAmbTrab
                .Where.NumExpRFun_ResAmbTr.Value = infoFunc.NumExpRFun_ResAmbTr
                .Where.NumCapRH_ResAmbTr.Value = infoFunc.NumCapRH_ResAmbTr

                .Query.AddOrderBy(.ColumnNames.Num_ResAmbTr, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return colRespAmbTrab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inner joins ExposicaoRiscoFunc on both key parts, and Pessoas on CodResp_ResAmbTr so
    ''' Nome_pes is available. A row without a matching exposure or person does not appear.
    ''' </summary>
    Private Function MontaJoinRespAmbTrab(blnComQuery As Boolean) As RespAmbTrab
        Try
            Dim ColRespAmbTrab As New RespAmbTrab
            With ColRespAmbTrab
                .Joins.Add("ExposicaoRiscoFunc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ExposicaoRiscoFunc").NumExpRFun_ResAmbTr.JoinColumn = "Num_ExpRFun"
                .Joins("ExposicaoRiscoFunc").NumCapRH_ResAmbTr.JoinColumn = "NumCapRH_ExpRFun"
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").CodResp_ResAmbTr.JoinColumn = "Cod_pes"

                If blnComQuery Then
                    .Query.AddResultColumn(.ColumnNames.CodResp_ResAmbTr)
                    .Query.AddResultColumn(.ColumnNames.DataAlt_ResAmbTr)
                    .Query.AddResultColumn(.ColumnNames.DataInicio_ResAmbTr)
                    .Query.AddResultColumn(.ColumnNames.DataTermino_ResAmbTr)
                    .Query.AddResultColumn(.ColumnNames.NisResp_ResAmbTr)
                    .Query.AddResultColumn(.ColumnNames.NumCapRH_ResAmbTr)
                    .Query.AddResultColumn(.ColumnNames.NumExpRFun_ResAmbTr)
                    .Query.AddResultColumn(.ColumnNames.Num_ResAmbTr)
                    .Query.AddResultColumn(.ColumnNames.UsrAlt_ResAmbTr)
                    .Query.AddResultColumn("Cod_pes")
                    .Query.AddResultColumn("Nome_pes")
                End If
            End With

            Return ColRespAmbTrab

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up one responsible-person row by its three-part key.
    ''' </summary>
    Public Function ConsultarRespAmbTrabPorChave(infoFunc As RespAmbTrabInfo, Optional blnComQuery As Boolean = True) As RespAmbTrab
        Try
            Dim colRespAmbTrab As New RespAmbTrab

            colRespAmbTrab = MontaJoinRespAmbTrab(blnComQuery)

            With colRespAmbTrab
                .Where.NumCapRH_ResAmbTr.Value = infoFunc.NumCapRH_ResAmbTr
                .Where.NumExpRFun_ResAmbTr.Value = infoFunc.NumExpRFun_ResAmbTr
                .Where.Num_ResAmbTr.Value = infoFunc.Num_ResAmbTr

                .Query.Load()
            End With

            Return colRespAmbTrab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every responsible-person row of one exposure; Num_ResAmbTr is not filtered.
    ''' </summary>
    Public Function ConsultarRespAmbTrab(infoFunc As RespAmbTrabInfo, Optional blnComQuery As Boolean = True) As RespAmbTrab
        Try
            Dim colRespAmbTrab As New RespAmbTrab

            colRespAmbTrab = MontaJoinRespAmbTrab(blnComQuery)

            With colRespAmbTrab
                .Where.NumCapRH_ResAmbTr.Value = infoFunc.NumCapRH_ResAmbTr
                .Where.NumExpRFun_ResAmbTr.Value = infoFunc.NumExpRFun_ResAmbTr

                .Query.Load()
            End With

            Return colRespAmbTrab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same result as ConsultarRespAmbTrab, but keyed from an exposure object. The exposure delete
    ''' cascade uses it.
    ''' </summary>
    Public Function ConsultarRespAmbTrabPorExpRisco(infoExp As ExposicaoRiscoFuncInfo, Optional blnComQuery As Boolean = True) As RespAmbTrab
        Try
            Dim colRespAmbTrab As New RespAmbTrab

            colRespAmbTrab = MontaJoinRespAmbTrab(blnComQuery)

            With colRespAmbTrab
                .Where.NumCapRH_ResAmbTr.Value = infoExp.NumCapRH_ExpRFun
                .Where.NumExpRFun_ResAmbTr.Value = infoExp.Num_ExpRFun

                .Query.Load()
            End With

            Return colRespAmbTrab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists one person's responsibility periods within an exposure, latest start first.
    ''' RetornaNumRespAmbTrab reads only the first row.
    ''' </summary>
    Public Function ConsultarRespAmbTrabPorPessoaPeriodo(infoResp As RespAmbTrabInfo) As RespAmbTrab
        Try
            Dim colRespAmbTrab As New RespAmbTrab

            colRespAmbTrab = MontaJoinRespAmbTrab(False)

            With colRespAmbTrab
                .Where.CodResp_ResAmbTr.Value = infoResp.CodResp_ResAmbTr
                .Where.NumCapRH_ResAmbTr.Value = infoResp.NumCapRH_ResAmbTr
                .Where.NumExpRFun_ResAmbTr.Value = infoResp.NumExpRFun_ResAmbTr

                .Query.AddOrderBy(.ColumnNames.DataInicio_ResAmbTr, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return colRespAmbTrab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same as the period query, limited to periods whose end date is null.
    ''' </summary>
    Public Function ConsultarRespAmbTrabPorPessoaDataTerminoVazio(infoResp As RespAmbTrabInfo) As RespAmbTrab
        Try
            Dim colRespAmbTrab As New RespAmbTrab

            colRespAmbTrab = MontaJoinRespAmbTrab(False)

            With colRespAmbTrab
                .Where.CodResp_ResAmbTr.Value = infoResp.CodResp_ResAmbTr
                .Where.NumCapRH_ResAmbTr.Value = infoResp.NumCapRH_ResAmbTr
                .Where.NumExpRFun_ResAmbTr.Value = infoResp.NumExpRFun_ResAmbTr

                .Where.DataTermino_ResAmbTr.Operator = WhereParameter.Operand.IS_NULL
                .Where.DataTermino_ResAmbTr.Value = WhereParameter.Operand.IS_NULL

                .Query.AddOrderBy(.ColumnNames.DataInicio_ResAmbTr, WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return colRespAmbTrab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same three filters with UseParameter off, with no ordering and no end-date condition.
    ''' </summary>
    Public Function ConsultarRespAmbTrabPorPessoa_GERAL(infoResp As RespAmbTrabInfo) As RespAmbTrab
        Try
            Dim colRespAmbTrab As New RespAmbTrab

            colRespAmbTrab = MontaJoinRespAmbTrab(False)

            With colRespAmbTrab
                .Where.CodResp_ResAmbTr.Value = infoResp.CodResp_ResAmbTr
                .Where.CodResp_ResAmbTr.UseParameter = False
                .Where.NumCapRH_ResAmbTr.Value = infoResp.NumCapRH_ResAmbTr
                .Where.NumCapRH_ResAmbTr.UseParameter = False
                .Where.NumExpRFun_ResAmbTr.Value = infoResp.NumExpRFun_ResAmbTr
                .Where.NumExpRFun_ResAmbTr.UseParameter = False

                .Query.Load()
            End With

            Return colRespAmbTrab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' If the person's latest period in this exposure starts on the same date as infoResp, that
    ''' row's Num_ResAmbTr is copied into infoResp and into NumResp. In every other case, NumResp
    ''' returns the number infoResp already carried.
    ''' </summary>
    Public Function RetornaNumRespAmbTrab(infoResp As RespAmbTrabInfo, ByRef NumResp As Integer) As ResultadoExecucao
        Try
            Dim colRespAmbTrab As New RespAmbTrab
            Dim infoRespAmbTrab As RespAmbTrabInfo
            Dim resultado As ResultadoExecucao
            Dim gerarResp As Boolean = False

            resultado = New ResultadoExecucao
            resultado.Sucesso = True

            colRespAmbTrab = ConsultarRespAmbTrabPorPessoaPeriodo(infoResp)
            If Not CType(colRespAmbTrab.DefaultView, UAUADODB.RecordsetClass).EOF Then
                infoRespAmbTrab = colRespAmbTrab.GetInfoData

                If infoRespAmbTrab.DataInicio_ResAmbTr = infoResp.DataInicio_ResAmbTr Then
                    infoResp.Num_ResAmbTr = infoRespAmbTrab.Num_ResAmbTr
                ElseIf infoRespAmbTrab.DataInicio_ResAmbTr > infoResp.DataInicio_ResAmbTr Then
                    If Not infoRespAmbTrab.IsColumnNull(infoRespAmbTrab.ColumnNames.DataTermino_ResAmbTr) Then
                        If Not infoRespAmbTrab.Num_ResAmbTr = infoResp.Num_ResAmbTr Then
                            infoResp.Num_ResAmbTr = infoResp.Num_ResAmbTr
                        End If
                    End If
                End If
            End If

            NumResp = infoResp.Num_ResAmbTr

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Insert/Alter"

    ''' <summary>
    ''' Unlike the exposure save, validation failure returns before the transaction starts. Only the
    ''' permission branch can lead to a rollback.
    ''' </summary>
    Public Function GravarRespAmbTrab(infoResp As RespAmbTrabInfo, usuarioLogado As String) As ResultadoExecucao
        Dim colRespAmbTrab As New RespAmbTrab
        Dim UsrPermissao As New GerPermissoes
        Dim validPerm As New ValidadePermissao
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim resultado As ResultadoExecucao

        Try
            With infoResp
                .UsrAlt_ResAmbTr = usuarioLogado
                .DataAlt_ResAmbTr = Date.Now
            End With

            resultado = ValidarDadosRespAmbTrab(infoResp)
            If Not resultado.Sucesso Then Return resultado

            transacao.BeginTransaction()

            With colRespAmbTrab
                ' Key order: (NumCapRH, NumExpRFun, Num_ResAmbTr).
                .LoadByPrimaryKey(infoResp.NumCapRH_ResAmbTr, infoResp.NumExpRFun_ResAmbTr, infoResp.Num_ResAmbTr)

                If .RowCount = 0 Then
                    validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                    If validPerm.TemPermissao Then
                        .Insert(infoResp)
                        resultado.Sucesso = True
                    Else
                        resultado.AddMensagem(validPerm.MensValidacao)
                        resultado.Sucesso = False
                    End If
                Else
                    validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                    If validPerm.TemPermissao Then
                        .Alter(infoResp)
                        resultado.Sucesso = True
                    Else
                        resultado.AddMensagem(validPerm.MensValidacao)
                        resultado.Sucesso = False
                    End If
                End If
            End With

            If resultado.Sucesso Then
                transacao.CommitTransaction()
            Else
                transacao.RollbackTransaction()
            End If

            Return resultado
        Catch ex As Exception
            ' Rolls back, then rethrows with the original stack trace.
            transacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same date rules as the other period validations: the start date is required, and an empty
    ''' end date is stored as null on infoFunc.
    ''' </summary>
    Private Function ValidarDadosRespAmbTrab(infoFunc As RespAmbTrabInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            resultado.Sucesso = True
            resultado.AddMensagem("Verifique o preencimento do(s) campo(s):")

            With infoFunc
                If .DataInicio_ResAmbTr = CDate("#12:00:00 AM#") Then
                    resultado.AddMensagem(" - A data de início e de preenchimento obrigatório. ")
                    resultado.Sucesso = False
                End If

                If .IsColumnNull(.ColumnNames.DataTermino_ResAmbTr) OrElse .GetValueColumn(.ColumnNames.DataTermino_ResAmbTr) = Date.MinValue Then
                    .SetColumnNull(.ColumnNames.DataTermino_ResAmbTr)
                End If
            End With

            If resultado.Sucesso Then
                resultado.LimparMensagem()
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes one responsible-person row after the Exclusao permission check. It has no child rows
    ''' and no comments to remove.
    ''' </summary>
    Public Function ExcluirRespAmbTrab(infoFunc As RespAmbTrabInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim UsrPermissao As New GerPermissoes
            Dim validPerm As New ValidadePermissao

            validPerm = UsrPermissao.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)

            If validPerm.TemPermissao Then
                Using colRespAmbTrab As New RespAmbTrab
                    With colRespAmbTrab
                        .Delete(infoFunc)
                    End With
                End Using

                resultado.Sucesso = True
            Else
                resultado.AddMensagem(validPerm.MensValidacao)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Exclusão de comentário"

    Private Sub ExcluindoComentario(chave As String)
        ' Esta função é usada para excluir todos os comentários associados ao ambiente de trabalho do sistema 

        Try
            Dim objGerAnexo As New GerAnexo
            Dim infoComentario As ComentarioInfo = New ComentarioInfo
            Dim colComentario As New Comentario

            ' Every comment stored under the given key is loaded, with "" and -1 passed as the
            ' other two arguments. Each one is then deleted individually through GerAnexo while
            ' the loop advances the recordset.
            colComentario = objGerAnexo.ConsultarComentarioPorNumDoc(chave, "", -1)
            While Not CType(colComentario.DefaultView, UAUADODB.RecordsetClass).EOF
                infoComentario = colComentario.GetInfoData
                objGerAnexo.ExcluirComentario(infoComentario)

                CType(colComentario.DefaultView, UAUADODB.RecordsetClass).MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
