' Runs read-only queries through the DAL query builder that link the ItensSimuladosConf tables
' (materials and services) with the ItensCot_temp tables and the Pedidos table. Each method
' creates new entity objects, picks result columns, adds inner joins on company, site and
' quotation plus the item code, sets filters, then calls Query.Load and returns the loaded entity
' or a computed total. The material and service methods come in matching pairs that differ only in
' entity types and column names. No state is kept between calls, and every method rethrows any
' exception unchanged.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.UAUADODB

Partial Public Class GerItensSimuladosConf


    ''' <summary>
    ''' Returns one row per distinct order number in ItensCot_temp for the quotation. Each row also
    ''' carries the order's Tipo_ped and the two decimal-place settings taken from Pedidos. The
    ''' GROUP BY collapses an order's item lines into one row, so an order with three item lines
    ''' gives a single row.
    ''' </summary>
    Public Function ConsultarPedidosPorCompra(Empresa As Integer, Obra As String, Cotacao As Integer, codFornecedor As Integer, Optional InsumoDescart As String = "", Optional ordenarDesc As Boolean = False) As ItensCot_temp
        ' The catch only rethrows with Throw, which keeps the original stack trace, so callers get
        ' the DAL's exception as raised.
        Try
            Dim itenscot As New ItensCot_temp
            Dim itenssimulconf As New ItensSimuladosConf
            Dim pedidos As New Pedidos
            With itenscot
                .Query.AddResultColumn(.ColumnNames.Empresa_temp)
                .Query.AddResultColumn(.ColumnNames.Obra_temp)
                .Query.AddResultColumn(.ColumnNames.Cotacao_temp)
                .Query.AddResultColumn(.ColumnNames.NumPedido_temp)
                .Query.AddResultColumn(pedidos.ColumnNames.Tipo_ped)
                ' MAX is needed because these Pedidos columns are not in the GROUP BY. Callers
                ' read them under the aliases CasaDecQtde and CasaDecPreco.
                .Query.AddResultExpression("MAX(" & pedidos.QuerySource & "." & pedidos.ColumnNames.CasaDecQtde_Ped & ")", "CasaDecQtde")
                .Query.AddResultExpression("MAX(" & pedidos.QuerySource & "." & pedidos.ColumnNames.CasaDecPreco_Ped & ")", "CasaDecPreco")
                ' An inner join ties each item line to its order header by company, site and order
                ' code. Item lines with no matching Pedidos row are dropped.
                .Joins.Add(pedidos.QuerySource, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(pedidos.QuerySource).Empresa_temp.JoinColumn = pedidos.ColumnNames.Empresa_ped
                .Joins(pedidos.QuerySource).Obra_temp.JoinColumn = pedidos.ColumnNames.Obra_ped
                .Joins(pedidos.QuerySource).NumPedido_temp.JoinColumn = pedidos.ColumnNames.Cod_ped
                ' This second inner join keeps only item lines that have an ItensSimuladosConf row
                ' for the same quotation and material. If several rows match, the lines are
                ' multiplied, but the grouping below removes the duplicates.
                .Joins.Add(itenssimulconf.QuerySource, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(itenssimulconf.QuerySource).Empresa_temp.JoinColumn = itenssimulconf.ColumnNames.Empresa_Simc
                .Joins(itenssimulconf.QuerySource).Obra_temp.JoinColumn = itenssimulconf.ColumnNames.Obra_Simc
                .Joins(itenssimulconf.QuerySource).Cotacao_temp.JoinColumn = itenssimulconf.ColumnNames.Cotacao_simc
                .Joins(itenssimulconf.QuerySource).Insumo_temp.JoinColumn = itenssimulconf.ColumnNames.CodIns_Simc
                .Where.Empresa_temp.Value = Empresa
                ' An empty Obra leaves the site unfiltered, so orders from every site of the
                ' company are returned.
                If Obra <> "" Then
                    .Where.Obra_temp.Value = Obra
                End If
                .Where.Cotacao_temp.Value = Cotacao
                ' The excluded material is removed before grouping. An order whose only lines are
                ' that material disappears from the result, while an order that also has other
                ' materials still appears.
                If InsumoDescart <> "" Then
                    .Where.Insumo_temp.Operator = DAL.WhereParameter.Operand.Different
                    .Where.Insumo_temp.Value = InsumoDescart
                End If
                ' The supplier column belongs to the joined table. Its Where parameter is set on
                ' itenssimulconf and then added to this query explicitly; the entity's own Where
                ' covers only ItensCot_temp columns.
                itenssimulconf.Where.CodForn_Simc.Value = codFornecedor
                .Query.AddWhereParemeter(itenssimulconf.Where.CodForn_Simc)
                ' Only orders with Tipo_ped equal to 5 are kept. Tipo_ped is also selected and
                ' grouped, so it has that same value in every returned row.
                pedidos.Where.Tipo_ped.Operator = DAL.WhereParameter.Operand.Equal
                pedidos.Where.Tipo_ped.Value = 5
                .Query.AddWhereParemeter(pedidos.Where.Tipo_ped)
                .Query.AddGroupBy(.ColumnNames.Empresa_temp)
                .Query.AddGroupBy(.ColumnNames.Obra_temp)
                .Query.AddGroupBy(.ColumnNames.Cotacao_temp)
                .Query.AddGroupBy(.ColumnNames.NumPedido_temp)
                .Query.AddGroupBy(pedidos.ColumnNames.Tipo_ped)
                ' Without ordenarDesc no ORDER BY is added, and rows come back in whatever order
                ' the database returns.
                If ordenarDesc Then
                    .Query.AddOrderBy(.ColumnNames.NumPedido_temp, DAL.WhereParameter.Dir.DESC)
                End If
                .Query.Load()
            End With
            Return itenscot

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of ConsultarPedidosPorCompra with the same joins, filters, grouping and
    ''' ordering, built over ItensCotServ_temp and ItensSimuladosConfServ. The second join matches
    ''' on the service code, and ServicoDescart plays the role of InsumoDescart.
    ''' </summary>
    Public Function ConsultarPedidosDeServicoPorCompra(Empresa As Integer, _
                                                       Obra As String, _
                                                       Cotacao As Integer, _
                                                       codFornecedor As Integer, _
                                                       Optional ServicoDescart As String = "", _
                                                       Optional ordenarDesc As Boolean = False) As ItensCotServ_temp

        Try
            Dim itenscot As New ItensCotServ_temp
            Dim itenssimulconf As New ItensSimuladosConfServ
            Dim pedidos As New Pedidos
            With itenscot
                .Query.AddResultColumn(.ColumnNames.Empresa_ServTemp)
                .Query.AddResultColumn(.ColumnNames.Obra_ServTemp)
                .Query.AddResultColumn(.ColumnNames.Cotacao_ServTemp)
                .Query.AddResultColumn(.ColumnNames.NumPedido_ServTemp)
                .Query.AddResultColumn(pedidos.ColumnNames.Tipo_ped)
                .Query.AddResultExpression("MAX(" & pedidos.QuerySource & "." & pedidos.ColumnNames.CasaDecQtde_Ped & ")", "CasaDecQtde")
                .Query.AddResultExpression("MAX(" & pedidos.QuerySource & "." & pedidos.ColumnNames.CasaDecPreco_Ped & ")", "CasaDecPreco")
                .Joins.Add(pedidos.QuerySource, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(pedidos.QuerySource).Empresa_ServTemp.JoinColumn = pedidos.ColumnNames.Empresa_ped
                .Joins(pedidos.QuerySource).Obra_ServTemp.JoinColumn = pedidos.ColumnNames.Obra_ped
                .Joins(pedidos.QuerySource).NumPedido_ServTemp.JoinColumn = pedidos.ColumnNames.Cod_ped
                .Joins.Add(itenssimulconf.QuerySource, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(itenssimulconf.QuerySource).Empresa_ServTemp.JoinColumn = itenssimulconf.ColumnNames.Empresa_SimcServ
                .Joins(itenssimulconf.QuerySource).Obra_ServTemp.JoinColumn = itenssimulconf.ColumnNames.Obra_SimcServ
                .Joins(itenssimulconf.QuerySource).Cotacao_ServTemp.JoinColumn = itenssimulconf.ColumnNames.Cotacao_SimcServ
                .Joins(itenssimulconf.QuerySource).Serv_ServTemp.JoinColumn = itenssimulconf.ColumnNames.Serv_SimcServ
                .Where.Empresa_ServTemp.Value = Empresa
                If Obra <> "" Then
                    .Where.Obra_ServTemp.Value = Obra
                End If
                .Where.Cotacao_ServTemp.Value = Cotacao
                If ServicoDescart <> "" Then
                    .Where.Serv_ServTemp.Operator = DAL.WhereParameter.Operand.Different
                    .Where.Serv_ServTemp.Value = ServicoDescart
                End If
                ' As in the material version, the supplier filter is built on the joined table's
                ' Where and then registered with this query.
                itenssimulconf.Where.CodForn_SimcServ.Value = codFornecedor
                .Query.AddWhereParemeter(itenssimulconf.Where.CodForn_SimcServ)
                pedidos.Where.Tipo_ped.Operator = DAL.WhereParameter.Operand.Equal
                pedidos.Where.Tipo_ped.Value = 5
                .Query.AddWhereParemeter(pedidos.Where.Tipo_ped)
                .Query.AddGroupBy(.ColumnNames.Empresa_ServTemp)
                .Query.AddGroupBy(.ColumnNames.Obra_ServTemp)
                .Query.AddGroupBy(.ColumnNames.Cotacao_ServTemp)
                .Query.AddGroupBy(.ColumnNames.NumPedido_ServTemp)
                .Query.AddGroupBy(pedidos.ColumnNames.Tipo_ped)
                If ordenarDesc Then
                    .Query.AddOrderBy(.ColumnNames.NumPedido_ServTemp, DAL.WhereParameter.Dir.DESC)
                End If
                .Query.Load()
            End With
            Return itenscot

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the approved ItensSimuladosConf rows (Aprovado_Simc = 1) for one quotation and
    ''' supplier. Each row is paired with the ItensCot_temp line of the same company, site,
    ''' quotation and material, which supplies the order number, order item and the quantities.
    ''' Because every result column is also grouped and nothing is aggregated, the grouping works
    ''' like DISTINCT.
    ''' </summary>
    Public Function ConsultarItensDePedidoPorCompraNaoConfirmada(CodEmpresa As Integer, _
                                                                CodObra As String, _
                                                                CodCotacao As Integer, _
                                                                Pedido As Integer, _
                                                                CodForn As Integer) As ItensSimuladosConf

        Try
            Dim itsmconfC As New ItensSimuladosConf
            Dim ItenCot As New ItensCot_temp

            With itsmconfC

                .Query.AddResultColumn(.ColumnNames.Empresa_Simc)
                .Query.AddResultColumn(.ColumnNames.Obra_Simc)
                .Query.AddResultColumn(.ColumnNames.Cotacao_simc)
                .Query.AddResultColumn(.ColumnNames.NumSimu_Simc)
                .Query.AddResultColumn(.ColumnNames.CodForn_Simc)
                .Query.AddResultColumn(.ColumnNames.Condicao_Simc)
                .Query.AddResultColumn(.ColumnNames.CodIns_Simc)
                ' These columns come from the joined ItensCot_temp table. They resolve only
                ' because of the inner join added below.
                .Query.AddResultColumn(ItenCot.ColumnNames.NumPedido_temp)
                .Query.AddResultColumn(ItenCot.ColumnNames.ItemPed_Temp)
                .Query.AddResultColumn(.ColumnNames.QtdeSimu_Simc)
                .Query.AddResultColumn(ItenCot.ColumnNames.Qtde_temp)
                .Query.AddResultColumn(ItenCot.ColumnNames.QtdeCot_temp)

                ' An inner join, so approved rows with no matching ItensCot_temp line are left out
                ' of the result.
                .Joins.Add(ItenCot.QuerySource, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItenCot.QuerySource).Empresa_Simc.JoinColumn = ItenCot.ColumnNames.Empresa_temp
                .Joins(ItenCot.QuerySource).Obra_Simc.JoinColumn = ItenCot.ColumnNames.Obra_temp
                .Joins(ItenCot.QuerySource).Cotacao_simc.JoinColumn = ItenCot.ColumnNames.Cotacao_temp
                .Joins(ItenCot.QuerySource).CodIns_Simc.JoinColumn = ItenCot.ColumnNames.Insumo_temp

                .Where.Empresa_Simc.Value = CodEmpresa
                If CodObra <> "" Then
                    .Where.Obra_Simc.Value = CodObra
                End If
                .Where.Cotacao_simc.Value = CodCotacao
                .Where.CodForn_Simc.Value = CodForn
                .Where.Aprovado_Simc.Value = 1
                ' A Pedido of 0 or less adds no order filter, and items of every order in the
                ' quotation are returned. For example, Pedido = 12 keeps only lines whose
                ' NumPedido_temp is 12.
                If Pedido > 0 Then
                    ItenCot.Where.NumPedido_temp.Value = Pedido
                    .Query.AddWhereParemeter(ItenCot.Where.NumPedido_temp)
                End If

                ' The GROUP BY lists exactly the selected columns. A result column added without a
                ' matching group-by entry would break the query under standard SQL grouping rules,
                ' since no aggregate is used.
                .Query.AddGroupBy(.ColumnNames.Empresa_Simc)
                .Query.AddGroupBy(.ColumnNames.Obra_Simc)
                .Query.AddGroupBy(.ColumnNames.Cotacao_simc)
                .Query.AddGroupBy(.ColumnNames.NumSimu_Simc)
                .Query.AddGroupBy(.ColumnNames.CodForn_Simc)
                .Query.AddGroupBy(.ColumnNames.Condicao_Simc)
                .Query.AddGroupBy(.ColumnNames.CodIns_Simc)
                .Query.AddGroupBy(ItenCot.ColumnNames.NumPedido_temp)
                .Query.AddGroupBy(ItenCot.ColumnNames.ItemPed_Temp)
                .Query.AddGroupBy(.ColumnNames.QtdeSimu_Simc)
                .Query.AddGroupBy(ItenCot.ColumnNames.Qtde_temp)
                .Query.AddGroupBy(ItenCot.ColumnNames.QtdeCot_temp)
                .Query.Load()

            End With

            Return itsmconfC


        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Service counterpart of ConsultarItensDePedidoPorCompraNaoConfirmada. It joins on the service
    ''' code, applies the same approval, supplier and optional order filters, and does not select a
    ''' condition column.
    ''' </summary>
    Public Function ConsultarItensDePedidoDeServicoPorCompraNaoConfirmada(CodEmpresa As Integer, _
                                                                CodObra As String, _
                                                                CodCotacao As Integer, _
                                                                Pedido As Integer, _
                                                                CodForn As Integer) As ItensSimuladosConfServ

        Try
            Dim itsmconfC As New ItensSimuladosConfServ
            Dim ItenCot As New ItensCotServ_temp

            With itsmconfC

                .Query.AddResultColumn(.ColumnNames.Empresa_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Obra_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Cotacao_SimcServ)
                .Query.AddResultColumn(.ColumnNames.NumSimu_SimcServ)
                .Query.AddResultColumn(.ColumnNames.CodForn_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Serv_SimcServ)
                .Query.AddResultColumn(ItenCot.ColumnNames.NumPedido_ServTemp)
                .Query.AddResultColumn(ItenCot.ColumnNames.ItemPed_ServTemp)
                .Query.AddResultColumn(.ColumnNames.QtdeSimu_SimcServ)
                .Query.AddResultColumn(ItenCot.ColumnNames.Qtde_ServTemp)
                .Query.AddResultColumn(ItenCot.ColumnNames.QtdeCot_ServTemp)

                .Joins.Add(ItenCot.QuerySource, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItenCot.QuerySource).Empresa_SimcServ.JoinColumn = ItenCot.ColumnNames.Empresa_ServTemp
                .Joins(ItenCot.QuerySource).Obra_SimcServ.JoinColumn = ItenCot.ColumnNames.Obra_ServTemp
                .Joins(ItenCot.QuerySource).Cotacao_SimcServ.JoinColumn = ItenCot.ColumnNames.Cotacao_ServTemp
                .Joins(ItenCot.QuerySource).Serv_SimcServ.JoinColumn = ItenCot.ColumnNames.Serv_ServTemp

                .Where.Empresa_SimcServ.Value = CodEmpresa
                If CodObra <> "" Then
                    .Where.Obra_SimcServ.Value = CodObra
                End If
                .Where.Cotacao_SimcServ.Value = CodCotacao
                .Where.CodForn_SimcServ.Value = CodForn
                .Where.Aprovado_SimcServ.Value = 1
                ' As in the material version, a Pedido of 0 or less returns the lines of all
                ' orders in the quotation.
                If Pedido > 0 Then
                    ItenCot.Where.NumPedido_ServTemp.Value = Pedido
                    .Query.AddWhereParemeter(ItenCot.Where.NumPedido_ServTemp)
                End If

                ' The grouped columns must keep matching the selected columns one to one, for the
                ' same reason as in the material version.
                .Query.AddGroupBy(.ColumnNames.Empresa_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Obra_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Cotacao_SimcServ)
                .Query.AddGroupBy(.ColumnNames.NumSimu_SimcServ)
                .Query.AddGroupBy(.ColumnNames.CodForn_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Serv_SimcServ)
                .Query.AddGroupBy(ItenCot.ColumnNames.NumPedido_ServTemp)
                .Query.AddGroupBy(ItenCot.ColumnNames.ItemPed_ServTemp)
                .Query.AddGroupBy(.ColumnNames.QtdeSimu_SimcServ)
                .Query.AddGroupBy(ItenCot.ColumnNames.Qtde_ServTemp)
                .Query.AddGroupBy(ItenCot.ColumnNames.QtdeCot_ServTemp)
                .Query.Load()

            End With

            Return itsmconfC


        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Totals the quoted quantity of one material for a quotation and supplier, counting only
    ''' ItensCot_temp lines that join to approved ItensSimuladosConf rows. An ItensCot_temp line is
    ''' added once for each approved row it matches, so the join shape determines how often each
    ''' quantity enters the sum.
    ''' </summary>
    Public Function ConsultarTotalItensPedCompraNaoConfPorInsumo(codEmpresa As Integer, _
                                                  codObra As String, _
                                                  codCotacao As Integer, _
                                                  codForn As Integer, _
                                                  insumo As String) As Double

        Try

            Dim itsmConf As New ItensSimuladosConf
            Dim itensCot As New ItensCot_temp


            With itsmConf

                ' The alias must stay equal to itensCot.ColumnNames.QtdeCot_temp, because the total is
                ' read back under that name below. With no GROUP BY, the query sums every matching
                ' row into a single value. For example, approved rows with quoted quantities 10
                ' and 2.5 give 12.5.
                .Query.AddResultColumn("SUM(" & itensCot.QuerySource & "." & itensCot.ColumnNames.QtdeCot_temp & ")", "QtdeCot_temp")

                ' The inner join on company, site, quotation and material means only quotation
                ' lines with a matching approved row contribute to the sum.
                .Joins.Add(itensCot.QuerySource, DAL.JoinParameter.enumJoinType.Inner)

                .Joins(itensCot.QuerySource).Empresa_Simc.JoinColumn = itensCot.ColumnNames.Empresa_temp
                .Joins(itensCot.QuerySource).Obra_Simc.JoinColumn = itensCot.ColumnNames.Obra_temp
                .Joins(itensCot.QuerySource).Cotacao_simc.JoinColumn = itensCot.ColumnNames.Cotacao_temp
                .Joins(itensCot.QuerySource).CodIns_Simc.JoinColumn = itensCot.ColumnNames.Insumo_temp

                ' These filters apply to the ItensSimuladosConf side. As elsewhere, an empty
                ' codObra leaves the site unfiltered, which sums across all sites of the company.
                .Where.Empresa_Simc.Value = codEmpresa
                If codObra <> "" Then
                    .Where.Obra_Simc.Value = codObra
                End If
                .Where.Cotacao_simc.Value = codCotacao
                .Where.CodForn_Simc.Value = codForn
                .Where.CodIns_Simc.Value = insumo
                .Where.Aprovado_Simc.Value = 1

                ' Load runs the aggregate query. With no grouping, the result holds at most one
                ' row with the total.
                .Query.Load()

            End With
            ' Returns 0 when the query yields no row or a null total.
            If itsmConf.RowCount > 0 AndAlso Not IsDBNull(itsmConf.GetColumn(itensCot.ColumnNames.QtdeCot_temp)) Then
                ' CDbl converts the aggregate to Double whatever numeric type the provider returns
                ' for the SUM.
                Return CDbl(itsmConf.GetColumn(itensCot.ColumnNames.QtdeCot_temp))
            Else
                Return 0
            End If

        Catch ex As Exception

            Throw

        End Try
    End Function


End Class
