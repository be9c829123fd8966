' Keeps the planned-service rows (PlanServ) and their totals (PlanTotal) ready for the month after
' a closing, and builds tempdb snapshots of planned insumo costs that are synced with the budget.
' CriarServicoMesSubsequenteAutomatico reads the approved services held by the class in
' ListaServicosAprovados. For each one it extends end dates where needed and gives the service a
' nonzero quantity in each target month. It queues most of its SQL in one command batch and runs
' that batch at the end. The Pre/Pos wrappers run the same snapshot queries under different temp
' table names, and ValidarTemporariasCustoInsPL checks that both cost tables exist.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Works on ListaServicosAprovados, not on listaServicosQtdeAlterada. The list parameter only
    ''' receives existing PlanServ rows whose quantity this call raised from 0 to 1; newly inserted
    ''' rows are never added to it. Nothing happens unless dadosObra.DadosParaTransferir is set. The
    ''' function returns True on completion, and any exception is rethrown unchanged.
    ''' </summary>
    <ComVisible(False)>
    Public Function CriarServicoMesSubsequenteAutomatico(dadosObra As DadosObraFecharMes, listaServicosQtdeAlterada As List(Of PlanServInfo)) As Boolean

        Try
            Dim planServ As New Repositorio.PlanServ
            Dim planServInfo As PlanServInfo
            Dim obras As New Repositorio.Obras
            Dim gerObras As New Comp.GerObras
            Dim obraInfo As New Repositorio.ObrasInfo
            Dim totalInfo As New Repositorio.PlanTotalInfo
            Dim total As New Repositorio.PlanTotal
            Dim obrasAlteradas As New StringBuilder
            Dim sqlClient As New SqlClientEntity
            Dim gerPlanejamento As New Comp.GerPlanejamento
            Dim msgLog As String = String.Empty
            Dim totPlanServBd As New Repositorio.PlanServ
            Dim inClausulaTotPL As String = String.Empty
            Dim totalServicos As New Dictionary(Of String, Repositorio.PlanTotalInfo)
            Dim dataIniServ As Date
            Dim dataFimServ As Date
            ' Collects the PlanTotal, PlanServ and compins commands so that they all run together
            ' in the ExecutarComandos call at the end. The obra and service date changes go
            ' through Alter calls instead and are not part of this batch.
            Dim consultasUpdate As New ComandosSQLNoQuery

            If dadosObra.DadosParaTransferir Then
                obras = gerObras.ConsultarObraChave(dadosObra.Empresa, dadosObra.Obra)
                If obras.RowCount > 0 Then
                    ' Formatting both dates as month/year before the comparison drops the day. The
                    ' obra is therefore extended only when the subsequent month is a later
                    ' calendar month than the obra's end month.
                    If CDate(dadosObra.listaMesesFechamento.First.MesSubsequente.ToString("MM/yyyy")) > CDate(obras.Dtfim_obr.ToString("MM/yyyy")) Then
                        obraInfo = obras.GetInfoData
                        ' Adds one month and then subtracts one day. For a first-of-month value,
                        ' the result is the last day of that same month, so the obra now ends
                        ' exactly when the subsequent month ends.
                        obraInfo.Dtfim_obr = DateAdd("d", -1, DateAdd("m", 1, dadosObra.listaMesesFechamento.First.MesSubsequente))
                        obras.Alter(obraInfo)
                        AddLogFechamentoAutomatico(dadosObra, dadosObra.listaMesesFechamento.First.MesSubsequente, 1, "O sistema alterou o período da obra de " & obras.Dtfim_obr & ", para " & obraInfo.Dtfim_obr _
                                                   & ", pois o mes subsequente é maior que o período da obra", 0, False)
                    End If
                End If

                ' Builds one ";"-separated list with one "empresa|obra|prod|contrato|item|comp||"
                ' entry per distinct approved service. ConsultarPlanTotalPorChaves then fetches
                ' all matching PlanTotal rows in a single call. The variable is reused below as a
                ' dictionary key without the trailing "||".
                inClausulaTotPL = String.Format("{0}", String.Join(";", ListaServicosAprovados.Select(Function(x) String.Format("{0}|{1}|{2}|{3}|{4}|{5}||",
                    x.Empresa_sf, x.Obra_sf, x.Prod_sf, x.Contrato_sf, x.Item_sf, x.Comp_sf)).Distinct))

                total = gerPlanejamento.ConsultarPlanTotalPorChaves(inClausulaTotPL)

                ' Walks the returned recordset with EOF/MoveNext and caches each PlanTotal row
                ' under a six-part key. When two rows produce the same key, the first one is kept.
                Do While Not CType(total.DefaultView, RecordsetClass).EOF
                    totalInfo = New Repositorio.PlanTotalInfo

                    totalInfo = total.GetInfoData

                    ' The key layout must match the one built from servicoListada further down,
                    ' with Serv_plt in the place of Comp_sf; otherwise the lookup finds nothing
                    ' and the end-date check is skipped.
                    inClausulaTotPL = String.Format("{0}|{1}|{2}|{3}|{4}|{5}", totalInfo.Empresa_plt, totalInfo.Obra_plt, totalInfo.Prod_plt, totalInfo.Contrato_plt, totalInfo.Item_plt, totalInfo.Serv_plt)

                    If Not totalServicos.ContainsKey(inClausulaTotPL) Then
                        totalServicos.Add(inClausulaTotPL, totalInfo)
                    End If

                    total.MoveNext()
                Loop

                ' Loads every PlanServ row of the obra once. Each service and month is then
                ' located by setting Filter on this set instead of issuing a query per month.
                totPlanServBd = gerPlanejamento.ConsultarPlanServPorEmpresaEObra( _
                        dadosObra.Empresa, dadosObra.Obra)

                For Each servicoListada In ListaServicosAprovados
                    msgLog = String.Empty
                    ' A fresh PlanTotal object used only as the target of Alter when this
                    ' service's end date has to be extended.
                    total = New Repositorio.PlanTotal
                    inClausulaTotPL = String.Format("{0}|{1}|{2}|{3}|{4}|{5}", servicoListada.Empresa_sf, servicoListada.Obra_sf, servicoListada.Prod_sf, servicoListada.Contrato_sf, servicoListada.Item_sf, servicoListada.Comp_sf)
                    If totalServicos.ContainsKey(inClausulaTotPL) Then
                        totalInfo = totalServicos(inClausulaTotPL)
                        ' Same month/year comparison as for the obra. Services with no cached
                        ' PlanTotal row skip this step, and their end date is left as it is.
                        If CDate(dadosObra.listaMesesFechamento.First.MesSubsequente.ToString("MM/yyyy")) > CDate(totalInfo.DataFim_plt.ToString("MM/yyyy")) Then
                            msgLog = "Produto: " & servicoListada.Prod_sf & ", Contrato: " & servicoListada.Contrato_sf _
                                        & ", ItemPl: " & servicoListada.Item_sf & ", Serviço: " & servicoListada.Comp_sf
                            AddLogFechamentoAutomatico(dadosObra, dadosObra.listaMesesFechamento.First.MesSubsequente, 1, "O sistema alterou o período do serviço de " & totalInfo.DataFim_plt & " para " _
                                                       & DateAdd("d", -1, DateAdd("m", 1, dadosObra.listaMesesFechamento.First.MesSubsequente)) & ", pois o mes subsequente é maior que o período do serviço." & vbNewLine & msgLog, 0, False)
                            totalInfo.DataFim_plt = DateAdd("d", -1, DateAdd("m", 1, dadosObra.listaMesesFechamento.First.MesSubsequente))
                            total.Alter(totalInfo)
                        End If

                    End If

                    Dim listaMesFechamento As New List(Of Date)

                    ' With AcaoSaldoSI_va equal to 2 or 3, the target months run from the Mes of
                    ' the first balance-distribution entry through its subsequent month. In any
                    ' other case, ObterListaMeses is called with the subsequent closing month as
                    ' both the start and the end.
                    Select Case dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va
                        Case 2, 3
                            listaMesFechamento = ObterListaMeses(DateTime.Parse(dadosObra.listaMesesDistribTransfSaldoSI.First.Mes), dadosObra.listaMesesDistribTransfSaldoSI.First.MesSubsequente)
                        Case Else
                            listaMesFechamento = ObterListaMeses(DateTime.Parse(dadosObra.listaMesesFechamento.First.MesSubsequente), dadosObra.listaMesesFechamento.First.MesSubsequente)
                    End Select

                    For Each item In listaMesFechamento

                        msgLog = String.Empty
                        ' Text keys (obra, item, service, month) are quoted and numeric keys are
                        ' not. The month is compared as a dd/MM/yyyy string, so this string must
                        ' match how Mes_pls is held in the loaded set.
                        totPlanServBd.Filter = "Empresa_pls = " & servicoListada.Empresa_sf & " AND Obra_pls = '" & servicoListada.Obra_sf _
                                    & "' AND Prod_pls = " & servicoListada.Prod_sf & " AND Contrato_pls = " & servicoListada.Contrato_sf _
                                    & " AND Item_pls = '" & servicoListada.Item_sf & "' AND Serv_pls = '" & servicoListada.Comp_sf _
                                    & "' AND Mes_pls = '" & item.ToString("dd/MM/yyyy") & "'"
                        Dim servicoAlterado As Boolean = False
                        planServInfo = New PlanServInfo
                        ' When no row exists for this month, a new one is built. Its quantity is 1
                        ' unless all three conditions hold: AcaoServicoNaoAcompanhado_va is 2, the
                        ' service has Aprovado = 0, and Qtde_sf > 0. In that case quantity 0 is
                        ' written, and PlanTotal is not incremented or logged.
                        If totPlanServBd.RowCount = 0 Then
                            planServInfo.Empresa_pls = servicoListada.Empresa_sf
                            planServInfo.Obra_pls = servicoListada.Obra_sf
                            planServInfo.Prod_pls = servicoListada.Prod_sf
                            planServInfo.Contrato_pls = servicoListada.Contrato_sf
                            planServInfo.Item_pls = servicoListada.Item_sf
                            planServInfo.Serv_pls = servicoListada.Comp_sf
                            planServInfo.Mes_pls = item
                            If dadosObra.infoVoltaAutomatico.AcaoServicoNaoAcompanhado_va = 2 And servicoListada.Aprovado = 0 And servicoListada.Qtde_sf > 0 Then
                                planServInfo.Qdade_pls = 0
                            Else
                                planServInfo.Qdade_pls = 1
                                ' Each month that receives quantity 1 adds one to the service's
                                ' Qtde_plt. For example, a three-month range with no existing rows
                                ' raises Qtde_plt by 3.
                                consultasUpdate.AdicionarComando("UPDATE PlanTotal SET Qtde_plt = Qtde_plt + 1" _
                                                 & vbNewLine & "                                                      WHERE Empresa_plt = " & servicoListada.Empresa_sf & " AND Obra_plt = '" & servicoListada.Obra_sf _
                                                 & "' " & vbNewLine & "                                                      AND Prod_plt = " & servicoListada.Prod_sf _
                                                 & " AND Contrato_plt = " & servicoListada.Contrato_sf & " " & vbNewLine & "                                                      AND Item_plt = '" _
                                                 & servicoListada.Item_sf & "' AND Serv_plt = '" & servicoListada.Comp_sf & "'")
                                msgLog = "Produto: " & servicoListada.Prod_sf & ", Contrato: " & servicoListada.Contrato_sf _
                                       & ", ItemPl: " & servicoListada.Item_sf & ", Serviço: " & servicoListada.Comp_sf
                                AddLogFechamentoAutomatico(dadosObra, item, 1, "O sistema alterou a quantidade do serviço no mês subsequente, inserindo 1, para transferir os dados." & vbNewLine & msgLog, 0, False)
                            End If

                            ' The new row spans its whole month: it starts at the month value and
                            ' ends one day before the same day of the next month.
                            planServInfo.Dini_pls = item

                            planServInfo.Dfim_pls = DateAdd("d", -1, DateAdd("m", 1, item))
                            ' The final False selects the insert variant; the existing-row branch
                            ' passes True. The command is built from the quantity as it stands now
                            ' (0 or 1), before the next step changes it.
                            consultasUpdate.AdicionarComando(MontarInsertUpdatePlanServ(planServInfo.Empresa_pls, planServInfo.Obra_pls, planServInfo.Prod_pls, planServInfo.Contrato_pls, planServInfo.Item_pls,
                                                         planServInfo.Serv_pls, planServInfo.Mes_pls, planServInfo.Qdade_pls, planServInfo.Dini_pls, planServInfo.Dfim_pls, False))
                            ' This changes only the in-memory copy that AddNew receives, so that
                            ' copy carries Qtde_sf while the queued command keeps the quantity
                            ' chosen above.
                            If dadosObra.infoVoltaAutomatico.AcaoServicoNaoAcompanhado_va = 2 And servicoListada.Aprovado = 0 And servicoListada.Qtde_sf > 0 Then
                                planServInfo.Qdade_pls = servicoListada.Qtde_sf
                            End If
                            totPlanServBd.AddNew(planServInfo)
                            servicoAlterado = True

                        Else
                            ' An existing row is touched only when its quantity is 0. It is then
                            ' raised to 1, updated, counted in PlanTotal, logged and reported
                            ' through listaServicosQtdeAlterada. A row with any other quantity
                            ' leaves servicoAlterado False, so its compins coefficients are not
                            ' reset.
                            planServInfo = totPlanServBd.GetInfoData
                            If planServInfo.Qdade_pls = 0 Then
                                planServInfo.Qdade_pls = 1
                                consultasUpdate.AdicionarComando(MontarInsertUpdatePlanServ(planServInfo.Empresa_pls, planServInfo.Obra_pls, planServInfo.Prod_pls, planServInfo.Contrato_pls, planServInfo.Item_pls,
                                                         planServInfo.Serv_pls, planServInfo.Mes_pls, planServInfo.Qdade_pls, planServInfo.Dini_pls, planServInfo.Dfim_pls, True))
                                ' Also sets the quantity on the loaded row itself, so the
                                ' in-memory set agrees with the queued update.
                                totPlanServBd.Qdade_pls = 1
                                consultasUpdate.AdicionarComando("UPDATE PlanTotal SET Qtde_plt = Qtde_plt + 1" _
                                                                 & vbNewLine & "                                                 WHERE Empresa_plt = " & servicoListada.Empresa_sf & " AND Obra_plt = '" & servicoListada.Obra_sf _
                                                                 & "' " & vbNewLine & "                                                    AND Prod_plt = " & servicoListada.Prod_sf _
                                                                 & " AND Contrato_plt = " & servicoListada.Contrato_sf & " " & vbNewLine & "                                                    AND Item_plt = '" _
                                                                 & servicoListada.Item_sf & "' AND Serv_plt = '" & servicoListada.Comp_sf & "'")
                                msgLog = "Produto: " & servicoListada.Prod_sf & ", Contrato: " & servicoListada.Contrato_sf _
                                       & ", ItemPl: " & servicoListada.Item_sf & ", Serviço: " & servicoListada.Comp_sf
                                AddLogFechamentoAutomatico(dadosObra, item, 1, "O sistema alterou a quantidade do serviço no mês subsequente, inserindo 1, para transferir os dados." & vbNewLine & msgLog, 0, False)
                                listaServicosQtdeAlterada.Add(planServInfo)
                                servicoAlterado = True
                            End If
                        End If

                        ' For every month that was inserted or raised, including an insert with
                        ' quantity 0, the composition coefficients of that service and month are
                        ' set to 0. FormatarDataBD produces the month literal used in this SQL.
                        If servicoAlterado Then
                            consultasUpdate.AdicionarComando(String.Format("UPDATE compins SET coef_cins = 0
                                            WHERE Empresa_cins = {0}
                                               AND Obra_cins =  '{1}'
                                               AND Prod_cins = {2}
                                               AND Contrato_cins = {3}
                                               AND Comp_cins = '{4}'
                                               AND Item_cins = '{5}'
                                               AND Mes_cins = {6}", servicoListada.Empresa_sf, servicoListada.Obra_sf, servicoListada.Prod_sf, servicoListada.Contrato_sf,
                                                               servicoListada.Comp_sf, servicoListada.Item_sf, Comp.MetodosGerais.FormatarDataBD(item, False)))
                        End If

                        ' Clears the filter so the next month or service starts from the full set
                        ' of the obra's rows.
                        totPlanServBd.Filter = ""

                    Next
                Next
                ' Runs every queued command in one call, tagged with the method name. If an
                ' exception is raised before this point, none of the queued commands run.
                consultasUpdate.ExecutarComandos("CriarServicoMesSubsequenteAutomatico", True, False)
            End If

            Return True
        Catch ex As Exception

            ' A bare Throw rethrows the original exception with its stack trace; the Catch adds no
            ' handling of its own.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes the budget-synced plan snapshot into the "pre" temp table name. The Pos variant below
    ''' runs the same query into a different name, so both snapshots can exist at the same time.
    ''' </summary>
    Public Sub CriarTabTempPlanSincronizadoOrcamentoPreFechaMes(empresa As Short, obra As String, mesesFechamento As String,
                                                                somenteInsumoFolha As Boolean)
        Try

            CriarTabTempPlanSincronizadoOrcamentoFechaMes(empresa, obra, _tabTempPlanSincOrcPreFechamento, mesesFechamento,
                                                          somenteInsumoFolha)

        Catch ex As Exception

            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same query as the Pre variant, written into the "pos" temp table name.
    ''' </summary>
    Public Sub CriarTabTempPlanSincronizadoOrcamentoPosFechaMes(empresa As Short, obra As String, mesesFechamento As String,
                                                                somenteInsumoFolha As Boolean)
        Try

            CriarTabTempPlanSincronizadoOrcamentoFechaMes(empresa, obra, _tabTempPlanSincOrcPosFechamento, mesesFechamento,
                                                          somenteInsumoFolha)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the insumo cost snapshot into the "pre" cost table; the Pos variant uses the other
    ''' name.
    ''' </summary>
    Public Sub CriarTabTempCustoInsumosPLPreFechaMes(empresa As Short, obra As String, mesesFechamento As String)
        Try

            CriarTabTempCustoInsumosPLFechaMes(empresa, obra, _tabTempCustoInsumoPLPreFechamento, mesesFechamento)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same cost snapshot, written into the "pos" cost table name.
    ''' </summary>
    Public Sub CriarTabTempCustoInsumosPLPosFechaMes(empresa As Short, obra As String, mesesFechamento As String)
        Try

            CriarTabTempCustoInsumosPLFechaMes(empresa, obra, _tabTempCustoInsumoPLPosFechamento, mesesFechamento)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Function ValidarTemporariasCustoInsPL() As Integer
        Try
            Dim sqlvalid As String = "DECLARE @Retorno INT = 0 " _
                                    & String.Format("IF OBJECT_ID('tempdb..{0}') IS NULL SET @Retorno = 1 ",
                    _tabTempCustoInsumoPLPreFechamento) _
                                        & String.Format("IF OBJECT_ID('tempdb..{0}') IS NULL SET @Retorno = 2 ",
                    _tabTempCustoInsumoPLPosFechamento) _
                                    & "SELECT @Retorno AS Retorno "
            ' The Using block disposes the connection object after the single scalar read of
            ' Retorno.
            Using sqlClient = New SqlClientEntity()
                Return sqlClient.ExecuteSql(sqlvalid).Fields("Retorno").Value
            End Using

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces any earlier table of the given name with a fresh result of
    ''' MontarConsultaCriarTabTempPlanSincronizadoOrcamentoFechaMes. Calling it again rebuilds the
    ''' snapshot instead of appending to it.
    ''' </summary>
    Public Sub CriarTabTempPlanSincronizadoOrcamentoFechaMes(empresa As Short, obra As String, tabTempPlanSincOrcamento As String,
                                                             mesesFechamento As String, somenteInsumoFolha As Boolean)
        Try

            Dim sqlCliente As New SqlClientEntity
            Dim sqlCriarTabela As New StringBuilder

            ' The drop must come first, because SELECT INTO fails when the target table already
            ' exists. The 'U' type limits the existence check to user tables.
            sqlCliente.ExecuteSql(String.Format("IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}",
                                                tabTempPlanSincOrcamento, tabTempPlanSincOrcamento))

            ' Wrapping the built query as a derived table lets SELECT INTO create the table with
            ' the query's own columns and types.
            sqlCriarTabela.Append(String.Format(" SELECT *  
                            INTO {0}
                            FROM ({1}) AS Tabela ",
                                                 tabTempPlanSincOrcamento,
                                                 MontarConsultaCriarTabTempPlanSincronizadoOrcamentoFechaMes(
                                                     empresa, obra, mesesFechamento, somenteInsumoFolha)))

            sqlCliente.ExecuteSql(sqlCriarTabela.ToString)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same drop-then-SELECT INTO pattern as the plan snapshot, fed by
    ''' MontarConsultaCriarTabTempCustoInsumoPLFechaMes.
    ''' </summary>
    Public Sub CriarTabTempCustoInsumosPLFechaMes(empresa As Short, obra As String, tabTempInsumosPL As String, mesesFechamento As String)
        Try

            Dim sqlCliente As New SqlClientEntity
            Dim sqlCriarTabela As New StringBuilder

            sqlCliente.ExecuteSql(String.Format("IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}",
                                                tabTempInsumosPL, tabTempInsumosPL))

            sqlCriarTabela.Append(String.Format(" SELECT *  
                            INTO {0}
                            FROM ({1}) AS Tabela ",
                                                 tabTempInsumosPL,
                                                 MontarConsultaCriarTabTempCustoInsumoPLFechaMes(empresa, obra, mesesFechamento)))

            sqlCliente.ExecuteSql(sqlCriarTabela.ToString)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a comma-separated month list for a SQL IN clause: the closing month, the subsequent
    ''' month, then each MesSiTransf from ListaInsumosVerbaComSaldoDistribuindoPorPeriodo quoted as
    ''' 'MM/dd/yyyy'. Repeated months are not removed, which does not change the result of an IN
    ''' test. For example, two entries in that list give four months in total.
    ''' </summary>
    Private Function RetornaMesesFechamento(mesFechamento As Date, mesSubsequente As Date) As String
        Try
            Dim meses As Object = Comp.MetodosGerais.FormatarDataBD(mesFechamento, False) & ", " & Comp.MetodosGerais.FormatarDataBD(mesSubsequente, False)

            If ListaInsumosVerbaComSaldoDistribuindoPorPeriodo.Count <> 0 Then
                meses = meses & ", " _
                    & String.Join(", ",
                    ListaInsumosVerbaComSaldoDistribuindoPorPeriodo.Select(Function(x) "'" & x.MesSiTransf.ToString("MM/dd/yyyy") & "'").ToArray)
            End If

            Return meses


        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the SELECT text used for the plan snapshot: distinct planned insumos of one empresa
    ''' and obra whose budget link has Sincronizado_opi = 1, restricted to the given months.
    ''' mesesFechamento is inserted verbatim inside IN (...), so it must already be a valid SQL list
    ''' such as the one RetornaMesesFechamento produces.
    ''' </summary>
    Public Function MontarConsultaCriarTabTempPlanSincronizadoOrcamentoFechaMes(empresa As Short, obra As String, mesesFechamento As String, somenteInsumoFolha As Boolean) As String
        Try

            Dim str As New StringBuilder
            ' Because CompIns is a LEFT JOIN, the output columns wrap quantity, coefficient and
            ' price in ISNULL(…,0). TotalPLIns uses the raw columns and is therefore NULL where no
            ' CompIns row matched. For Tipo_ins 1 or 2 the product is divided by ProdEq_plt. With
            ' coefficient 2, quantity 3, price 10 and ProdEq_plt 4 it gives 60/4 = 15; for other
            ' types it gives 60.
            str.Append(String.Format(" SELECT DISTINCT PlanInsumo.Empresa_pi
                                ,PlanInsumo.Obra_pi
                                ,PlanInsumo.CodIns_pi
                                ,PlanInsumo.Item_pi 
                                ,PlanInsumo.Serv_pi 
                                ,PlanInsumo.Contrato_pi 
                                ,PlanInsumo.Prod_pi
                                ,PlanTotal.DataIni_plt
                                ,PlanTotal.DataFim_plt
                                ,PlanSerV.Mes_pls
                                ,ISNULL(Qdade_pls,0) AS Qdade_pls
                                ,ISNULL(Coef_cins,0)  AS Coef_cins
                                ,ISNULL(Preco_cins,0) AS Preco_cins
                                ,CAST(CASE
		                            WHEN Tipo_ins = 1 OR
			                            Tipo_ins = 2 THEN Coef_cins * Qdade_pls * Preco_cins / ProdEq_plt
		                            ELSE Coef_cins * Qdade_pls * Preco_cins
	                            END AS NUMERIC(38, 14)) AS TotalPLIns  
                            FROM PlanInsumo
                            INNER JOIN OrcaPlanInsumo
                            ON OrcaPlanInsumo.NumPi_opi = PlanInsumo.Num_pi
                            INNER JOIN OrcaPlan
                            ON OrcaPlan.Num_op = OrcaPlanInsumo.NumOp_opi
                            AND Prod_op = PlanInsumo.Prod_pi
                            AND Contrato_op = PlanInsumo.Contrato_pi
                            INNER JOIN PlanTotal
	                            ON PlanInsumo.Empresa_pi = PlanTotal.Empresa_plt
		                            AND PlanInsumo.Obra_pi = PlanTotal.Obra_plt
		                            AND PlanInsumo.Serv_pi = PlanTotal.Serv_plt
		                            AND PlanInsumo.Item_pi = PlanTotal.Item_plt
		                            AND PlanInsumo.Contrato_pi = PlanTotal.Contrato_plt
		                            AND PlanInsumo.Prod_pi = PlanTotal.Prod_plt
                            INNER JOIN Insumos
	                            ON PlanInsumo.Empresa_pi = Insumos.Empresa_ins
		                            AND PlanInsumo.Obra_pi = Insumos.Obra_ins
		                            AND PlanInsumo.CodIns_pi = Insumos.Cod_ins
                            INNER JOIN PlanSerV
	                            ON PlanInsumo.Empresa_pi = PlanServ.Empresa_pls
		                            AND PlanInsumo.Obra_pi = PlanServ.Obra_pls
		                            AND PlanInsumo.Serv_pi = PlanServ.Serv_pls
		                            AND PlanInsumo.Item_pi = PlanServ.Item_pls
		                            AND PlanInsumo.Contrato_pi = PlanServ.Contrato_pls
		                            AND PlanInsumo.Prod_pi = PlanServ.Prod_pls
                            LEFT JOIN CompIns
		                            ON  CompIns.Empresa_cins = PlanInsumo.Empresa_pi
		                            AND CompIns.Obra_cins = PlanInsumo.Obra_pi
		                            AND CompIns.Comp_cins = PlanInsumo.Serv_pi
		                            AND CompIns.Item_cins =PlanInsumo.Item_pi
		                            AND CompIns.Contrato_cins =  PlanInsumo.Contrato_pi
		                            AND CompIns.Prod_cins = PlanInsumo.Prod_pi
		                            AND CompIns.Ins_cins = PlanInsumo.CodIns_pi
		                            AND CompIns.Mes_cins = PlanServ.Mes_pls
                            WHERE Empresa_pi = {0}
                            AND Obra_pi = '{1}'
                            AND OrcaPlanInsumo.Sincronizado_opi = 1
                            AND Mes_pls IN ({2}) ", empresa, obra, mesesFechamento))

            ' Appended after the WHERE clause, this narrows the snapshot to insumos with Tipo_ins
            ' = 1.
            If somenteInsumoFolha Then
                str.AppendLine(" AND Tipo_ins = 1 ")
            End If

            Return str.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
