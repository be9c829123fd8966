' Loads requisition lines that are not yet quoted, plus the SI rows linked to them, for one
' company, one obra and a list of order numbers. Each public function stands alone: it builds a
' query, fills a DAL entity and returns it, or a Boolean derived from it. Some functions write the
' SQL text with String.Format; the others use the entity's Query, Joins and Where builder. The
' order list is placed inside IN (...) exactly as received, so callers must pass ready SQL list
' text such as "10,11". Obra and insumo codes have their single quotes doubled, and Nothing
' becomes an empty string.
Imports Talledex.gsISO.gsDAOSQLAccess.gsDAOHelper
#Region " [ Imports ] "

Imports System
Imports System.Data
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL.AggregateParameter
Imports Talledex.UAU.DAL.HavingParameter
Imports Talledex.UAU.Repositorio

#End Region

Partial Public Class GerRequisicaoCompra

#Region " [ Consultas ] "

    ''' <summary>
    ''' Returns one row per input line (ItensCot_temp) and per service line (ItensCotServ_temp) that
    ''' has not been quoted, deleted or advanced in stage, for orders that are also in
    ''' RequisicaoCompra. Because UNION ALL takes its column names from the first SELECT, service
    ''' rows come back under the input column names, such as Insumo_temp and Descr_ins.
    ''' </summary>
    Public Function ConsultarItensRequisicaoApagarAgrupados(empresa As Short, obra As String, pedidosRequisicoes As String, casasDecPreco As Integer) As ItensCot_temp
        Dim list As New ItensCot_temp
        Dim sqlString As New System.Text.StringBuilder
        ' Used here only to get the SQL text of the subquery placed at {2}. That subquery is
        ' left-joined on CodIns_icfo to flag inputs.
        Dim _geral As New GerInsumosGeral

        Try
            sqlString.Append(String.Format(" SELECT Insumo_temp
                                ,Unid_temp
                                ,Empresa_temp
                                ,Obra_temp
                                ,Capins_temp
                                ,MAX(CategMovFin_temp) AS CategMovFin_temp
                                ,NumContServico_temp
                                ,Descr_ins
                                ,SUM(QtdeCot_temp) AS QtdeCot_temp
                                ,SUM(CAST((QtdeCot_temp * PrecoOrc_temp) AS NUMERIC(18, 2))) AS TotalOrigem
                                ,CAST(SUM(QtdeCot_temp * PrecoOrc_temp) / SUM(QtdeCot_temp) AS NUMERIC(18, {0})) AS PrecoOrc_temp
                                ,CAST(CAST((SUM(QtdeCot_temp * PrecoOrc_temp) / SUM(QtdeCot_temp)) AS NUMERIC(18, {1})) * SUM(QtdeCot_temp) AS NUMERIC(18, 2)) AS Total
                                ,CASE
				                    WHEN EmLFF.CodIns_icfo IS NULL THEN 0
				                    ELSE 1
			                    END UtilizaEmLFF 
                            FROM ItensCot_temp
                            INNER JOIN InsumosGeral AS InsumosGeral
	                            ON ItensCot_temp.Insumo_temp = InsumosGeral.Cod_ins
                            INNER JOIN Pedidos AS Pedidos
	                            ON ItensCot_temp.Empresa_temp = Pedidos.Empresa_ped
		                            AND ItensCot_temp.Obra_temp = Pedidos.Obra_ped
		                            AND ItensCot_temp.NumPedido_temp = Pedidos.Cod_ped
                            INNER JOIN RequisicaoCompra AS RequisicaoCompra
	                            ON ItensCot_temp.Empresa_temp = RequisicaoCompra.Empresa_ReqComp
		                            AND ItensCot_temp.Obra_temp = RequisicaoCompra.Obra_ReqComp
		                            AND ItensCot_temp.NumPedido_temp = RequisicaoCompra.NumPed_ReqComp
                            LEFT JOIN ({2}) EmLFF ON EmLFF.CodIns_icfo = Insumo_temp
                            WHERE ItensCot_temp.Cotacao_temp = 0
                            AND ItensCot_temp.Excluido_temp = 0
                            AND ItensCot_temp.Estagio_temp = 0
                            AND ItensCot_temp.Empresa_temp = {3}
                            AND ItensCot_temp.Obra_temp = '{4}'
                            AND NumPedido_temp IN ({5})
                            GROUP BY Insumo_temp
		                            ,Unid_temp
		                            ,Empresa_temp
		                            ,Obra_temp
		                            ,Capins_temp
		                            ,NumContServico_temp
		                            ,Descr_ins
                                    ,EmLFF.CodIns_icfo
                            UNION ALL
                            SELECT
	                             Serv_ServTemp
                                ,Unid_ServTemp
                                ,Empresa_ServTemp
                                ,Obra_ServTemp
                                ,Cap_ServTemp
                                ,MAX(CategMovFin_ServTemp) AS CategMovFin_temp
                                ,Contrato_ServTemp
                                ,Descr_comp
                                ,SUM(QtdeCot_ServTemp) AS QtdeCot_temp
                                ,SUM(CAST((QtdeCot_ServTemp * PrecoOrc_ServTemp) AS NUMERIC(18, 2))) AS TotalOrigem
                                ,CAST(SUM(QtdeCot_ServTemp * PrecoOrc_ServTemp) / SUM(QtdeCot_ServTemp) AS NUMERIC(18, {6})) AS PrecoOrc_temp
                                ,CAST(CAST((SUM(QtdeCot_ServTemp * PrecoOrc_ServTemp) / SUM(QtdeCot_ServTemp)) AS NUMERIC(18, {7})) * SUM(QtdeCot_ServTemp) AS NUMERIC(18, 2)) AS Total
                                ,0 UtilizaEmLFF
                            FROM ItensCotServ_temp
                            INNER JOIN Composicoes
	                            ON ItensCotServ_temp.Serv_ServTemp = Composicoes.Cod_comp
                            INNER JOIN Pedidos AS Pedidos
	                            ON ItensCotServ_temp.Empresa_ServTemp = Pedidos.Empresa_ped
		                            AND ItensCotServ_temp.Obra_ServTemp = Pedidos.Obra_ped
		                            AND ItensCotServ_temp.NumPedido_ServTemp = Pedidos.Cod_ped
                            INNER JOIN RequisicaoCompra AS RequisicaoCompra
	                            ON ItensCotServ_temp.Empresa_ServTemp = RequisicaoCompra.Empresa_ReqComp
		                            AND ItensCotServ_temp.Obra_ServTemp = RequisicaoCompra.Obra_ReqComp
		                            AND ItensCotServ_temp.NumPedido_ServTemp = RequisicaoCompra.NumPed_ReqComp
                            WHERE ItensCotServ_temp.Excluido_Servtemp = 0
                            AND COALESCE(ItensCotServ_temp.Cotacao_ServTemp, 0) = 0
                            AND ItensCotServ_temp.Estagio_ServTemp = 0
                            AND ItensCotServ_temp.Empresa_ServTemp = {8}
                            AND ItensCotServ_temp.Obra_ServTemp = '{9}'
                            AND NumPedido_ServTemp IN ({10})
                            GROUP BY Serv_ServTemp
		                            ,Unid_ServTemp
		                            ,Empresa_ServTemp
		                            ,Obra_ServTemp
		                            ,Cap_ServTemp
		                            ,Contrato_ServTemp
		                            ,Descr_comp", casasDecPreco, casasDecPreco, _geral.MontarSQLInsumosEmListaFisicoFinanceiro(empresa, obra, ""), empresa, If(obra, "").Replace("'", "''"), pedidosRequisicoes, casasDecPreco, casasDecPreco, empresa, If(obra, "").Replace("'", "''"), pedidosRequisicoes))
            ' Runs the built text and fills the entity; the filled entity is what the caller gets.
            list.loadDefaultView(sqlString.ToString())
            Return list
        Catch ex As Exception
            ' Rethrowing with a bare Throw keeps the original stack trace. The handler adds no
            ' behaviour of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Repeats the service half of the previous query's aggregation through the query builder and
    ''' returns it as ItensCotServ_temp rows. It has no UtilizaEmLFF column. Column names,
    ''' TotalOrigem and Total match the text version, so callers can read either result the same
    ''' way.
    ''' </summary>
    Public Function ConsultarItensRequisicaoServApagarAgrupados(empresa As Short, obra As String, pedidosRequisicoes As String, casasDecPreco As Integer) As ItensCotServ_temp
        Dim list As New ItensCotServ_temp

        Try
            With list
                With list
                    .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Serv_ServTemp)
                    .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Unid_ServTemp)
                    .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Empresa_ServTemp)
                    .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Obra_ServTemp)
                    .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Cap_ServTemp)
                    ' Only the maximum CategMovFin_ServTemp is kept per group. This lets the
                    ' column stay out of GROUP BY without splitting the group.
                    .Query.AddResultColumn("MAX(CategMovFin_ServTemp)", ItensCotServ_temp.ColumnNames.CategMovFin_ServTemp)
                    .Query.AddResultColumn(ItensCotServ_temp.ColumnNames.Contrato_ServTemp)
                    .Query.AddResultColumn(Composicoes.ColumnNames.Descr_comp)
                    .Query.AddResultExpression("SUM(QtdeCot_ServTemp)", ItensCotServ_temp.ColumnNames.QtdeCot_ServTemp)
                    .Query.AddResultExpression("SUM(CAST((QtdeCot_ServTemp * PrecoOrc_ServTemp) AS NUMERIC(18, 2)))", "TotalOrigem")
                    ' casasDecPreco is concatenated into the expression text, so it sets the
                    ' rounding of the averaged price exactly as in the text query.
                    .Query.AddResultExpression("CAST(SUM(QtdeCot_ServTemp * PrecoOrc_ServTemp) / SUM(QtdeCot_ServTemp) AS NUMERIC(18," & casasDecPreco & "))", ItensCotServ_temp.ColumnNames.PrecoOrc_ServTemp)
                    .Query.AddResultExpression("CAST(CAST((SUM(QtdeCot_ServTemp * PrecoOrc_ServTemp) / SUM(QtdeCot_ServTemp)) AS NUMERIC(18," & casasDecPreco & ")) *  SUM(QtdeCot_ServTemp) AS NUMERIC(18,2))", "Total")

                    ' These inner joins drop service lines that have no composition, order or
                    ' purchase requisition row. They match the joins of the service half of the
                    ' UNION.
                    .Joins.Add("Composicoes", JoinParameter.enumJoinType.Inner)
                    .Joins("Composicoes").Serv_ServTemp.JoinColumn = "Cod_comp"

                    .Joins.Add("Pedidos", JoinParameter.enumJoinType.Inner)
                    .Joins("Pedidos").Empresa_ServTemp.JoinColumn = "Empresa_ped"
                    .Joins("Pedidos").Obra_ServTemp.JoinColumn = "Obra_ped"
                    .Joins("Pedidos").NumPedido_ServTemp.JoinColumn = "Cod_ped"

                    .Joins.Add("RequisicaoCompra", JoinParameter.enumJoinType.Inner)
                    .Joins("RequisicaoCompra").Empresa_ServTemp.JoinColumn = "Empresa_ReqComp"
                    .Joins("RequisicaoCompra").Obra_ServTemp.JoinColumn = "Obra_ReqComp"
                    .Joins("RequisicaoCompra").NumPedido_ServTemp.JoinColumn = "NumPed_ReqComp"

                    .Where.Excluido_Servtemp.Value = 0
                    .Where.Estagio_ServTemp.Value = 0
                    .Where.Empresa_ServTemp.Value = empresa
                    .Where.Obra_ServTemp.Value = obra
                    ' COALESCE is written as a raw expression so that a NULL quotation number
                    ' counts as not quoted.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "COALESCE(Cotacao_ServTemp,0)", SqlDbType.Int, WhereParameter.Operand.EQUAL, 0)
                    ' The whole order list string is given as the IN operand value.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, ItensCotServ_temp.ColumnNames.NumPedido_ServTemp, SqlDbType.VarChar, WhereParameter.Operand.IN, pedidosRequisicoes)

                    ' The grouping keys match the service half of the UNION, so each service,
                    ' unit, company, obra, chapter, contract and description yields one row.
                    .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Serv_ServTemp)
                    .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Unid_ServTemp)
                    .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Empresa_ServTemp)
                    .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Obra_ServTemp)
                    .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Cap_ServTemp)
                    .Query.AddGroupBy(ItensCotServ_temp.ColumnNames.Contrato_ServTemp)
                    .Query.AddGroupBy(Composicoes.ColumnNames.Descr_comp)
                    .Query.Load("AND")
                End With
            End With

            Return list

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists, without aggregation, the ItemPedSI rows of a single order for one input, with
    ''' descriptive columns taken from the joined tables. Because all three joins are inner, an SI
    ''' row without a matching Insumos, Composicoes or InsumosGeral row is left out.
    ''' </summary>
    Public Function ConsultarSIsInsumosRequisicaoApagar(codEmpresa As Integer, codObra As String, codInsumo As String, codPedido As Integer) As ItemPedSI
        Dim list As New ItemPedSI

        Try
            With list
                With list

                    .Query.AddResultColumn(ItemPedSI.ColumnNames.InsVinc_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.Item_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.Qtde_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.PlMes_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.Contrato_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.Produto_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.Insumo_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.Servico_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.Empresa_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.Obra_pedsi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.ItemContrato_PedSi)
                    .Query.AddResultColumn(ItemPedSI.ColumnNames.NumPedido_pedsi)

                    ' These are added as table-qualified expressions because they belong to
                    ' Insumos, not to ItemPedSI's own column set.
                    .Query.AddResultExpression("Insumos.Descr_ins")
                    .Query.AddResultExpression("Insumos.Unid_ins")
                    .Query.AddResultExpression("Insumos.CatIns_ins")
                    .Query.AddResultExpression("Insumos.G1G2_ins")

                    .Query.AddResultColumn(Composicoes.ColumnNames.Descr_comp)
                    .Query.AddResultColumn(InsumosGeral.ColumnNames.Cap_ins)

                    .Joins.Add("Insumos", JoinParameter.enumJoinType.Inner)
                    ' Descriptions come from the input in InsVinc_pedsi, matched within the same
                    ' company and obra. The filter, however, uses Insumo_pedsi, so the two codes
                    ' can differ.
                    .Joins("Insumos").Empresa_pedsi.JoinColumn = "Empresa_ins"
                    .Joins("Insumos").Obra_pedsi.JoinColumn = "Obra_ins"
                    .Joins("Insumos").InsVinc_pedsi.JoinColumn = "Cod_ins"

                    .Joins.Add("Composicoes", JoinParameter.enumJoinType.Inner)
                    .Joins("Composicoes").Servico_pedsi.JoinColumn = "Cod_comp"

                    .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.Inner)
                    ' Cap_ins is looked up in InsumosGeral by the same linked input code, without
                    ' company or obra.
                    .Joins("InsumosGeral").InsVinc_pedsi.JoinColumn = "Cod_ins"

                    .Where.Empresa_pedsi.Value = codEmpresa
                    .Where.Obra_pedsi.Value = codObra
                    .Where.NumPedido_pedsi.Value = codPedido
                    ' All four filters are equality tests on the SI row, so the result is limited
                    ' to exactly one order.
                    .Where.Insumo_pedsi.Value = codInsumo

                    .Query.Load("AND")
                End With
            End With
            Return list
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same columns, joins and input filter as the single-order query, but over a list of orders,
    ''' with Qtde_pedsi summed. NumPedido_pedsi is a grouping key, so rows from different orders
    ''' never merge. Only rows identical in every other column within the same order collapse. For
    ''' example, two such rows with quantities 2 and 3 return one row with 5.
    ''' </summary>
    Public Function ConsultarSIsInsumosRequisicaoApagarAgrupada(codEmpresa As Integer, codObra As String, codInsumo As String, pedidosRequisicoes As String) As ItemPedSI
        Dim list As New ItemPedSI
        Dim sqlString As New System.Text.StringBuilder
        Try
            ' {0} is the company, {1} and {2} are the escaped obra and insumo, and {3} is the
            ' order list taken verbatim.
            sqlString.Append(String.Format("SELECT InsVinc_pedsi,
                                Item_pedsi,
                                SUM(Qtde_pedsi) AS Qtde_pedsi,
                                PlMes_pedsi,
                                Contrato_pedsi,
                                Produto_pedsi,
                                Insumo_pedsi,
                                Servico_pedsi,
                                Empresa_pedsi,
                                Obra_pedsi,
                                ItemContrato_PedSi,
                                NumPedido_pedsi,
                                Descr_comp,
                                Cap_ins,
                                Insumos.Descr_ins,
                                Insumos.Unid_ins,
                                Insumos.CatIns_ins,
                                Insumos.G1G2_ins
                           FROM ItemPedSI
                                INNER JOIN Insumos       AS Insumos
                                    ON  ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins
                                    AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins
                                    AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins
                                INNER JOIN Composicoes   AS Composicoes
                                    ON  ItemPedSI.Servico_pedsi = Composicoes.Cod_comp
                                INNER JOIN InsumosGeral  AS InsumosGeral
                                    ON  ItemPedSI.InsVinc_pedsi = InsumosGeral.Cod_ins
                          WHERE ItemPedSI.Empresa_pedsi = {0}
                                AND ItemPedSI.Obra_pedsi ='{1}'
                                AND ItemPedSI.Insumo_pedsi = '{2}'
                                AND NumPedido_pedsi IN ({3})
                        GROUP BY
                                InsVinc_pedsi,
                                Item_pedsi,
                                PlMes_pedsi,
                                Contrato_pedsi,
                                Produto_pedsi,
                                Insumo_pedsi,
                                Servico_pedsi,
                                Empresa_pedsi,
                                Obra_pedsi,
                                ItemContrato_PedSi,
                                NumPedido_pedsi,
                                Insumos.Descr_ins,
                                Insumos.Unid_ins,
                                Insumos.CatIns_ins,
                                Insumos.G1G2_ins,
                                Descr_comp,
                                Cap_ins", codEmpresa, If(codObra, "").Replace("'", "''"), If(codInsumo, "").Replace("'", "''"), pedidosRequisicoes))
            list.loadDefaultView(sqlString.ToString())
            Return list
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Answers whether every SI row of the given orders has G1G2_ins equal to 2. It uses the same
    ''' joins as the SI queries above, so only rows with matching Insumos, Composicoes and
    ''' InsumosGeral entries are considered.
    ''' </summary>
    Public Function VerificarSIsRequisicaoTodasTipoVerba(empresa As Short, obra As String, pedidosReq As String) As Boolean
        Dim list As New ItemPedSI
        Dim sqlString As New System.Text.StringBuilder
        Try
            ' DISTINCT reduces the rows to the set of G1G2_ins values present. A single row
            ' therefore means all SI rows share one value.
            sqlString.Append(String.Format("SELECT DISTINCT Insumos.G1G2_ins
                           FROM ItemPedSI
                     INNER JOIN Insumos       AS Insumos
                            ON  ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins
                            AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins
                            AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins
                     INNER JOIN Composicoes   AS Composicoes
                            ON  ItemPedSI.Servico_pedsi = Composicoes.Cod_comp
                     INNER JOIN InsumosGeral  AS InsumosGeral
                            ON  ItemPedSI.InsVinc_pedsi = InsumosGeral.Cod_ins
                          WHERE ItemPedSI.Empresa_pedsi = {0}
                            AND ItemPedSI.Obra_pedsi ='{1}'
                            AND NumPedido_pedsi IN ({2}) ", empresa, If(obra, "").Replace("'", "''"), pedidosReq))
            list.loadDefaultView(sqlString.ToString())

            ' An empty result (no SIs) and a mixed result (for example values 1 and 2, giving two
            ' rows) both return False. Only one distinct value, and that value being 2, returns
            ' True.
            If list.RowCount = 1 Then
                Return list.GetColumn(Insumos.ColumnNames.G1G2_ins) = 2
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
