' Builds and runs the read queries that `GerItensSimuladosConf` uses to gather simulated and
' confirmed quote items, along with the purchase orders, order months and contract totals linked
' to them. Most methods fill a repository object's `Query`, `Joins` and `Where` and then call
' `Query.Load("AND")`. Two methods instead build raw SQL text and pass it to `loadDefaultView`.
' Every method returns the loaded repository object, or a `Double` in the contract-total case, and
' rethrows any exception unchanged. The methods share no state: each one creates its own
' repository objects for a single call.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerItensSimuladosConf

    ''' <summary>
    ''' Finds the purchase orders and order requests whose reused items belong to a given quote,
    ''' returning one row per distinct empresa/obra/OC/pedido combination. The reuse rows are joined
    ''' to order items on the full item key and to the quote's service items, where the item's
    ''' insumo code matches the service code.
    ''' </summary>
    Public Function ConsultarItensOrdemCompraServicoReaproveitados(Empresa As Integer, Obra As String, Cotacao As Integer) As ItensReaproveitamentoOC
        Try

            Dim oItensReaproveitadosOC As New ItensReaproveitamentoOC()
            Dim oItensOC As New ItensOrdemCompra()
            Dim oItensCotServ As New ItensCotServ_temp()

            With oItensReaproveitadosOC
                .Query.AddResultColumn(ItensReaproveitamentoOC.ColumnNames.Empresa_iroc)
                .Query.AddResultColumn(ItensReaproveitamentoOC.ColumnNames.Obra_iroc)
                .Query.AddResultColumn(ItensReaproveitamentoOC.ColumnNames.NumeroOC_iroc)
                .Query.AddResultColumn(ItensReaproveitamentoOC.ColumnNames.NumPedido_iroc)

                .Joins.Add("ItensOrdemCompra", JoinParameter.enumJoinType.Inner)
                .Joins("ItensOrdemCompra").Empresa_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.Empresa_Ioc
                .Joins("ItensOrdemCompra").Obra_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.Obra_Ioc
                .Joins("ItensOrdemCompra").NumeroOC_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.NumeroOC_Ioc
                .Joins("ItensOrdemCompra").ItemOc_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.Item_Ioc
                .Joins("ItensOrdemCompra").CodInsumo_iroc.JoinColumn = ItensOrdemCompra.ColumnNames.CodInsumo_Ioc

                .Joins.Add("ItensCotServ_temp", JoinParameter.enumJoinType.Inner)
                .Joins("ItensCotServ_temp").Empresa_iroc.JoinColumn = ItensCotServ_temp.ColumnNames.Empresa_ServTemp
                .Joins("ItensCotServ_temp").Obra_iroc.JoinColumn = ItensCotServ_temp.ColumnNames.Obra_ServTemp
                .Joins("ItensCotServ_temp").NumPedido_iroc.JoinColumn = ItensCotServ_temp.ColumnNames.NumPedido_ServTemp
                .Joins("ItensCotServ_temp").CodInsumo_iroc.JoinColumn = ItensCotServ_temp.ColumnNames.Serv_ServTemp
                .Joins("ItensCotServ_temp").ItemPed_iroc.JoinColumn = ItensCotServ_temp.ColumnNames.ItemPed_ServTemp

                ' A blank or whitespace-only obra leaves the obra filter unset, so orders from
                ' every obra of the company are returned; `Trim` on Nothing gives an empty string,
                ' so Nothing behaves the same way.
                .Where.Empresa_iroc.Value = Empresa
                If Trim(Obra) <> "" Then .Where.Obra_iroc.Value = Obra

                ' These separate objects only hold filters on joined tables: the cotação filter
                ' belongs to ItensOrdemCompra and the Excluido filter to ItensCotServ_temp. Each
                ' one is copied into the main query through `AddWhereParemeter`, because the main
                ' object's `Where` exposes only its own columns.
                oItensOC.Where.Cotacao_Ioc.Value = Cotacao
                .Query.AddWhereParemeter(oItensOC.Where.Cotacao_Ioc)

                ' Excluido = 0 keeps only service-quote lines that are not flagged as excluded.
                oItensCotServ.Where.Excluido_Servtemp.Value = 0
                .Query.AddWhereParemeter(oItensCotServ.Where.Excluido_Servtemp)

                ' Grouping on exactly the four result columns collapses the many item rows of one
                ' order into a single row.
                .Query.AddGroupBy(ItensReaproveitamentoOC.ColumnNames.Empresa_iroc)
                .Query.AddGroupBy(ItensReaproveitamentoOC.ColumnNames.Obra_iroc)
                .Query.AddGroupBy(ItensReaproveitamentoOC.ColumnNames.NumeroOC_iroc)
                .Query.AddGroupBy(ItensReaproveitamentoOC.ColumnNames.NumPedido_iroc)

                .Query.Load("AND")
            End With

            Return oItensReaproveitadosOC

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the plan month (`PlMes_pedsi`) of every order item tied to a process and quote,
    ''' covering both material lines (ItensCot_temp) and service lines (ItensCotServ_temp). The SQL
    ''' is built as text, so the obra and insumo values are escaped by hand.
    ''' </summary>
    Public Function ConsultarMesesPedidoDosItensDeProcessoPorProecesso(Empresa As Integer, Obra As String, Processo As Integer, Cotacao As Integer, Optional CodInsumos As String = "") As Repositorio.ItensCot_temp
        Try
            Dim oItensCotTemp As New ItensCot_temp()
            ' Doubling each apostrophe keeps an obra code such as O'1 inside its quoted literal as
            ' `'O''1'`.
            Dim obraSegura As String = Replace(Obra, "'", "''")
            Dim filtroInsumos As String = ""
            ' CodInsumos is expected to be a list of codes already joined by the separator `','`
            ' without outer quotes. For example, `10','2'A` splits into `10` and `2'A`, each code
            ' is escaped, and the filter becomes `AND Itens_Proc.CodInsProc_Item IN
            ' ('10','2''A')`. An empty or blank value adds no insumo filter.
            If CodInsumos.Trim <> "" Then
                Dim codInsumosLista As String = String.Join("','", Array.ConvertAll(CodInsumos.Split(New String() {"','"}, StringSplitOptions.None), Function(c) Replace(c, "'", "''")))
                filtroInsumos = String.Format(" AND Itens_Proc.CodInsProc_Item IN ('{0}')", codInsumosLista)
            End If
            ' UNION ALL keeps duplicate rows, so a month appears once for each matching order item
            ' rather than once overall. Placeholders {4} to {7} repeat the same four values as {0}
            ' to {3}, and {8} appends the same insumo filter to both branches. The result columns
            ' take the names of the first SELECT, so service rows also appear under Empresa_temp
            ' and Obra_temp.
            Dim sqlPeriodos As String = String.Format("SELECT Empresa_temp, Obra_temp, PlMes_pedsi
                    FROM ItensCot_temp
                    INNER JOIN ItemPedSI
                    ON  ItensCot_temp.Empresa_temp = ItemPedSI.Empresa_pedsi
                    AND ItensCot_temp.Obra_temp = ItemPedSI.Obra_pedsi
                    AND ItensCot_temp.NumPedido_temp = ItemPedSI.NumPedido_pedsi
                    AND ItensCot_temp.ItemPed_Temp = ItemPedSI.ItemPed_pedsi
                    AND ItensCot_temp.Insumo_temp = ItemPedSI.Insumo_pedsi
                    INNER JOIN Itens_Proc
                    ON  ItensCot_temp.Empresa_temp = Itens_Proc.Empresa_item
                    AND ItensCot_temp.Obra_temp = Itens_Proc.ObraProc_Item
                    AND ItensCot_temp.Cotacao_temp = Itens_Proc.NumCotProc_Item
                    AND ItensCot_temp.Insumo_temp = Itens_Proc.CodInsProc_Item
                    WHERE  Itens_Proc.Empresa_item = {0}
                    AND Itens_Proc.ObraProc_Item = '{1}'
                    AND Itens_Proc.NumProc_Item = {2}
                    AND Itens_Proc.NumCotProc_Item = {3}{8}
                    UNION ALL
                    SELECT Empresa_ServTemp, Obra_ServTemp, PlMes_pedsi
                    FROM ItensCotServ_temp
                    INNER JOIN ItemPedSI
                    ON  ItensCotServ_temp.Empresa_ServTemp = ItemPedSI.Empresa_pedsi
                    AND ItensCotServ_temp.Obra_ServTemp = ItemPedSI.Obra_pedsi
                    AND ItensCotServ_temp.NumPedido_ServTemp = ItemPedSI.NumPedido_pedsi
                    AND ItensCotServ_temp.ItemPed_ServTemp = ItemPedSI.ItemPed_pedsi
                    AND ItensCotServ_temp.Serv_ServTemp = ItemPedSI.Insumo_pedsi
                    INNER JOIN Itens_Proc
                    ON  ItensCotServ_temp.Empresa_ServTemp = Itens_Proc.Empresa_item
                    AND ItensCotServ_temp.Obra_ServTemp = Itens_Proc.ObraProc_Item
                    AND ItensCotServ_temp.Cotacao_ServTemp = Itens_Proc.NumCotProc_Item
                    AND ItensCotServ_temp.Serv_ServTemp = Itens_Proc.CodInsProc_Item
                    WHERE  Itens_Proc.Empresa_item = {4}
                    AND Itens_Proc.ObraProc_Item = '{5}'
                    AND Itens_Proc.NumProc_Item = {6}
                    AND Itens_Proc.NumCotProc_Item = {7}{8}", Empresa, obraSegura, Processo, Cotacao, Empresa, obraSegura, Processo, Cotacao, filtroInsumos)

            ' The raw query fills the ItensCot_temp object with only the three selected columns,
            ' not the table's full column set.
            oItensCotTemp.loadDefaultView(sqlPeriodos)

            Return oItensCotTemp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct insumos of one simulation for a company, obra and quote. Only simulated
    ''' items that also exist in the quote's item table, in its quote header and in the temporary
    ''' quote items for the same obra are kept.
    ''' </summary>
    Public Function ConsultarItensSimulacaoPorSimulacao(CodEmpresa As Integer, CodObra As String, CodCotacao As Integer, CodSimulacao As Integer) As ItensSimuladosConf
        Try
            Dim oItensSimulados As New ItensSimuladosConf

            With oItensSimulados
                .Query.Distinct = True
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Empresa_Simc)
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Obra_Simc)
                .Query.AddResultColumn(ItensSimuladosConf.ColumnNames.CodIns_Simc)

                .Joins.Add("ItensCotacao", JoinParameter.enumJoinType.Inner)
                .Joins("ItensCotacao").Empresa_Simc.JoinColumn = ItensCotacao.ColumnNames.Empresa_item
                ' ItensCotacao is matched on supplier and payment condition as well, so a
                ' simulated item is kept only when that exact supplier/condition offer exists in
                ' the quote.
                .Joins("ItensCotacao").Cotacao_simc.JoinColumn = ItensCotacao.ColumnNames.NumCot_item
                .Joins("ItensCotacao").CodIns_Simc.JoinColumn = ItensCotacao.ColumnNames.CodIns_item
                .Joins("ItensCotacao").CodForn_Simc.JoinColumn = ItensCotacao.ColumnNames.CodForn_item
                .Joins("ItensCotacao").Condicao_Simc.JoinColumn = ItensCotacao.ColumnNames.CondPag_item

                .Joins.Add("Cotacao", JoinParameter.enumJoinType.Inner)
                ' The Cotacao join is tied to ItensCotacao's columns through `AddJoinCondition`,
                ' not to ItensSimuladosConf's columns, because it chains off the previous join.
                .Joins("Cotacao").AddJoinCondition(.Joins("ItensCotacao"), ItensCotacao.Parameters.Empresa_item, WhereParameter.Operand.Equal).JoinColumn = Cotacao.ColumnNames.Empresa_cot
                .Joins("Cotacao").AddJoinCondition(.Joins("ItensCotacao"), ItensCotacao.Parameters.NumCot_item, WhereParameter.Operand.Equal).JoinColumn = Cotacao.ColumnNames.Num_cot

                .Joins.Add("ItensCot_temp", JoinParameter.enumJoinType.Inner)
                .Joins("ItensCot_temp").Cotacao_simc.JoinColumn = ItensCot_temp.ColumnNames.Cotacao_temp
                .Joins("ItensCot_temp").Empresa_Simc.JoinColumn = ItensCot_temp.ColumnNames.Empresa_temp
                .Joins("ItensCot_temp").Obra_Simc.JoinColumn = ItensCot_temp.ColumnNames.Obra_temp
                .Joins("ItensCot_temp").CodIns_Simc.JoinColumn = ItensCot_temp.ColumnNames.Insumo_temp

                .Where.Empresa_Simc.Value = CodEmpresa
                ' All four filters are set with `UseParameter = False`. The three numeric ones are
                ' set as plain numbers, while the obra below is given its own surrounding quotes,
                ' with inner apostrophes doubled, before being assigned.
                .Where.Empresa_Simc.UseParameter = False
                .Where.Cotacao_simc.Value = CodCotacao
                .Where.Cotacao_simc.UseParameter = False
                .Where.NumSimu_Simc.Value = CodSimulacao
                .Where.NumSimu_Simc.UseParameter = False
                .Where.Obra_Simc.Value = "'" & Replace(CodObra, "'", "''") & "'"
                .Where.Obra_Simc.UseParameter = False
                .Query.Load("AND")
            End With

            Return oItensSimulados

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Spreads each approved service simulation (Aprovado_SimcServ = 2) across the order items
    ''' behind it, in proportion to each item's order quantity. The result is returned as rows
    ''' shaped like ItemPedSI: contract, product, item, service, plan month and linked insumo, plus
    ''' the distributed quantity.
    ''' </summary>
    Public Function ConsultarVinculosServicosConfirmadosSimulacao(empresa As Integer, obra As String, cotacao As Integer) As ItensSimuladosConfServ

        Dim sqlBuilder As New StringBuilder()
        Dim oItensSimuladosConfServ As New ItensSimuladosConfServ()
        Dim sqlString As String

        Try

            ' Each row's Qtde_PedSi is its own order quantity divided by the total order quantity
            ' for the same empresa, obra, service and quote (across all orders), then multiplied
            ' by QtdeSimu_SimcServ. For example, with order lines of 30 and 70 and a simulated 50,
            ' the results are 30/100·50 = 15 and 70/100·50 = 35, so the distributed values add
            ' back up to the simulated total. The cast to NUMERIC(38,25) keeps the fraction
            ' precise before multiplying.
            sqlBuilder.Append(String.Format("SELECT Empresa_pedsi,
                                Obra_pedsi,
                                Contrato_pedsi,
                                Produto_pedsi,
                                Item_pedsi,
                                Servico_pedsi,
                                PlMes_pedsi,
                                Insvinc_pedsi,
                                (
                                    (
                                        (CAST(Qtde_Pedsi AS NUMERIC(38, 25))) /(
                                            SELECT SUM(COALESCE(Qtde_Pedsi, 0))
                                            FROM   ItensCotServ_temp AS Tab1
                                                   INNER JOIN ItemPedSI AS Tab2
                                                        ON  Tab1.Empresa_ServTemp = Tab2.Empresa_pedsi
                                                        AND Tab1.Obra_ServTemp = Tab2.Obra_pedsi
                                                        AND Tab1.NumPedido_ServTemp = Tab2.NumPedido_pedsi
                                                        AND Tab1.Serv_ServTemp = Tab2.Insumo_pedsi
                                                        AND Tab1.ItemPed_ServTemp = Tab2.ItemPed_pedsi
                                            WHERE  tab1.Empresa_ServTemp = ItensCotServ_temp.Empresa_ServTemp
                                                   AND Tab1.Obra_ServTemp = ItensCotServ_temp.Obra_ServTemp
                                                   AND Tab1.Serv_ServTemp = ItensCotServ_temp.Serv_ServTemp
                                                   AND Tab1.Cotacao_ServTemp = ItensCotServ_temp.Cotacao_ServTemp
                                        )
                                    ) * ItensSimuladosConfServ.QtdeSimu_SimcServ
                                ) AS Qtde_PedSi
                           FROM ItensCotServ_temp
                        INNER JOIN ItemPedSI
                            ON  ItensCotServ_temp.Empresa_ServTemp = ItemPedSI.Empresa_pedsi
                            AND ItensCotServ_temp.Obra_ServTemp = ItemPedSI.Obra_pedsi
                            AND ItensCotServ_temp.NumPedido_ServTemp = ItemPedSI.NumPedido_pedsi
                            AND ItensCotServ_temp.Serv_ServTemp = ItemPedSI.Insumo_pedsi
                            AND ItensCotServ_temp.ItemPed_ServTemp = ItemPedSI.ItemPed_pedsi
                        INNER JOIN ItensSimuladosConfServ
                            ON  ItensSimuladosConfServ.Empresa_SimcServ = ItensCotServ_temp.Empresa_ServTemp
                            AND ItensSimuladosConfServ.Obra_SimcServ = ItensCotServ_temp.Obra_ServTemp
                            AND ItensSimuladosConfServ.Cotacao_SimcServ = ItensCotServ_temp.Cotacao_ServTemp
                            AND ItensSimuladosConfServ.Serv_SimcServ = ItensCotServ_temp.Serv_ServTemp
                            AND ItensSimuladosConfServ.Aprovado_SimcServ = 2
                          WHERE Empresa_ServTemp = {0}
                            AND Obra_ServTemp = '{1}'
                            AND Cotacao_ServTemp = {2}", empresa, Replace(obra, "'", "''"), cotacao))

            sqlString = sqlBuilder.ToString()

            oItensSimuladosConfServ.loadDefaultView(sqlString)

            Return oItensSimuladosConfServ

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads every column of the confirmed simulated rows for one insumo of a quote. Obra is always
    ''' filtered here, even when empty, unlike the supplier lookup below.
    ''' </summary>
    Public Function ConsultarInsumosSimuladosConfirmadosPorInsumo(codigoEmpresa As Integer, codigoObra As String, numeroCotacao As Integer, codigoInsumo As String) As ItensSimuladosConf
        Try
            Dim oItensSimuladosConf As New Repositorio.ItensSimuladosConf


            With oItensSimuladosConf.Where
                .Empresa_Simc.Value = codigoEmpresa
                .Obra_Simc.Value = codigoObra
                .Cotacao_simc.Value = numeroCotacao
                .CodIns_Simc.Value = codigoInsumo
            End With

            oItensSimuladosConf.Query.Load("AND")

            Return oItensSimuladosConf

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service-side twin of the insumo lookup: the codigoInsumo argument is matched against the
    ''' service column Serv_SimcServ of ItensSimuladosConfServ.
    ''' </summary>
    Public Function ConsultarInsumosSimuladosConfirmadosPorServico(codigoEmpresa As Integer, codigoObra As String, numeroCotacao As Integer, codigoInsumo As String) As ItensSimuladosConfServ
        Try
            Dim oItensSimuladosConfServ As New Repositorio.ItensSimuladosConfServ
            With oItensSimuladosConfServ.Where
                .Empresa_SimcServ.Value = codigoEmpresa
                .Obra_SimcServ.Value = codigoObra
                .Cotacao_SimcServ.Value = numeroCotacao
                .Serv_SimcServ.Value = codigoInsumo
            End With

            oItensSimuladosConfServ.Query.Load("AND")

            Return oItensSimuladosConfServ

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the simulated rows of one supplier in a quote. A null or empty codigoObra drops the
    ''' obra filter, so the supplier's rows from every obra of the company are returned.
    ''' </summary>
    Public Function ConsultarInsumosSimuladosConfirmadosPorFornecedor(codigoEmpresa As Integer, codigoObra As String, numeroCotacao As Integer, codigoFornecedor As Integer) As ItensSimuladosConf
        Try
            Dim oItemSimulado As New ItensSimuladosConf

            With oItemSimulado
                .Where.Empresa_Simc.Value = codigoEmpresa
                If Not String.IsNullOrEmpty(codigoObra) Then
                    .Where.Obra_Simc.Value = codigoObra
                End If
                .Where.Cotacao_simc.Value = numeroCotacao
                .Where.CodForn_Simc.Value = codigoFornecedor
                .Query.Load("AND")
            End With

            Return oItemSimulado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists each obra in which a supplier has simulated items for a quote. Grouping by the four
    ''' selected columns yields one row per obra, because company, quote and supplier are fixed by
    ''' the filters.
    ''' </summary>
    Public Function ConsultarObrasDaCompraPorCompra(codigoEmpresa As Integer, numeroCotacao As Integer, codigoFornecedor As Integer) As ItensSimuladosConf
        Try
            Dim oItensSimuladosConf As New ItensSimuladosConf

            oItensSimuladosConf.Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Empresa_Simc)
            oItensSimuladosConf.Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Obra_Simc)
            oItensSimuladosConf.Query.AddResultColumn(ItensSimuladosConf.ColumnNames.Cotacao_simc)
            oItensSimuladosConf.Query.AddResultColumn(ItensSimuladosConf.ColumnNames.CodForn_Simc)

            oItensSimuladosConf.Where.Empresa_Simc.Value = codigoEmpresa
            oItensSimuladosConf.Where.Cotacao_simc.Value = numeroCotacao
            oItensSimuladosConf.Where.CodForn_Simc.Value = codigoFornecedor

            oItensSimuladosConf.Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Empresa_Simc)
            oItensSimuladosConf.Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Obra_Simc)
            oItensSimuladosConf.Query.AddGroupBy(ItensSimuladosConf.ColumnNames.Cotacao_simc)
            oItensSimuladosConf.Query.AddGroupBy(ItensSimuladosConf.ColumnNames.CodForn_Simc)
            oItensSimuladosConf.Query.Load("AND")

            Return oItensSimuladosConf

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Totals the simulated items linked to a contract's insumo by joining the contract-quote link
    ''' rows to ItensSimuladosConf on company, quote, simulation, supplier, condition and insumo.
    ''' tipoControle = 1 returns the value total; any other number returns the quantity total.
    ''' </summary>
    Public Function ConsultarQuantidadePedidoCotacaoContratoPorInsumoContrato(codigoEmpresa As Integer, numeroContrato As Integer, codigoInsumo As String, tipoControle As Integer, Optional itemContrato As Integer = 0) As Double
        Try
            Dim oItensContratoCot As New ItensContratoCotIns

            With oItensContratoCot
                ' Both totals are computed in the same query: with rows (qty 2, price 10) and (qty
                ' 3, price 5), quantidadeContrato = 5 and valorContrato = 2·10 + 3·5 = 35.
                ' COALESCE turns the sum of no matched rows into 0.
                .Query.AddResultColumn("COALESCE(SUM(QtdeSimu_Simc),0)", "quantidadeContrato")
                .Query.AddResultColumn("COALESCE(SUM(QtdeSimu_Simc * Preco_Simc),0)", "valorContrato")

                .Joins.Add("ItensSimuladosConf", JoinParameter.enumJoinType.Inner)
                .Joins("ItensSimuladosConf").Empresa_ItContCot.JoinColumn = ItensSimuladosConf.ColumnNames.Empresa_Simc
                .Joins("ItensSimuladosConf").Cotacao_ItContCot.JoinColumn = ItensSimuladosConf.ColumnNames.Cotacao_simc
                .Joins("ItensSimuladosConf").NumSimu_ItContCot.JoinColumn = ItensSimuladosConf.ColumnNames.NumSimu_Simc
                .Joins("ItensSimuladosConf").CodForn_ItContCot.JoinColumn = ItensSimuladosConf.ColumnNames.CodForn_Simc
                .Joins("ItensSimuladosConf").Condicao_ItContCot.JoinColumn = ItensSimuladosConf.ColumnNames.Condicao_Simc
                .Joins("ItensSimuladosConf").CodIns_ItContCot.JoinColumn = ItensSimuladosConf.ColumnNames.CodIns_Simc

                .Where.Empresa_ItContCot.Value = codigoEmpresa
                .Where.Contrato_ItContCot.Value = numeroContrato
                .Where.CodIns_ItContCot.Value = codigoInsumo
                ' An itemContrato of 0 or below leaves the item unfiltered, so all items of the
                ' contract holding that insumo are summed.
                If itemContrato > 0 Then .Where.Item_ItContCot.Value = itemContrato

                .Query.Load("AND")
            End With

            ' With no GROUP BY, the aggregate query returns one row, which is read by column
            ' alias. The zero branch covers a load that yields no rows at all.
            If oItensContratoCot.RowCount > 0 Then
                If tipoControle = 1 Then
                    Return CDbl(oItensContratoCot.GetColumn("valorContrato"))
                Else
                    Return CDbl(oItensContratoCot.GetColumn("quantidadeContrato"))
                End If
            Else
                Return 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
