' Builds the SQL text used in the closing-month composition calculation, and removes pending
' planning-approval request items whose planned insumo is inactive. Most methods only return query
' strings. They filter by company, obra and month, and they nest other builders' SQL as derived
' tables: the union of pending and process SI rows is reused by the total and per-service queries,
' and the RetornarSQLProcessos query is embedded twice in each linked-process query. Text values
' are escaped through TextoLiteralSQL, while numbers and dates are written inline.
' AtualizarSolicitacaoAprovacaoPlanejamentoComItensInativos reads _listaDadosInsumo, deletes the
' matching items and then calls ExcluirSolicitacoesAprovacaoPLSemItens to drop requests left
' without items. Every Try/Catch rethrows unchanged, so errors reach the caller with their
' original stack.
Imports Talledex.Uau.Comp
Imports System.Drawing
Imports System.Web
Imports Talledex.UAU.Helpers
Imports System.Text.RegularExpressions
Imports Talledex.UAU.ContratosObras.Entidades
Imports Talledex.UAU.ContratosObras.DAO
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Obras
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.CalculoParcelas.Services
Imports Talledex.UAU.Obras.DTO
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Reports.Services
Imports Infra.Repositorio
Imports Talledex.UAU.Aspose.Services.Interfaces
Imports Talledex.UAU.Reports.Services.Interfaces

Partial Public Class GeracaoComposicaoReal

    Partial Private Structure AprovacaoRealizada

