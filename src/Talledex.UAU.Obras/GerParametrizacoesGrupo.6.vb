' Gathers the group-parametrization routines that turn a group's configuration recordsets into
' SET-clause fragments for the Obras table, load obras, standard-plan items, services and inputs
' through the repository layer or hand-built SQL, and push group settings down to each obra.
' Several methods walk the shared field listaObrasGrupo, so its contents decide which obras are
' touched. The planning-structure entry points call CarregarDadosParaAtualizacaoPlanejamentoPadrao
' with a standard plan, user and optional obra before each AtualizarEstruturaPlanejamento run, and
' that run stops at the first obra whose update reports failure.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Text

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Partial Public Class GerParametrizacoesGrupo

    ''' <summary>
    ''' Applies the group's general planning settings to every obra in listaObrasGrupo: one company
    ''' config entry per obra is written inside the loop, while the obra update commands are only
    ''' queued and then executed together after the loop.
    ''' </summary>
    Private Sub AtualizarConfigGeraisPlanejamentoObra()

        Try
            Dim comandoNQ As New ComandosSQLNoQuery

            ' With no config row nothing is written at all, neither the config entries nor the
            ' obra updates.
            If rsConfigPlanejamento.RecordCount = 0 Then Exit Sub

            For Each obraInfo As ObrasInfo In listaObrasGrupo

                ' The config key is "WObra" followed by the obra code, so obra "A01" gets key
                ' "WObraA01"; this call runs before any queued command is executed.
                Call gerConfigUau.GravarConfigEmpresas(obraInfo.Empresa_obr, 4, 0, "WObra" & obraInfo.Cod_obr, MetodosGerais.Dbl(rsConfigPlanejamento.Fields("TestarCategInsumos_cvgo").Value))

                comandoNQ.AdicionarComando(MontarUpdateConfigCotacaoObraOrcamento(rsConfigPlanejamento, obraInfo.Empresa_obr, obraInfo.Cod_obr))

            Next

            ' Runs every queued update in a single call under the name "ObraOrcamento", after all
            ' config entries have already been written.
            comandoNQ.ExecutarComandos("ObraOrcamento")

        Catch ex As Exception
            ' The Catch only rethrows with the original stack, as in every method below, so
            ' callers receive the exception unchanged.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the three tolerance assignments as a comma-separated fragment whose last item has no
    ''' trailing comma, ready to sit inside an UPDATE SET; an empty recordset yields an empty
    ''' string.
    ''' </summary>
    Private Function MontarUpdateConfigAcompEntregaGrupoObra(ByVal rsConfigAcompEntrega As UAUADODB.Recordset) As String

        Try
            Dim comando As New StringBuilder

            If rsConfigAcompEntrega.RecordCount <> 0 Then

                ' A DBNull source becomes the literal NULL; otherwise Str formats the number with
                ' a dot decimal separator and a leading space for non-negatives, so 2.5 gives "
                ' PorcTolEntrega_obr =  2.5 , ".
                comando.AppendLine(String.Format(" PorcTolEntrega_obr = {0} , ", If(IsDBNull(rsConfigAcompEntrega.Fields("PorcTolEntrega_csgo").Value), "NULL", Str(MetodosGerais.Dbl(rsConfigAcompEntrega.Fields("PorcTolEntrega_csgo").Value)))))

                comando.AppendLine(String.Format(" PorcTotPrecoUnit_Obr = {0} , ", If(IsDBNull(rsConfigAcompEntrega.Fields("PorcTolEntregaPreco_csgo").Value), "NULL", Str(MetodosGerais.Dbl(rsConfigAcompEntrega.Fields("PorcTolEntregaPreco_csgo").Value)))))

                comando.AppendLine(String.Format(" PorcTotPrecoUnitReducao_Obr = {0} ", If(IsDBNull(rsConfigAcompEntrega.Fields("PorcTolEntregaPrecoReducao_csgo").Value), "NULL", Str(MetodosGerais.Dbl(rsConfigAcompEntrega.Fields("PorcTolEntregaPrecoReducao_csgo").Value)))))

            End If

            Return comando.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the planning assignments for the obra from the group planning row, each value passed
    ''' through MetodosGerais.Dbl; an empty recordset yields an empty string.
    ''' </summary>
    Private Function MontarUpdateConfigPlanGrupoObra(ByVal rsConfigPlan As UAUADODB.Recordset) As String

        Try

            Dim comando As New StringBuilder

            If rsConfigPlan.RecordCount <> 0 Then

                comando.Append(String.Format(" TipoUtilFin_Obr = {0} , ", MetodosGerais.Dbl(rsConfigPlan.Fields("TipoPlanejamentoVerba_cvgo").Value)))

                comando.AppendLine(String.Format(" TipoUtilFis_Obr = {0} , ", MetodosGerais.Dbl(rsConfigPlan.Fields("TipoPlanejamentoFisico_cvgo").Value)))

                comando.AppendLine(String.Format(" CustoDesembolso_Obr = {0} , ", MetodosGerais.Dbl(rsConfigPlan.Fields("ValidarCustoGestao_cvgo").Value)))

                comando.AppendLine(String.Format(" ControlaEstornoPL_obr = {0} , ", MetodosGerais.Dbl(rsConfigPlan.Fields("ControlarEstornoPlan_cvgo").Value)))

                ' Only this column gets an explicit DBNull default: a null source writes 1,
                ' otherwise the stored value is copied as it is into ControleSolicitacao_obr.
                comando.AppendLine(String.Format(" ControleSolicitacao_obr = {0} , ", If(IsDBNull(rsConfigPlan.Fields("NaoControlarSolicitacaoAprovPlan_cvgo").Value), 1, MetodosGerais.Dbl(rsConfigPlan.Fields("NaoControlarSolicitacaoAprovPlan_cvgo").Value))))

                comando.AppendLine(String.Format(" FecharMesAutomatico_obr = {0} , ", MetodosGerais.Dbl(rsConfigPlan.Fields("ApropriarCustoAutomatico_cvgo").Value)))

                comando.AppendLine(String.Format(" ApropriarCustoDtPgto_Obr = {0} , ", MetodosGerais.Dbl(rsConfigPlan.Fields("ApropriarCustoPorPgto_cvgo").Value)))

                ' The last assignment carries no trailing comma, so the fragment can end the SET
                ' list or be followed by a comma added by the caller.
                comando.AppendLine(String.Format(" controlaValorLimite_obr = {0} ", MetodosGerais.Dbl(rsConfigPlan.Fields("ControlarLimite_cvgo").Value)))

            End If

            Return comando.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Single-assignment fragment for material application; empty string when the recordset has no
    ''' rows.
    ''' </summary>
    Private Function MontarUpdateConfigAplicMaterialGrupoObra(ByVal rsConfigAplicMaterial As UAUADODB.Recordset) As String

        Try

            Dim comando As New StringBuilder

            If rsConfigAplicMaterial.RecordCount <> 0 Then

                comando.Append(String.Format(" ApontSiAplic_obr = {0} ", MetodosGerais.Dbl(rsConfigAplicMaterial.Fields("ApontarSIAplicacaoMaterial_cvgo").Value)))

            End If

            Return comando.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Single-assignment fragment for the Gantt working-day setting; empty string when the
    ''' recordset has no rows.
    ''' </summary>
    Private Function MontarUpdateConfigGanttGrupoObra(ByVal rsConfigGantt As UAUADODB.Recordset) As String

        Try
            Dim comando As New StringBuilder

            If rsConfigGantt.RecordCount <> 0 Then

                comando.Append(String.Format(" DiaUtil_Obr = {0} ", MetodosGerais.Dbl(rsConfigGantt.Fields("DiaUtilGantt_cvgo").Value)))

            End If

            Return comando.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads every obra whose CodGrupo_obr equals the given group; Load("AND") joins the set Where
    ''' conditions with AND.
    ''' </summary>
    Public Function ConsultarObrasPorGrupo(ByVal grupoObras As String) As Repositorio.Obras

        Try
            Dim repObras As New Repositorio.Obras

            repObras.Where.CodGrupo_obr.Value = grupoObras
            repObras.Query.Load("AND")

            Return repObras
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns only active obras (Status_obr = 0 and AtInat_obr = 0) whose group is linked to the
    ''' given standard plan through GruposDeObraPlanejamentos.
    ''' </summary>
    Private Function ConsultarObrasGrupoVincPlanejamento(ByVal numPlanPadrao As Integer, ByVal empresa As Short, ByVal obra As String) As Repositorio.Obras
        Dim obras As New Repositorio.Obras
        Dim sql As String

        'Deve pegar apenas dados das obras associadas ao grupo de obras do plan padrao
        Try
            sql = String.Format(" SELECT Obras.* 
                     FROM Obras
                     INNER Join GruposDeObraPlanejamentos AS gdop
                     ON Obras.CodGrupo_obr = gdop.CodGrupo_gop
                     WHERE Status_obr = 0
                     AND AtInat_obr = 0
                     AND gdop.NumPpl_gop = {0} ", numPlanPadrao)

            ' The empresa filter is applied only together with a non-empty obra, so an empty obra
            ' returns every linked obra regardless of empresa.
            If Not String.IsNullOrEmpty(obra) Then
                ' Single quotes are doubled before embedding, so obra "D'A" becomes 'D''A' in the
                ' SQL text.
                sql = sql & String.Format(" AND Empresa_obr = {0} AND Cod_obr = '{1}' ", empresa, Replace(obra, "'", "''"))
            End If

            obras.loadDefaultView(sql)

            Return obras

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the plan-link rows of the group the obra belongs to; a group linked to several
    ''' standard plans yields one row per plan.
    ''' </summary>
    Public Function ConsultarGruposDeObraPlanejamentosPorObra(ByVal empresa As Short, ByVal obra As String) As GruposDeObraPlanejamentos
        Dim consulta As New GruposDeObraPlanejamentos
        Dim sql As String

        Try

            sql = String.Format(" SELECT gdop.* 
                                                        FROM Obras
                                                        INNER JOIN GruposDeObraPlanejamentos AS gdop
                                                        ON Obras.CodGrupo_obr = gdop.CodGrupo_gop
                                                        WHERE Obras.Empresa_obr = {0}
                                                        AND Obras.cod_obr = '{1}'", empresa, Replace(obra, "'", "''"))

            consulta.loadDefaultView(sql)

            Return consulta

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Items and services share PlanTotalPadrao and are told apart by Serv_plt: this query takes
    ''' rows equal to "-1", the next one takes all other rows.
    ''' </summary>
    Private Function ConsultarItensPlanejamentoPadrao(ByVal numPlanPadrao As Integer) As PlanTotalPadrao

        Try
            Dim itensPlan As New PlanTotalPadrao


            itensPlan.Where.NumPpl_plt.Value = numPlanPadrao
            itensPlan.Where.Serv_plt.Value = "-1"
            itensPlan.Query.Load("AND")

            Return itensPlan


        Catch ex As Exception
            Throw
        End Try

    End Function


    Private Function ConsultarServicosPlanejamentoPadrao(ByVal numPlanPadrao As Integer) As PlanTotalPadrao
        Dim itensPlan As New PlanTotalPadrao

        Try

            itensPlan.Where.NumPpl_plt.Value = numPlanPadrao
            ' The Different operator turns the same "-1" value into a not-equal filter, giving the
            ' complement of ConsultarItensPlanejamentoPadrao.
            itensPlan.Where.Serv_plt.Operator = WhereParameter.Operand.Different
            itensPlan.Where.Serv_plt.Value = "-1"
            itensPlan.Query.Load("AND")

            Return itensPlan

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Joins each standard input to its PlanTotalPadrao row to expose that row's item and service
    ''' under the _pi column names expected by PlanInsumo.
    ''' </summary>
    Public Function ConsultarInsumosPlanejamentoPadrao(ByVal numPlanPadrao As Integer) As PlanInsumo
        Dim insumos As New PlanInsumo
        Dim sql As String

        Try


            sql = String.Format(" SELECT NumPpl_pi,
                                             CodIns_pi,
                                             ptp.Item_plt AS Item_pi,
                                             ptp.Serv_plt AS Serv_pi,
                                             Unid_pi,
                                             AtInat_pi                                       
                                      FROM   PlanInsumoPadrao
                                             INNER JOIN PlanTotalPadrao AS ptp
                                                  ON  ptp.Num_plt = PlanInsumoPadrao.NumPlt_pi
                                                  AND ptp.NumPpl_plt = PlanInsumoPadrao.NumPpl_pi
                                      WHERE NumPpl_plt = {0}", numPlanPadrao)

            insumos.loadDefaultView(sql)

            Return insumos

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Projects the standard-plan inputs into InsumoPlanPadrao objects; product and contract come
    ''' from the arguments, not from the rows, and the selected unit and active flag are not copied.
    ''' </summary>
    Private Function MontarListaInsumosPlanejamentoPadrao(ByVal numPlanPadrao As Integer, ByVal produto As Integer, ByVal contrato As Integer) As List(Of InsumoPlanPadrao)

        Try

            Return (From dr In ConsultarInsumosPlanejamentoPadrao(numPlanPadrao).GetDataSet.Tables(0)
                    Select New InsumoPlanPadrao With {.NumPpl_pi = dr.Item("NumPpl_pi"),
                             .Prod_pi = produto,
                             .Contrato_pi = contrato,
                             .Item_pi = dr.Item("Item_pi"),
                             .Serv_pi = dr.Item("Serv_pi"),
                             .CodIns_pi = dr.Item("CodIns_pi")
                            }).ToList

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the obra's plan rows for one empresa, obra, product and contract whose Serv_plt is
    ''' "-1", mirroring the standard-plan item query.
    ''' </summary>
    Public Function ConsultarItensPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As PlanTotal
        Dim itensPlan As New PlanTotal

        Try
            itensPlan.Where.Empresa_plt.Value = empresa
            itensPlan.Where.Obra_plt.Value = obra
            itensPlan.Where.Prod_plt.Value = produto
            itensPlan.Where.Contrato_plt.Value = contrato
            itensPlan.Where.Serv_plt.Value = "-1"
            itensPlan.Query.Load("AND")

            Return itensPlan

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same filters as ConsultarItensPlanejamento but with Serv_plt different from "-1", returning
    ''' the complementary set of rows.
    ''' </summary>
    Public Function ConsultarServicosPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As PlanTotal
        Dim itensPlan As New PlanTotal

        Try
            itensPlan.Where.Empresa_plt.Value = empresa
            itensPlan.Where.Obra_plt.Value = obra
            itensPlan.Where.Prod_plt.Value = produto
            itensPlan.Where.Contrato_plt.Value = contrato
            itensPlan.Where.Serv_plt.Operator = WhereParameter.Operand.Different
            itensPlan.Where.Serv_plt.Value = "-1"
            itensPlan.Query.Load("AND")

            Return itensPlan

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every input row of the obra's plan for the given empresa, obra, product and contract.
    ''' </summary>
    Public Function ConsultarDadosInsumosPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As PlanInsumo
        Dim insPlan As New PlanInsumo

        Try

            insPlan.Where.Empresa_pi.Value = empresa
            insPlan.Where.Obra_pi.Value = obra
            insPlan.Where.Prod_pi.Value = produto
            insPlan.Where.Contrato_pi.Value = contrato
            insPlan.Query.Load("AND")

            Return insPlan


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' DISTINCT collapses repeated product, contract, item, composition and input combinations, so
    ''' each appears once however many CompIns rows share it.
    ''' </summary>
    Public Function ConsultarInsumosPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As CompIns
        Dim consulta As New CompIns
        Dim sql As String

        Try
            sql = String.Format(" SELECT DISTINCT Prod_cins,
                                                 Contrato_cins,
                                                 Item_cins,
                                                 Comp_cins,
                                                 Ins_cins
                                            FROM CompIns
                                          WHERE Empresa_cins = {0}
                                            AND Obra_cins = '{1}'
                                            AND Prod_cins = {2}
                                            AND Contrato_cins = {3}", empresa, Replace(obra, "'", "''"), produto, contrato)

            consulta.loadDefaultView(sql)

            Return consulta

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarEmpresasPorGrupo(ByVal grupoEmpresa As String) As Empresas
        Dim consulta As New Empresas

        Try


            consulta.Where.CodGrupo_emp.Value = grupoEmpresa
            consulta.Query.Load("AND")

            Return consulta


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For each obra in listaObrasGrupo, recalculates direct billing only when the obra's
    ''' physical-control record has Num_cfo greater than zero.
    ''' </summary>
    Public Sub AtualizarCalculoListaControleFisico()
        Dim repControleFisico As New GerControleFisicoOrcamento
        Dim ctrFis As Repositorio.ControleFisicoOrcamentoInfo

        Try

            For Each obraInfo As ObrasInfo In listaObrasGrupo

                ctrFis = repControleFisico.ConsultarControleFisicoPorEmpresaObra(obraInfo.Empresa_obr, obraInfo.Cod_obr)

                If ctrFis.Num_cfo > 0 Then
                    Call repControleFisico.CalcularFaturamentoDiretoNaLista(obraInfo.Empresa_obr, obraInfo.Cod_obr)
                End If

            Next


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Resets planned value-limit control rows from each obra's ControlaValorLimite_obr flag: flag
    ''' 0 sets TipoControle_cvlp and Status_cvlp to 2, any other flag sets them to 1 and 0.
    ''' </summary>
    Public Sub GravarControleValorLimite(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal strGrupo As String)
        Dim sql As String = String.Empty
        Dim clsSql As New SqlClientEntity

        Try

            ' WHERE 1 = 1 lets each optional filter below be appended as AND without tracking
            ' whether it is the first condition.
            sql += " UPDATE C " &
                   " SET " &
                   "     TipoControle_cvlp = CASE " &
                   "                             WHEN O.ControlaValorLimite_obr = 0 THEN 2 " &
                   "                             ELSE 1 " &
                   "                         END, " &
                   "     Status_cvlp = CASE " &
                   "                         WHEN O.ControlaValorLimite_obr = 0 THEN 2 " &
                   "                         ELSE 0 " &
                   "                    END " &
                   " FROM ControleValorLimitePlanejado AS C " &
                   " INNER JOIN Obras AS O " &
                   "    ON O.Empresa_obr = C.Empresa_cvlp " &
                   "    AND O.cod_obr     = C.Obra_cvlp " &
                   " WHERE 1 = 1 "


            ' A zero empresa and a blank obra or group each skip their filter, so calling with 0,
            ' "" and "" updates every row in ControleValorLimitePlanejado.
            If intEmpresa <> 0 Then
                sql += String.Format(" AND C.Empresa_cvlp = {0}", intEmpresa)
            End If

            If Not String.IsNullOrWhiteSpace(strObra) Then
                sql += String.Format(" AND C.Obra_cvlp = '{0}'", Replace(strObra, "'", "''"))
            End If

            If Not String.IsNullOrWhiteSpace(strGrupo) Then
                sql += String.Format(" AND O.CodGrupo_obr = '{0}'", Replace(strGrupo, "'", "''"))
            End If


            clsSql.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Runs the planning-structure update once per standard plan linked to the obra's group,
    ''' reloading the data before each run, and returns the first failed result or the last one.
    ''' </summary>
    Public Function AtualizarPlanejamentoDaObra(empresa As Short, obra As String, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try

            Dim listaPlanPadraoVinculo = ConsultarGruposDeObraPlanejamentosPorObra(empresa, obra).GetToList(Of GruposDeObraPlanejamentosInfo)

            For Each vinc In listaPlanPadraoVinculo
                CarregarDadosParaAtualizacaoPlanejamentoPadrao(vinc.NumPpl_gop, usuario, empresa, obra)
                resultado = AtualizarEstruturaPlanejamento()
                If Not resultado.Sucesso Then Return resultado
            Next

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function AtualizarEstruturaPlanejamentoObrasVinculadas(numPlanPadrao As Integer, usuario As String) As ResultadoExecucao
        Try

            ' Passes 0 and an empty obra instead of a specific obra before running the structure
            ' update for the plan.
            CarregarDadosParaAtualizacaoPlanejamentoPadrao(numPlanPadrao, usuario, 0, "")

            Return AtualizarEstruturaPlanejamento()

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function AtualizarEstruturaPlanejamento() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            ' The update log is cleared at the start of each run, so it holds only this run's
            ' entries.
            logAtualizacao = ""
            ' Marks success up front so an empty listaObrasGrupo returns a successful result.
            resultado.Sucesso = True

            For Each obrasGrupo As ObrasInfo In listaObrasGrupo

                ' The result is replaced on each obra, so after a full pass the caller sees the
                ' last obra's result.
                resultado = AtualizarEstruturaPlanejamentoObra(obrasGrupo)

                If Not resultado.Sucesso Then Return resultado

            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
