' Read-only queries over simulated confirmation items (material and service), purchase-order SI
' items, order approvals and reuse items, each returning a loaded entity or, in one case, a summed
' quantity. Every method builds a fresh entity inside a With block. It sets Where values and,
' where needed, result columns, a LEFT join to the temporary quote-item table and GROUP BY
' columns, then passes "AND" to Query.Load as the conjunction for the filters set before it. All
' of this must be configured before Load runs. No state is shared between calls, and each method's
' Catch only rethrows, so callers see the original exception and stack trace.
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra.Helpers
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio.DTO
Imports Talledex.UAU.GestaoArmazenamentos
Imports Talledex.UAU.Repositorio.ContextoDB

Partial Public Class GerItensSimuladosConf


    ''' <summary>
    ''' Adds up QtdeCot_ServTemp of the temporary service quote rows joined to approved simulated
    ''' service rows for one company, quote, supplier and service. The join keys do not include the
    ''' supplier or the simulation, so a temp row is summed once for every simulated row it matches.
    ''' For example, two matching simulated rows joined to one temp row with quantity 3 give 6. The
    ''' method returns 0 when nothing matches.
    ''' </summary>
    Public Function ConsultarTotalItensPedCompraNaoConfPorServico(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal codCotacao As Integer, ByVal codForn As Integer, ByVal servico As String) As Double

        Try

            Dim IntenSimulados As New ItensSimuladosConfServ
            Dim ItensCotacao As New ItensCotServ_temp

            With IntenSimulados

                ' Campos do select
                .Query.AddResultColumn("SUM(ItensCotServ_temp.QtdeCot_ServTemp)", "QtdeCot_ServTemp")

                ' Troca JOIN (INNER JOIN) para (LEFT JOIN).
                .Joins.Add(ItensCotacao, DAL.JoinParameter.enumJoinType.LeftJoin)
                ' The temp table is matched on company, work, quote and service. Because the join
                ' is LEFT, simulated rows with no temp row contribute NULL, which SUM ignores.
                .Joins(ItensCotacao.EntityName).Empresa_SimcServ.JoinColumn = ItensCotacao.ColumnNames.Empresa_ServTemp
                .Joins(ItensCotacao.EntityName).Obra_SimcServ.JoinColumn = ItensCotacao.ColumnNames.Obra_ServTemp
                .Joins(ItensCotacao.EntityName).Cotacao_SimcServ.JoinColumn = ItensCotacao.ColumnNames.Cotacao_ServTemp
                .Joins(ItensCotacao.EntityName).Serv_SimcServ.JoinColumn = ItensCotacao.ColumnNames.Serv_ServTemp


                .Where.Empresa_SimcServ.Value = codEmpresa
                ' An empty codObra leaves the work filter unset, so rows from every work of the
                ' company and quote are summed. In VB, Nothing compares equal to "", so Nothing
                ' also skips the filter.
                If codObra <> "" Then .Where.Obra_SimcServ.Value = codObra
                .Where.Cotacao_SimcServ.Value = codCotacao
                .Where.CodForn_SimcServ.Value = codForn
                .Where.Serv_SimcServ.Value = servico
                ' Only rows whose approval flag is 1 take part. Rows with any other value are left
                ' out of the total.
                .Where.Aprovado_SimcServ.Value = 1

                .Query.Load("AND")

            End With

            ' A SUM over no rows, or over only NULL quantities, comes back as DBNull. Both that
            ' case and an empty result map to 0, so the caller always gets a number.
            If IntenSimulados.RowCount > 0 AndAlso Not IsDBNull(IntenSimulados.GetColumn("QtdeCot_ServTemp")) Then
                Return CDbl(IntenSimulados.GetColumn("QtdeCot_ServTemp"))
            Else
                Return 0
            End If

        Catch ex As Exception
            ' Plain Throw rethrows the caught exception without resetting its stack trace. The
            ' same pattern closes every method below.
            Throw
        End Try

    End Function


    '''<summary>
    ''' Consultar Si de Item de Pedido de Compra.
    '''</summary>
    '''<metadata>       
    '''<campo nome="Empresa">codigo da empresa</campo>
    '''<campo nome="Obra">codigo da obra</campo>
    '''<campo nome="CodInsumo">codigo do insumo</campo>
    '''<campo nome="NumPedido">numero do pedido</campo>
    Function ConsultarSiDoItemDePedidoPorCompra(ByVal Empresa As Integer, ByVal Obra As String, ByVal CodInsumo As String, ByVal NumPedido As Integer) As UAU.Repositorio.ItemPedSI

        Try
            ' All four keys are equality filters and none is optional, unlike the work filter
            ' above. The entity is returned even when Load finds no row, so callers must check
            ' RowCount before reading columns.
            Dim ItemPedidoSi As New ItemPedSI

            With ItemPedidoSi

                .Where.Empresa_pedsi.Value = Empresa
                .Where.Obra_pedsi.Value = Obra
                .Where.Insumo_pedsi.Value = CodInsumo
                .Where.NumPedido_pedsi.Value = NumPedido

                .Query.Load("AND")

            End With

            Return ItemPedidoSi

        Catch ex As Exception
            Throw
        End Try

    End Function

    '''<summary>
    ''' Consultar informações do item de pedido de uma determinada obra.
    '''</summary>
    '''<metadata>       
    '''<campo nome="Empresa">codigo da empresa</campo>
    '''<campo nome="Obra">codigo da obra</campo>
    '''<campo nome="CodInsumo">codigo do insumo</campo>
    '''<campo nome="NumPedido">numero do pedido</campo>
    Public Function ConsultarAprovacaoPorItemDePedido(ByVal Empresa As Integer, ByVal Obra As String, ByVal CodInsumo As String, ByVal NumPedido As Integer) As UAU.Repositorio.AprovacaoPedMat

        Try
            ' The approval records of one material order item are filtered by company, work,
            ' material and order number.
            Dim ItemPedidoAprovacao As New UAU.Repositorio.AprovacaoPedMat

            With ItemPedidoAprovacao


                .Where.Empresa_ApPedM.Value = Empresa
                .Where.Obra_ApPedM.Value = Obra
                .Where.Insumo_ApPedM.Value = CodInsumo
                .Where.NumPedido_ApPedM.Value = NumPedido
                ' Records come back ordered by Num_ApPedM ascending. A caller reading the first
                ' row gets the lowest number, and the last row gets the highest.
                .Query.AddOrderBy(ItemPedidoAprovacao.ColumnNames.Num_ApPedM, WhereParameter.Dir.ASC)

                .Query.Load("AND")

            End With

            Return ItemPedidoAprovacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    '''<summary>
    ''' Consultar informações do item de pedido de uma determinada obra.
    '''</summary>
    '''<metadata>       
    '''<campo nome="Empresa">codigo da empresa</campo>
    '''<campo nome="Obra">codigo da obra</campo>
    '''<campo nome="CodServico">codigo do serviço</campo>
    '''<campo nome="NumPedido">numero do pedido</campo>
    Public Function ConsultarAprovacaoPorItemDePedidoDeServico(ByVal Empresa As Integer, ByVal Obra As String, ByVal CodServico As String, ByVal NumPedido As Integer) As UAU.Repositorio.AprovacaoPedServ

        Try
            ' This mirrors the material approval query, keyed by service code instead of material
            ' code.
            Dim ItemPedidoAprovacao As New UAU.Repositorio.AprovacaoPedServ

            With ItemPedidoAprovacao


                .Where.Empresa_ApPedS.Value = Empresa
                .Where.Obra_ApPedS.Value = Obra
                .Where.Serv_ApPedS.Value = CodServico
                .Where.NumPedido_ApPedS.Value = NumPedido
                ' The ascending order on Num_ApPedS gives callers the same first/last-row meaning
                ' as in the material version.
                .Query.AddOrderBy(ItemPedidoAprovacao.ColumnNames.Num_ApPedS, WhereParameter.Dir.ASC)

                .Query.Load("AND")

            End With

            Return ItemPedidoAprovacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    '''<summary>
    ''' Consultar o Compra a que pertence o Item de Pedido.
    '''</summary>
    '''<metadata>       
    '''<campo nome="Empresa">codigo da empresa</campo>
    '''<campo nome="Obra">codigo da obra</campo>
    '''<campo nome="Cotacao">numero da cotação</campo>
    '''<campo nome="CodInsumo">codigo do insumo</campo>
    '''<campo nome="NumeroPedido">numero do pedido gerado</campo>
    '''<campo nome="ItemPedido">numero do item do pedido</campo>
    '''<history>
    '''</history>
    Public Function ConsultarCompraPorItemPedido(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer, ByVal CodInsumo As String, _
                                                    ByVal NumeroPedido As Integer, ByVal ItemPedido As Integer) As Repositorio.ItensSimuladosConf
        ' Finds the simulated material rows with status 0 that are linked, through the temp quote
        ' items, to a given order number and order item. Each output row holds the item keys plus
        ' the order and item, with QtdeRegistro counting the simulated rows in that group. For
        ' example, three pending simulated rows of one material tied to order 10, item 2 produce
        ' one row with QtdeRegistro 3.
        Try

            Dim ItensSimuladosConf As New ItensSimuladosConf
            Dim ItensCotacao As New Repositorio.ItensCot_temp

            With ItensSimuladosConf

                'Adicionando Funcao Count
                .Query.AddResultExpression("COUNT(ItensSimuladosConf.Empresa_Simc)", "QtdeRegistro")

                ' Campos do select
                .Query.AddResultColumn(.ColumnNames.Empresa_Simc)
                .Query.AddResultColumn(.ColumnNames.Obra_Simc)
                .Query.AddResultColumn(.ColumnNames.Cotacao_simc)
                .Query.AddResultColumn(.ColumnNames.CodIns_Simc)
                .Query.AddResultColumn(ItensCotacao.ColumnNames.NumPedido_temp)
                .Query.AddResultColumn(ItensCotacao.ColumnNames.ItemPed_Temp)


                ' Troca JOIN (INNER JOIN) para (LEFT JOIN).
                .Joins.Add(ItensCotacao, DAL.JoinParameter.enumJoinType.LeftJoin)
                ' The join matches on company, work, quote and material code. Supplier and
                ' simulation are not part of the match.
                .Joins(ItensCotacao.EntityName).Empresa_Simc.JoinColumn = ItensCotacao.ColumnNames.Empresa_temp
                .Joins(ItensCotacao.EntityName).Obra_Simc.JoinColumn = ItensCotacao.ColumnNames.Obra_temp
                .Joins(ItensCotacao.EntityName).Cotacao_simc.JoinColumn = ItensCotacao.ColumnNames.Cotacao_temp
                .Joins(ItensCotacao.EntityName).CodIns_Simc.JoinColumn = ItensCotacao.ColumnNames.Insumo_temp

                .Where.Empresa_Simc.Value = Empresa
                .Where.Obra_Simc.Value = Obra
                .Where.Cotacao_simc.Value = Cotacao
                .Where.CodIns_Simc.Value = CodInsumo
                ' Only simulated rows with status 0 are counted.
                ' ConsultarItensCompraExcluidosPorCompra takes the complement, status different
                ' from 0.
                .Where.Status_simc.Value = 0

                ' The Value must be set on the temp entity's Where parameter before it is handed
                ' to AddWhereParemeter. These filters apply to the joined table, so simulated rows
                ' with no matching temp row fail the comparison against NULL and drop out, even
                ' though the join is LEFT.
                ItensCotacao.Where.NumPedido_temp.Value = NumeroPedido
                .Query.AddWhereParemeter(ItensCotacao.Where.NumPedido_temp)
                ItensCotacao.Where.ItemPed_Temp.Value = ItemPedido
                .Query.AddWhereParemeter(ItensCotacao.Where.ItemPed_Temp)

                ' Agrupamentos.
                .Query.AddGroupBy(.ColumnNames.Empresa_Simc)
                .Query.AddGroupBy(.ColumnNames.Obra_Simc)
                .Query.AddGroupBy(.ColumnNames.Cotacao_simc)
                .Query.AddGroupBy(.ColumnNames.CodIns_Simc)
                .Query.AddGroupBy(ItensCotacao.ColumnNames.NumPedido_temp)
                .Query.AddGroupBy(ItensCotacao.ColumnNames.ItemPed_Temp)

                .Query.Load("AND")

                ' The entity is returned straight after Load, inside the With block. It may hold
                ' zero rows when no order item matches.
                Return ItensSimuladosConf

            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of ConsultarCompraPorItemPedido. It uses the simulated service table and
    ''' the temporary service quote table, joined and grouped on the service code instead of the
    ''' material code. The same filters, status 0 rule and COUNT alias QtdeRegistro apply.
    ''' </summary>
    Public Function ConsultarCompraDeServicoPorItemPedido(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer, ByVal Servico As String, _
                                                    ByVal NumeroPedido As Integer, ByVal ItemPedido As Integer) As ItensSimuladosConfServ
        Try

            Dim ItensSimuladosConf As New ItensSimuladosConfServ
            Dim ItensCotacaoServ As New ItensCotServ_temp

            With ItensSimuladosConf

                'Adicionando Funcao Count
                .Query.AddResultExpression("COUNT(ItensSimuladosConfServ.Empresa_SimcServ)", "QtdeRegistro")

                ' Campos do select
                .Query.AddResultColumn(.ColumnNames.Empresa_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Obra_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Cotacao_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Serv_SimcServ)
                .Query.AddResultColumn(ItensCotacaoServ.ColumnNames.NumPedido_ServTemp)
                .Query.AddResultColumn(ItensCotacaoServ.ColumnNames.ItemPed_ServTemp)


                ' Troca JOIN (INNER JOIN) para (LEFT JOIN).
                .Joins.Add(ItensCotacaoServ, DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins(ItensCotacaoServ.EntityName).Empresa_SimcServ.JoinColumn = ItensCotacaoServ.ColumnNames.Empresa_ServTemp
                .Joins(ItensCotacaoServ.EntityName).Obra_SimcServ.JoinColumn = ItensCotacaoServ.ColumnNames.Obra_ServTemp
                .Joins(ItensCotacaoServ.EntityName).Cotacao_SimcServ.JoinColumn = ItensCotacaoServ.ColumnNames.Cotacao_ServTemp
                .Joins(ItensCotacaoServ.EntityName).Serv_SimcServ.JoinColumn = ItensCotacaoServ.ColumnNames.Serv_ServTemp

                .Where.Empresa_SimcServ.Value = Empresa
                .Where.Obra_SimcServ.Value = Obra
                .Where.Cotacao_SimcServ.Value = Cotacao
                .Where.Serv_SimcServ.Value = Servico
                .Where.Status_SimcServ.Value = 0

                ItensCotacaoServ.Where.NumPedido_ServTemp.Value = NumeroPedido
                ' As in the material version, the values are set before registering the
                ' parameters. The order/item filters on the joined table drop simulated rows
                ' without a temp match.
                .Query.AddWhereParemeter(ItensCotacaoServ.Where.NumPedido_ServTemp)
                ItensCotacaoServ.Where.ItemPed_ServTemp.Value = ItemPedido
                .Query.AddWhereParemeter(ItensCotacaoServ.Where.ItemPed_ServTemp)

                ' Agrupamentos.
                .Query.AddGroupBy(.ColumnNames.Empresa_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Obra_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Cotacao_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Serv_SimcServ)
                .Query.AddGroupBy(ItensCotacaoServ.ColumnNames.NumPedido_ServTemp)
                .Query.AddGroupBy(ItensCotacaoServ.ColumnNames.ItemPed_ServTemp)

                .Query.Load("AND")

                Return ItensSimuladosConf

            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    '<summary>
    'Retorna uma coleção com itens vinculados a um reaproveitamento.
    '</summary>
    '<metadata>
    '<campo nome="Empresa">codigo da empresa</campo>
    '<campo nome="Obra">codigo da obra</campo>
    '<campo nome="Cotacao">numero da cotação</campo>
    '<campo nome="Simulacao">numero da simulação</campo>
    '<campo nome="CodForn">codigo do fornecedor</campo>
    '<campo nome="Insumo">codigo do insumo</campo>
    '</metadata>
    '<history>
    '</history>
    Public Function ConsultarItensVinculadosAoReaproveitamentoPorCompra(ByVal Empresa As Int16, ByVal Obra As String, ByVal Cotacao As Integer _
                                                                 , ByVal Simulacao As Integer, ByVal CodForn As Integer, ByVal CondPagto As Integer _
                                                                 , ByVal Insumo As String, ByVal tipo As enumTipoReaproveitamentoCompra) As ItensReaproveitamentoCompra

        Try
            ' Returns every column of the reuse rows matching all eight keys with equality.
            ' Empresa arrives as Int16 and the reuse type enum is assigned directly to the filter
            ' value.
            Dim oItens = New ItensReaproveitamentoCompra

            With oItens

                .Where.Empresa_irc.Value = Empresa
                .Where.Obra_irc.Value = Obra
                .Where.Cotacao_irc.Value = Cotacao
                .Where.NumSimulacao_irc.Value = Simulacao
                .Where.CodFornecedor_irc.Value = CodForn
                .Where.Condicao_irc.Value = CondPagto
                .Where.CodInsumo_irc.Value = Insumo
                ' The reuse type narrows the rows to one kind of reuse. The same company, quote
                ' and supplier can hold rows of different types.
                .Where.TipoReaprov_irc.Value = tipo

                .Query.Load("AND")

            End With

            Return oItens

        Catch ex As Exception
            Throw
        End Try

    End Function


    '<summary>
    'Retorna uma coleção com pedidos vinculados a um reaproveitamento.
    '</summary>
    '<metadata>
    '<campo nome="Empresa">codigo da empresa</campo>
    '<campo nome="Obra">codigo da obra</campo>
    '<campo nome="Cotacao">numero da cotação</campo>
    '<campo nome="Simulacao">numero da simulação</campo>
    '<campo nome="CodForn">codigo do fornecedor</campo>
    '</metadata>
    '<history>
    '</history>
    Public Function ConsultarPedidosVinculadosAoReaproveitamentoPorCompra(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer _
                                                                  , ByVal Simulacao As Integer, ByVal CodForn As Integer, ByVal CondPagto As Integer) As ItensReaproveitamentoCompra
        Try

            ' Lists the distinct orders tied to reuse rows of one quote, simulation, supplier and
            ' payment condition. No material or type filter is applied here.
            Dim oItens = New ItensReaproveitamentoCompra

            With oItens

                ' Only company, work and order number are selected and grouped. Many reuse rows
                ' pointing at the same order collapse to one row, for example five items on order
                ' 7 give a single order 7 row.
                .Query.AddResultColumn(oItens.ColumnNames.Empresa_irc)
                .Query.AddResultColumn(oItens.ColumnNames.Obra_irc)
                .Query.AddResultColumn(oItens.ColumnNames.NumPedido_irc)

                .Where.Empresa_irc.Value = Empresa
                .Where.Obra_irc.Value = Obra
                .Where.Cotacao_irc.Value = Cotacao
                .Where.NumSimulacao_irc.Value = Simulacao
                .Where.CodFornecedor_irc.Value = CodForn
                .Where.Condicao_irc.Value = CondPagto

                ' The GROUP BY works as a DISTINCT over the selected columns, since no aggregate
                ' is requested.
                .Query.AddGroupBy(oItens.ColumnNames.Empresa_irc)
                .Query.AddGroupBy(oItens.ColumnNames.Obra_irc)
                .Query.AddGroupBy(oItens.ColumnNames.NumPedido_irc)

                .Query.Load("AND")

            End With

            Return oItens

        Catch ex As Exception
            Throw
        End Try

    End Function

    '<summary>
    'Retorna uma coleção com itens de compra excluídos através de simulação.
    '</summary>
    '<metadata>
    '<campo nome="Empresa">codigo da empresa</campo>
    '<campo nome="Obra">codigo da obra</campo>
    '<campo nome="Cotacao">numero da cotação</campo>
    '<campo nome="Simulacao">numero da simulação</campo>
    '<campo nome="CodForn">codigo do fornecedor</campo>
    '</metadata>
    '<history>
    '</history>
    Public Function ConsultarItensCompraExcluidosPorCompra(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer _
                                                           , ByVal Simulacao As Integer, ByVal CodForn As Integer, ByVal CondPagto As Integer) As ItensSimuladosConf

        Try

            ' Lists materials of one quote, simulation, supplier and payment condition whose
            ' simulated status is anything other than 0, with the order and order item they are
            ' joined to.
            Dim ItensSimuladosConf As New ItensSimuladosConf
            Dim ItensCotacao As New Repositorio.ItensCot_temp

            With ItensSimuladosConf

                .Query.AddResultColumn(.ColumnNames.Empresa_Simc)
                .Query.AddResultColumn(.ColumnNames.Obra_Simc)
                .Query.AddResultColumn(.ColumnNames.CodIns_Simc)
                .Query.AddResultColumn(ItensCotacao.ColumnNames.NumPedido_temp)
                .Query.AddResultColumn(ItensCotacao.ColumnNames.ItemPed_Temp)


                ' Troca JOIN (INNER JOIN) para (LEFT JOIN).
                .Joins.Add(ItensCotacao, DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins(ItensCotacao.EntityName).Empresa_Simc.JoinColumn = ItensCotacao.ColumnNames.Empresa_temp
                .Joins(ItensCotacao.EntityName).Obra_Simc.JoinColumn = ItensCotacao.ColumnNames.Obra_temp
                .Joins(ItensCotacao.EntityName).Cotacao_simc.JoinColumn = ItensCotacao.ColumnNames.Cotacao_temp
                ' Because of the LEFT join and the absence of temp-table filters, an excluded
                ' material with no temp row still appears, with NULL order and item.
                .Joins(ItensCotacao.EntityName).CodIns_Simc.JoinColumn = ItensCotacao.ColumnNames.Insumo_temp

                .Where.Empresa_Simc.Value = Empresa
                .Where.Obra_Simc.Value = Obra
                .Where.Cotacao_simc.Value = Cotacao
                .Where.NumSimu_Simc.Value = Simulacao
                .Where.CodForn_Simc.Value = CodForn
                .Where.Condicao_Simc.Value = CondPagto
                ' The operator must be NotEqual so that status 0, the value used by the
                ' pending-item queries above, is excluded. Every other status, including negative
                ' ones, is kept.
                .Where.Status_simc.Operator = WhereParameter.Operand.NotEqual 'Diferente
                .Where.Status_simc.Value = 0

                ' Agrupamentos.
                .Query.AddGroupBy(.ColumnNames.Empresa_Simc)
                .Query.AddGroupBy(.ColumnNames.Obra_Simc)
                .Query.AddGroupBy(.ColumnNames.CodIns_Simc)
                .Query.AddGroupBy(ItensCotacao.ColumnNames.NumPedido_temp)
                .Query.AddGroupBy(ItensCotacao.ColumnNames.ItemPed_Temp)

                .Query.Load("AND")

            End With

            Return ItensSimuladosConf

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Service version of the excluded-items query. It filters by company, work, quote, simulation
    ''' and supplier but not by payment condition. Condicao_SimcServ is instead selected and
    ''' grouped, so the same excluded service yields one row per payment condition and order item.
    ''' </summary>
    Public Function ConsultarItensCompraServicoExcluidos(ByVal Empresa As Integer, ByVal Obra As String, ByVal Cotacao As Integer _
                                                           , ByVal Simulacao As Integer, ByVal CodForn As Integer) As ItensSimuladosConfServ

        Try
            Dim ItensSimuladosConf As New ItensSimuladosConfServ
            Dim ItensCotacao As New Repositorio.ItensCotServ_temp

            With ItensSimuladosConf

                .Query.AddResultColumn(.ColumnNames.Empresa_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Obra_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Serv_SimcServ)
                .Query.AddResultColumn(.ColumnNames.Condicao_SimcServ)
                .Query.AddResultColumn(ItensCotacao.ColumnNames.NumPedido_ServTemp)
                .Query.AddResultColumn(ItensCotacao.ColumnNames.ItemPed_ServTemp)


                ' Troca JOIN (INNER JOIN) para (LEFT JOIN).
                .Joins.Add(ItensCotacao, DAL.JoinParameter.enumJoinType.LeftJoin)
                ' The join is keyed on company, work, quote and service. Excluded services with no
                ' temp row keep NULL order and item values.
                .Joins(ItensCotacao.EntityName).Empresa_SimcServ.JoinColumn = ItensCotacao.ColumnNames.Empresa_ServTemp
                .Joins(ItensCotacao.EntityName).Obra_SimcServ.JoinColumn = ItensCotacao.ColumnNames.Obra_ServTemp
                .Joins(ItensCotacao.EntityName).Cotacao_SimcServ.JoinColumn = ItensCotacao.ColumnNames.Cotacao_ServTemp
                .Joins(ItensCotacao.EntityName).Serv_SimcServ.JoinColumn = ItensCotacao.ColumnNames.Serv_ServTemp

                .Where.Empresa_SimcServ.Value = Empresa
                .Where.Obra_SimcServ.Value = Obra
                .Where.Cotacao_SimcServ.Value = Cotacao
                .Where.NumSimu_SimcServ.Value = Simulacao
                .Where.CodForn_SimcServ.Value = CodForn
                ' As in the material version, NotEqual with value 0 keeps every nonzero status.
                .Where.Status_SimcServ.Operator = WhereParameter.Operand.NotEqual 'Diferente
                .Where.Status_SimcServ.Value = 0

                ' Agrupamentos.
                .Query.AddGroupBy(.ColumnNames.Empresa_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Obra_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Serv_SimcServ)
                .Query.AddGroupBy(.ColumnNames.Condicao_SimcServ)
                .Query.AddGroupBy(ItensCotacao.ColumnNames.NumPedido_ServTemp)
                .Query.AddGroupBy(ItensCotacao.ColumnNames.ItemPed_ServTemp)

                .Query.Load("AND")

            End With

            ' The entity is returned whether or not Load found rows. Callers should rely on
            ' RowCount to tell an empty result.
            Return ItensSimuladosConf

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