#Region "Estrutura encargos de insumos dos processos"

        ''' <summary>
        ''' Empresa through MesPL have the same types and order as the key columns that the
        ''' ItemProcSI queries below group by: company, obra, product, contract, item, service,
        ''' planned insumo and month.
        ''' </summary>
        Public Property Empresa() As Int16
        Public Property Obra() As String
        Public Property Produto() As Int32
        Public Property Contrato() As Int32
        Public Property Item() As String
        Public Property Servico() As String
        Public Property InsumoPL() As String
        Public Property MesPL() As DateTime
        Public Property G1G2() As Byte
        Public Property ProducaoDeEquipe() As Double
        Public Property QtdeSIAprovada() As Double
        Public Property VLPagar() As Double
        Public Property VTotal() As Double

#End Region

    End Structure

#Region "Consulta o valor líquido dos processo vinculados - MES DE FECHAMENTO"

    ''' <summary>Retorna uma consulta que totaliza o valor líquido dos processos vinculados para um determinado mês de fechamento, obra e empresa, agrupa as colunas de planejamento para ser usado como filtro.</summary>
    Private Function RetornarConsultaValorLiquidoDosProcessosVinculadosInsumo(ByVal plan As Comp.Planejamento) As String
        Try
            Dim sql As String

            ' The inner derived table takes the distinct processes from RetornarSQLProcessos and
            ' follows ProcVinc to the processes linked to each one. It sums Porc_itsi of the
            ' linked ItemProcSI rows per planning key. ProcVinc must match ItemProcSI on every key
            ' column, so a link only counts the item it names. Unlike
            ' RetornarConsultaValorLiquidoDosProcessosVinculados, this query has no PLMes filter,
            ' so all months of the key are summed.
            sql = String.Format("SELECT ISNULL(SUM(Porc_itsi * ValLiq), 0) SomaDosProcessos
                          ,Empresa_itsi
	                      ,Obra_itsi
	                      ,NumProc_itsi
	                      ,Contrato_itsi
	                      ,Prod_itsi
	                      ,Item_itsi
	                      ,Comp_itsi
	                      ,InsumoPL_itsi
	                      ,PLMes_itsi
                     FROM (
	                     SELECT Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc, NumProc_itsi, SUM(Porc_itsi) AS Porc_itsi, Contrato_itsi, Prod_itsi, Item_itsi, Comp_itsi, PLMes_itsi, InsumoPL_itsi
	                     FROM (SELECT DISTINCT empresa_proc, obra_proc, num_proc FROM({0}) AS tab ) AS TAB
	                     INNER JOIN ProcVinc
	                     ON empresa_proc = ProcVinc.Empresa_PrVinc
	                     AND obra_proc = ProcVinc.Obra_PrVinc
	                     AND num_proc = ProcVinc.NumProcVinc_PrVinc
	                     INNER JOIN ItemProcSI
	                     ON ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi
	                     AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi
	                     AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi
	                     AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi
	                     AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi
	                     AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi
	                     AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi
	                     AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi
	                     AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi
	                     AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi
	                     WHERE Obra_itsi = '{1}'", RetornarSQLProcessos(plan.Empresa, plan.Obra), TextoLiteralSQL(plan.Obra))

            ' Numeric keys go in unquoted because they are typed as numbers; only text values pass
            ' through TextoLiteralSQL.
            sql &= String.Format(" AND Empresa_itsi = {0} AND Prod_itsi = {1} AND Contrato_itsi =  {2} ", plan.Empresa, plan.Produto, plan.Contrato)

            ' Each optional filter is skipped when its value is empty or Nothing, which widens the
            ' total. Item uses LIKE with a trailing %, so any item code that starts with the given
            ' text matches; for example, "01" also matches "01.002".
            If Not String.IsNullOrEmpty(plan.Item) Then
                sql &= String.Format(" AND Item_itsi LIKE '{0}%'", TextoLiteralSQL(plan.Item))
            End If

            If Not String.IsNullOrEmpty(plan.Servico) Then
                sql &= String.Format(" AND Comp_itsi = '{0}'", TextoLiteralSQL(plan.Servico))
            End If

            If Not String.IsNullOrEmpty(plan.Insumo) Then
                sql &= String.Format(" AND InsumoPL_itsi = '{0}'", TextoLiteralSQL(plan.Insumo))
            End If

            ' This closes the inner derived table, so it must be appended after all the optional
            ' filters, which belong to its WHERE clause. The outer join then keeps only processes
            ' with tipodoc_proc 3, 4 or 16 and multiplies the summed percentage by ValLiq. For
            ' example, Porc_itsi values 0.25 and 0.15 on one key sum to 0.40, and a ValLiq of 1000
            ' gives a SomaDosProcessos of 400. ISNULL turns an empty sum into 0.
            sql &= String.Format("GROUP BY Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc, Contrato_itsi, Item_itsi, Comp_itsi, PLMes_itsi, InsumoPL_itsi, Prod_itsi, NumProc_itsi
                     ) AS ItemProcSIVinc
                    INNER JOIN ({0}) tab
                    ON Empresa_itsi = Empresa_proc
                    AND Obra_itsi = Obra_Proc
                    AND NumProcVinc_PrVinc = Num_Proc
                    AND (tipodoc_proc IN (3, 4, 16))
                   GROUP BY NumProc_itsi
	                       ,Contrato_itsi
	                       ,Prod_itsi
	                       ,Item_itsi
	                       ,Comp_itsi
	                       ,InsumoPL_itsi
	                       ,Empresa_itsi
	                       ,Obra_itsi
	                       ,PLMes_itsi ", RetornarSQLProcessos(plan.Empresa, plan.Obra))

            Return sql

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>Retorna uma consulta que totaliza o valor líquido dos processos vinculados para um determinado mês de fechamento, obra e empresa, agrupa as colunas de planejamento para ser usado como filtro.</summary>
    Private Function RetornarConsultaValorLiquidoDosProcessosVinculados(ByVal empresa As Int16,
                                                                        ByVal obra As String,
                                                                        ByVal mes As DateTime) As String
        Try
            Dim sql As String

            ' This has the same shape as the Insumo variant but is keyed only by month, obra and
            ' company, so it covers every product, contract, item, service and insumo.
            ' Placeholders {0} and {4} both receive the RetornarSQLProcessos output. The month is
            ' written month-first as MM/dd/yyyy.
            sql = String.Format("SELECT ISNULL(SUM(Porc_itsi * ValLiq), 0) SomaDosProcessos
                          ,Empresa_itsi
	                      ,Obra_itsi
	                      ,NumProc_itsi
	                      ,Contrato_itsi
	                      ,Prod_itsi
	                      ,Item_itsi
	                      ,Comp_itsi
	                      ,InsumoPL_itsi
	                      ,PLMes_itsi
                     FROM (
	                     SELECT Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc, NumProc_itsi, SUM(Porc_itsi) AS Porc_itsi, Contrato_itsi, Prod_itsi, Item_itsi, Comp_itsi, PLMes_itsi, InsumoPL_itsi
	                     FROM (SELECT DISTINCT empresa_proc, obra_proc, num_proc FROM({0}) AS tab ) AS TAB
	                     INNER JOIN ProcVinc
	                     ON empresa_proc = ProcVinc.Empresa_PrVinc
	                     AND obra_proc = ProcVinc.Obra_PrVinc
	                     AND num_proc = ProcVinc.NumProcVinc_PrVinc
	                     INNER JOIN ItemProcSI
	                     ON ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi
	                     AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi
	                     AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi
	                     AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi
	                     AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi
	                     AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi
	                     AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi
	                     AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi
	                     AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi
	                     AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi
	                    WHERE PLMes_itsi =  '{1}'
	                     AND Obra_itsi = '{2}'  
	                     AND Empresa_itsi =  {3}
	                     GROUP BY Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc, Contrato_itsi, Item_itsi, Comp_itsi, PLMes_itsi, InsumoPL_itsi, Prod_itsi, NumProc_itsi
                     ) AS ItemProcSIVinc
                    INNER JOIN ({4}) tab
                    ON Empresa_itsi = Empresa_proc
                    AND Obra_itsi = Obra_Proc
                    AND NumProcVinc_PrVinc = Num_Proc
                    AND (tipodoc_proc IN (3, 4, 16))
                   GROUP BY NumProc_itsi
	                       ,Contrato_itsi
	                       ,Prod_itsi
	                       ,Item_itsi
	                       ,Comp_itsi
	                       ,InsumoPL_itsi
	                       ,Empresa_itsi
	                       ,Obra_itsi
	                       ,PLMes_itsi ",
RetornarSQLProcessos(empresa, obra),
mes.ToString("MM/dd/yyyy"),
TextoLiteralSQL(obra),
empresa,
RetornarSQLProcessos(empresa, obra))

            Return sql

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Consulta entradas e saídas inseridas no planejamento mês de fechamento para um determinado insumo planejado"

    ''' <summary>Retorna uma consulta que totaliza as inserções de SI física para cada insumo planejado no mês de fechamento.</summary>
    Private Function RetornarConsultaSaidaParaInsumoPlanejado(ByVal empresa As Int16,
                                                              ByVal obra As String,
                                                              ByVal mesFechamento As DateTime) As String
        Try
            Dim sql As String

            ' Sums the SI quantity, and the quantity times Preco_itsi, per planned insumo,
            ' contract, product, service, item and process for the closing month. Only processes
            ' whose vwDadosProc type is 0, 2 or 9 are kept. For example, rows of 10 × 2.5 and 4 ×
            ' 3 give a QtdeSai of 14 and a TotUnitSai of 37.
            sql = String.Format("SELECT InsumoPL_itsi AS Ins_tmp, Contrato_itsi AS Contrato_tmp, Prod_itsi AS Prod_tmp, Comp_itsi AS Comp_tmp, Item_itsi AS Item_tmp,
                            SUM(Qtde_itsi) AS QtdeSai, SUM(Qtde_itsi * ips.Preco_itsi) AS TotUnitSai, NumProc_itsi AS NumProc_tmp
                       FROM ItemProcSI AS ips
                 INNER JOIN vwDadosProc AS vdp
                         ON ips.Empresa_itsi = vdp.Empresa_dproc
                        AND ips.Obra_itsi = vdp.Obra_dproc
                        AND ips.NumProc_itsi = vdp.NumProc_dproc
                      WHERE ips.Empresa_itsi = {0}
                        AND ips.Obra_itsi = '{1}'
                        AND ips.PLMes_itsi = '{2}'  
                        AND vdp.TipoProc_dproc IN(0,2,9)               
                   GROUP BY InsumoPL_itsi, Contrato_itsi, Prod_itsi, Comp_itsi, Item_itsi, NumProc_itsi
                   ORDER BY InsumoPL_itsi, Contrato_itsi, Prod_itsi, Comp_itsi, Item_itsi", empresa, TextoLiteralSQL(obra), mesFechamento.ToString("MM/dd/yyyy"))

            Return sql

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "GRAVAÇÃO DO CÁLCULO DE VALOR DE APROVAÇÃO POR SERVIÇO SEPARADO POR INSUMO"

#Region "Retorna as quantidades inseridas de débito no planejamento de média compras para o um determinado contrato"

    Private Function MontarSQLParaTotalInsumosFolha(ByVal empresa As Int16, ByVal obra As String, ByVal insumo As String, ByVal mes As DateTime) As String
        Try
            ' Each union row contributes Qdade_si × Preco_si; for example, a pending 5 × 10 plus a
            ' process 2 × 10 gives 70. ISNULL returns 0 instead of NULL when the insumo has no
            ' rows for that month.
            Dim sql As String = String.Format("SELECT ISNULL(SUM(Qdade_si * Preco_si), 0) AS TotalSI FROM ({0}) AS Tab", MontarSQLBaseParaTotalInsumosFolha(empresa, obra, insumo, mes))
            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With no As clause this returns Object; callers only pass it into String.Format. SiPend rows
    ''' are tagged Origem 0 and ItemProcSI rows Origem 1, and both branches filter the same insumo,
    ''' month, obra and company, so each argument is supplied twice. The union takes its column
    ''' names from the first branch, which is why callers use Qdade_si and Preco_si. UNION drops
    ''' rows identical in every column; Origem keeps a pending row and a process row with equal
    ''' values apart.
    ''' </summary>
    Private Function MontarSQLBaseParaTotalInsumosFolha(ByVal empresa As Int16, ByVal obra As String, ByVal insumo As String, ByVal mes As DateTime)
        Try
            Dim sql As String = String.Format("SELECT Comp_si, Contrato_si, Prod_si, Item_si, PLMes_si, Empresa_si, Obra_si, Qdade_si, Preco_si, 0 as Origem
                    FROM SiPend
                    WHERE Ins_si = '{0}'
                    AND PLMes_si =  '{1}'
                    AND Obra_si = '{2}'
                    AND Empresa_si =  {3}
                    UNION
                    SELECT Comp_itsi, Contrato_itsi, Prod_itsi, Item_itsi, PLMes_itsi, Empresa_itsi, Obra_itsi, Qtde_itsi, Preco_itsi, 1 as Origem
                    FROM ItemProcSI
                    WHERE InsumoPL_itsi = '{4}'
                    AND PLMes_itsi =  '{5}'
                    AND Obra_itsi = '{6}'
                    AND Empresa_itsi =  {7}", TextoLiteralSQL(insumo), mes.ToString("MM/dd/yyyy"), TextoLiteralSQL(obra), empresa, TextoLiteralSQL(insumo), mes.ToString("MM/dd/yyyy"), TextoLiteralSQL(obra), empresa)
            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarSQLServicosDoInsumoFolha(ByVal empresa As Int16, ByVal obra As String, ByVal insumo As String, ByVal mes As DateTime) As String
        Try
            ' The inner join to the month's AcServico totals keeps only services with recorded
            ' progress in that month. Quantities are summed per service and price, so one service
            ' at two prices yields two rows. The LEFT JOIN leaves ProdEq_plt null when PlanTotal
            ' has no matching row. Placeholders {3} and {4} both receive the same month.
            Dim sql As String = String.Format("SELECT Comp_si, Contrato_si, Prod_si, Item_si, SUM(Qdade_si) as Qdade_si, Preco_si, ProdEq_plt
                     FROM ({0}) AS Tab 
                     INNER JOIN  (SELECT Empresa_acs, Obra_acs, Prod_acs, Contrato_acs, Serv_acs, Item_acs, SUM(Qtde_acs) AS qtde_acs
                                  FROM AcServico 
                                  WHERE Empresa_acs = {1} 
                                  AND Obra_acs = '{2}' 
                                  AND Mes_acs =  '{3}'
                                  GROUP BY Empresa_acs, Obra_acs, Prod_acs, Contrato_acs, Serv_acs, Item_acs) acs
                      ON Tab.Prod_si = acs.Prod_acs 
                     AND Tab.Contrato_si = acs.Contrato_acs 
                     AND Tab.Item_si = acs.Item_acs 
                     AND Tab.Comp_si = acs.Serv_acs
                     AND Tab.PLMes_si =  '{4}'
                     AND Tab.Obra_si = '{5}' 
                     AND Tab.Empresa_si =  {6}
                     LEFT JOIN PlanTotal AS pt
                     ON pt.Empresa_plt = Tab.Empresa_si
                     AND pt.Obra_plt = Tab.Obra_si
                     AND pt.Prod_plt = Tab.Prod_si
                     AND pt.Contrato_plt = Tab.Contrato_si
                     AND pt.Item_plt = Tab.Item_si
                     AND pt.Serv_plt = Tab.Comp_si
                     GROUP BY Comp_si, Contrato_si, Prod_si, Item_si, Preco_si, ProdEq_plt", MontarSQLBaseParaTotalInsumosFolha(empresa, obra, insumo, mes), empresa, TextoLiteralSQL(obra), mes.ToString("MM/dd/yyyy"), mes.ToString("MM/dd/yyyy"), TextoLiteralSQL(obra), empresa)
            Return Sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornarConsultaAcompanhamentos(ByVal empresa As Int16,
                                                     ByVal obra As String,
                                                     ByVal mes As DateTime) As String
        Try
            Dim sql As String

            ' Sums Qtde_acs per company, obra, product, contract, service and item for the month.
            ' This is the same aggregate as the acs derived table in
            ' MontarSQLServicosDoInsumoFolha, returned as a standalone query.
            sql = String.Format("SELECT * FROM ( 
                        SELECT Empresa_acs, Obra_acs, Prod_acs, Contrato_acs, Serv_acs, Item_acs, SUM(Qtde_acs) AS qtde_acs
                        FROM AcServico 
                        WHERE Empresa_acs =  {0} 
                        AND Obra_acs = '{1}' 
                        AND Mes_acs =  '{2}'
                        GROUP BY Empresa_acs, Obra_acs, Prod_acs, Contrato_acs, Serv_acs , Item_acs) AS Tab", empresa, TextoLiteralSQL(obra), mes.ToString("MM/dd/yyyy"))

            Return sql


        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    Private Sub AtualizarSolicitacaoAprovacaoPlanejamentoComItensInativos()
        Try
            Dim solicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento
            Dim itensSolicitacaoAprovacaoPlanejamento As New ItensSolicitacaoAprovacaoPlanejamento
            Dim genericDao As New GerAprovacaoPlanejamento

            ' Grouping on the seven keys removes duplicates, so each key appears once in the list.
            ' The text must match the concatenation built in
            ' MontarConsultaInsumosInativosNaSolicitacaoAprovacaoPL: the same fields, in the same
            ' order, separated by "|". For example, company 1, obra OB01, product 10, contract 5,
            ' item 01.001, service C1 and insumo I1 give "1|OB01|10|5|01.001|C1|I1". Trim only
            ' strips spaces at the two ends of the whole key.
            Dim chavesPL As List(Of String) = _listaDadosInsumo.GroupBy(Function(x) (x.Compins.Empresa_cins, x.Compins.Obra_cins, x.Compins.Prod_cins, x.Compins.Contrato_cins, x.Compins.Item_cins, x.Compins.Comp_cins, x.Compins.Ins_cins)).
                Select(Function(y) New DadosInsumo With {.Compins = New CompInsInfo With {.Empresa_cins = y.Key.Item1, .Obra_cins = y.Key.Item2, .Prod_cins = y.Key.Item3, .Contrato_cins = y.Key.Item4, .Item_cins = y.Key.Item5, .Comp_cins = y.Key.Item6, .Ins_cins = y.Key.Item7}}).ToList().
                Select(Function(ins) Trim(CInt(ins.Compins.Empresa_cins) & "|" & ins.Compins.Obra_cins & "|" & ins.Compins.Prod_cins & "|" & ins.Compins.Contrato_cins & "|" & ins.Compins.Item_cins & "|" & ins.Compins.Comp_cins & "|" & ins.Compins.Ins_cins)).ToList()

            ' Loads only the items of requests still pending (status 0) whose planned insumo is
            ' inactive and whose key is in chavesPL.
            solicitacaoAprovacaoPlanejamento.loadDefaultView(MontarConsultaInsumosInativosNaSolicitacaoAprovacaoPL(chavesPL))
            Dim itensSolicitacao As List(Of ItensSolicitacaoAprovacaoPlanejamentoInfo) = solicitacaoAprovacaoPlanejamento.GetToList(Of ItensSolicitacaoAprovacaoPlanejamentoInfo)()

            ' For each item, its history rows are deleted first and then the item itself, both
            ' located by Num_isap.
            For Each item As ItensSolicitacaoAprovacaoPlanejamentoInfo In itensSolicitacao
                genericDao.ExcluirHistoricoItensSolicitacaoPorItem(item.Num_isap)
                itensSolicitacaoAprovacaoPlanejamento.Delete(item.Num_isap)
            Next

            ' This runs after the loop so that requests emptied by it are removed as well; pending
            ' requests that were already empty are removed too.
            ExcluirSolicitacoesAprovacaoPLSemItens()

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ExcluirSolicitacoesAprovacaoPLSemItens()
        Try
            Dim sqlClient As New SqlClientEntity
            ' AprovacaoPlanejamento rows are found through the join to
            ' SolicitacaoAprovacaoPlanejamento, so they must be deleted before the requests. If
            ' the requests went first, this join would no longer match and those approval rows
            ' would remain. Only pending requests (status 0) with no items are affected.
            sqlClient.ExecuteSql("DELETE ap 
                            FROM AprovacaoPlanejamento AS ap
                            INNER JOIN SolicitacaoAprovacaoPlanejamento AS sap 
                            ON sap.Num_sap = ap.NumSap_ApPlan
                            WHERE sap.StatusAprovacao_sap = 0
                            AND NOT EXISTS (SELECT NULL 
                                            FROM ItensSolicitacaoAprovacaoPlanejamento AS isap 
                                            WHERE isap.NumSap_isap = sap.Num_sap)")
            sqlClient.ExecuteSql("DELETE FROM SolicitacaoAprovacaoPlanejamento
                            WHERE StatusAprovacao_sap = 0
                            AND NOT EXISTS (SELECT NULL 
                                            FROM ItensSolicitacaoAprovacaoPlanejamento AS isap 
                                            WHERE isap.NumSap_isap = SolicitacaoAprovacaoPlanejamento.Num_sap)")

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Function MontarConsultaInsumosInativosNaSolicitacaoAprovacaoPL(ByVal chavesPL As List(Of String)) As String
        Dim whereItens As String = String.Empty

        Try

            ' The keys are joined with ";" and escaped as one literal, then compared with
            ' lista.item from Fn_SplitForTable. The CONVERT concatenation rebuilds the
            ' pipe-separated key made in
            ' AtualizarSolicitacaoAprovacaoPlanejamentoComItensInativos, so a change to field
            ' order or separator on one side needs the same change on the other. The PlanInsumo
            ' join with AtInat_pi = 1 limits the result to inactive planned insumos.
            Return String.Format("SELECT isap.    * 
                    FROM ItensSolicitacaoAprovacaoPlanejamento isap
                    INNER JOIN SolicitacaoAprovacaoPlanejamento AS sap 
                    ON sap.Num_sap = isap.NumSap_isap
                    INNER JOIN PlanInsumo pi1
                    ON pi1.Empresa_pi = isap.Empresa_isap
                    AND pi1.Obra_pi = isap.Obra_isap
                    AND pi1.Prod_pi = isap.Prod_isap
                    AND pi1.Contrato_pi = isap.Contrato_isap
                    AND pi1.Item_pi = isap.Item_isap
                    AND pi1.Serv_pi = isap.Comp_isap
                    AND pi1.CodIns_pi = isap.Ins_isap
                    INNER JOIN Fn_SplitForTable('{0}', ';' ) AS lista   
                    ON CONVERT(varchar, isap.Empresa_isap, 103) + '|' + isap.Obra_isap + '|' + CONVERT(varchar, isap.Prod_isap , 103) + '|' + CONVERT(varchar, isap.Contrato_isap , 103)
	                    + '|' + isap.Item_isap + '|' + isap.Comp_isap + '|' + isap.Ins_isap  =  lista.item
                    WHERE pi1.AtInat_pi = 1
                    AND sap.StatusAprovacao_sap = 0", TextoLiteralSQL(String.Join(";", chavesPL.ToArray())))

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    Public Sub ExecutarComandos(ByVal nomeAtualizacao As String)
        Try
            ' Delegates to cmdSQL, passing the update name through unchanged.
            cmdSQL.ExecutarComandos(nomeAtualizacao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>Prepara um texto para uso dentro de um literal SQL delimitado por aspas simples.</summary>
    Private Shared Function TextoLiteralSQL(ByVal valor As String) As String
        ' Nothing is returned as Nothing, which String.Format renders as empty text. Doubling each
        ' quote keeps the value inside a single-quoted literal; for example, d'agua becomes
        ' d''agua. The result is only meant for use between single quotes.
        If valor Is Nothing Then Return Nothing
        Return valor.Replace("'", "''")
    End Function

End Class
