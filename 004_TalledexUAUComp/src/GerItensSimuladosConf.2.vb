Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.UAUADODB

Partial Public Class GerItensSimuladosConf


    ''' <summary>
    ''' Returns the orders generated for a quotation whose items were quoted by the given supplier.
    ''' The supplier is matched by joining the quotation items to the simulated items on company,
    ''' site, quotation and material. Only orders of type 5 are returned.
    ''' </summary>
    Public Function ConsultarPedidosPorCompra(Empresa As Integer, Obra As String, Cotacao As Integer, codFornecedor As Integer, Optional InsumoDescart As String = "", Optional ordenarDesc As Boolean = False) As ItensCot_temp
        Try
            Dim itenscot As New ItensCot_temp
            Dim itenssimulconf As New ItensSimuladosConf
            Dim pedidos As New Pedidos
            With itenscot
                .Query.AddResultColumn(.Empresa_temp.Name)
                .Query.AddResultColumn(.Obra_temp.Name)
                .Query.AddResultColumn(.Cotacao_temp.Name)
                .Query.AddResultColumn(.NumPedido_temp.Name)
                .Query.AddResultColumn(pedidos.Tipo_ped.Name)
                ' Decimal places come from the joined order rows, so they are aggregated with MAX
                ' to fit the grouping. Each order yields one row with the largest quantity and
                ' price precision among its matched rows.
                .Query.AddResultExpression("MAX(" & pedidos.es.Name & "." & pedidos.CasaDecQtde_Ped.Name & ")", "CasaDecQtde")
                .Query.AddResultExpression("MAX(" & pedidos.es.Name & "." & pedidos.CasaDecPreco_Ped.Name & ")", "CasaDecPreco")
                .Joins.Add(pedidos.es.Name, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(pedidos.es.Name).Empresa_temp.JoinColumn = pedidos.Empresa_ped.Name
                .Joins(pedidos.es.Name).Obra_temp.JoinColumn = pedidos.Obra_ped.Name
                .Joins(pedidos.es.Name).NumPedido_temp.JoinColumn = pedidos.Cod_ped.Name
                .Joins.Add(itenssimulconf.es.Name, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(itenssimulconf.es.Name).Empresa_temp.JoinColumn = itenssimulconf.Empresa_Simc.Name
                .Joins(itenssimulconf.es.Name).Obra_temp.JoinColumn = itenssimulconf.Obra_Simc.Name
                .Joins(itenssimulconf.es.Name).Cotacao_temp.JoinColumn = itenssimulconf.Cotacao_simc.Name
                .Joins(itenssimulconf.es.Name).Insumo_temp.JoinColumn = itenssimulconf.CodIns_Simc.Name
                .Where.Empresa_temp.Value = Empresa
                ' An empty site code drops the site filter, so orders from every site of the
                ' company are returned.
                If Obra <> "" Then
                    .Where.Obra_temp.Value = Obra
                End If
                .Where.Cotacao_temp.Value = Cotacao
                ' An empty code excludes nothing. Otherwise, orders are limited to matches on
                ' materials other than this one.
                If InsumoDescart <> "" Then
                    .Where.Insumo_temp.Operator = DAL.WhereParameter.Operand.Different
                    .Where.Insumo_temp.Value = InsumoDescart
                End If
                ' Conditions on a joined table are set on that table's own entity and then
                ' attached to this query with AddWhereParemeter. Setting the Value alone does not
                ' add the condition to this query.
                itenssimulconf.Where.CodForn_Simc.Value = codFornecedor
                .Query.AddWhereParemeter(itenssimulconf.Where.CodForn_Simc)
                pedidos.Where.Tipo_ped.Operator = DAL.WhereParameter.Operand.Equal
                pedidos.Where.Tipo_ped.Value = 5
                .Query.AddWhereParemeter(pedidos.Where.Tipo_ped)
                ' Every non-aggregated result column, including the order type, must be grouped.
                ' The result then holds one row per order and not one per quoted item.
                .Query.AddGroupBy(.Empresa_temp.Name)
                .Query.AddGroupBy(.Obra_temp.Name)
                .Query.AddGroupBy(.Cotacao_temp.Name)
                .Query.AddGroupBy(.NumPedido_temp.Name)
                .Query.AddGroupBy(pedidos.Tipo_ped.Name)
                ' Without this, no order is requested. Descending puts the highest order number
                ' first.
                If ordenarDesc Then
                    .Query.AddOrderBy(.NumPedido_temp.Name, DAL.WhereParameter.Dir.DESC)
                End If
                .Query.Load()
            End With
            Return itenscot

        Catch ex As Exception

            ' Rethrows with the original stack trace, and the caller handles the failure.
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of ConsultarPedidosPorCompra. It joins on the service code in place of
    ''' the material code and has the same filters, grouping and ordering.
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
                .Query.AddResultColumn(.Empresa_ServTemp.Name)
                .Query.AddResultColumn(.Obra_ServTemp.Name)
                .Query.AddResultColumn(.Cotacao_ServTemp.Name)
                .Query.AddResultColumn(.NumPedido_ServTemp.Name)
                .Query.AddResultColumn(pedidos.Tipo_ped.Name)
                .Query.AddResultExpression("MAX(" & pedidos.es.Name & "." & pedidos.CasaDecQtde_Ped.Name & ")", "CasaDecQtde")
                .Query.AddResultExpression("MAX(" & pedidos.es.Name & "." & pedidos.CasaDecPreco_Ped.Name & ")", "CasaDecPreco")
                .Joins.Add(pedidos.es.Name, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(pedidos.es.Name).Empresa_ServTemp.JoinColumn = pedidos.Empresa_ped.Name
                .Joins(pedidos.es.Name).Obra_ServTemp.JoinColumn = pedidos.Obra_ped.Name
                .Joins(pedidos.es.Name).NumPedido_ServTemp.JoinColumn = pedidos.Cod_ped.Name
                .Joins.Add(itenssimulconf.es.Name, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(itenssimulconf.es.Name).Empresa_ServTemp.JoinColumn = itenssimulconf.Empresa_SimcServ.Name
                .Joins(itenssimulconf.es.Name).Obra_ServTemp.JoinColumn = itenssimulconf.Obra_SimcServ.Name
                .Joins(itenssimulconf.es.Name).Cotacao_ServTemp.JoinColumn = itenssimulconf.Cotacao_SimcServ.Name
                .Joins(itenssimulconf.es.Name).Serv_ServTemp.JoinColumn = itenssimulconf.Serv_SimcServ.Name()
                .Where.Empresa_ServTemp.Value = Empresa
                If Obra <> "" Then
                    .Where.Obra_ServTemp.Value = Obra
                End If
                .Where.Cotacao_ServTemp.Value = Cotacao
                ' An empty code excludes nothing. Otherwise, matches on this service are left out.
                If ServicoDescart <> "" Then
                    .Where.Serv_ServTemp.Operator = DAL.WhereParameter.Operand.Different
                    .Where.Serv_ServTemp.Value = ServicoDescart
                End If
                itenssimulconf.Where.CodForn_SimcServ.Value = codFornecedor
                .Query.AddWhereParemeter(itenssimulconf.Where.CodForn_SimcServ)
                pedidos.Where.Tipo_ped.Operator = DAL.WhereParameter.Operand.Equal
                pedidos.Where.Tipo_ped.Value = 5
                .Query.AddWhereParemeter(pedidos.Where.Tipo_ped)
                .Query.AddGroupBy(.Empresa_ServTemp.Name)
                .Query.AddGroupBy(.Obra_ServTemp.Name)
                .Query.AddGroupBy(.Cotacao_ServTemp.Name)
                .Query.AddGroupBy(.NumPedido_ServTemp.Name)
                .Query.AddGroupBy(pedidos.Tipo_ped.Name)
                If ordenarDesc Then
                    .Query.AddOrderBy(.NumPedido_ServTemp.Name, DAL.WhereParameter.Dir.DESC)
                End If
                .Query.Load()
            End With
            Return itenscot

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Lists the supplier's approved simulated items together with the order number and order item
    ''' they were placed under. A Pedido of zero or less returns the items of every order.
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

                .Query.AddResultColumn(.Empresa_Simc.Name)
                .Query.AddResultColumn(.Obra_Simc.Name)
                .Query.AddResultColumn(.Cotacao_simc.Name)
                .Query.AddResultColumn(.NumSimu_Simc.Name)
                .Query.AddResultColumn(.CodForn_Simc.Name)
                .Query.AddResultColumn(.Condicao_Simc.Name)
                .Query.AddResultColumn(.CodIns_Simc.Name)
                ' Order number, order item and quantities come from the joined quotation-item
                ' table. The rest come from the simulated item.
                .Query.AddResultColumn(ItenCot.NumPedido_temp.Name)
                .Query.AddResultColumn(ItenCot.ItemPed_Temp.Name)
                .Query.AddResultColumn(.QtdeSimu_Simc.Name)
                .Query.AddResultColumn(ItenCot.Qtde_temp.Name)
                .Query.AddResultColumn(ItenCot.QtdeCot_temp.Name)

                .Joins.Add(ItenCot.es.Name, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItenCot.es.Name).Empresa_Simc.JoinColumn = ItenCot.Empresa_temp.Name
                .Joins(ItenCot.es.Name).Obra_Simc.JoinColumn = ItenCot.Obra_temp.Name
                .Joins(ItenCot.es.Name).Cotacao_simc.JoinColumn = ItenCot.Cotacao_temp.Name
                .Joins(ItenCot.es.Name).CodIns_Simc.JoinColumn = ItenCot.Insumo_temp.Name

                .Where.Empresa_Simc.Value = CodEmpresa
                ' An empty site code searches every site of the company.
                If CodObra <> "" Then
                    .Where.Obra_Simc.Value = CodObra
                End If
                .Where.Cotacao_simc.Value = CodCotacao
                .Where.CodForn_Simc.Value = CodForn
                ' Only approved simulated items are listed.
                .Where.Aprovado_Simc.Value = 1
                ' The order filter belongs to the joined table, so it is attached explicitly and
                ' only for a positive order number.
                If Pedido > 0 Then
                    ItenCot.Where.NumPedido_temp.Value = Pedido
                    .Query.AddWhereParemeter(ItenCot.Where.NumPedido_temp)
                End If

                ' Every selected column is grouped and none is aggregated, so the grouping only
                ' collapses identical rows produced by the join.
                .Query.AddGroupBy(.Empresa_Simc.Name)
                .Query.AddGroupBy(.Obra_Simc.Name)
                .Query.AddGroupBy(.Cotacao_simc.Name)
                .Query.AddGroupBy(.NumSimu_Simc.Name)
                .Query.AddGroupBy(.CodForn_Simc.Name)
                .Query.AddGroupBy(.Condicao_Simc.Name)
                .Query.AddGroupBy(.CodIns_Simc.Name)
                .Query.AddGroupBy(ItenCot.NumPedido_temp.Name)
                .Query.AddGroupBy(ItenCot.ItemPed_Temp.Name)
                .Query.AddGroupBy(.QtdeSimu_Simc.Name)
                .Query.AddGroupBy(ItenCot.Qtde_temp.Name)
                .Query.AddGroupBy(ItenCot.QtdeCot_temp.Name)
                .Query.Load()

            End With

            Return itsmconfC


        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Service counterpart of ConsultarItensDePedidoPorCompraNaoConfirmada, with the same filters
    ''' and the same Pedido rule.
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

                .Query.AddResultColumn(.Empresa_SimcServ.Name)
                .Query.AddResultColumn(.Obra_SimcServ.Name)
                .Query.AddResultColumn(.Cotacao_SimcServ.Name)
                .Query.AddResultColumn(.NumSimu_SimcServ.Name)
                .Query.AddResultColumn(.CodForn_SimcServ.Name)
                .Query.AddResultColumn(.Serv_SimcServ.Name)
                .Query.AddResultColumn(ItenCot.NumPedido_ServTemp.Name)
                .Query.AddResultColumn(ItenCot.ItemPed_ServTemp.Name)
                .Query.AddResultColumn(.QtdeSimu_SimcServ.Name)
                .Query.AddResultColumn(ItenCot.Qtde_ServTemp.Name)
                .Query.AddResultColumn(ItenCot.QtdeCot_ServTemp.Name)

                .Joins.Add(ItenCot.es.Name, DAL.JoinParameter.enumJoinType.Inner)
                .Joins(ItenCot.es.Name).Empresa_SimcServ.JoinColumn = ItenCot.Empresa_ServTemp.Name
                .Joins(ItenCot.es.Name).Obra_SimcServ.JoinColumn = ItenCot.Obra_ServTemp.Name
                .Joins(ItenCot.es.Name).Cotacao_SimcServ.JoinColumn = ItenCot.Cotacao_ServTemp.Name
                .Joins(ItenCot.es.Name).Serv_SimcServ.JoinColumn = ItenCot.Serv_ServTemp.Name()

                .Where.Empresa_SimcServ.Value = CodEmpresa
                If CodObra <> "" Then
                    .Where.Obra_SimcServ.Value = CodObra
                End If
                .Where.Cotacao_SimcServ.Value = CodCotacao
                .Where.CodForn_SimcServ.Value = CodForn
                .Where.Aprovado_SimcServ.Value = 1
                ' The order filter is applied only for a positive order number.
                If Pedido > 0 Then
                    ItenCot.Where.NumPedido_ServTemp.Value = Pedido
                    .Query.AddWhereParemeter(ItenCot.Where.NumPedido_ServTemp)
                End If

                .Query.AddGroupBy(.Empresa_SimcServ.Name)
                .Query.AddGroupBy(.Obra_SimcServ.Name)
                .Query.AddGroupBy(.Cotacao_SimcServ.Name)
                .Query.AddGroupBy(.NumSimu_SimcServ.Name)
                .Query.AddGroupBy(.CodForn_SimcServ.Name)
                .Query.AddGroupBy(.Serv_SimcServ.Name())
                .Query.AddGroupBy(ItenCot.NumPedido_ServTemp.Name)
                .Query.AddGroupBy(ItenCot.ItemPed_ServTemp.Name)
                .Query.AddGroupBy(.QtdeSimu_SimcServ.Name)
                .Query.AddGroupBy(ItenCot.Qtde_ServTemp.Name)
                .Query.AddGroupBy(ItenCot.QtdeCot_ServTemp.Name)
                .Query.Load()

            End With

            Return itsmconfC


        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Totals the quoted quantity of one material across the supplier's approved simulated items
    ''' for a quotation.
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

                ' The alias must stay equal to itensCot.QtdeCot_temp.Name, because the total is
                ' read back under that name below. With no GROUP BY, the query sums every matching
                ' row into a single value. For example, approved rows with quoted quantities 10
                ' and 2.5 give 12.5.
                .Query.AddResultColumn("SUM(" & itensCot.es.Name & "." & itensCot.QtdeCot_temp.Name & ")", "QtdeCot_temp")

                .Joins.Add(itensCot.es.Name, DAL.JoinParameter.enumJoinType.Inner)

                .Joins(itensCot.es.Name).Empresa_Simc.JoinColumn = itensCot.Empresa_temp.Name
                .Joins(itensCot.es.Name).Obra_Simc.JoinColumn = itensCot.Obra_temp.Name
                .Joins(itensCot.es.Name).Cotacao_simc.JoinColumn = itensCot.Cotacao_temp.Name
                .Joins(itensCot.es.Name).CodIns_Simc.JoinColumn = itensCot.Insumo_temp.Name

                .Where.Empresa_Simc.Value = codEmpresa
                If codObra <> "" Then
                    .Where.Obra_Simc.Value = codObra
                End If
                .Where.Cotacao_simc.Value = codCotacao
                .Where.CodForn_Simc.Value = codForn
                .Where.CodIns_Simc.Value = insumo
                .Where.Aprovado_Simc.Value = 1

                .Query.Load()

            End With
            ' Returns 0 when the query yields no row.
            If itsmConf.RowCount > 0 Then
                Return CDbl(itsmConf.GetColumn(itensCot.QtdeCot_temp.Name))
            Else
                Return 0
            End If

        Catch ex As Exception

            Throw

        End Try
    End Function


End Class
