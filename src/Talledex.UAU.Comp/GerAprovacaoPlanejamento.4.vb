' Reads and updates planning approval requests (SolicitacaoAprovacaoPlanejamento) and their items
' (ItensSolicitacaoAprovacaoPlanejamento), either by filling the DAL entity's Where and Joins and
' calling Query.Load, or by running SQL text. The rejection methods share one sequence: load the
' request, check the user's exclusion permission on OBPAINELAPROVACAO for its empresa and obra,
' run ValidarSolicitacao, stop when ValidarMesFechadoParcialSolicitacaoPlanejamento finds a
' partially closed month, mark every item through RecusarTodosItensSolicitacaoPlanejamento, then
' save the header with status 2. The batch form wraps that sequence in one thread transaction, so
' one failing request undoes the others. Every method rethrows any exception unchanged.
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerAprovacaoPlanejamento

    ''' <summary>
    ''' Loads the items whose Num_isap is in idItens, using the In operator on Num_isap with the
    ''' whole list passed as one text value.
    ''' </summary>
    Public Function ConsultarItensSolicitacaoPlPorIds(ByVal idItens As List(Of Integer)) As ItensSolicitacaoAprovacaoPlanejamento
        Dim itensSolicitacao As New ItensSolicitacaoAprovacaoPlanejamento
        Try
            ' The ids are joined with ", ", so the list {3, 7, 12} becomes the value "3, 7, 12".
            itensSolicitacao.Where.Num_isap.Value = String.Join(", ", idItens)

            itensSolicitacao.Where.Num_isap.Operator = WhereParameter.Operand.In

            itensSolicitacao.Query.Load()

            Return itensSolicitacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the items of request numSolicitacao whose composite key appears in chavesServico. Each
    ''' key must be built exactly like the join expression:
    ''' Empresa|Obra|Prod|Contrato|Item|Comp|month, with the month written as dd/mm/yyyy (SQL style
    ''' 103). An example key is "1|OB01|2|3|01.02|C001|dd/mm/yyyy". Single quotes in the keys are
    ''' doubled so that the joined list stays inside the SQL string literal. numSolicitacao is an
    ''' Integer, so only digits reach the WHERE clause.
    ''' </summary>
    Public Function ConsultarItensSolicitacaoPlPorChavesServico(ByVal numSolicitacao As Integer, ByVal chavesServico As List(Of String)) As ItensSolicitacaoAprovacaoPlanejamento
        Dim itensSolicitacao As New ItensSolicitacaoAprovacaoPlanejamento
        Try
            'Usado nas transferências de comp, para evitar problemas nas views de itensSolc
            itensSolicitacao.loadDefaultView(String.Format("SELECT * FROM ItensSolicitacaoAprovacaoPlanejamento
                                                                      INNER JOIN fn_SplitForTable('{0}',',') AS Lista
	                                                                     ON Lista.Item = CAST(Empresa_isap AS VARCHAR) + '|' + CAST(Obra_isap AS VARCHAR(10)) + '|' + CAST(Prod_isap AS VARCHAR(20)) + '|' + CAST(Contrato_isap AS VARCHAR(20)) + '|' + CAST(Item_isap AS VARCHAR(50)) + '|' + CAST(Comp_isap AS VARCHAR(10)) + '|' + CONVERT(VARCHAR(10), PLMes_isap, 103)
                                                                      WHERE NumSap_isap = {1}", String.Join(", ", chavesServico).Replace("'", "''"), numSolicitacao))

            Return itensSolicitacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the items of one request that match a full planning key: empresa, obra, produto,
    ''' contrato, item and service (Comp_isap). Insumo and planning month are optional filters. When
    ''' both are omitted, every insumo and month of that item and service is returned.
    ''' </summary>
    Public Function ConsultarItensSolicitacaoPorItemPlEServicoPlDoReajuste(ByVal numSolicitacao As Integer, ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codProduto As Integer, ByVal codContrato As Integer, ByVal codItem As String, ByVal codServico As String, Optional ByVal codInsumo As String = "", Optional ByVal mesPlanejamento As String = "") As ItensSolicitacaoAprovacaoPlanejamento
        Try
            Dim IsapPlan As New ItensSolicitacaoAprovacaoPlanejamento
            With IsapPlan
                .Where.NumSap_isap.Value = numSolicitacao
                .Where.Empresa_isap.Value = codEmpresa
                .Where.Obra_isap.Value = codObra
                .Where.Prod_isap.Value = codProduto
                .Where.Contrato_isap.Value = codContrato
                .Where.Item_isap.Value = codItem
                .Where.Comp_isap.Value = codServico
                ' Trim makes a value of only spaces count as omitted, so "  " leaves Ins_isap
                ' unfiltered, just like "".
                If Trim(codInsumo) <> "" Then
                    .Where.Ins_isap.Value = codInsumo
                End If
                If Trim(mesPlanejamento) <> "" Then
                    .Where.PLMes_isap.Value = mesPlanejamento
                End If
                .Query.Load()
            End With
            Return IsapPlan

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects each request in numSolicitacoes in list order. The checks and updates are the same
    ''' as in RecusarSolicitacaoPlanejamentoGeral, but all of them run inside one transaction. The
    ''' first failing request stops the loop and its Resultado is returned. The rollback then also
    ''' undoes the requests handled before it. A non-empty observacao is written to every request in
    ''' the list.
    ''' </summary>
    Public Function RecusarSolicitacaoPlanejamentoGeralEmLote(ByVal numSolicitacoes As List(Of Integer), ByVal Usuario As String, Optional ByVal observacao As String = "") As ResultadoExecucao
        Dim objSapInfo As New SolicitacaoAprovacaoPlanejamentoInfo
        Dim objSap As New SolicitacaoAprovacaoPlanejamento
        Dim Resultado As New ResultadoExecucao
        Dim objValidaAprovacao As New ValidaAprovacao
        Dim objGerPermissoes As New GerPermissoes
        Dim objVP As New Seguranca.ValidadePermissao
        ' The transaction comes from the current thread's manager and is begun before the loop.
        ' The single commit or rollback after the loop therefore decides the outcome for the whole
        ' list.
        Dim Transacao = DAL.TransactionMgr.ThreadTransactionMgr()

        Try
            Transacao.BeginTransaction()
            ' Sucesso starts True, so an empty list skips the loop, commits nothing and reports
            ' success.
            Resultado.Sucesso = True
            For Each numSolicitacao In numSolicitacoes
                ' Each request is reloaded by its key. GetInfoData gives the info object whose
                ' fields are changed below and then saved.
                objSap = ConsultarSolicitacaoAprovacaoPlanejamentoPorChave(numSolicitacao)
                objSapInfo = objSap.GetInfoData()

                'Valida permissão de recusa no painel de aprovação
                objVP = objGerPermissoes.UsuarioPossuiPermissao(Usuario, objSap.Empresa_sap, objSap.Obra_sap, "OBPAINELAPROVACAO", EnumPermissaoUAU.Exclusao)
                If objVP.TemPermissao = False Then
                    Resultado.Sucesso = False
                    Resultado.Mensagem = objVP.MensValidacao & vbCrLf & "Motivo: a solicitação impacta no custo do planejamento."
                    Exit For
                End If

                ' From here on, Resultado is replaced by each step's own result, so success means
                ' every check and write passed.
                Resultado = ValidarSolicitacao(objSapInfo)

                If Resultado.Sucesso = False Then
                    Exit For
                End If

                ' A request with an item in a partially closed month cannot be rejected, and this
                ' stops the whole batch.
                Resultado = ValidarMesFechadoParcialSolicitacaoPlanejamento(numSolicitacao)

                If Not Resultado.Sucesso Then
                    Exit For
                End If

                ' The items are marked before the header changes, and the header is saved only if
                ' marking succeeded.
                Resultado = RecusarTodosItensSolicitacaoPlanejamento(numSolicitacao)

                If Resultado.Sucesso Then
                    ' Status 2 is the rejected state, the same value that
                    ' RecusarSolicitacaoAprovacaoCotacao writes. The approval user and time record
                    ' who rejected the request and when, using local time from Now.
                    objSapInfo.StatusAprovacao_sap = 2
                    objSapInfo.UsrAprov_sap = Usuario
                    objSapInfo.DataAprovacao_sap = Now
                    ' An empty observacao leaves the note already stored on the request.
                    If observacao <> "" Then
                        objSapInfo.Observacao_sap = observacao
                    End If
                    Resultado = AlterarSolicitacaoAprovacaoPlanejamento(objSapInfo)
                End If

                If Not Resultado.Sucesso Then
                    Exit For
                End If
            Next

            ' Commit happens only when every request passed. Any Exit For reaches this point with
            ' Sucesso False and rolls back.
            If Resultado.Sucesso Then
                Transacao.CommitTransaction()
            Else
                Transacao.RollbackTransaction()
            End If

            Return Resultado
        Catch ex As Exception
            ' An exception rolls back all writes made so far in the batch before being rethrown.
            Transacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects one request with the same checks and writes as the batch form. Each failing check
    ''' returns its Resultado at once. This method opens no transaction of its own, so the item
    ''' update and the header save are separate writes.
    ''' </summary>
    Public Function RecusarSolicitacaoPlanejamentoGeral(ByVal numSolicitacao As Integer, ByVal Usuario As String, Optional ByVal observacao As String = "") As ResultadoExecucao
        Dim objSapInfo As New SolicitacaoAprovacaoPlanejamentoInfo
        Dim objSap As New SolicitacaoAprovacaoPlanejamento
        Dim Resultado As New ResultadoExecucao
        Dim objValidaAprovacao As New ValidaAprovacao
        Dim objGerPermissoes As New GerPermissoes
        Dim objVP As New Seguranca.ValidadePermissao

        Try
            Resultado.Sucesso = True
            objSap = ConsultarSolicitacaoAprovacaoPlanejamentoPorChave(numSolicitacao)
            objSapInfo = objSap.GetInfoData()

            'Valida permissão de recusa no painel de aprovação
            objVP = objGerPermissoes.UsuarioPossuiPermissao(Usuario, objSap.Empresa_sap, objSap.Obra_sap, "OBPAINELAPROVACAO", EnumPermissaoUAU.Exclusao)
            ' This returns before any write, so a user without the permission changes nothing.
            If objVP.TemPermissao = False Then
                Resultado.Sucesso = False
                Resultado.Mensagem = objVP.MensValidacao & vbCrLf & "Motivo: a solicitação impacta no custo do planejamento."
                Return Resultado
            End If

            'valida se pode aprovar e revê a permissão de aprovação
            Resultado = ValidarSolicitacao(objSapInfo)

            If Resultado.Sucesso = False Then
                Return Resultado
            End If

            ' The month check runs after the general validation, so its message is shown only when
            ' ValidarSolicitacao passed.
            Resultado = ValidarMesFechadoParcialSolicitacaoPlanejamento(numSolicitacao)

            If Not Resultado.Sucesso Then
                Return Resultado
            End If

            Resultado = RecusarTodosItensSolicitacaoPlanejamento(numSolicitacao)

            If Resultado.Sucesso Then
                objSapInfo.StatusAprovacao_sap = 2
                objSapInfo.UsrAprov_sap = Usuario
                objSapInfo.DataAprovacao_sap = Now
                If observacao <> "" Then
                    objSapInfo.Observacao_sap = observacao
                End If
                ' The header is saved only after all items were marked, and its result becomes the
                ' method's result.
                Resultado = AlterarSolicitacaoAprovacaoPlanejamento(objSapInfo)
            End If

            Return Resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects (status 2) the pending planning approval requests of a quotation's simulation and
    ''' supplier, with motivo as their note, and their items as RecusarTodosItensSolicitacaoPlanejamento
    ''' does. A supplier of -1 takes the requests of every supplier.
    ''' </summary>
    Public Function RecusarSolicitacaoAprovacaoCotacao(ByVal empresa As Short, ByVal cotacao As Integer, ByVal simulacao As Integer, ByVal fornecedor As Integer, ByVal motivo As String) As ResultadoExecucao
        Dim objSap As New SolicitacaoAprovacaoPlanejamento
        Dim objSapInfo As SolicitacaoAprovacaoPlanejamentoInfo
        Dim Resultado As New ResultadoExecucao

        Try
            Resultado.Sucesso = True
            With objSap
                ' The filters are empresa, quotation and simulation, plus the supplier when it is
                ' given.
                .Where.Empresa_sap.Value = empresa
                .Where.NumCot_sap.Value = cotacao
                .Where.NumSimu_sap.Value = simulacao
                If fornecedor <> -1 Then
                    .Where.CodForn_sap.Value = fornecedor
                End If
                ' Only pending requests are selected, so requests that are already decided are
                ' never touched again.
                .Where.StatusAprovacao_sap.Value = TipoStatusAprovacao.Pendente
                .Query.Load("AND")
            End With

            ' The loop ends at the last row or at the first failure. Requests changed before a
            ' failure keep their changes, since there is no transaction here.
            While Not objSap.DefaultView.EOF And Resultado.Sucesso
                objSapInfo = objSap.GetInfoData()

                Resultado = RecusarTodosItensSolicitacaoPlanejamento(objSapInfo.Num_sap)

                If Resultado.Sucesso Then
                    ' Unlike the other rejection methods, UsrAprov_sap is not set here, so it
                    ' keeps the value loaded with the row. The note is always replaced by motivo,
                    ' even when motivo is empty.
                    objSapInfo.StatusAprovacao_sap = 2
                    objSapInfo.DataAprovacao_sap = Now
                    objSapInfo.Observacao_sap = motivo
                    Resultado = AlterarSolicitacaoAprovacaoPlanejamento(objSapInfo)
                End If

                ' MoveNext advances the current row, which is the row that GetInfoData reads at
                ' the top of the loop.
                objSap.MoveNext()
            End While

            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets SelecaoAprovacao_isap = 1 on every item of request codigoSap with a single UPDATE.
    ''' codigoSap is an Integer, so only digits enter the SQL text. Success is reported whenever
    ''' ExecuteSql returns, even when no row matched, so a failure only shows up as an exception.
    ''' </summary>
    Public Function RecusarTodosItensSolicitacaoPlanejamento(ByVal codigoSap As Integer) As ResultadoExecucao
        Dim Resultado = New ResultadoExecucao
        Dim strql = New StringBuilder
        Dim objSolicitacao As New ItensSolicitacaoAprovacaoPlanejamento
        Try
            Resultado.Sucesso = False
            With strql
                .AppendLine(" UPDATE ItensSolicitacaoAprovacaoPlanejamento SET SelecaoAprovacao_isap = 1")
                .AppendLine(" WHERE NumSap_isap = " & codigoSap)
            End With

            objSolicitacao.ExecuteSql(strql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets SelecaoAprovacao_isap = 2 on the items of the request that are not in
    ''' IdsItensSolicitacao. The ids passed are the ones left unchanged. For example, with items 10,
    ''' 11 and 12 and ids {11}, items 10 and 12 are marked. The method returns True once the
    ''' statement has run.
    ''' </summary>
    Public Function RecusarItensSolicitacaoPlanejamento(numSolicitacao As Integer, IdsItensSolicitacao As List(Of Integer)) As Boolean
        Dim Resultado = New ResultadoExecucao
        Dim sql As String
        Dim loSql As New DAL.SqlClientEntity
        Try
            sql = String.Format("UPDATE ItensSolicitacaoAprovacaoPlanejamento SET SelecaoAprovacao_isap= 2 WHERE NumSap_isap = {0} AND Num_isap NOT IN ({1})", numSolicitacao, String.Join(", ", IdsItensSolicitacao))
            loSql.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the planning months of the request's items that have a Volta row with Status_vo = 0
    ''' for the same empresa, obra and month. This method treats such a month as partially closed
    ''' and refuses the rejection.
    ''' </summary>
    Public Function ValidarMesFechadoParcialSolicitacaoPlanejamento(ByVal NumSolicitacao As Integer) As ResultadoExecucao
        Dim objItensSap As New ItensSolicitacaoAprovacaoPlanejamento
        Dim SQL As New System.Text.StringBuilder
        Dim Resultado As New ResultadoExecucao

        Try
            With SQL
                .AppendLine("Select PLMes_isap ")
                .AppendLine("FROM   ItensSolicitacaoAprovacaoPlanejamento ")
                .AppendLine("INNER JOIN Volta ")
                .AppendLine("On  Volta.Empresa_vo = ItensSolicitacaoAprovacaoPlanejamento.Empresa_isap ")
                .AppendLine("And Volta.Obra_vo = ItensSolicitacaoAprovacaoPlanejamento.Obra_isap ")
                .AppendLine("And Volta.Mes_vo = ItensSolicitacaoAprovacaoPlanejamento.PLMes_isap ")

                .AppendLine("WHERE NumSap_isap = " & NumSolicitacao)

                .AppendLine("And Volta.Status_vo = 0 ")
                ' The grouping gives one row per empresa, obra and month. Only the first row's
                ' month goes into the message, formatted as MM/yyyy.
                .AppendLine("GROUP BY Empresa_isap, Obra_isap, PLMes_isap ")
            End With

            objItensSap.loadDefaultView(SQL.ToString)

            If Not objItensSap.DefaultView.EOF Then
                Resultado.Mensagem = "Não será possível recusar a solicitação." &
                                   vbCrLf & "Existe fechamento de mês parcial para o mês (" & Format(objItensSap.GetColumn("PLMes_isap"), "MM/yyyy") & ")."
                Return Resultado
            Else
                ' Sucesso is set True only when no such month exists.
                Resultado.Sucesso = True
                Return Resultado
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one request by Num_sap, with display columns for a grid. The inner joins to EMPRESAS,
    ''' obras and Usuarios mean that a request whose empresa, obra or creator has no matching row is
    ''' not returned.
    ''' </summary>
    Public Function ConsultarSolicitacoesPorNumSolicitacao(ByVal NumSolicitacao As Integer) As SolicitacaoAprovacaoPlanejamento
        Try
            Dim objSolicitacao As New SolicitacaoAprovacaoPlanejamento

            ' Origins 0 to 15 get a label. Any other value gives NULL, because the CASE has no
            ' ELSE.
            Dim SQLDescOrigemSAP As String = "CASE " & _
                                               "When origem_sap = 0 Then 'Planejamento' " &
                                               " WHEN origem_sap = 1 THEN 'Fechamento de compra'" &
                                               " WHEN origem_sap = 2 THEN 'Assistente de pagamento' " &
                                               " WHEN origem_sap = 3 THEN 'Importação planejamento' " &
                                               " WHEN origem_sap = 4 THEN 'Vinculo folha' " &
                                               " WHEN origem_sap = 5 THEN 'Planejamento - Manutenção de serviço'" &
                                               " WHEN origem_sap = 6 THEN 'Planejamento - Manutenção de insumo' " &
                                               " WHEN origem_sap = 7 THEN 'Planejamento - Gantt'" &
                                               " WHEN origem_sap = 8 THEN 'Planejamento - Replanejamento' " &
                                               " WHEN origem_sap = 9 THEN 'Planejamento - Exportação para planejamento' " &
                                               " WHEN origem_sap = 10 THEN 'Processo folha pagamento'" &
                                               " WHEN origem_sap = 11 THEN 'Almoxarifado central'" &
                                               " WHEN origem_sap = 12 THEN 'Assistente de pedido'" &
                                               " WHEN origem_sap = 13 THEN 'Contrato de material e serviço'" &
                                               " WHEN origem_sap = 14 THEN 'Faturamento direto'" &
                                               " WHEN origem_sap = 15 THEN 'Acréscimo proc. pagamento'" &
                                               " End "

            With objSolicitacao
                'Result Columns
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Num_sap)
                ' The Empresa_sap and Obra_sap aliases now hold "code - description" text instead
                ' of the bare codes, so callers reading these columns get the labelled form.
                .Query.AddResultColumn("CAST(Empresas.Codigo_emp As NVARCHAR) + ' - ' + EMPRESAS.Desc_emp", "Empresa_sap")
                .Query.AddResultColumn("OBRAS.cod_obr + ' - ' + OBRAS.descr_obr", "Obra_sap")
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Origem_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.UsrCad_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.DataCad_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.ValorImpactoCustoObra_sap)
                .Query.AddResultColumn(SQLDescOrigemSAP, "Descricao_Sap")
                .Query.AddResultColumn("CASE WHEN SolicitacaoAprovacaoPlanejamento.Origem_sap = 0 THEN 'Replanejamento' ELSE '' END", "Tipo_Sap")
                ' These columns are empty text, so the result has the same column set that the
                ' grid expects.
                .Query.AddResultColumn("''", "Fornecedor_sap")
                .Query.AddResultColumn("''", "TotalCompra_Sap")
                .Query.AddResultColumn("''", "CustoTotal")
                .Query.AddResultColumn("''", "SaldoPlanejado")
                .Query.AddResultColumn("UsrCad_sap + ' - ' + Nome_usr", "Usr")
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.StatusAprovacao_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Justificativa_sap)
                ' For origin 14 the identifier shown is the contract number. For every other
                ' origin it is the quotation number.
                .Query.AddResultColumn("CASE WHEN Origem_sap = 14  THEN NumContrato_sap ELSE NumCot_sap END", "NumIdentificadorSolicitante")
                'Joins
                .Joins.Add("EMPRESAS", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("EMPRESAS").Empresa_sap.JoinColumn = "Codigo_emp"

                .Joins.Add("obras", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("obras").Obra_sap.JoinColumn = "Cod_obr"
                .Joins("obras").Empresa_sap.JoinColumn = "Empresa_obr"

                .Joins.Add("Usuarios", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Usuarios").UsrCad_sap.JoinColumn = "Login_usr"

                'Where
                .Where.Num_sap.Value = NumSolicitacao

                'Order by
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.DataCad_sap, DAL.WhereParameter.Dir.DESC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.Empresa_sap, DAL.WhereParameter.Dir.ASC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.Obra_sap, DAL.WhereParameter.Dir.ASC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.UsrCad_sap, DAL.WhereParameter.Dir.ASC)

                .Query.Load()


            End With

            Return objSolicitacao


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the requests of an obra with one origin and any of several statuses. tipoStatus goes
    ''' to the In operator, so it can be a list such as "0, 1". Results come newest first, then by
    ''' empresa, obra and creator.
    ''' </summary>
    Public Function ConsultarSolicitacoesPorStatusObraOrigem(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal tipoOrigem As Integer, _
                                                ByVal tipoStatus As String) As SolicitacaoAprovacaoPlanejamento
        Try
            Dim objSolicitacao As New SolicitacaoAprovacaoPlanejamento

            With objSolicitacao
                'Result Columns
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Num_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Empresa_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Obra_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Origem_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.UsrCad_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.DataCad_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.ValorImpactoCustoObra_sap)
                ' Only origin 0 gets the label 'Planejamento'. Every other origin gets empty text.
                .Query.AddResultColumn("CASE WHEN SolicitacaoAprovacaoPlanejamento.Origem_sap = 0 THEN 'Planejamento' ELSE '' END", "Descricao_Sap")

                'Where
                .Where.Empresa_sap.Value = codigoEmpresa
                .Where.Obra_sap.Value = codigoObra
                .Where.Origem_sap.Value = tipoOrigem
                .Where.StatusAprovacao_sap.Operator = WhereParameter.Operand.In
                .Where.StatusAprovacao_sap.Value = tipoStatus

                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.DataCad_sap, WhereParameter.Dir.DESC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.Empresa_sap, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.Obra_sap, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.UsrCad_sap, WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return objSolicitacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the requests created by one user login in an obra, with exactly one status value,
    ''' newest first.
    ''' </summary>
    Public Function ConsultarSolicitacoesPorStatusObraSolicitante(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal codigoUsuario As String, _
                                                ByVal tipoStatus As Integer) As SolicitacaoAprovacaoPlanejamento
        Try
            Dim objSolicitacao As New SolicitacaoAprovacaoPlanejamento

            With objSolicitacao
                'Result Columns
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Num_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Empresa_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Obra_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.Origem_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.UsrCad_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.DataCad_sap)
                .Query.AddResultColumn(SolicitacaoAprovacaoPlanejamento.ColumnNames.ValorImpactoCustoObra_sap)

                'Where
                .Where.Empresa_sap.Value = codigoEmpresa
                .Where.Obra_sap.Value = codigoObra
                .Where.UsrCad_sap.Value = codigoUsuario
                .Where.StatusAprovacao_sap.Value = tipoStatus

                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.DataCad_sap, WhereParameter.Dir.DESC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.Empresa_sap, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.Obra_sap, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(SolicitacaoAprovacaoPlanejamento.ColumnNames.UsrCad_sap, WhereParameter.Dir.ASC)

                .Query.Load()
            End With

            Return objSolicitacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Resets the approval selection (SelecaoAprovacao_isap = 0) of the items of the company's
    ''' planning approval requests, as when the items were first recorded.
    ''' </summary>
    Public Function AlterarSelecaoAprovacaoItem(ByVal empresa As Integer) As ResultadoExecucao
        Dim Resultado As New ResultadoExecucao
        Dim objSolicitacao As New ItensSolicitacaoAprovacaoPlanejamento
        Dim params As New System.Collections.Specialized.ListDictionary
        Try
            Resultado.Sucesso = False
            ' The empresa value is sent as the @Empresa_sap parameter rather than as SQL text. The
            ' join limits the reset to items of that empresa's requests, whatever their status.
            params.Add(SolicitacaoAprovacaoPlanejamento.Parameters.Empresa_sap, empresa)
            objSolicitacao.ExecuteSql("UPDATE ItensSolicitacaoAprovacaoPlanejamento SET SelecaoAprovacao_isap = 0 " &
                                      "FROM ItensSolicitacaoAprovacaoPlanejamento " &
                                      "INNER JOIN SolicitacaoAprovacaoPlanejamento ON Num_sap = NumSap_isap " &
                                      "WHERE Empresa_sap = @Empresa_sap", params)
            ' Success is reported once the UPDATE returns, regardless of how many rows it changed.
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
