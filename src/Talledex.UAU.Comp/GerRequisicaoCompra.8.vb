' Loads into a new ItensCot_temp object the requisition item rows whose quotation, exclusion and
' stage fields are all zero, restricted to the company/work/order keys in a comma-separated list.
' The first two methods write raw SQL that unions material rows from ItensCot_temp with service
' rows from ItensCotServ_temp, renaming the service columns to the material names so one object
' holds both kinds. The third uses the object's query builder to group material rows only. Every
' method strips trailing commas from the key list and doubles its single quotes before passing it
' to fn_ListEmpObrNum, whose rows are inner-joined to keep only the listed keys. Each call builds
' its own object, so no state is shared between calls, and any exception is rethrown unchanged.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerRequisicaoCompra

    ''' <summary>
    ''' Returns material and service rows in a single list, ordered by order number, item and input,
    ''' including attachments, notes, freight type and the exclusion flag, which the second method
    ''' leaves out.
    ''' </summary>
    Public Function ConsultarItensRequisicaoApagar(empresaObraPedido As String) As ItensCot_temp

        ' A fresh object per call, so repeated calls never see rows from an earlier load.
        Dim itensCot_temp As New ItensCot_temp
        Try
            ' The union sits inside a derived table named Requisicoes so that the final ORDER BY
            ' applies to the combined rows. UNION ALL keeps duplicates, and the output column
            ' names come from the material branch. Total rounds quantity and price to the order's
            ' decimal places before multiplying. For example, quantity 2.345 with CasaDecQtde_Ped
            ' 2 becomes 2.35, and price 10.126 with CasaDecPreco_Ped 2 becomes 10.13. Their
            ' product, 23.8055, is then cast to NUMERIC(18,2) as 23.81. The G1G2_ins subquery
            ' yields NULL when no ItemPedSI row matches the item.
            Dim sql As String = "SELECT * FROM (SELECT ItensCot_temp.NumPedido_temp,
                                              ItensCot_temp.ItemPed_Temp,
                                              ItensCot_temp.Insumo_temp,
                                              ItensCot_temp.Unid_temp,
                                              ItensCot_temp.QtdeCot_temp,
                                              ItensCot_temp.PrecoOrc_temp,
                                              ItensCot_temp.Estoque_temp,
                                              ItensCot_temp.DtEntrega_temp,
                                              ItensCot_temp.Empresa_temp,
                                              ItensCot_temp.Obra_temp,
                                              ItensCot_temp.Marca_Temp,
                                              ItensCot_temp.NumContServico_temp,
                                              ItensCot_temp.Capins_temp,
                                              ItensCot_temp.Categ_temp,
                                              InsumosGeral.Descr_ins,
                                              ItensCot_temp.Anexos_temp,
                                              ItensCot_temp.Confirmado_temp,
                                              ItensCot_temp.CategMovFin_temp,
                                              ItensCot_temp.Especificacao_temp,
                                              ItensCot_temp.OBS_temp,
                                              MarcaInsumo.Descricao_Mar,
			                                     RequisicaoCompra.Num_ReqComp,
			                                     (SELECT TOP 1 i.G1G2_ins 
                                               FROM ItemPedSI AS ips
                                         INNER JOIN Insumos AS i
                                                 ON ips.Empresa_pedsi = i.Empresa_ins
                                                AND ips.Obra_pedsi = i.Obra_ins
                                                AND ips.InsVinc_pedsi = i.Cod_ins
                                              WHERE ItensCot_Temp.Empresa_temp = ips.Empresa_pedsi
                                                AND ItensCot_Temp.Obra_temp = ips.Obra_pedsi
                                                AND ItensCot_Temp.NumPedido_temp = ips.NumPedido_pedsi
                                                                   AND ItensCot_Temp.Insumo_temp = ips.Insumo_pedsi) As G1G2_ins,
			                                     CAST(( ROUND(ItensCot_temp.QtdeCot_temp, Pedidos.CasaDecQtde_Ped) * ROUND(ItensCot_temp.PrecoOrc_temp, Pedidos.CasaDecPreco_Ped) ) AS NUMERIC(18, 2)) As Total,
                                              TipoFrete_temp,
                                              Excluido_temp
                                       FROM ItensCot_temp
                                            INNER JOIN InsumosGeral
		                                          ON InsumosGeral.Cod_ins = ItensCot_temp.Insumo_temp
                                            INNER JOIN Pedidos 
		                                          ON Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp
		                                          AND Pedidos.Obra_ped = ItensCot_temp.Obra_temp
		                                          AND Pedidos.cod_ped = ItensCot_temp.NumPedido_temp
                                            INNER JOIN RequisicaoCompra
		                                          ON RequisicaoCompra.Empresa_ReqComp = ItensCot_temp.Empresa_temp
		                                          AND RequisicaoCompra.Obra_ReqComp = ItensCot_temp.Obra_temp
		                                          AND RequisicaoCompra.NumPed_ReqComp = ItensCot_temp.NumPedido_temp
                                            LEFT JOIN MarcaInsumo
		                                          ON MarcaInsumo.Codigo_Mar = ItensCot_temp.Marca_Temp
                                            INNER JOIN (SELECT * FROM fn_ListEmpObrNum('" & empresaObraPedido.TrimEnd(","c).Replace("'", "''") & "',',')) As EmpObrasPedidos
		                                             ON EmpObrasPedidos.Empresa = ItensCot_temp.Empresa_temp
		                                            AND EmpObrasPedidos.Obra = ItensCot_temp.Obra_temp
		                                            AND EmpObrasPedidos.Numero = ItensCot_temp.NumPedido_temp
                                            WHERE ItensCot_temp.Cotacao_temp = 0
	                                           AND ItensCot_temp.Excluido_temp = 0
                                              AND ItensCot_temp.Estagio_temp = 0 
                                    UNION ALL                  
                                    SELECT    ItensCotServ_temp.NumPedido_ServTemp As NumPedido_temp,
                                              ItensCotServ_temp.ItemPed_ServTemp As ItemPed_Temp,
                                              ItensCotServ_temp.Serv_ServTemp As Insumo_temp,
                                              ItensCotServ_temp.Unid_ServTemp As Unid_temp,
                                              ItensCotServ_temp.QtdeCot_ServTemp As QtdeCot_temp,
                                              ItensCotServ_temp.PrecoOrc_ServTemp As PrecoOrc_temp,
                                              0 As Estoque_temp,
                                              ItensCotServ_temp.DtInicio_ServTemp As DtEntrega_temp,
                                              ItensCotServ_temp.Empresa_ServTemp As Empresa_temp,
                                              ItensCotServ_temp.Obra_ServTemp As Obra_temp,
                                              '' As Marca_Temp,
                                              ItensCotServ_temp.Contrato_ServTemp As NumContServico_temp,
                                              ItensCotServ_temp.Cap_ServTemp As Capins_temp,
                                              ItensCotServ_temp.CategMovFin_ServTemp As Categ_temp,
                                              Composicoes.Descr_comp As Descr_ins,
                                              ItensCotServ_temp.Anexos_ServTemp As Anexos_temp,
                                              ItensCotServ_temp.Confirmado_ServTemp As Confirmado_temp,
                                              ItensCotServ_temp.CategMovFin_ServTemp As CategMovFin_temp,
                                              ItensCotServ_temp.Especificacao_ServTemp As Especificacao_temp,
                                              ItensCotServ_temp.Obs_ServTemp As OBS_temp,
                                              '' As Descricao_Mar,
			                                     RequisicaoCompra.Num_ReqComp,
			                                     (SELECT TOP 1 i.G1G2_ins 
                                                         FROM ItemPedSI AS ips
                                                                INNER JOIN Insumos AS i
                                                                        ON ips.Empresa_pedsi = i.Empresa_ins
                                                                       AND ips.Obra_pedsi = i.Obra_ins
                                                                       AND ips.InsVinc_pedsi = i.Cod_ins
                                                                 WHERE ItensCotServ_temp.Empresa_ServTemp = ips.Empresa_pedsi
                                                                   AND ItensCotServ_temp.Obra_ServTemp = ips.Obra_pedsi
                                                                   AND ItensCotServ_temp.NumPedido_ServTemp = ips.NumPedido_pedsi
                                                                   AND ItensCotServ_temp.Serv_ServTemp = ips.Insumo_pedsi) As G1G2_ins,
			                                     CAST(( ROUND(ItensCotServ_temp.QtdeCot_ServTemp, Pedidos.CasaDecQtde_Ped) * ROUND(ItensCotServ_temp.PrecoOrc_ServTemp, Pedidos.CasaDecPreco_Ped) ) AS NUMERIC(18, 2)) As Total,
                                            TipoFrete_ServTemp AS TipoFrete_temp,
                                            Excluido_Servtemp AS Excluido_temp
                                       FROM ItensCotServ_temp
                                            INNER JOIN Composicoes
		                                          ON Composicoes.Cod_comp = ItensCotServ_temp.Serv_ServTemp
                                            INNER JOIN Pedidos 
		                                          ON Pedidos.Empresa_ped = ItensCotServ_temp.Empresa_ServTemp
		                                          AND Pedidos.Obra_ped = ItensCotServ_temp.Obra_ServTemp
		                                          AND Pedidos.cod_ped = ItensCotServ_temp.NumPedido_ServTemp
                                            INNER JOIN RequisicaoCompra
		                                          ON RequisicaoCompra.Empresa_ReqComp = ItensCotServ_temp.Empresa_ServTemp
		                                          AND RequisicaoCompra.Obra_ReqComp = ItensCotServ_temp.Obra_ServTemp
		                                          AND RequisicaoCompra.NumPed_ReqComp = ItensCotServ_temp.NumPedido_ServTemp
                                            INNER JOIN (SELECT * FROM fn_ListEmpObrNum('" & empresaObraPedido.TrimEnd(","c).Replace("'", "''") & "',',')) As EmpObrasPedidos
		                                             ON EmpObrasPedidos.Empresa = ItensCotServ_temp.Empresa_ServTemp
		                                            AND EmpObrasPedidos.Obra = ItensCotServ_temp.Obra_ServTemp
		                                            AND EmpObrasPedidos.Numero = ItensCotServ_temp.NumPedido_ServTemp
                                            WHERE COALESCE(ItensCotServ_temp.Cotacao_ServTemp,0) = 0
	                                           AND ItensCotServ_temp.Excluido_Servtemp = 0
                                              AND ItensCotServ_temp.Estagio_ServTemp = 0
                           ) As Requisicoes
                          ORDER BY NumPedido_temp,ItemPed_Temp,Insumo_temp"

            ' The object is loaded from hand-written SQL rather than its query builder, because
            ' the union, the correlated subquery and the table-valued function join are written
            ' directly in the text.
            itensCot_temp.loadDefaultView(sql)
            ' Assigning to the function name sets the return value, and it is reached only when
            ' the load did not throw.
            ConsultarItensRequisicaoApagar = itensCot_temp
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace, so callers see where in the load the
            ' failure happened.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the same material-plus-service union as the first method with a narrower column set.
    ''' The service rows' Categ_temp column takes Composicoes.Categ_comp here, where the first
    ''' method uses the service row's CategMovFin value.
    ''' </summary>
    Public Function ConsultarMaterialServicoRequisicaoApagar(empresaObraPedidoReq As String) As ItensCot_temp
        Dim itensCot_temp As New ItensCot_temp
        ' The query is built in two pieces: the first opens the outer SELECT, and the second
        ' closes it as TabItens. Editing one piece requires checking the other.
        Dim comando As New StringBuilder
        Try

            ' String.Format inserts the escaped key list at {0}, so any literal brace added to
            ' this SQL must be doubled or the format call fails. For example, a list "1,2," is
            ' trimmed to "1,2" before the call, and a quote inside it becomes two quotes so the
            ' value stays one string literal. Material rows require Cotacao_temp to be exactly 0,
            ' so NULL values are excluded.
            comando.Append(String.Format(" SELECT * FROM(
                          SELECT NumPedido_temp
                                ,ItemPed_Temp
                                ,Insumo_temp
                                ,Unid_temp
                                ,QtdeCot_temp
                                ,PrecoOrc_temp
                                ,Estoque_temp
                                ,DtEntrega_temp
                                ,Empresa_temp
                                ,Obra_temp
                                ,Marca_Temp
                                ,NumContServico_temp
                                ,Capins_temp
                                ,Categ_temp
                                ,Descr_ins
                                ,Confirmado_temp
                                ,CategMovFin_temp
                                ,Especificacao_temp
                                ,Descricao_Mar
                                ,Num_ReqComp
                                ,CAST((ROUND(QtdeCot_temp, CasaDecQtde_Ped) * ROUND(PrecoOrc_temp, CasaDecPreco_Ped)) AS NUMERIC(18, 2)) AS Total
                                ,(SELECT TOP 1
			                            i.G1G2_ins
		                            FROM ItemPedSI AS ips
		                            INNER JOIN Insumos AS i
			                            ON ips.Empresa_pedsi = i.Empresa_ins
			                            AND ips.Obra_pedsi = i.Obra_ins
			                            AND ips.InsVinc_pedsi = i.Cod_ins
		                            WHERE ItensCot_Temp.Empresa_temp = ips.Empresa_pedsi
		                            AND ItensCot_Temp.Obra_temp = ips.Obra_pedsi
		                            AND ItensCot_Temp.NumPedido_temp = ips.NumPedido_pedsi
		                            AND ItensCot_Temp.Insumo_temp = ips.Insumo_pedsi)
	                            AS G1G2_ins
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
                            LEFT JOIN MarcaInsumo AS MarcaInsumo
	                            ON ItensCot_temp.Marca_Temp = MarcaInsumo.Codigo_Mar
                            INNER JOIN (SELECT
		                            *
	                            FROM fn_ListEmpObrNum('{0}', ',')) AS EmpObras
	                            ON ItensCot_temp.Empresa_temp = EmpObras.Empresa
		                            AND ItensCot_temp.Obra_temp = EmpObras.Obra
		                            AND ItensCot_temp.NumPedido_temp = EmpObras.Numero
                            WHERE ItensCot_temp.Cotacao_temp = 0
                            AND ItensCot_temp.Excluido_temp = 0
                            AND ItensCot_temp.Estagio_temp = 0", empresaObraPedidoReq.TrimEnd(","c).Replace("'", "''")))

            ' The service columns map by position onto the material names. DtInicio_ServTemp fills
            ' the delivery date column, and Estoque and both brand columns are constants because
            ' service rows have no stock or brand. COALESCE lets a NULL Cotacao_ServTemp count as
            ' 0, unlike the material branch. The leading space before UNION ALL is needed because
            ' the first piece ends without whitespace.
            comando.AppendLine(String.Format(" UNION ALL 
                      SELECT NumPedido_ServTemp
                            ,ItemPed_ServTemp
                            ,Serv_ServTemp
                            ,Unid_ServTemp
                            ,QtdeCot_ServTemp
                            ,PrecoOrc_ServTemp
                            ,0 Estoque_temp
                            ,DtInicio_ServTemp
                            ,Empresa_ServTemp
                            ,Obra_ServTemp
                            ,'' AS Marca_Temp
                            ,Contrato_ServTemp
                            ,Cap_ServTemp
                            ,Categ_comp
                            ,Descr_comp
                            ,Confirmado_ServTemp
                            ,CategMovFin_ServTemp
                            ,Especificacao_ServTemp
                            ,'' AS Descricao_Mar
                            ,Num_ReqComp
                            ,CAST((ROUND(QtdeCot_ServTemp, CasaDecQtde_Ped) * ROUND(PrecoOrc_ServTemp, CasaDecPreco_Ped)) AS NUMERIC(18, 2)) AS Total
                            ,(SELECT TOP 1
			                        i.G1G2_ins
		                        FROM ItemPedSI AS ips
		                        INNER JOIN Insumos AS i
			                        ON ips.Empresa_pedsi = i.Empresa_ins
			                        AND ips.Obra_pedsi = i.Obra_ins
			                        AND ips.InsVinc_pedsi = i.Cod_ins
		                        WHERE ItensCotServ_temp.Empresa_ServTemp = ips.Empresa_pedsi
		                        AND ItensCotServ_temp.Obra_ServTemp = ips.Obra_pedsi
		                        AND ItensCotServ_temp.NumPedido_ServTemp = ips.NumPedido_pedsi
		                        AND ItensCotServ_temp.Serv_ServTemp = ips.Insumo_pedsi)
	                        AS G1G2_ins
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
                        INNER JOIN (SELECT
		                        *
	                        FROM fn_ListEmpObrNum('{0}', ',')) AS EmpObras
	                        ON ItensCotServ_temp.Empresa_ServTemp = EmpObras.Empresa
		                        AND ItensCotServ_temp.Obra_ServTemp = EmpObras.Obra
		                        AND ItensCotServ_temp.NumPedido_ServTemp = EmpObras.Numero
                        WHERE COALESCE(ItensCotServ_temp.Cotacao_ServTemp,0) = 0
                        AND ItensCotServ_temp.Excluido_Servtemp = 0
                        AND ItensCotServ_temp.Estagio_ServTemp = 0) AS TabItens ", empresaObraPedidoReq.TrimEnd(","c).Replace("'", "''")))

            ' The ordering sits outside the TabItens derived table, so it must use the
            ' material-branch column names that the union exposes.
            comando.AppendLine(" ORDER BY NumPedido_temp ASC, ItemPed_Temp ASC, Insumo_temp ASC ")

            ' ToString joins both pieces and the ORDER BY into the single statement that the
            ' object loads.
            itensCot_temp.loadDefaultView(comando.ToString)
            ConsultarMaterialServicoRequisicaoApagar = itensCot_temp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Groups material rows only, with no service union, one row per input, unit, company, work,
    ''' Capins value and description. Each group carries a summed quantity, a weighted average price
    ''' and two totals. casasDecPreco becomes the NUMERIC scale in the SQL text, so it must be a
    ''' scale SQL Server accepts for precision 18. A group whose quantities sum to zero divides by
    ''' zero in the price and Total expressions.
    ''' </summary>
    Public Function ConsultarItensRequisicaoApagarAgrupados(empresaObraPedido As String, casasDecPreco As Integer) As ItensCot_temp

        Dim itensCot_temp As New ItensCot_temp
        Try

            ' Every setting below goes to the same object, and nothing reaches the database until
            ' Query.Load at the end of the block.
            With itensCot_temp
                .Query.AddResultColumn("Insumo_temp")
                .Query.AddResultColumn("Unid_temp")
                .Query.AddResultColumn("Empresa_temp")
                .Query.AddResultColumn("Obra_temp")
                .Query.AddResultColumn("Capins_temp")
                ' CategMovFin_temp is not a grouping column, so it is aggregated with MAX, which
                ' takes the largest value among the group's rows when they differ.
                .Query.AddResultColumn("MAX(CategMovFin_temp)", "CategMovFin_temp")
                ' Descr_ins comes from the InsumosGeral join and also appears in the GROUP BY, so
                ' a plain column is valid here.
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultExpression("SUM(QtdeCot_temp)", "QtdeCot_temp")
                ' TotalOrigem sums each row's value after rounding it to two decimals. For
                ' example, rows of 1 at 1.00 and 2 at 2.00 give 1.00 + 4.00 = 5.00.
                .Query.AddResultExpression("SUM(CAST((QtdeCot_temp * PrecoOrc_temp) AS NUMERIC(18, 2)))", "TotalOrigem")
                ' Weighted average price: the sum of quantity times price, divided by the total
                ' quantity, cast to casasDecPreco decimals. With the rows above, that is 5 / 3.
                ' With casasDecPreco 2 the price is 1.67, and with 4 it is 1.6667.
                .Query.AddResultExpression("CAST(SUM(QtdeCot_temp * PrecoOrc_temp) / SUM(QtdeCot_temp) AS NUMERIC(18," & casasDecPreco & "))", "PrecoOrc_temp")
                ' Total multiplies the already-rounded average by the summed quantity, so it can
                ' drift from TotalOrigem. With casasDecPreco 2, 1.67 × 3 gives 5.01 against 5.00.
                ' With casasDecPreco 4, 1.6667 × 3 = 5.0001, which becomes 5.00.
                .Query.AddResultExpression("CAST(CAST((SUM(QtdeCot_temp * PrecoOrc_temp) / SUM(QtdeCot_temp)) AS NUMERIC(18," & casasDecPreco & ")) *  SUM(QtdeCot_temp) AS NUMERIC(18,2))", "Total")
                ' Each join is added under a name before that name is indexed to pair an
                ' ItensCot_temp column with a column of the joined table. Here Insumo_temp is
                ' paired with Cod_ins.
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = "Cod_ins"
                ' No Pedidos column is selected. The inner join only keeps items that have a
                ' matching order row, and decimal places come from casasDecPreco rather than from
                ' the order.
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"
                ' As an inner join, this drops items whose order has no RequisicaoCompra row, as
                ' in the raw SQL methods.
                .Joins.Add("RequisicaoCompra", JoinParameter.enumJoinType.InnerJoin)
                .Joins("RequisicaoCompra").Empresa_temp.JoinColumn = "Empresa_ReqComp"
                .Joins("RequisicaoCompra").Obra_temp.JoinColumn = "Obra_ReqComp"
                .Joins("RequisicaoCompra").NumPedido_temp.JoinColumn = "NumPed_ReqComp"
                ' The key list gets the same trailing-comma trim and quote doubling as in the
                ' other methods. The derived table is registered under the alias EmpObras, which
                ' the next three lines index to pair company, work and order number.
                .Joins.Add("SELECT * FROM fn_ListEmpObrNum('" & empresaObraPedido.TrimEnd(","c).Replace("'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EmpObras").Empresa_temp.JoinColumn = "Empresa"
                .Joins("EmpObras").Obra_temp.JoinColumn = "Obra"
                .Joins("EmpObras").NumPedido_temp.JoinColumn = "Numero"
                ' These three equality filters match the material branch of the raw SQL, so NULL
                ' quotation values are excluded here too. They are combined by the "AND" passed to
                ' Load.
                .Where.Cotacao_temp.Value = 0
                .Where.Excluido_temp.Value = 0
                .Where.Estagio_temp.Value = 0
                ' The GROUP BY lists exactly the six non-aggregated result columns. Adding a plain
                ' result column therefore needs a matching AddGroupBy, or the query is rejected.
                ' Rows for the same input with a different unit or Capins value stay in separate
                ' groups.
                .Query.AddGroupBy("Insumo_temp")
                .Query.AddGroupBy("Unid_temp")
                .Query.AddGroupBy("Empresa_temp")
                .Query.AddGroupBy("Obra_temp")
                .Query.AddGroupBy("Capins_temp")
                .Query.AddGroupBy("Descr_ins")
                ' Load builds and runs the query from every result column, join, filter and
                ' grouping set above.
                .Query.Load("AND")
            End With

            ' The object is returned only after Load succeeds, and failures go through the bare
            ' Throw below with their stack trace intact.
            ConsultarItensRequisicaoApagarAgrupados = itensCot_temp

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
