' Brings one construction site's planning into line with the standard planning structure held in
' the class-level repPlanPadrao, all inside a single transaction.
' AtualizarEstruturaPlanejamentoObra runs the steps in a fixed order: create the product plan,
' load the planned data, then update items, services and inputs, then set the active/inactive
' status. It commits only when every step reports success. The item, service and input steps
' compare class-level lists of standard rows against the site's existing rows, queue SQL commands,
' and run them in one batch. Permission checks return ResultadoExecucao values, and these stop the
' chain with a message. Two helpers query ItemProcSI rows for a pipe-separated list of inputs.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Newtonsoft.Json
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerParametrizacoesGrupo

#Region "Controle Planejamento Padrão"

    Private Function AtualizarEstruturaPlanejamentoObra(obra As ObrasInfo) As ResultadoExecucao

        ' Every step below runs on this thread's transaction manager, so one commit or rollback
        ' covers the product, item, service, input and status changes together.
        Dim con = TransactionMgr.ThreadTransactionMgr()

        Try
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = True

            con.BeginTransaction()

            ' Progress goes from 0 to 100 in fixed steps, one per stage, so a caller's progress
            ' display moves forward as each stage starts.
            EventosAcoesValue.onExecutarAcao($"Atualizando dados do produto na obra '{obra.Cod_obr}'.", 0, 100)
            ' This step must run first: it can change repPlanPadrao.Contrato_ppl to a new contract
            ' number, and every later step reads that field.
            resultado = CriarProdutoPlanPorEstruturaPadrao(obra, usuarioAlteracao)

            ' Each stage runs only if the previous one succeeded, so the first failure skips all
            ' remaining stages and its result reaches the commit decision.
            If resultado.Sucesso = True Then
                EventosAcoesValue.onExecutarAcao($"Carregando planejamento da obra '{obra.Cod_obr}'.", 20, 100)
                CarregarDadosPlanejados(obra.Empresa_obr, obra.Cod_obr, repPlanPadrao.Prod_ppl, repPlanPadrao.Contrato_ppl)

                EventosAcoesValue.onExecutarAcao($"Atualizando dados dos itens na obra '{obra.Cod_obr}'.", 40, 100)
                resultado = AtualizarItemPlanPorEstruturaPadrao(obra, repPlanPadrao.Prod_ppl, repPlanPadrao.Contrato_ppl, usuarioAlteracao)
            End If

            If resultado.Sucesso = True Then
                EventosAcoesValue.onExecutarAcao($"Atualizando dados dos serviços na obra '{obra.Cod_obr}'.", 60, 100)
                resultado = AtualizarServicoPlanPorEstruturaPadrao(obra, repPlanPadrao.Prod_ppl, repPlanPadrao.Contrato_ppl, usuarioAlteracao)
            End If


            If resultado.Sucesso = True Then
                EventosAcoesValue.onExecutarAcao($"Atualizando dados dos insumos na obra '{obra.Cod_obr}'.", 80, 100)
                resultado = AtualizarInsumosPlanPorEstruturaPadrao(obra, repPlanPadrao.Prod_ppl, repPlanPadrao.Contrato_ppl, usuarioAlteracao)
            End If

            If resultado.Sucesso = True Then
                EventosAcoesValue.onExecutarAcao($"Atualizando status dos insumos na obra '{obra.Cod_obr}'.", 90, 100)
                resultado = AtivarInativarPlanejamento(obra.Empresa_obr, obra.Cod_obr, repPlanPadrao.Prod_ppl, repPlanPadrao.Contrato_ppl, usuarioAlteracao)
            End If

            If resultado.Sucesso = True Then
                con.CommitTransaction()
            Else
                ' The failure message is added to the running log with a blank line after it
                ' before the rollback, so the messages of several failed sites stay apart.
                logAtualizacao = logAtualizacao & resultado.Mensagem & vbCrLf & vbCrLf
                con.RollbackTransaction()
            End If

            ' This 100% progress report is sent on both commit and rollback, so it does not mean
            ' the update succeeded.
            EventosAcoesValue.onExecutarAcao($"Atualização de estrututura concluída na obra '{obra.Cod_obr}'.", 100, 100)

            Return resultado
        Catch ex As Exception
            ' Any exception undoes all work done so far in the transaction and is then rethrown
            ' unchanged to the caller.
            con.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the GerPermissoes check for one program code and permission type into a
    ''' ResultadoExecucao. On denial it carries the permission validation message and Sucesso is
    ''' False.
    ''' </summary>
    Private Function ValidarPermissaoPlanejamento(empresa As Short, obra As String, usuario As String, programa As String, permissao As EnumPermissaoUAU) As ResultadoExecucao
        Try
            Dim resultadoInsercao As New ResultadoExecucao
            Dim resval = New ValidadePermissao
            resval = New GerPermissoes().UsuarioPossuiPermissao(usuario, empresa, obra, programa, permissao)
            If resval.TemPermissao Then
                resultadoInsercao.Sucesso = True
            Else
                resultadoInsercao.AddMensagem(resval.MensValidacao)
                resultadoInsercao.Sucesso = False
            End If
            Return resultadoInsercao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Makes sure the site has a product plan row linked to the current standard structure,
    ''' creating one when needed. A conflict ends the call with a message describing the structure,
    ''' company, product, client and site.
    ''' </summary>
    Private Function CriarProdutoPlanPorEstruturaPadrao(obra As ObrasInfo, usuario As String) As ResultadoExecucao
        Try
            Dim obrPlanejamento As New GerPlanejamento
            Dim planProd As PlanProd
            Dim planProdInfo As New PlanProdInfo
            Dim prodServ As New PrdSrv
            Dim resultadoInsercao As New ResultadoExecucao
            Dim retorno As New ResultadoExecucao
            Dim planPadraoPlanProd As New PlanProdPadrao
            Dim listaPlanProdPadrao As New List(Of PlanProdInfo)
            Dim cliente As New Pessoas


            ' If no standard structure is loaded, there is nothing to create and the call counts
            ' as a success.
            If repPlanPadrao.RowCount = 0 Then
                resultadoInsercao.Sucesso = True
                Return resultadoInsercao
            End If

            prodServ.LoadByPrimaryKey(repPlanPadrao.Prod_ppl)
            cliente.LoadByPrimaryKey(repPlanPadrao.CodPes_ppl)

            ' Every conflict message starts with this shared text and then adds its own "Motivo"
            ' line.
            Dim msgErro As String = $"A estrutura de planejamento '{repPlanPadrao.Num_ppl} - {repPlanPadrao.Descricao_ppl}'" & vbCrLf &
                                    $"Empresa '{obra.Empresa_obr}'" & vbCrLf &
                                    $"Produto '{repPlanPadrao.Prod_ppl} - {prodServ.Descricao_psc}'" & vbCrLf &
                                    $"Cliente '{repPlanPadrao.CodPes_ppl} - {cliente.Nome_pes}'" & vbCrLf &
                                    $"Não foi atualizada para a obra '{obra.Cod_obr}' vinculada ao grupo '{obra.CodGrupo_obr}'." & vbCrLf & vbCrLf

            ' Reads the site's existing plan rows for the standard's product; all the conflict
            ' rules below check this list.
            planProd = obrPlanejamento.ConsultarPlanProd(obra.Empresa_obr, obra.Cod_obr, repPlanPadrao.Prod_ppl, 0)
            listaPlanProdPadrao = planProd.GetToList(Of PlanProdInfo)()

            ' First rule: a plan for the same client with a null standard number is an unlinked
            ' plan, so the call stops instead of taking it over.
            If (listaPlanProdPadrao.FindIndex(Function(x) x.CodPes_ppl = repPlanPadrao.CodPes_ppl And x.IsColumnNull("NumPadrao_ppl"))) <> -1 Then
                resultadoInsercao.AddMensagem(msgErro & "Motivo: Já existe planejamento nessa obra para o mesmo produto e cliente, sem vínculo com estrutura padrão ou cujo vínculo foi excluído.")
                Return resultadoInsercao
            ElseIf (listaPlanProdPadrao.FindIndex(Function(x) x.Contrato_ppl = repPlanPadrao.Contrato_ppl AndAlso x.CodPes_ppl = repPlanPadrao.CodPes_ppl AndAlso Not x.IsColumnNull("NumPadrao_ppl") AndAlso x.NumPadrao_ppl = repPlanPadrao.Num_ppl)) <> -1 Then
                resultadoInsercao.Sucesso = True
                Return resultadoInsercao
            ElseIf (listaPlanProdPadrao.FindIndex(Function(x) x.Contrato_ppl = repPlanPadrao.Contrato_ppl AndAlso Not x.IsColumnNull("NumPadrao_ppl") AndAlso x.NumPadrao_ppl = repPlanPadrao.Num_ppl)) <> -1 Then
                repPlanPadrao.Contrato_ppl = listaPlanProdPadrao.Max(Function(x) x.Contrato_ppl) + 1
            End If

            ' Looks up by contract again, because the number may have just changed.
            Dim idxPlanProd As Integer = listaPlanProdPadrao.FindIndex(Function(x) x.Contrato_ppl = repPlanPadrao.Contrato_ppl)

            If idxPlanProd <> -1 Then
                ' A standard number that Dbl turns into 0 means the plan has no link to a
                ' standard, so the contract is taken by an unlinked plan.
                If Dbl(listaPlanProdPadrao(idxPlanProd).GetValueColumn("NumPadrao_ppl")) = 0 Then
                    resultadoInsercao.AddMensagem(msgErro & "Motivo: Já existe planejamento nessa obra para o mesmo produto e contrato, sem vínculo com estrutura padrão ou cujo vínculo foi excluído.")
                    Return resultadoInsercao
                ElseIf Dbl(listaPlanProdPadrao(idxPlanProd).NumPadrao_ppl) <> repPlanPadrao.Num_ppl Then
                    planPadraoPlanProd.LoadByPrimaryKey(listaPlanProdPadrao(idxPlanProd).NumPadrao_ppl)
                    resultadoInsercao.AddMensagem(msgErro & $"Motivo: Já existe planejamento nessa obra vinculado a outra estrutura ({listaPlanProdPadrao(idxPlanProd).NumPadrao_ppl & " - " & planPadraoPlanProd.Descricao_ppl}) com o mesmo produto e contrato.")
                    Return resultadoInsercao
                End If
            End If

            ' Insert permission is checked only after the conflict rules, so a plan that is
            ' already linked succeeds above even for a user without this permission.
            resultadoInsercao = ValidarPermissaoPlanejamento(obra.Empresa_obr, obra.Cod_obr, usuario, "OBPLNOBR", EnumPermissaoUAU.Inclusao)
            If Not resultadoInsercao.Sucesso Then
                retorno.Mensagem = $"Não foi possivel inserir o produto para a obra {obra.Cod_obr}."
                retorno.AddMensagem(resultadoInsercao.Mensagem)
                Return retorno
            End If


            ' The new row copies dates, unit, control, type, client and attachments from the
            ' standard. It starts with zero quantities and zero commission.
            planProdInfo.Empresa_ppl = obra.Empresa_obr
            planProdInfo.Obra_ppl = obra.Cod_obr
            planProdInfo.Prod_ppl = repPlanPadrao.Prod_ppl
            planProdInfo.Contrato_ppl = repPlanPadrao.Contrato_ppl
            planProdInfo.Item_ppl = repPlanPadrao.Item_ppl
            planProdInfo.Dini_ppl = repPlanPadrao.Dini_ppl
            planProdInfo.Dfim_ppl = repPlanPadrao.Dfim_ppl
            prodServ.LoadByPrimaryKey(repPlanPadrao.Prod_ppl)
            planProdInfo.Descricao_ppl = prodServ.Descricao_psc
            planProdInfo.Unid_ppl = repPlanPadrao.Unid_ppl
            planProdInfo.Qtde_ppl = 0
            planProdInfo.QtdeVen_ppl = 0
            planProdInfo.Controle_ppl = repPlanPadrao.Controle_ppl
            planProdInfo.Tipo_ppl = repPlanPadrao.Tipo_ppl
            planProdInfo.CodPes_ppl = repPlanPadrao.CodPes_ppl
            planProdInfo.Anexos_ppl = repPlanPadrao.Anexos_ppl
            planProdInfo.PorcentComissao_ppl = 0
            ' Appending "" turns a null column into an empty string; an empty category is stored
            ' as NULL rather than copied.
            If (repPlanPadrao.GetColumn("CatProd_ppl") & "") <> "" Then planProdInfo.CatProd_ppl = repPlanPadrao.CatProd_ppl Else planProdInfo.SetColumnNull("CatProd_ppl")
            planProdInfo.ProdutoRateioPadrao_ppl = repPlanPadrao.ProdutoRateioPadrao_ppl
            ' Storing the standard number here is what the rules above later use to recognise this
            ' plan as linked.
            planProdInfo.NumPadrao_ppl = repPlanPadrao.Num_ppl
            planProdInfo.AtInat_ppl = 0

            planProd.Insert(planProdInfo)

            resultadoInsercao.Sucesso = True
            Return resultadoInsercao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts the standard's items that are missing from the site plan and updates the control
    ''' type of those already present. All commands go into one batch.
    ''' </summary>
    Private Function AtualizarItemPlanPorEstruturaPadrao(obra As ObrasInfo, produto As Integer, contrato As Integer, usuario As String) As ResultadoExecucao
        Try
            Dim resultadoPadrao As New ResultadoExecucao
            Dim resultadoUpdate As New ResultadoExecucao
            Dim planPadraoPlanProd As New PlanProdPadrao
            Dim sqlPrincipal As New ComandosSQLNoQuery
            Dim planTotalAux As New PlanTotal
            Dim Id_plt As Integer

            ' Permission is checked once, but a denial only stops the run when a missing item has
            ' to be inserted; updates to existing items go ahead without it.
            resultadoPadrao = ValidarPermissaoPlanejamento(obra.Empresa_obr, obra.Cod_obr, usuario, "OBPLNOBR", EnumPermissaoUAU.Inclusao)


            ' Gets the next free Id_plt for the company and site; single quotes in the site code
            ' are doubled inside the SQL literal.
            planTotalAux.loadDefaultView($"SELECT (COALESCE(MAX(Id_plt),0)+1) AS Id
                                          FROM PlanTotal
                                         WHERE Empresa_plt = {obra.Empresa_obr}
                                           AND Obra_plt = '{Replace(obra.Cod_obr, "'", "''")}' ")
            ' One is taken off because the counter is increased before each insert. For example, a
            ' maximum of 10 gives 11 here, so Id_plt is 10 and the inserts get 11, 12 and so on.
            Id_plt = planTotalAux.GetColumn("Id") - 1

            ' Items are matched only by Item_plt against the site's current item list.
            For Each item In listaItensPlanPadrao
                If (listaItensPlan.Where(Function(x) x.Item_plt = item.Item_plt)).Count() = 0 Then
                    If Not resultadoPadrao.Sucesso Then
                        resultadoUpdate.Mensagem = $"Não foi possivel inserir o item {item.Item_plt} para a obra {obra.Cod_obr}."
                        resultadoUpdate.AddMensagem(resultadoPadrao.Mensagem)
                        Return resultadoUpdate
                    End If
                    Id_plt += 1

                    sqlPrincipal.AdicionarComando(MontarInsertItemPlanejamento(item, obra.Empresa_obr, obra.Cod_obr, produto, contrato, Id_plt))
                Else
                    sqlPrincipal.AdicionarComando(MontarUpdateItemPlanejamento(obra.Empresa_obr, obra.Cod_obr, produto, contrato, item.Item_plt, item.TipoControle_plt))
                End If
            Next


            ' Queued commands run together here; an early return above leaves the batch unrun, so
            ' nothing is written for that call.
            sqlPrincipal.ExecutarComandos("PlanTotal", True, Nothing)

            resultadoPadrao.Sucesso = True
            Return resultadoPadrao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each standard service, inserts it over the site's whole period, or fixes an existing
    ''' one. The fixes add a missing PlanServ row, change the control type, and change the unit
    ''' after validation.
    ''' </summary>
    Private Function AtualizarServicoPlanPorEstruturaPadrao(obra As ObrasInfo, produto As Integer, contrato As Integer, usuario As String) As ResultadoExecucao
        Try
            Dim resultadoUpdate As New ResultadoExecucao
            Dim resultadoInsercao As New ResultadoExecucao
            Dim resultadoAlteraTipoControle As New ResultadoExecucao
            Dim resultadoAltUnidade As New ResultadoExecucao
            Dim obrPlanejamento As New GerPlanejamento
            ' Start date is the first day of the site's start month. It is built from the text
            ' "01/MM/yyyy", so it relies on a day-first date format.
            Dim dataInicio As Date = "01/" & obra.Dtini_obr.ToString("MM/yyyy")
            ' End date is the last day of the site's end month; for February of a leap year the
            ' day is 29.
            Dim dataFim As Date = New Date(obra.Dtfim_obr.Year, obra.Dtfim_obr.Month, Date.DaysInMonth(obra.Dtfim_obr.Year, obra.Dtfim_obr.Month))
            Dim sqlPrincipal As New ComandosSQLNoQuery
            Dim planTotalAux As New PlanTotal
            Dim Id_plt As Integer

            planTotalAux.loadDefaultView($"SELECT (COALESCE(MAX(Id_plt),0)+1) AS Id
                                          FROM PlanTotal
                                         WHERE Empresa_plt = {obra.Empresa_obr}
                                           AND Obra_plt = '{Replace(obra.Cod_obr, "'", "''")}' ")
            Id_plt = planTotalAux.GetColumn("Id") - 1

            ' Two permissions are checked once: insert permission for new services and unit
            ' changes, and approval-control alteration permission for control-type changes.
            resultadoInsercao = ValidarPermissaoPlanejamento(obra.Empresa_obr, obra.Cod_obr, usuario, "OBPLNOBR", EnumPermissaoUAU.Inclusao)
            resultadoAlteraTipoControle = ValidarPermissaoPlanejamento(obra.Empresa_obr, obra.Cod_obr, usuario, "OBCONTROLAPROVPL", EnumPermissaoUAU.Alteracao)

            For Each servico In listaServicosPlanPadrao

                ' A service that is new to the site plan gets both its PlanTotal row and its
                ' PlanServ row, over the same start and end dates.
                If (listaServicosPlan.Where(Function(x) x.Serv_plt = servico.Serv_plt)).Count() = 0 Then
                    If Not resultadoInsercao.Sucesso Then
                        resultadoUpdate.Mensagem = $"Não foi possivel inserir o serviço {servico.Serv_plt} para a obra {obra.Cod_obr}."
                        resultadoUpdate.AddMensagem(resultadoInsercao.Mensagem)
                        Return resultadoUpdate
                    End If
                    Id_plt += 1
                    sqlPrincipal.AdicionarComando(MontarInsertServicoPlanejamento(servico, obra.Empresa_obr, obra.Cod_obr, produto, contrato, Id_plt, dataInicio, dataFim))
                    sqlPrincipal.AdicionarComando(MontarPlanServPlanejamento(obra.Empresa_obr, obra.Cod_obr, produto, contrato, servico.Item_plt, servico.Serv_plt, dataInicio, dataFim))
                Else
                    ' An existing service with no matching PlanServ entry gets only that row
                    ' added.
                    If (listaServicosPlanServ.Where(Function(x) x.Serv_pls = servico.Serv_plt)).Count() = 0 Then
                        sqlPrincipal.AdicionarComando(MontarPlanServPlanejamento(obra.Empresa_obr, obra.Cod_obr, produto, contrato, servico.Item_plt, servico.Serv_plt, dataInicio, dataFim))
                    End If

                    ' The control type is rewritten only when the site's value differs from the
                    ' standard's.
                    If (listaServicosPlan.Where(Function(x) x.Serv_plt = servico.Serv_plt AndAlso x.TipoControle_plt <> servico.TipoControle_plt)).Count() <> 0 Then
                        If Not resultadoAlteraTipoControle.Sucesso Then
                            resultadoUpdate.Mensagem = $"Não foi possivel atualizar o tipo de controle de planejamento do serviço {servico.Serv_plt} da obra {obra.Cod_obr}."
                            resultadoUpdate.AddMensagem(resultadoAlteraTipoControle.Mensagem)
                            Return resultadoUpdate
                        End If

                        sqlPrincipal.AdicionarComando(MontarUpdateServicoPlanejamento(obra.Empresa_obr, obra.Cod_obr, produto, contrato, servico.Item_plt, servico.Serv_plt, servico.TipoControle_plt))

                    End If

                    ' A unit change needs insert permission and also GerPlanejamento's validation
                    ' for that service; either failure stops the whole service step.
                    If (listaServicosPlan.Where(Function(x) x.Serv_plt = servico.Serv_plt AndAlso x.Unid_plt <> servico.Unid_plt)).Count() <> 0 Then

                        If Not resultadoInsercao.Sucesso Then
                            resultadoUpdate.Mensagem = $"Não foi possivel atualizar as unidade dos serviços no planejamento da obra {obra.Cod_obr}."
                            resultadoUpdate.AddMensagem(resultadoInsercao.Mensagem)
                            Return resultadoUpdate
                        End If

                        resultadoAltUnidade = obrPlanejamento.ValidarAlteracaoUnidadeServico(obra.Empresa_obr, obra.Cod_obr, produto, contrato, servico.Item_plt, servico.Serv_plt)

                        If Not resultadoAltUnidade.Sucesso Then
                            resultadoUpdate.Mensagem = $"Não foi possível atualizar a unidade do serviço {servico.Serv_plt} na obra {obra.Cod_obr}." & vbCrLf &
                                $"Motivo: {resultadoAltUnidade.Mensagem}"
                            Return resultadoUpdate
                        End If

                        sqlPrincipal.AdicionarComando(MontarUpdateUnidadeServicoPlanejamento(obra.Empresa_obr, obra.Cod_obr, produto, contrato, servico.Item_plt, servico.Serv_plt, servico.Unid_plt))
                    End If
                End If

            Next

            ' All queued inserts and updates for the services run here as one batch on the shared
            ' transaction.
            sqlPrincipal.ExecutarComandos("PlanTotal", True, Nothing)


            resultadoUpdate.Sucesso = True
            Return resultadoUpdate
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one ItemProcSI row exists for the company, the site and any of
    ''' the inputs listed. The inputs come as one pipe-separated string that Fn_SplitForTable turns
    ''' into rows for the join.
    ''' </summary>
    Private Function TemProcessoPgtoGerado(lngEmpresa As Short, strObra As String, strInsumos As String) As Boolean
        Dim sql As String
        Dim sqlCnx As New SqlClientEntity
        Dim sqlRec As UAUADODB.Recordset
        Dim retorno As Boolean = False

        ' Both values going into the SQL text have their single quotes doubled; the company number
        ' is put in as-is.
        sql = $"SELECT *
                From ItemProcSI As ips
                INNER Join dbo.Fn_SplitForTable('{Replace(strInsumos, "'", "''")}', '|') AS fsft
                        On fsft.item = ips.InsumoPL_itsi
                WHERE ips.Empresa_itsi = {lngEmpresa}
                And ips.Obra_itsi = '{Replace(strObra, "'", "''")}'"


        sqlRec = sqlCnx.LoadSqlRecordset(sql)
        If sqlRec.RecordCount <> 0 Then
            retorno = True
        End If

        Return retorno
    End Function

    ''' <summary>
    ''' Runs the same join as TemProcessoPgtoGerado, but returns the matching ItemProcSI rows as a
    ''' typed list instead of a yes/no answer.
    ''' </summary>
    Private Function InsumosComProcessoPgtoGerado(lngEmpresa As Short, strObra As String, strInsumos As String) As List(Of ItemProcSIInfo)

        Dim sql As String
        Dim sqlCnx As New SqlClientEntity
        Dim itens As New ItemProcSI

        sql = $"SELECT ips.* 
                FROM ItemProcSI As ips
                INNER Join dbo.Fn_SplitForTable('{Replace(strInsumos, "'", "''")}', '|') AS fsft
                        On fsft.item = ips.InsumoPL_itsi
                WHERE ips.Empresa_itsi = {lngEmpresa}
                And ips.Obra_itsi = '{Replace(strObra, "'", "''")}'"

        itens.loadDefaultView(sql)

        Return itens.GetToList(Of ItemProcSIInfo)()
    End Function


#End Region

End Class
