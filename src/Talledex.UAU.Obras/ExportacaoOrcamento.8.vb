' Links budget composition data to planning data and records each synchronization. For one
' company, site and budget, plus a product and contract, it builds SQL that inserts link rows into
' OrcaPlanInsumo and OrcaPlanTotal, and can flag OrcaPlanInsumo links as synchronized. A history
' header is written first and item snapshots second. The header is deleted when no snapshot
' differs from the last one, so the order of those three calls matters. Planning lists are
' expanded with copies of items whose quantity changed, and the synchronized views are loaded into
' component objects.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.ContratosObras
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Entidades
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Obras.InterfacesContratos
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports UAUADODB

Partial Public Class ExportacaoOrcamento
    Implements IDisposable

    ''' <summary>
    ''' Returns the same list instance it receives, grown in place. Each item whose QdadeAlterada
    ''' differs from planServ.Qdade_pls gets a copy from CopiarLista appended at the end. For
    ''' example, 3 items with one changed quantity return as 4 items, and that item appears twice.
    ''' </summary>
    Private Function MontarListaPlanejamentoServicos(listaPlanejamento As List(Of Planejamento)) As List(Of Planejamento)
        Dim listaPlanejamentoServicos As List(Of Planejamento)
        Dim listaCopiasPlanejamentosAlterados As List(Of Planejamento)
        Dim cmCopiar As New CopiarObjetoUtil

        Try
            ' ToList runs the filter to completion before AddRange changes the list. Without it,
            ' the list would be changed while the query is still enumerating it, which throws.
            listaCopiasPlanejamentosAlterados = cmCopiar.CopiarLista(listaPlanejamento.Where(Function(x) x.ServicoPL.QdadeAlterada <> x.ServicoPL.planServ.Qdade_pls).ToList)

            listaPlanejamento.AddRange(listaCopiasPlanejamentosAlterados)

            ' No new list is created, so callers holding listaPlanejamento see the appended copies
            ' too.
            listaPlanejamentoServicos = listaPlanejamento

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace. Each Catch in
            ' this class does the same.
            Throw
        End Try

        Return listaPlanejamentoServicos
    End Function

    ''' <summary>
    ''' Runs the SQL from MontarConsultaPraInsercaoEmOrcaPlanInsumo with the same five keys. Only
    ''' link rows that don't already exist are inserted.
    ''' </summary>
    Private Sub InserirOrcaPlanInsumo(empresa As Short, obra As String, orcamento As Integer, produto As Integer, contrato As Integer)

        Dim cmdOrcaPlanInsumo As New OrcaPlanInsumo

        Try

            cmdOrcaPlanInsumo.ExecuteSql(MontarConsultaPraInsercaoEmOrcaPlanInsumo(empresa, obra, orcamento, produto, contrato))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works on every planilha in the class field _listaPlanilha, not on parameters. The list must
    ''' hold at least one item, because an empty list produces IN() and SQL Server rejects that.
    ''' </summary>
    Private Sub AtualizarInsumosVincPlanParaSincronizado()
        Dim cmdOrcaPlanInsumo As New OrcaPlanInsumo

        Try

            ' Sets Sincronizado_opi = 1 on every OrcaPlanInsumo row whose OrcaPlan points to one
            ' of the listed planilhas. For example, Num_pla values 10 and 12 become IN(10,12).
            cmdOrcaPlanInsumo.ExecuteSql(String.Format(" UPDATE Opi 
                                     SET Sincronizado_opi = 1 
                                    FROM OrcaPlanInsumo AS Opi 
                                    INNER JOIN OrcaPlan
                                      ON Opi.NumOp_opi = OrcaPlan.Num_op
                                   WHERE NumPla_op IN({0}) ", String.Join(",", _listaPlanilha.Select(Function(x) x.Num_pla))))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' numPlanilhas is placed straight into an IN clause, so it must be a comma-separated list of
    ''' Num_pla values such as "10,12". The steps run in order: insert the header, insert the item
    ''' snapshots under its number, then remove the header if no snapshot was written.
    ''' </summary>
    Private Sub InserirHistoricoSincronizacaoOrcaPlan(empresa As Short, obra As String, orcamento As Integer, numPlanilhas As String)
        Dim cmdHistoricoSinc As New HistSincronizacaoOrcaPlan()
        Dim historicoSinc As HistSincronizacaoOrcaPlanInfo

        Try

            ' DataAlt_hsop takes the local server clock. UsrAlt_hsop takes the current user from
            ' ContextoSeguranca.
            historicoSinc = New HistSincronizacaoOrcaPlanInfo() With {.Empresa_hsop = empresa,
                                                                     .Obra_hsop = obra,
                                                                     .NumOrca_hsop = orcamento,
                                                                     .DataAlt_hsop = DateTime.Now,
                                                                     .UsrAlt_hsop = ContextoSeguranca.UsuarioUAU}

            ' The next two calls read historicoSinc.Num_hsop after this Insert. The header's
            ' number must therefore be set on the object by the time Insert returns.
            DirectCast(cmdHistoricoSinc, _HistSincronizacaoOrcaPlan).Insert(historicoSinc)

            InserirItensHistoricoSincronizacaoOrcaPlan(numPlanilhas, historicoSinc.Num_hsop)

            ' Keeps the history free of headers that have no items. When nothing changed since the
            ' last synchronization, the header just inserted is removed again.
            DeletarHistoricoSincronizacaoOrcaPlanSemItens(historicoSinc.Num_hsop)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the header only when it has no ItensHistSincronizacaoOrcaPlan row. A header with
    ''' items is left untouched.
    ''' </summary>
    Private Sub DeletarHistoricoSincronizacaoOrcaPlanSemItens(numHistorico As Integer)
        Dim query As New StringBuilder()
        Dim cmdHistoricoSinc As New SqlClientEntity()

        Try
            ' The LEFT JOIN with Num_ihsop IS NULL keeps only the case with no matching item.
            ' Because of that, the filter on Num_hsop alone can never remove a header that has
            ' items.
            query.Append(String.Format("DELETE HistSincronizacaoOrcaPlan  
                           FROM HistSincronizacaoOrcaPlan 
                      LEFT JOIN ItensHistSincronizacaoOrcaPlan
                             ON NumHist_ihsop = Num_hsop 
                          WHERE Num_hsop = {0} 
                            AND ItensHistSincronizacaoOrcaPlan.Num_ihsop IS NULL ", numHistorico))

            cmdHistoricoSinc.ExecuteSql(query.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Writes one snapshot row per linked composition input that has changed. Each row pairs the
    ''' budget side (item, service, quantity, input, unit, coefficient, price, prodeq, dates) with
    ''' the planning side (product, contract, item, service, input, units), all under history number
    ''' numHistorico.
    ''' </summary>
    Private Sub InserirItensHistoricoSincronizacaoOrcaPlan(numPlanilhas As String, numHistorico As Integer)
        Dim cmdItensHistSinc As New ItensHistSincronizacaoOrcaPlan()
        Dim query As New StringBuilder()

        Try

            ' The chain starts at CInsOrca and follows the OrcaPlanInsumo link. Through OrcaPlan
            ' it reaches Planilha, through OrcaPlanTotal it reaches PlanTotal, and through
            ' NumPi_opi it reaches PlanInsumo and Insumos. Only inputs already linked in
            ' OrcaPlanInsumo are ever snapshotted. OUTER APPLY looks up the latest earlier
            ' snapshot for the same input, service and item in the same company and site, using
            ' MAX(Num_ihsop) OVER the partition. A row is inserted only when at least one field
            ' differs from that snapshot. For example, a service quantity that was 10 and is now
            ' 12 inserts a row, while identical values insert none. With no earlier snapshot, the
            ' ISNULL defaults (0, empty string, GETDATE()) make most rows count as changed.
            query.Append(String.Format("INSERT INTO ItensHistSincronizacaoOrcaPlan
                                       (NumHist_ihsop,
	                                    ItemOrca_ihsop,
	                                    ServOrca_ihsop,
	                                    UnidServOrca_ihsop,
	                                    QtdServOrca_ihsop,
	                                    InsOrca_ihsop,
	                                    UnidInsOrca_ihsop,
	                                    QtdInsOrca_ihsop,
	                                    PrecoInsOrca_ihsop,
	                                    ProdEqOrca_ihsop,
	                                    DiniOrca_ihsop,
	                                    DfimOrca_ihsop,
	                                    ProdutoPL_ihsop,
	                                    ContratoPL_ihsop,
	                                    ItemPL_ihsop,
	                                    ServPL_ihsop,
	                                    UnidServPL_ihsop,
	                                    InsPL_ihsop,
	                                    UnidInsPL_ihsop)
                                    SELECT
	                                    {0}
                                       ,Planilha.Item_pla
                                       ,CInsOrca.Comp_cio
                                       ,Planilha.unid_pla
                                       ,Planilha.qdade_pla
                                       ,CInsOrca.Ins_cio
                                       ,InsumoOrca.CodUn_InsO
                                       ,CInsOrca.Coef_cio
                                       ,CInsOrca.Preco_cio
                                       ,Planilha.prodeq_pla
                                       ,Planilha.dini_pla
                                       ,Planilha.dfim_pla
                                       ,OrcaPlan.Prod_op
                                       ,OrcaPlan.Contrato_op
                                       ,PlanInsumo.Item_pi
                                       ,PlanInsumo.Serv_pi
                                       ,PlanTotal.Unid_plt
                                       ,PlanInsumo.CodIns_pi
                                       ,Insumos.Unid_ins
                                    FROM CInsOrca
                                    INNER JOIN InsumoOrca
	                                    ON InsumoOrca.Empresa_InsO = Empresa_cio
		                                    AND Obra_InsO = Obra_cio
		                                    AND CodOrc_InsO = NumOrca_cio
		                                    AND CodIns_InsO = Ins_cio
                                    INNER JOIN OrcaPlanInsumo
	                                    ON Num_cio = NumCio_opi
                                    INNER JOIN OrcaPlan
	                                    ON OrcaPlan.Num_op = NumOp_opi
                                    INNER JOIN OrcaPlanTotal
	                                    ON NumOp_opt = OrcaPlan.Num_op
                                    INNER JOIN PlanInsumo
	                                    ON NumPi_opi = PlanInsumo.Num_pi
                                    INNER JOIN Insumos
	                                    ON Empresa_ins = PlanInsumo.Empresa_pi
		                                    AND Obra_ins = PlanInsumo.Obra_pi
		                                    AND Cod_ins = PlanInsumo.CodIns_pi
                                    INNER JOIN PlanTotal
	                                    ON Empresa_plt = Empresa_pi
		                                    AND Obra_plt = Obra_pi
		                                    AND Id_plt = OrcaPlanTotal.IdPlt_opt
                                    INNER JOIN Planilha
	                                    ON Planilha.Num_pla = OrcaPlan.NumPla_op
                                    OUTER APPLY (SELECT
		                                    *
	                                    FROM (SELECT
			                                    *
		                                       ,(MAX(Num_ihsop) OVER (PARTITION BY InsOrca_ihsop, ServOrca_ihsop, ItemOrca_ihsop)) AS maxNum
		                                    FROM ItensHistSincronizacaoOrcaPlan
		                                    INNER JOIN HistSincronizacaoOrcaPlan
			                                    ON NumHist_ihsop = Num_hsop
		                                    WHERE ServOrca_ihsop = CInsOrca.Comp_cio
		                                    AND ItemOrca_ihsop = Item_pla
		                                    AND Empresa_hsop = Empresa_cio
		                                    AND Obra_hsop = Obra_cio
		                                    AND InsOrca_ihsop = Ins_cio) AS tabHist
	                                    WHERE tabHist.Num_ihsop = tabHist.maxNum) AS tabHistS
                                    WHERE NumPla_op IN ({1})
                                    AND (ISNULL(tabHistS.QtdServOrca_ihsop, 0) <> Planilha.qdade_pla
                                    OR ISNULL(tabHistS.ProdEqOrca_ihsop, 0) <> Planilha.prodeq_pla
                                    OR ISNULL(tabHistS.QtdInsOrca_ihsop, 0) <> CInsOrca.Coef_cio
                                    OR ISNULL(tabHistS.PrecoInsOrca_ihsop, 0) <> CInsOrca.Preco_cio
                                    OR ISNULL(tabHistS.DiniOrca_ihsop, GETDATE()) <> Planilha.dini_pla
                                    OR ISNULL(tabHistS.DfimOrca_ihsop, GETDATE()) <> ISNULL(Planilha.dfim_pla, GETDATE())
                                    OR ISNULL(tabHistS.ProdutoPL_ihsop, 0) <> PlanInsumo.Prod_pi
                                    OR ISNULL(tabHistS.ContratoPL_ihsop, 0) <> PlanInsumo.Contrato_pi
                                    OR ISNULL(tabHistS.ItemPL_ihsop, '') <> PlanInsumo.Item_pi
                                    OR ISNULL(tabHistS.ServPL_ihsop, '') <> PlanInsumo.Serv_pi
                                    OR ISNULL(tabHistS.InsPL_ihsop, '') <> PlanInsumo.CodIns_pi
                                    OR ISNULL(tabHistS.UnidServOrca_ihsop, '') <> Planilha.unid_pla
                                    OR ISNULL(tabHistS.UnidInsOrca_ihsop, '') <> InsumoOrca.CodUn_InsO
                                    OR ISNULL(tabHistS.UnidInsPL_ihsop, '') <> Insumos.Unid_ins
                                    OR ISNULL(tabHistS.UnidServPL_ihsop, '') <> PlanTotal.Unid_plt)", numHistorico, numPlanilhas))

            ' This may insert zero rows. DeletarHistoricoSincronizacaoOrcaPlanSemItens relies on
            ' that case to drop the empty header.
            cmdItensHistSinc.ExecuteSql(query.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The OrcaPlanInsumo instance is used here only as an executor of the OrcaPlanTotal insert
    ''' SQL.
    ''' </summary>
    Private Sub InserirOrcaPlanTotal(empresa As Short, obra As String, orcamento As Integer, produto As Integer, contrato As Integer)

        Dim cmdOrcaPlanTotal As New OrcaPlanInsumo

        Try

            cmdOrcaPlanTotal.ExecuteSql(MontarConsultaPraInsercaoEmOrcaPlanTotal(empresa, obra, orcamento, produto, contrato))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds two statements in one batch: a recursive CTE and an INSERT that reads from it. The
    ''' CTE must come immediately before the INSERT, or SQL Server cannot resolve cte.
    ''' </summary>
    Private Function MontarConsultaPraInsercaoEmOrcaPlanInsumo(empresa As Short, obra As String, orcamento As Integer, produto As Integer, contrato As Integer) As String
        Dim consultaInserirItensRateio As String

        Try
            ' Only obra is a string placed between quotes, so its single quotes are doubled. For
            ' example, A'B becomes A''B, and Nothing becomes an empty string. The other values are
            ' numbers and are formatted as they are.
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            ' The anchor takes every CInsOrca row whose composition equals a Planilha service in
            ' this company, site and budget. The recursive part descends into inputs that are
            ' themselves compositions, keeping the top service in Comp_cio and the Item_pla of the
            ' planilha. Take service S with composite input A, where A holds X. The anchor yields
            ' (S, A, nivel 0, pai S, origem ''). The recursion then yields (S, X, nivel 1, pai A,
            ' origem 'S'), and the level after that carries origem 'S|A'.
            consultaInserirItensRateio = String.Format("WITH CTE AS 
                        ( 
                            SELECT 
                                cins.Empresa_cio, 
                                cins.Obra_cio, 
                                cins.NumOrca_cio, 
                                cins.Comp_cio, 
                                cins.Ins_cio, 
                                cins.TIns_cio, 
                                cins.ProdEq_Cio, 
                                CAST(Comp_cio AS VARCHAR(MAX)) AS pai, 
                                CAST('' AS VARCHAR(MAX)) AS origem, 
                                0 AS nivel, 
                                CAST(Planilha.Item_pla AS VARCHAR(20)) AS Item_pla,
                                cins.Num_cio
                            FROM 
                                Planilha 
                            INNER JOIN 
                                CInsOrca cins ON  cins.Empresa_cio = Planilha.Empresa_pla 
                                                AND cins.Obra_cio = Planilha.Obra_pla 
                                                AND cins.NumOrca_cio = Planilha.NumOrca_pla 
                                                AND cins.Comp_cio = Planilha.Serv_pla 
                            WHERE 
                                Empresa_cio = {0} 
                                AND Obra_cio = '{1}' 
                                AND NumOrca_cio = {2} 
                            UNION ALL
                            SELECT 
                                cins2.Empresa_cio, 
                                cins2.Obra_cio, 
                                cins2.NumOrca_cio, 
                                c.Comp_cio, 
                                cins2.Ins_cio, 
                                cins2.TIns_cio, 
                                cins2.ProdEq_Cio, 
                                CAST(c.ins_cio AS VARCHAR(MAX)) AS pai, 
                                CAST(origem + CASE WHEN origem = '' THEN '' ELSE '|' END + pai AS VARCHAR(MAX)) AS origem, 
                                nivel + 1 AS nivel, 
                                CAST(c.Item_pla AS VARCHAR(20)) AS Item_pla,
                                cins2.Num_cio
                            FROM 
                                CInsOrca cins2 
                            INNER JOIN 
                                CTE c ON cins2.Comp_cio = c.Ins_cio 
                                      AND CAST(origem + CASE WHEN origem = '' THEN '' ELSE '|' END + pai AS VARCHAR(100)) LIKE origem + '%' 
                            WHERE 
                                cins2.Empresa_cio = C.Empresa_cio 
                                AND cins2.Obra_cio = c.Obra_cio 
                                AND cins2.NumOrca_cio = c.NumOrca_cio 
                                AND cins2.comp_cio = c.ins_cio 
                        )", empresa, obraSql, orcamento) & Environment.NewLine &
                       String.Format("INSERT INTO OrcaPlanInsumo (NumOp_opi, NumCio_opi, NumPi_opi, TipoAtualizacao_opi, Peso_opi, Sincronizado_opi)
                                        SELECT DISTINCT op.Num_op,
                                               co.Num_cio,
                                               pins.Num_pi,
                                               0 TipoAtualizacao,
                                               100 Peso,
                                               1 Sincronizado
                                        FROM OrcaPlan op
                                        INNER JOIN PLANILHA pla 
                                            ON pla.Num_pla = op.NumPla_op
                                            AND pla.Serv_pla <> '-1'
                                        INNER JOIN (
											SELECT Empresa_cio ,
												   Obra_cio ,
												   NumOrca_cio ,
												   Comp_cio ,
												   Ins_cio ,
												   TIns_cio ,
												   ProdEq_Cio ,
												   Item_pla ,
												   MIN(Num_cio) Num_cio
											FROM cte
											WHERE TIns_cio = 0
											GROUP BY Empresa_cio ,
													 Obra_cio ,
													 NumOrca_cio ,
													 Comp_cio ,
													 Ins_cio ,
													 TIns_cio ,
													 ProdEq_Cio ,
													 Item_pla
										) co
										ON co.Empresa_cio = pla.Empresa_pla
										AND co.Obra_cio = pla.Obra_pla
										AND co.NumOrca_cio = pla.NumOrca_pla
										AND co.Comp_cio = pla.Serv_pla
                                        INNER JOIN PlanInsumo pins 
                                            ON pins.Empresa_pi = pla.Empresa_pla
                                            AND pins.Obra_pi = pla.Obra_pla
                                            AND pins.Prod_pi = op.Prod_op
                                            AND pins.Contrato_pi = op.Contrato_op
                                            AND pins.Item_pi = pla.Item_pla
                                            AND pins.Serv_pi = pla.Serv_pla
                                            AND pins.CodIns_pi = co.Ins_cio
                                        LEFT JOIN OrcaPlanInsumo opi 
                                            ON opi.NumOp_opi = op.Num_op
						                    and opi.NumCio_opi = co.Num_cio
						                    AND opi.NumPi_opi = pins.Num_pi    
                                        WHERE pla.Empresa_pla = {0}
                                          AND pla.Obra_pla = '{1}'
                                          AND pla.NumOrca_pla = {2}
                                          AND op.Prod_op = {3}
                                          AND op.Contrato_op = {4}
                                          AND opi.Num_opi IS NULL
                                          AND pins.Origem_pi = 1", empresa, obraSql, orcamento, produto, contrato)


            ' The INSERT keeps only CTE rows with TIns_cio = 0. It groups them so repeated paths
            ' to the same service, input and item collapse into one row with MIN(Num_cio). It
            ' links only PlanInsumo rows with Origem_pi = 1 whose input code matches. The LEFT
            ' JOIN with IS NULL skips triples of Num_op, Num_cio and Num_pi already present, so
            ' running it twice adds nothing. New rows get type 0, weight 100 and Sincronizado 1.
            ' Planilha rows whose Serv_pla is '-1' never take part.
            Return consultaInserirItensRateio
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Links each OrcaPlan of the given product and contract to the PlanTotal rows with the same
    ''' company, site, product, contract, item and service.
    ''' </summary>
    Private Function MontarConsultaPraInsercaoEmOrcaPlanTotal(empresa As Short, obra As String, orcamento As Integer, produto As Integer, contrato As Integer) As String
        Dim consultaInserirItensRateio As String

        Try
            Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

            ' The anti-join matches OrcaPlanTotal on company, site and Num_op only, not on Id_plt.
            ' As soon as an OrcaPlan has any total link, later runs add no further totals for it.
            consultaInserirItensRateio = String.Format("INSERT INTO OrcaPlanTotal ([NumOp_opt],[Empresa_opt],[Obra_opt],[IdPlt_opt])
                        SELECT op.Num_op,
                                pt.Empresa_plt,
                                pt.Obra_plt,
                                pt.Id_plt
                        FROM OrcaPlan op
                        INNER JOIN PLANILHA pla 
                            ON pla.Num_pla = op.NumPla_op
                            AND pla.Serv_pla <> '-1'
                        INNER JOIN PlanTotal pt
                            ON pt.Empresa_plt = pla.Empresa_pla
                            AND pt.Obra_plt = pla.Obra_pla
                            AND pt.Prod_plt = op.Prod_op
                            AND pt.Contrato_plt = op.Contrato_op
	                        AND pt.Item_plt = pla.Item_pla
	                        and pt.Serv_plt = pla.Serv_pla
                        LEFT JOIN OrcaPlanTotal opt 
	                        ON opt.Empresa_opt = pla.Empresa_pla
	                        AND opt.Obra_opt = pla.Obra_pla
							AND opt.NumOp_opt = op.Num_op
                        WHERE pla.Empresa_pla = {0}
                            AND pla.Obra_pla = '{1}'
                            AND pla.NumOrca_pla = {2}
                            AND op.Prod_op = {3}
                            AND op.Contrato_op = {4}
                            AND opt.Empresa_opt is null ", empresa, obraSql, orcamento, produto, contrato)

            ' Serv_pla '-1' rows are excluded here as well, so both link inserts cover the same
            ' planilha rows.
            Return consultaInserirItensRateio

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills a new CompIns through loadDefaultView, using the SQL from
    ''' MontarConsultaPraSincronizacaoComPlanejamentoInsumos for the given planilhas, and returns
    ''' it.
    ''' </summary>
    Private Function ConsultarDadosPlanejamentoSincronizadoInsumos(listaPlanilha As List(Of Classes.Planilha)) As CompIns
        Dim ci As New CompIns

        Try

            ci.loadDefaultView(MontarConsultaPraSincronizacaoComPlanejamentoInsumos(listaPlanilha))

            Return ci
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Does the same as the inputs variant, but with the services query from
    ''' MontarConsultaPraSincronizacaoComPlanejamentoServicos.
    ''' </summary>
    Private Function ConsultarDadosPlanejamentoSincronizadoServicos(listaPlanilha As List(Of Classes.Planilha)) As CompIns
        Dim ci As New CompIns

        Try

            ci.loadDefaultView(MontarConsultaPraSincronizacaoComPlanejamentoServicos(listaPlanilha))

            Return ci
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads an OrcaPlanInsumoVincMes with the SQL from
    ''' MontarConsultaComValorSincronizadoOrcaPlanInsumo for the given planilhas, so callers receive
    ''' the linked values already loaded.
    ''' </summary>
    Private Function ConsultarDadosInsSincronizadoOrcaPlanInsumo(listaPlanilha As List(Of Classes.Planilha)) As OrcaPlanInsumoVincMes
        Dim opi As New OrcaPlanInsumoVincMes

        Try

            opi.loadDefaultView(MontarConsultaComValorSincronizadoOrcaPlanInsumo(listaPlanilha))

            Return opi
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
