' Read-side lookups for purchase-order items, process items, simulated confirmed items and reuse
' rows, each returning a freshly loaded repository collection. The first method writes raw SQL
' text, doubling apostrophes in the site code before formatting, and hands it to
' LoadFromSqlRepository. The others build the query through the entity's query object: result
' columns, joins, conditions, grouping and ordering are added first, then Load runs last. When a
' filter column belongs to a joined table, its condition is set on a separate entity instance and
' attached with AddWhereParemeter. No state is shared between methods, and every exception is
' passed on to the caller unchanged.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerItensSimuladosConf

    ''' <summary>
    ''' Returns the input items of one purchase order and quote that belong to a given process, with
    ''' the request number and request item of each. The process headers come from a derived table
    ''' that UNIONs Dados_Proc with ContasPagas, so a process recorded in either table is matched.
    ''' UNION also removes a header that appears in both. Requests whose Tipo_ped is 5 are left out.
    ''' </summary>
    Public Function ConsultarItensDoProcessoPorProcesso(Empresa As Integer, Obra As String,
                                                        OrdemCompra As Integer, Cotacao As Integer,
                                                        Processo As Integer,
                                                        Optional InsumoProcDescart As String = "",
                                                        Optional ordenarPedidos As Boolean = False) _
    As ItensOrdemCompra
        Try

            Dim lItensOrdemCompra As New ItensOrdemCompra
            Dim sql As New System.Text.StringBuilder

            ' Company, escaped site and order fill {0}-{2} for Dados_Proc, {3}-{5} for ContasPagas
            ' and {6}-{8} for the outer WHERE. Quote and process fill {9} and {10}. The outer
            ' WHERE and the join on Num_Proc both limit the rows to the requested process.
            sql.AppendLine(String.Format("SELECT [Empresa_Ioc], 
                                                 [Obra_Ioc], 
                                                 [NumeroOC_Ioc], 
                                                 [Cotacao_Ioc], 
                                                 [CodInsumo_Ioc], 
                                                 [Item_Ioc], 
                                                 [NumPedido_temp], 
                                                 [ItemPed_Temp], 
                                                 [QtdeProc_Item] 
                                          FROM ItensOrdemCompra
                                          INNER JOIN (SELECT Empresa_proc, 
                                                             Obra_Proc, 
                                                             Num_Proc, 
                                                             OrdemCompra_Proc 
                                                      FROM Dados_Proc dp
                                                      WHERE dp.Empresa_proc = {0}
                                                        AND dp.Obra_Proc = '{1}' 
                                                        AND dp.OrdemCompra_Proc = {2} 
                                                      UNION 
                                                      SELECT Empresa_pag Empresa_proc, 
                                                             ObraProc_Pag Obra_Proc, 
                                                             NumProc_Pag Num_Proc, 
                                                             OrdemCompra_Pag OrdemCompra_Proc 
                                                      FROM ContasPagas
                                                      WHERE Empresa_pag = {3}
                                                        AND ObraProc_Pag = '{4}' 
                                                        AND OrdemCompra_Pag = {5} 
                                                      GROUP BY Empresa_pag,
                                                               ObraProc_Pag, 
                                                               NumProc_Pag, 
                                                               OrdemCompra_Pag) AS [Dados_Proc] 
                                           ON [ItensOrdemCompra].[Empresa_Ioc] = [Dados_Proc].[Empresa_proc] 
                                          AND [ItensOrdemCompra].[Obra_Ioc] = [Dados_Proc].[Obra_Proc] 
                                          AND [ItensOrdemCompra].[NumeroOC_Ioc] = [Dados_Proc].[OrdemCompra_Proc] 

                                          INNER JOIN [ItensCot_temp] AS [ItensCot_temp]
                                           ON [ItensOrdemCompra].[Empresa_Ioc] = [ItensCot_temp].[Empresa_temp] 
                                          AND [ItensOrdemCompra].[Obra_Ioc] = [ItensCot_temp].[Obra_temp] 
                                          AND [ItensOrdemCompra].[Cotacao_Ioc] = [ItensCot_temp].[Cotacao_temp] 
                                          AND [ItensOrdemCompra].[CodInsumo_Ioc] = [ItensCot_temp].[Insumo_temp] 
                                          INNER JOIN [Pedidos] AS [Pedidos]
                                           ON [ItensCot_temp].[Empresa_temp] = [Pedidos].[Empresa_ped] 
                                          AND [ItensCot_temp].[Obra_temp] = [Pedidos].[Obra_ped] 
                                          AND [ItensCot_temp].[NumPedido_temp] = [Pedidos].[Cod_ped] 
                                          INNER JOIN [Itens_Proc] AS [Itens_Proc]
                                           ON [ItensOrdemCompra].[Empresa_Ioc] = [Itens_Proc].[Empresa_item] 
                                          AND [ItensOrdemCompra].[Obra_Ioc] = [Itens_Proc].[ObraProc_Item] 
                                          AND [ItensOrdemCompra].[Cotacao_Ioc] = [Itens_Proc].[NumCotProc_Item] 
                                          AND [ItensOrdemCompra].[CodInsumo_Ioc] = [Itens_Proc].[CodInsProc_Item] 
                                          AND [Dados_Proc].[Num_Proc] = [Itens_Proc].[NumProc_Item] 
                                          WHERE [ItensOrdemCompra].[Empresa_Ioc] = {6} 
                                            AND [ItensOrdemCompra].[Obra_Ioc] = '{7}' 
                                            AND [ItensOrdemCompra].[NumeroOC_Ioc] = {8} 
                                            AND [ItensOrdemCompra].[Cotacao_Ioc] = {9}
                                            AND [Itens_Proc].[NumProc_Item] = {10} 
                                            AND [Pedidos].[Tipo_ped] <> 5",
                                        Empresa, Replace(Obra, "'", "''"), OrdemCompra,
                                        Empresa, Replace(Obra, "'", "''"), OrdemCompra,
                                        Empresa, Replace(Obra, "'", "''"), OrdemCompra,
                                        Cotacao, Processo))

            ' The exclusion list is inserted as is inside the parentheses, so it must already be a
            ' comma-separated SQL list with its own quotes, such as 'A','B'. This line is appended
            ' after the WHERE text, so it adds one more AND condition.
            If InsumoProcDescart <> "" Then
                sql.AppendLine(String.Format("AND CodInsumo_Ioc NOT IN ({0})",
                                             InsumoProcDescart))
            End If
            ' Grouping on all nine selected columns works as a DISTINCT and collapses identical
            ' rows produced by the joins. It has to come after every WHERE condition and before
            ' any ORDER BY.
            sql.AppendLine("GROUP BY [Empresa_Ioc], 
                                     [Obra_Ioc], 
                                     [NumeroOC_Ioc], 
                                     [Cotacao_Ioc], 
                                     [CodInsumo_Ioc], 
                                     [Item_Ioc], 
                                     [NumPedido_temp], 
                                     [ItemPed_Temp], 
                                     [QtdeProc_Item]")

            ' Within one item, the highest request number comes first. For example, requests 15
            ' and 12 for the same item are returned as 15, then 12. All other keys are ascending.
            If ordenarPedidos Then
                sql.AppendLine("ORDER BY [Empresa_Ioc] ASC, 
                                     [Obra_Ioc] ASC, 
                                     [NumeroOC_Ioc] ASC, 
                                     [Cotacao_Ioc] ASC, 
                                     [CodInsumo_Ioc] ASC, 
                                     [Item_Ioc] ASC, 
                                     [NumPedido_temp] DESC, 
                                     [ItemPed_Temp] ASC, 
                                     [QtdeProc_Item] ASC")
            End If

            ' The text is complete only at this point. Because of the append order (WHERE,
            ' optional NOT IN, GROUP BY, optional ORDER BY), any new clause must be inserted in
            ' its correct position.
            lItensOrdemCompra.LoadFromSqlRepository(sql.ToString)

            Return lItensOrdemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of the method above, built with the query builder. It joins
    ''' ItensCotServ_Temp instead of ItensCot_temp and joins Dados_Proc directly. Unlike the raw SQL
    ''' version, it has no ContasPagas union and no Tipo_ped filter, so processes recorded only in
    ''' ContasPagas are not found.
    ''' </summary>
    Public Function ConsultarItensDoProcessoDeServicoPorProcesso(Empresa As Integer, Obra As String, OrdemCompra As Integer, Cotacao As Integer, Processo As Integer,
                                                                 Optional InsumoProcDescart As String = "", Optional ordenarPedidos As Boolean = False) _
    As ItensOrdemCompra
        Try

            Dim lItensOrdemCompra As New ItensOrdemCompra
            Dim lItens_Proc As New Itens_Proc

            With lItensOrdemCompra
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.Empresa_Ioc)
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.Obra_Ioc)
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.NumeroOC_Ioc)
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.Cotacao_Ioc)
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.CodInsumo_Ioc)
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.Item_Ioc)
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.NumPedido_ServTemp)
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.ItemPed_ServTemp)
                .Query.AddResultColumn(ItensOrdemCompra.ColumnNames.QtdeProc_Item)

                ' The process header is matched on company, site and purchase order only. Which
                ' process is used is decided by the Itens_Proc join and the process filter further
                ' down.
                .Joins.Add("Dados_Proc", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("Dados_Proc").Empresa_Ioc.JoinColumn = _Dados_Proc.ColumnNames.Empresa_proc
                .Joins.Item("Dados_Proc").Obra_Ioc.JoinColumn = _Dados_Proc.ColumnNames.Obra_Proc
                .Joins.Item("Dados_Proc").NumeroOC_Ioc.JoinColumn = _Dados_Proc.ColumnNames.OrdemCompra_Proc

                .Joins.Add("ItensCotServ_Temp", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("ItensCotServ_Temp").Empresa_Ioc.JoinColumn = _ItensCotServ_temp.ColumnNames.Empresa_ServTemp
                .Joins.Item("ItensCotServ_Temp").Obra_Ioc.JoinColumn = _ItensCotServ_temp.ColumnNames.Obra_ServTemp
                .Joins.Item("ItensCotServ_Temp").Cotacao_Ioc.JoinColumn = _ItensCotServ_temp.ColumnNames.Cotacao_ServTemp
                ' The input code of the purchase-order item is compared with the service code of
                ' the temporary service quote row.
                .Joins.Item("ItensCotServ_Temp").CodInsumo_Ioc.JoinColumn = _ItensCotServ_temp.ColumnNames.Serv_ServTemp

                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                ' The Pedidos conditions take their left side from the ItensCotServ_Temp join
                ' rather than from ItensOrdemCompra. This ties each request to the request number
                ' stored on the service quote row.
                .Joins.Item("Pedidos").AddJoinCondition(.Joins.Item("ItensCotServ_Temp"),
                                                            _ItensCotServ_temp.Parameters.Empresa_ServTemp, WhereParameter.Operand.Equal).JoinColumn = _Pedidos.ColumnNames.Empresa_ped
                .Joins.Item("Pedidos").AddJoinCondition(.Joins.Item("ItensCotServ_Temp"),
                                                            _ItensCotServ_temp.Parameters.Obra_ServTemp, WhereParameter.Operand.Equal).JoinColumn = _Pedidos.ColumnNames.Obra_ped
                .Joins.Item("Pedidos").AddJoinCondition(.Joins.Item("ItensCotServ_Temp"),
                                                            _ItensCotServ_temp.Parameters.NumPedido_ServTemp, WhereParameter.Operand.Equal).JoinColumn = _Pedidos.ColumnNames.Cod_ped

                .Joins.Add("Itens_Proc", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("Itens_Proc").Empresa_Ioc.JoinColumn = _Itens_Proc.ColumnNames.Empresa_item
                .Joins.Item("Itens_Proc").Obra_Ioc.JoinColumn = _Itens_Proc.ColumnNames.ObraProc_Item
                .Joins.Item("Itens_Proc").Cotacao_Ioc.JoinColumn = _Itens_Proc.ColumnNames.NumCotProc_Item
                .Joins.Item("Itens_Proc").CodInsumo_Ioc.JoinColumn = _Itens_Proc.ColumnNames.CodInsProc_Item
                ' This extra condition requires the item's process number to equal the header's
                ' Num_Proc, so an item is never paired with another process of the same order.
                .Joins.Item("Itens_Proc").AddJoinCondition(.Joins.Item("Dados_Proc"),
                                                               _Dados_Proc.Parameters.Num_Proc, WhereParameter.Operand.Equal).JoinColumn = _Itens_Proc.ColumnNames.NumProc_Item

                .Where.Empresa_Ioc.Value = Empresa
                .Where.Obra_Ioc.Value = Obra
                .Where.NumeroOC_Ioc.Value = OrdemCompra
                .Where.Cotacao_Ioc.Value = Cotacao

                ' NumProc_Item is a column of Itens_Proc, so its condition is set on a separate
                ' Itens_Proc instance and attached to this query.
                lItens_Proc.Where.NumProc_Item.Value = Processo
                .Query.AddWhereParemeter(lItens_Proc.Where.NumProc_Item)

                ' The NOT IN condition is used only when an exclusion string is given. The whole
                ' string is passed as the single value of that condition.
                If InsumoProcDescart <> "" Then
                    .Where.CodInsumo_Ioc.Operator = WhereParameter.Operand.NotIn
                    .Where.CodInsumo_Ioc.Value = InsumoProcDescart
                End If

                ' The same nine-column grouping as the SQL version collapses duplicate rows from
                ' the joins.
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.Empresa_Ioc)
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.Obra_Ioc)
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.NumeroOC_Ioc)
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.Cotacao_Ioc)
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.CodInsumo_Ioc)
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.Item_Ioc)
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.NumPedido_ServTemp)
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.ItemPed_ServTemp)
                .Query.AddGroupBy(ItensOrdemCompra.ColumnNames.QtdeProc_Item)

                ' Same ordering as the SQL version: request number descending within each item,
                ' every other key ascending.
                If ordenarPedidos Then
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.Empresa_Ioc, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.Obra_Ioc, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.NumeroOC_Ioc, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.Cotacao_Ioc, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.CodInsumo_Ioc, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.Item_Ioc, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.NumPedido_ServTemp, WhereParameter.Dir.DESC)
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.ItemPed_ServTemp, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensOrdemCompra.ColumnNames.QtdeProc_Item, WhereParameter.Dir.ASC)
                End If

                ' Load comes last so that every join, condition, grouping and ordering above is
                ' part of the query.
                .Query.Load()
            End With

            Return lItensOrdemCompra
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads the ItemProcSI rows of one process item. Company, site, process and input are always
    ''' filtered, so an empty site or input is matched literally rather than skipped.
    ''' </summary>
    Public Function ConsultarSisDoItemDoProcessoPorItemProcesso(Empresa As Integer,
                                                                Obra As String,
                                                                NumProc As Integer,
                                                                Insumo As String) _
    As ItemProcSI
        Try

            Dim lItemProcSI As New ItemProcSI
            With lItemProcSI
                .Where.Empresa_itsi.Value = Empresa
                .Where.Obra_itsi.Value = Obra
                .Where.NumProc_itsi.Value = NumProc
                .Where.InsumoProc_itsi.Value = Insumo
                .Query.Load()
            End With

            Return lItemProcSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the distinct sites of the simulated items of one quote, simulation, supplier and
    ''' payment condition for which a request with the given number exists.
    ''' </summary>
    Public Function ConsultarObrasDeCompraPorPedido(Empresa As Integer, Cotacao As Integer, Simulacao As Integer,
                                                    Fornecedor As Integer, Condicao As Integer, NumPedido As Integer) _
    As ItensSimuladosConf
        Try

            Dim lItensSimuladosConf As New ItensSimuladosConf
            Dim lPedidos As New Pedidos

            With lItensSimuladosConf
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Obra_Simc)
                ' Pedidos is joined on company and site only. A site therefore qualifies when it
                ' has any request with that number, whether or not the request relates to these
                ' simulated items.
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("Pedidos").Empresa_Simc.JoinColumn = _Pedidos.ColumnNames.Empresa_ped
                .Joins.Item("Pedidos").Obra_Simc.JoinColumn = _Pedidos.ColumnNames.Obra_ped

                .Where.Empresa_Simc.Value = Empresa
                .Where.Cotacao_simc.Value = Cotacao
                .Where.NumSimu_Simc.Value = Simulacao
                .Where.CodForn_Simc.Value = Fornecedor
                .Where.Condicao_Simc.Value = Condicao
                ' Cod_ped belongs to Pedidos, so its condition is built on a separate Pedidos
                ' instance and attached here.
                lPedidos.Where.Cod_ped.Value = NumPedido
                .Query.AddWhereParemeter(lPedidos.Where.Cod_ped)
                ' Grouping on the only result column leaves one row per site.
                .Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Obra_Simc)
                .Query.Load()
            End With

            Return lItensSimuladosConf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service version of the lookup above. It reads ItensSimuladosConfServ and has no
    ''' payment-condition filter. The Pedidos join is again on company and site only.
    ''' </summary>
    Public Function ConsultarObrasDeCompraPorPedidoDeServico(Empresa As Integer, Cotacao As Integer, Simulacao As Integer,
                                                    Fornecedor As Integer, NumPedido As Integer) _
    As ItensSimuladosConfServ
        Try

            Dim lItensSimuladosConf As New ItensSimuladosConfServ
            Dim lPedidos As New Pedidos

            With lItensSimuladosConf
                .Query.AddResultColumn(ItensSimuladosConfServ.ColumnNames.Obra_SimcServ)
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("Pedidos").Empresa_SimcServ.JoinColumn = _Pedidos.ColumnNames.Empresa_ped
                .Joins.Item("Pedidos").Obra_SimcServ.JoinColumn = _Pedidos.ColumnNames.Obra_ped

                .Where.Empresa_SimcServ.Value = Empresa
                .Where.Cotacao_SimcServ.Value = Cotacao
                .Where.NumSimu_SimcServ.Value = Simulacao
                .Where.CodForn_SimcServ.Value = Fornecedor
                lPedidos.Where.Cod_ped.Value = NumPedido
                .Query.AddWhereParemeter(lPedidos.Where.Cod_ped)
                .Query.AddGroupBy(ItensSimuladosConfServ.ColumnNames.Obra_SimcServ)
                .Query.Load()
            End With

            Return lItensSimuladosConf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns company, site, purchase order and request for the reuse rows of a quote. Each row
    ''' must match a purchase-order item (on order, item and input) and a temporary quote item (on
    ''' request, request item and input).
    ''' </summary>
    Public Function ConsultarItensOrdemCompraReaproveitados(Empresa As Integer, Obra As String, Cotacao As Integer) _
   As ItensReaproveitamentoOC
        Try

            Dim lItensReaproveitamentoOC As New ItensReaproveitamentoOC
            Dim lItensOrdemCompra As New ItensOrdemCompra
            Dim lItensCot_temp As New ItensCot_temp

            With lItensReaproveitamentoOC
                .Query.AddResultColumn(ItensReaproveitamentoOC.ColumnNames.Empresa_iroc)
                .Query.AddResultColumn(ItensReaproveitamentoOC.ColumnNames.Obra_iroc)
                .Query.AddResultColumn(ItensReaproveitamentoOC.ColumnNames.NumeroOC_iroc)
                .Query.AddResultColumn(ItensReaproveitamentoOC.ColumnNames.NumPedido_iroc)

                ' All five columns together must match, so a reuse row counts only when its exact
                ' order item carries the same input.
                .Joins.Add("ItensOrdemCompra", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("ItensOrdemCompra").Empresa_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.Empresa_Ioc
                .Joins.Item("ItensOrdemCompra").Obra_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.Obra_Ioc
                .Joins.Item("ItensOrdemCompra").NumeroOC_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.NumeroOC_Ioc
                .Joins.Item("ItensOrdemCompra").ItemOc_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.Item_Ioc
                .Joins.Item("ItensOrdemCompra").CodInsumo_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.CodInsumo_Ioc

                ' The temporary quote row is matched through request and request item, not through
                ' the quote. The quote filter comes from ItensOrdemCompra.
                .Joins.Add("ItensCot_temp", JoinParameter.enumJoinType.InnerJoin)
                .Joins.Item("ItensCot_temp").Empresa_iroc.JoinColumn = ItensCot_temp.ColumnNames.Empresa_temp
                .Joins.Item("ItensCot_temp").Obra_iroc.JoinColumn = ItensCot_temp.ColumnNames.Obra_temp
                .Joins.Item("ItensCot_temp").NumPedido_iroc.JoinColumn = ItensCot_temp.ColumnNames.NumPedido_temp
                .Joins.Item("ItensCot_temp").CodInsumo_iroc.JoinColumn = ItensCot_temp.ColumnNames.Insumo_temp
                .Joins.Item("ItensCot_temp").ItemPed_iroc.JoinColumn = ItensCot_temp.ColumnNames.ItemPed_Temp

                .Where.Empresa_iroc.Value = Empresa
                ' A blank or whitespace-only site code leaves the site unfiltered, so every site
                ' of the company is searched.
                If Not (Trim(Obra) = "") Then .Where.Obra_iroc.Value = Obra

                ' Cotacao_Ioc is a column of the joined ItensOrdemCompra, so the condition is set
                ' on a separate instance and added to this query.
                lItensOrdemCompra.Where.Cotacao_Ioc.Value = Cotacao
                .Query.AddWhereParemeter(lItensOrdemCompra.Where.Cotacao_Ioc)

                ' Only temporary quote rows with Excluido_temp equal to 0 are kept.
                lItensCot_temp.Where.Excluido_temp.Value = 0

                .Query.AddWhereParemeter(lItensCot_temp.Where.Excluido_temp)

                ' Grouping on the four result columns reduces item-level matches to one row per
                ' company, site, order and request.
                .Query.AddGroupBy(ItensReaproveitamentoOC.ColumnNames.Empresa_iroc)
                .Query.AddGroupBy(ItensReaproveitamentoOC.ColumnNames.Obra_iroc)
                .Query.AddGroupBy(ItensReaproveitamentoOC.ColumnNames.NumeroOC_iroc)
                .Query.AddGroupBy(ItensReaproveitamentoOC.ColumnNames.NumPedido_iroc)

                .Query.Load()
            End With

            Return lItensReaproveitamentoOC
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
