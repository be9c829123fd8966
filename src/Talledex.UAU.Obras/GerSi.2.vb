' Builds and runs SQL over SiPend (pending SI rows) and its related tables: it lists pending rows
' for one SI key, works out how a value is split across months, lists SI rows linked to
' purchase-order items, and recomputes the stored percentage columns. The query methods either
' fill a SiPend or CompIns object through its query builder or pass hand-built SQL text to
' loadDefaultView. The two AtualizarPorcentSi overloads chain two steps:
' MontarStringTotalSiPendPorEmpresaObra or a filter string supplies per-group totals, and
' MontarUpdatePorcentSi wraps them in an UPDATE. Text values are put into the SQL directly, with
' each single quote doubled.
Imports Talledex.UAU.Repositorio
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
Imports Talledex.UAU.DAL

Partial Public Class GerSi

#Region "Atributo"

#End Region

    ''' <summary>
    ''' Returns the pending SI rows for one company, obra, contract, product, item, service and
    ''' insumo, ordered by planned month and then item. It also returns the insumo's Tpagto_insm and
    ''' G1G2_ins values. With ApropriarGeral it also returns the obra's TipoUtilFis_Obr as
    ''' TipoApropriacao; otherwise it returns a computed Geral flag. Unless RetornaTodasSIs is set,
    ''' the rows are limited by month relative to Mes.
    ''' </summary>
    Public Function ConsultarSiPendentes(Empresa As Int16, Obra As String, Contrato As Int32, Produto As Int32, Item As String,
                                         Mes As Date, Servico As String, Insumo As String, Optional ApropriarGeral As Boolean = False,
                                         Optional RetornaTodasSIs As Boolean = False) As SiPend
        Dim RetSiPend As New SiPend

        Try
            ' strS holds the extra SQL text that is added after the generated WHERE clause, so it
            ' is cleared first to drop anything left from an earlier call.
            strS.Clear()

            With RetSiPend
                .Query.AddResultExpression("SiPend.*")
                If Not ApropriarGeral Then
                    ' Geral is 1 under the same obra condition that the month filter below uses
                    ' when ApropriarGeral is off. The caller can therefore tell which rows came in
                    ' only through the later-month rule.
                    .Query.AddResultExpression("CASE WHEN ((G1G2_ins = 1 AND Obras.TipoUtilFis_Obr = 1) OR " +
                                                "(G1G2_ins = 2 AND Obras.TipoUtilFin_Obr NOT IN (0))) THEN 1 ELSE 0 END", "Geral")
                Else
                    .Query.AddResultColumn("Obras.TipoUtilFis_Obr", "TipoApropriacao")
                End If
                .Query.AddResultColumn("Tpagto_insm")
                .Query.AddResultColumn("G1G2_ins")

                ' CompIns is joined on all eight key columns of SiPend, with PlMes_si matched to
                ' Mes_cins, so each pending row meets exactly its own composition row for that
                ' month.
                .Joins.Add("CompIns", JoinParameter.enumJoinType.InnerJoin)
                .Joins("CompIns").Empresa_si.JoinColumn = "Empresa_cins"
                .Joins("CompIns").Obra_si.JoinColumn = "Obra_cins"
                .Joins("CompIns").Contrato_si.JoinColumn = "Contrato_cins"
                .Joins("CompIns").Prod_si.JoinColumn = "Prod_cins"
                .Joins("CompIns").Item_si.JoinColumn = "Item_cins"
                .Joins("CompIns").Comp_si.JoinColumn = "Comp_cins"
                .Joins("CompIns").PlMes_si.JoinColumn = "Mes_cins"
                .Joins("CompIns").Ins_si.JoinColumn = "Ins_cins"

                .Joins.Add("Insumos", JoinParameter.enumJoinType.InnerJoin)
                ' Insumos, InsumoMes and Obras are joined through the CompIns columns, not the
                ' SiPend columns; InsumoMes also matches on the month.
                .Joins("Insumos").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Empresa_cins, WhereParameter.Operand.Equal).JoinColumn = "Empresa_ins"
                .Joins("Insumos").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Obra_cins, WhereParameter.Operand.Equal).JoinColumn = "Obra_ins"
                .Joins("Insumos").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Ins_cins, WhereParameter.Operand.Equal).JoinColumn = "Cod_ins"

                .Joins.Add("InsumoMes", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumoMes").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Empresa_cins, WhereParameter.Operand.Equal).JoinColumn = "Empresa_insm"
                .Joins("InsumoMes").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Obra_cins, WhereParameter.Operand.Equal).JoinColumn = "Obra_insm"
                .Joins("InsumoMes").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Ins_cins, WhereParameter.Operand.Equal).JoinColumn = "CodIns_insm"
                .Joins("InsumoMes").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Mes_cins, WhereParameter.Operand.Equal).JoinColumn = "Mes_insm"

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Empresa_cins, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"
                .Joins("Obras").AddJoinCondition(.Joins("CompIns"), CompIns.Parameters.Obra_cins, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"

                .Where.Empresa_si.Value = Empresa
                ' UseParameter is turned off below, so the values go into the SQL as literal text.
                ' Text keys are therefore wrapped in quotes here, with any embedded quote doubled.
                .Where.Obra_si.Value = "'" & Replace(Obra, "'", "''") & "'"
                .Where.Contrato_si.Value = Contrato
                .Where.Prod_si.Value = Produto
                .Where.Item_si.Value = "'" & Replace(Item, "'", "''") & "'"
                .Where.Comp_si.Value = "'" & Replace(Servico, "'", "''") & "'"
                .Where.Ins_si.Value = "'" & Replace(Insumo, "'", "''") & "'"

                .Where.Empresa_si.UseParameter = False
                .Where.Obra_si.UseParameter = False
                .Where.Contrato_si.UseParameter = False
                .Where.Prod_si.UseParameter = False
                .Where.Item_si.UseParameter = False
                .Where.Comp_si.UseParameter = False
                .Where.Ins_si.UseParameter = False

                ' The clause is added as a whole after the generated conditions. A row is kept if
                ' its month equals Mes, or if it is later and meets the obra condition. For
                ' example, with ApropriarGeral off, a later row with G1G2_ins 1 is kept only when
                ' TipoUtilFis_Obr is 1. With ApropriarGeral on, any nonzero value is enough. Mes
                ' is written month-first, as MM/dd/yyyy.
                If Not RetornaTodasSIs Then
                    If Not ApropriarGeral Then
                        strS.AppendFormat(" AND ((PlMes_si >= '{0}' AND ((G1G2_ins = 1 AND Obras.TipoUtilFis_Obr = 1) OR " +
                                            "(G1G2_ins = 2 AND Obras.TipoUtilFin_Obr NOT IN (0))))   OR " +
                                            "PlMes_si = '{0}') ", Mes.ToString("MM/dd/yyyy"))
                    Else
                        strS.AppendFormat(" AND ((PlMes_si >= '{0}' AND ((G1G2_ins = 1 AND Obras.TipoUtilFis_Obr  <> 0) " +
                                            "OR (G1G2_ins = 2 AND Obras.TipoUtilFin_Obr <> 0)))   OR " +
                                            "PlMes_si = '{0}') ", Mes.ToString("MM/dd/yyyy"))
                    End If
                End If

                ' The ORDER BY must come after every condition, so it is added last and then
                ' placed after the SQL that GenerateSQL("AND") produces.
                strS.AppendLine(" ORDER BY PlMes_si, Item_si  ")

                .loadDefaultView(.Query.GenerateSQL("AND") & strS.ToString)
            End With

            Return RetSiPend

        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Returns, for each month in the period, that month's share of the total composition value:
    ''' Coef_cins times Preco_cins times the planned quantity Qdade_pls. For example, months worth
    ''' 200 and 300 give 0.4 and 0.6. Shares are rounded to six places, so their sum can differ
    ''' slightly from 1.
    ''' </summary>
    Public Function RetornarPercentualSIProporcaoDistribuicaoProporcionalPorPeriodo(empresa As Int16, obra As String, produto As Integer, contrato As Integer,
        item As String, servico As String, insumo As String, stringPeriodo As String, valorADistribuir As Double) As UAUADODB.Recordset

        Dim FiltroPadrao As String
        Dim repSiPend As New SiPend

        Dim strSql As New StringBuilder

        Try

            ' stringPeriodo is placed right after BETWEEN, so it must already read as "start AND
            ' end" in valid SQL. Months with a zero product are left out.
            FiltroPadrao = String.Format("FROM Compins
                         INNER JOIN PlanServ ON Empresa_pls = Empresa_cins 
						 AND Obra_pls = Obra_cins 
						 AND Prod_pls = Prod_cins 
						 AND Contrato_pls = Contrato_cins 
						 AND Item_pls = Item_cins 
						 AND Serv_pls = Comp_cins 
						 AND Mes_pls = Mes_cins
                         WHERE Empresa_cins = {0}
	                     AND Obra_cins = '{1}'
	                     AND Prod_cins = {2}
	                     AND Contrato_cins = {3}
	                     AND Item_cins = '{4}'
	                     AND Comp_cins = '{5}'
	                     AND Ins_cins = '{6}'
	                     AND Mes_cins BETWEEN {7}
						 AND ((Coef_cins * Preco_cins) * Qdade_pls) <> 0",
            empresa, Replace(obra, "'", "''"), produto, contrato, Replace(item, "'", "''"), Replace(servico, "'", "''"), Replace(insumo, "'", "''"), stringPeriodo)

            ' The same filter text is used twice: inside the subquery that sums the whole period,
            ' and for the outer rows. Because the two sets match, each share is divided by the
            ' full period total.
            strSql.Append(String.Format("SELECT Mes_cins, ROUND(((Coef_cins * Preco_cins) * Qdade_pls) / (SELECT SUM((Coef_cins * Preco_cins) * Qdade_pls)
            {0} ) , 6) AS PercDistribuicao {1}", FiltroPadrao, FiltroPadrao))

            repSiPend.loadDefaultView(strSql.ToString)

            Return repSiPend.DefaultView

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Splits the period evenly over the months whose planned service quantity is above zero. Each
    ''' month gets 1 divided by the number of such months, so four months give 0.25 each.
    ''' </summary>
    Public Function RetornarPercentualSIProporcaoDistribuicaoLinearPorPeriodo(empresa As Int16, obra As String, produto As Integer, contrato As Integer,
       item As String, servico As String, insumo As String, stringPeriodo As String, valorADistribuir As Double) As UAUADODB.Recordset

        Dim FiltroPadrao As String
        Dim repSiPend As New SiPend

        Dim strSql As New StringBuilder

        Try

            FiltroPadrao = String.Format("FROM PlanServ
                        WHERE Empresa_pls = {0}
	                    AND Obra_pls = '{1}'
	                    AND Prod_pls = {2}
	                    AND Contrato_pls = {3}
	                    AND Item_pls = '{4}'
	                    AND Serv_pls = '{5}'
	                    AND Mes_pls BETWEEN {6}
                        AND Qdade_pls > 0 ",
            empresa, Replace(obra, "'", "''"), produto, contrato, Replace(item, "'", "''"), Replace(servico, "'", "''"), stringPeriodo)

            ' COUNT(*) OVER () counts every returned row, so all rows share the same divisor. The
            ' month column is named mes_cins, the same name the proportional method returns.
            strSql.Append(String.Format("SELECT Mes_pls AS mes_cins, CAST(1 AS DECIMAL(10, 6)) / COUNT(*) OVER () AS PercDistribuicao
            {0} ", FiltroPadrao))

            repSiPend.loadDefaultView(strSql.ToString)

            Return repSiPend.DefaultView

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Lists the SI rows linked to purchase-order items for one company, obra, order number and
    ''' linked insumo. Each row includes insumo transfer data and the planned-service description.
    ''' </summary>
    Public Function ConsultarSIsItemPedidoTransFinanceira(codigoEmpresa As Integer, codigoObra As String, codigoPedido As String, codigoInsumo As String) As CompIns

        Dim retorno As New CompIns

        Try

            With retorno
                .Query.AddResultColumn("Empresa_si")
                .Query.AddResultColumn("Contrato_si")
                .Query.AddResultColumn("Prod_si")
                .Query.AddResultColumn("Ins_si")
                .Query.AddResultColumn("Comp_si")
                .Query.AddResultColumn("PlMes_si")
                .Query.AddResultColumn("Item_si")
                .Query.AddResultColumn("Obra_si")
                .Query.AddResultColumn("Obra_ins")
                .Query.AddResultColumn("EmpTransF_ins")
                .Query.AddResultColumn("ObraTransF_ins")
                .Query.AddResultColumn("ProdTransF_ins")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Unid_ins")
                .Query.AddResultColumn("ContratoTransF_ins")
                .Query.AddResultColumn("CatIns_ins")
                .Query.AddResultColumn("G1G2_ins")
                .Query.AddResultColumn("Qtde_pedsi")
                .Query.AddResultColumn("NumPedido_pedsi")
                .Query.AddResultColumn("Descr_plt")
                ' Qdade_si and Preco_si are both grouping columns, so Total can be computed per
                ' group without an aggregate. Verba sums Preco_si over rows that match on every
                ' grouped column.
                .Query.AddResultExpression("SUM(Preco_si)", "Verba")
                .Query.AddResultExpression("(Qdade_si * Preco_si)", "Total")

                ' ItemPedSI is matched on all eight composition keys, with InsVinc_pedsi as the
                ' insumo. PlanTotal is matched only down to service, with no month or insumo.
                .Joins.Add("ItemPedSI", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItemPedSI").Empresa_cins.JoinColumn = "Empresa_pedsi"
                .Joins("ItemPedSI").Obra_cins.JoinColumn = "Obra_pedsi"
                .Joins("ItemPedSI").Contrato_cins.JoinColumn = "Contrato_pedsi"
                .Joins("ItemPedSI").Prod_cins.JoinColumn = "Produto_pedsi"
                .Joins("ItemPedSI").Item_cins.JoinColumn = "Item_pedsi"
                .Joins("ItemPedSI").Comp_cins.JoinColumn = "Servico_pedsi"
                .Joins("ItemPedSI").Mes_cins.JoinColumn = "PlMes_pedsi"
                .Joins("ItemPedSI").Ins_cins.JoinColumn = "InsVinc_pedsi"

                .Joins.Add("Insumos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Insumos").Empresa_cins.JoinColumn = "Empresa_ins"
                .Joins("Insumos").Obra_cins.JoinColumn = "Obra_ins"
                .Joins("Insumos").Ins_cins.JoinColumn = "Cod_ins"

                .Joins.Add("SiPend", JoinParameter.enumJoinType.InnerJoin)
                .Joins("SiPend").Empresa_cins.JoinColumn = "Empresa_si"
                .Joins("SiPend").Obra_cins.JoinColumn = "Obra_si"
                .Joins("SiPend").Contrato_cins.JoinColumn = "Contrato_si"
                .Joins("SiPend").Prod_cins.JoinColumn = "Prod_si"
                .Joins("SiPend").Item_cins.JoinColumn = "Item_si"
                .Joins("SiPend").Comp_cins.JoinColumn = "Comp_si"
                .Joins("SiPend").Mes_cins.JoinColumn = "PlMes_si"
                .Joins("SiPend").Ins_cins.JoinColumn = "Ins_si"

                .Joins.Add("PlanTotal", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PlanTotal").Empresa_cins.JoinColumn = "Empresa_plt"
                .Joins("PlanTotal").Obra_cins.JoinColumn = "Obra_plt"
                .Joins("PlanTotal").Contrato_cins.JoinColumn = "Contrato_plt"
                .Joins("PlanTotal").Prod_cins.JoinColumn = "Prod_plt"
                .Joins("PlanTotal").Item_cins.JoinColumn = "Item_plt"
                .Joins("PlanTotal").Comp_cins.JoinColumn = "Serv_plt"

                .Where.Empresa_cins.Value = codigoEmpresa
                .Where.Obra_cins.Value = codigoObra
                ' codigoPedido is passed as one string value to an IN comparison typed as integer,
                ' while codigoInsumo is compared for equality.
                .Query.AddWhereParemeter(WhereParameter.Conj.[And], "NumPedido_pedsi", SqlDbType.Int, WhereParameter.Operand.[In], codigoPedido)
                .Query.AddWhereParemeter(WhereParameter.Conj.[And], "Insumo_pedsi", SqlDbType.VarChar, WhereParameter.Operand.Equal, codigoInsumo)
                .Query.AddGroupBy("Empresa_si")
                .Query.AddGroupBy("Contrato_si")
                .Query.AddGroupBy("Prod_si")
                .Query.AddGroupBy("Ins_si")
                .Query.AddGroupBy("Comp_si")
                .Query.AddGroupBy("PlMes_si")
                .Query.AddGroupBy("Obra_si")
                .Query.AddGroupBy("Qdade_si")
                .Query.AddGroupBy("Preco_si")
                .Query.AddGroupBy("Item_si")
                .Query.AddGroupBy("Obra_ins")
                .Query.AddGroupBy("EmpTransF_ins")
                .Query.AddGroupBy("ObraTransF_ins")
                .Query.AddGroupBy("ProdTransF_ins")
                .Query.AddGroupBy("Descr_ins")
                .Query.AddGroupBy("Unid_ins")
                .Query.AddGroupBy("ContratoTransF_ins")
                .Query.AddGroupBy("CatIns_ins")
                .Query.AddGroupBy("G1G2_ins")
                .Query.AddGroupBy("Qtde_pedsi")
                .Query.AddGroupBy("NumPedido_pedsi")
                .Query.AddGroupBy("Descr_plt")
                .Query.Load("AND")

            End With

            Return retorno

        Catch ex As Exception

            Throw

        End Try

    End Function

#Region "Funções criadas para o Workflow de Realização"

    ''' <summary>
    ''' Recalculates Porc_si and PorcDesembolso_si for one company and obra, and optionally for one
    ''' insumo and one planned month. An empty codInsumo or mesPL drops that filter. Sucesso is set
    ''' only after the update runs; any error is rethrown, not reported in the result.
    ''' </summary>
    Public Function AtualizarPorcentSi(ByVal codEmpresa As Integer, ByVal codObra As String, Optional codInsumo As String = "", Optional mesPL As String = "") As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim strSql As String

        Dim connection As New SqlClientEntity
        Try

            ' The totals query is lowercased and wrapped in parentheses so it can be used as the
            ' derived table Tab. The UPDATE refers to its columns by lowercase names.
            strSql = "( " & MontarStringTotalSiPendPorEmpresaObra(codEmpresa, codObra, codInsumo, mesPL).ToLower() & " )"
            strSql = MontarUpdatePorcentSi(strSql)

            Using objSiPendente As New SiPend
                With objSiPendente
                    .ExecuteSql(strSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                End With
            End Using

            objResultado.Sucesso = True

            Return objResultado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Works like the overload above, but the totals come from
    ''' MontarStringTotalSiPendPorEmpresaObra called with the InsumosMeses text.
    ''' </summary>
    Public Function AtualizarPorcentSi(ByVal empresa As Integer, ByVal obra As String, ByVal InsumosMeses As String) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim strSql As String

        Dim connection As New SqlClientEntity
        Try

            strSql = "( " & MontarStringTotalSiPendPorEmpresaObra(empresa, obra, InsumosMeses).ToLower() & " )"
            strSql = MontarUpdatePorcentSi(strSql)

            Using objSiPendente As New SiPend
                With objSiPendente
                    .ExecuteSql(strSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                End With
            End Using

            objResultado.Sucesso = True

            Return objResultado

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Wraps a parenthesized totals query as Tab and builds an UPDATE that sets each SiPend row's
    ''' share within its company, obra, insumo and month group. If G1G2_ins is 1, Porc_si uses
    ''' quantity: Qdade 2 and 3 in a group totalling 5 give 0.4 and 0.6. Otherwise it uses value,
    ''' Qdade_si times Preco_si. PorcDesembolso_si always uses value.
    ''' </summary>
    Function MontarUpdatePorcentSi(strSql As String) As String
        Dim sb As New StringBuilder

        Try
            With sb
                .Append("UPDATE SiPend SET ")
                ' A zero total yields 0 instead of a division. NUMERIC(18,17) keeps one integer
                ' digit, which is enough for shares from 0 to 1.
                .AppendFormat("{0} = {1}, {2} = {3} ", "Porc_si", " CASE WHEN CAST(Tab.total AS Numeric(29,14)) = 0 THEN 0 ELSE CAST(CAST((CASE WHEN Tab.g1g2_ins = 1 THEN Qdade_si ELSE (Qdade_si * Preco_si) END) AS Numeric(18, 6)) / CAST(Tab.total AS Numeric(29,14)) AS NUMERIC(18,17)) END ",
                              "PorcDesembolso_si", " CASE WHEN Tab.totaldesembolso = 0 THEN 0 ELSE CAST(CAST((Qdade_si * Preco_si) AS Numeric(18, 6)) / (Tab.totaldesembolso) AS NUMERIC(18,17)) END")
                .Append(" FROM SiPend ")
                ' This is an inner join, so rows whose group is missing from Tab are not updated
                ' and keep their old percentages.
                .Append("  INNER JOIN " & strSql & " as Tab")
                .Append(" ON SiPend.Empresa_si = Tab.empresa_si ")
                .Append(" AND SiPend.Obra_si = Tab.obra_si ")
                .Append(" AND SiPend.Ins_si = Tab.ins_si ")
                .Append(" AND SiPend.PlMes_si = Tab.plmes_si ")
            End With

            Return sb.ToString

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns SELECT text, without running it, that totals SiPend per company, obra, insumo, month
    ''' and G1G2_ins. It gives total (summed quantity if G1G2_ins is 1, otherwise summed value) and
    ''' totaldesembolso (always summed value).
    ''' </summary>
    Public Function MontarStringTotalSiPendPorEmpresaObra(ByVal codEmpresa As Integer, ByVal codObra As String,
            Optional codInsumo As String = "", Optional mesPL As String = "") As String
        Dim SiPendente As New SiPend
        Dim strSql As New StringBuilder

        Try

            With strSql
                .Append(" SELECT empresa_si, obra_si, ins_si, plmes_si, g1g2_ins,")
                .Append("         (CASE WHEN Insumos.G1G2_ins = 1 THEN ")
                .Append("             SUM(Qdade_si) ")
                .Append("         Else ")
                .Append("             SUM(Qdade_si * Preco_si) ")
                .Append("         End ) AS total, ")
                .Append("         SUM(Qdade_si * Preco_si) AS totaldesembolso")
                .Append(" FROM SIPend WITH(NOLOCK)")
                .Append("   INNER JOIN Insumos WITH(NOLOCK)")
                .Append("   ON Empresa_si = Empresa_ins")
                .Append("   And Obra_si = Obra_ins")
                .Append("   And Ins_si = Cod_ins")
                .Append(" WHERE Empresa_si = " & codEmpresa)
                .Append("   AND Obra_si = '" & Replace(codObra, "'", "''") & "'")
                If codInsumo <> "" Then .Append("   AND Ins_si = '" & Replace(codInsumo, "'", "''") & "'")
                ' CDate throws if mesPL cannot be read as a date. The month is written as
                ' MM/dd/yyyy.
                If mesPL <> "" Then .Append("   AND PlMes_si = '" & Format(CDate(mesPL), "MM/dd/yyyy") & "'")
                .Append(" GROUP BY Empresa_si, Obra_si, Ins_si, PlMes_si, G1G2_ins ")
                ' Groups whose total rounds to zero or less are left out, so the UPDATE never
                ' divides by them and leaves their rows unchanged.
                .Append(" HAVING CAST((CASE WHEN G1G2_ins = 1 THEN SUM(Qdade_si) ELSE SUM(Qdade_si * Preco_si) END) AS Numeric(18,6)) > 0 ")
            End With

            Return strSql.ToString

        Catch ex As Exception

            Throw

        End Try

    End Function

#End Region

End Class
