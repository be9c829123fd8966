' Counts order items that pass fixed stage and status filters, grouped by company and project, by
' combining a material query on ItensCot_temp with a service query on ItensCotServ_temp. Each
' counting method builds both entity queries and joins them either to a list of pending keys or to
' a company/project list. It then generates both SQL texts, links them with UNION ALL and groups
' the union again, so each company/project gets one row. The public
' ContarPedidosPendentesAgrupadosPorObra checks the user's permission, resolves the user's
' company/project pairs when none are given, and builds the per-type key lists before calling the
' private counting query. The two APP methods reshape its result as a DataSet or as a single
' total.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Data.SqlClient

Partial Public Class GerItensPedidos

    ''' <summary>
    ''' Returns material and service totals per company and project in one ItensCot_temp loaded from
    ''' custom SQL; each source is grouped first and the outer query sums the groups. Example:
    ''' company 1, project 5 with 3 material items worth 100.00 and 2 service items worth 50.00
    ''' gives inner rows (3, 100.00) and (2, 50.00) and one outer row (5, 150.00).
    ''' </summary>
    Public Function ContarItensPedidosPendentesAgrupadoPorEmpresaObra(ByVal empresaObra As String, ByVal listaPedidosPendentesMat As String,
                                                                      ByVal listaPedidosPendentesServ As String) As ItensCot_temp
        Dim itensPedidos As New ItensCot_temp
        ' The service entity is used only to generate SQL text; its own results are never loaded.
        Dim itensPedidosServ As New ItensCotServ_temp
        ' Only supplies the Tipo_ped where-parameter below; it runs no query itself.
        Dim cpedidos As New Pedidos
        Dim wItem As WhereParameter
        Dim sql As New StringBuilder

        Try
            With itensPedidos
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Cod_obr")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultExpression("Count(*)", "QuantidadeTotal")
                ' Each line is rounded to two decimals before summing, so the total is a sum of
                ' rounded line values, not a rounded sum.
                .Query.AddResultExpression("Sum(ROUND((QtdeCot_temp * PrecoOrc_temp), 2))", "Total")
                .Query.AddGroupBy("Codigo_emp")
                .Query.AddGroupBy("Desc_emp")
                .Query.AddGroupBy("Cod_obr")
                .Query.AddGroupBy("Descr_obr")

                ' A non-empty key list restricts items to exactly those company, project, order
                ' and item combinations; only an empty string falls back to every item of the
                ' company/project pairs in empresaObra. The subquery's GROUP BY collapses
                ' duplicate keys, so a key listed twice does not double an item.
                If listaPedidosPendentesMat <> "" Then
                    ' Single quotes are doubled so the comma-separated list stays inside the SQL
                    ' string literal handed to the table function.
                    .Joins.Add("SELECT Empresa, obra,Pedido,ItemPedido   " &
                           "FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentesMat, "'", "''") & "', ',') " &
                           "GROUP BY Empresa, obra,Pedido,ItemPedido", "PedidosPendentes", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("PedidosPendentes").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_temp.JoinColumn = "obra"
                    .Joins("PedidosPendentes").Insumo_temp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_temp.JoinColumn = "Pedido"
                Else
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_temp.JoinColumn = "Obra"
                End If

                ' Inner joins drop any item whose company or project has no row in Empresas or
                ' Obras, since their descriptions are grouping columns.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_temp.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").Obra_temp.JoinColumn = "Cod_obr"
                .Joins("Obras").Empresa_temp.JoinColumn = "Empresa_obr"

                ' Needed because the Tipo_ped condition below is on a Pedidos column.
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"

                ' The condition is torn off a Pedidos where-clause and added to the item query, so
                ' it depends on the Pedidos join above.
                wItem = cpedidos.Where.TearOff.Tipo_ped
                wItem.UseParameter = False
                wItem.Operator = WhereParameter.Operand.Equal
                wItem.Value = 8
                .Query.AddWhereParemeter(wItem)

                ' Every filter sets UseParameter False, so its value is written into the generated
                ' SQL text, which is later run as plain text inside the union.
                .Where.Cotacao_temp.Value = 0
                .Where.Cotacao_temp.UseParameter = False

                .Where.Excluido_temp.Value = 0
                .Where.Excluido_temp.UseParameter = False

                .Where.Estagio_temp.Operator = WhereParameter.Operand.In
                ' The In operand takes the whole list as one string, giving a condition over
                ' stages 6 and 7.
                .Where.Estagio_temp.Value = "6, 7"
                .Where.Estagio_temp.UseParameter = False

                .Where.Cotada_temp.Operator = WhereParameter.Operand.Equal
                .Where.Cotada_temp.Value = 2
                .Where.Cotada_temp.UseParameter = False
            End With

            ' Differs from the material query: no Pedidos join or Tipo_ped filter,
            ' Cotacao_ServTemp must be non-null rather than 0, and only stage 7 is accepted.
            With itensPedidosServ
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Cod_obr")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultExpression("Count(*)", "QuantidadeTotal")
                .Query.AddResultExpression("Sum(ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2))", "Total")
                .Query.AddGroupBy("Codigo_emp")
                .Query.AddGroupBy("Desc_emp")
                .Query.AddGroupBy("Cod_obr")
                .Query.AddGroupBy("Descr_obr")

                ' Same key-list or company/project choice as for materials, but the item key is
                ' matched on Serv_ServTemp instead of Insumo_temp.
                If listaPedidosPendentesServ <> "" Then
                    .Joins.Add("SELECT Empresa, obra,Pedido,ItemPedido   " &
                           "FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentesServ, "'", "''") & "', ',') " &
                           "GROUP BY Empresa, obra,Pedido,ItemPedido", "PedidosPendentes", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("PedidosPendentes").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_ServTemp.JoinColumn = "obra"
                    .Joins("PedidosPendentes").Serv_ServTemp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_ServTemp.JoinColumn = "Pedido"
                Else
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_ServTemp.JoinColumn = "Obra"
                End If

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_ServTemp.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").Obra_ServTemp.JoinColumn = "Cod_obr"
                .Joins("Obras").Empresa_ServTemp.JoinColumn = "Empresa_obr"

                .Where.Cotacao_ServTemp.Operator = WhereParameter.Operand.IsNotNull
                .Where.Cotacao_ServTemp.UseParameter = False

                .Where.Excluido_Servtemp.Value = 0
                .Where.Excluido_Servtemp.UseParameter = False

                .Where.Estagio_ServTemp.Operator = WhereParameter.Operand.Equal
                .Where.Estagio_ServTemp.Value = 7
                .Where.Estagio_ServTemp.UseParameter = False

                .Where.Cotada_ServTemp.Operator = WhereParameter.Operand.Equal
                .Where.Cotada_ServTemp.Value = 2
                .Where.Cotada_ServTemp.UseParameter = False
            End With

            ' Both SELECTs list the same six columns in the same order, as UNION ALL requires; a
            ' company/project present in both sources arrives as two rows.
            sql.AppendLine(itensPedidos.Query.GenerateSQL("AND"))
            sql.AppendLine(" UNION ALL ")
            sql.AppendLine(itensPedidosServ.Query.GenerateSQL("AND"))

            Dim uniao As String = sql.ToString
            sql.Clear()
            ' The outer grouping merges those two rows by summing their counts and totals.
            sql.AppendLine("Select Codigo_emp, Desc_emp, Cod_obr, Descr_obr, Sum(QuantidadeTotal) As QuantidadeTotal, Sum(Total) As Total From (" & uniao & ") pedidos Group By Codigo_emp, Desc_emp,  Cod_obr, Descr_obr")

            ' The combined SQL is loaded into the material entity, so the returned object holds
            ' the aggregated columns rather than item rows.
            itensPedidos.loadDefaultView(sql.ToString)

            Return itensPedidos

        Catch ex As Exception
            ' Rethrows with the original stack trace; the Try adds no handling.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes no company/project filter, so the user's own pairs are looked up, and asks for both
    ''' order types with no order number. An empty list returns a DataSet with no tables rather than
    ''' one with an empty table.
    ''' </summary>
    Public Function ContarPedidosPendentesAgrupadosPorObraAPP(ByVal usuario As String, ByVal departamento As String, ByVal cargo As String) As DataSet
        Try
            Dim ds As New DataSet
            ' Declared as Object, so Count and the conversion argument are resolved at run time.
            Dim lista As Object = ContarPedidosPendentesAgrupadosPorObra(usuario, departamento, cargo, "", 0, 0)

            If lista.Count > 0 Then
                ds = New DataSetConverter().ListToDataSet(Of AgrupamentoEmpresaObraDTO)(lista)
            End If

            Return ds

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds up the per-project item counts; an empty list, including when the permission check
    ''' fails, gives 0.
    ''' </summary>
    Public Function ContarTotalPedidosPendentesAgrupadosPorObraAPP(ByVal usuario As String, ByVal departamento As String, ByVal cargo As String, ByVal empresaObras As String) As Integer
        Dim lista As List(Of AgrupamentoEmpresaObraDTO) = ContarPedidosPendentesAgrupadosPorObra(usuario, departamento, cargo, empresaObras, 0, 0)

        Return CInt(lista.Sum(Function(item) item.quantidade))
    End Function

    ''' <summary>
    ''' Returns an empty list when the permission check fails or no company/project pairs are found.
    ''' TipoPedido 0 counts both types, 1 only materials and 2 only services; NumeroPedido 0 means
    ''' no order filter.
    ''' </summary>
    Public Function ContarPedidosPendentesAgrupadosPorObra(ByVal usuario As String, ByVal departamento As String, ByVal cargo As String, ByVal empresaObras As String,
                                                           Optional ByVal TipoPedido As Integer = 0, Optional ByVal NumeroPedido As Long = 0) As List(Of AgrupamentoEmpresaObraDTO)
        Dim objObras As New GerObras
        Dim listaPedidosMat, listaPedidosServ As String
        Dim lista As New List(Of AgrupamentoEmpresaObraDTO)

        Try
            If ValidarPermissaoAprovacaoPedido(usuario) Then
                If String.IsNullOrEmpty(empresaObras) Then
                    ' Looked up only when the caller passes none; the result may still be empty,
                    ' which skips counting entirely.
                    empresaObras = objObras.ObterEmpresaObraConcatenadasDoUsuario(usuario)
                End If

                If Not String.IsNullOrEmpty(empresaObras) Then
                    ' Any TipoPedido other than 0, 1 or 2 sets both lists to a space.
                    If TipoPedido = 0 Or TipoPedido = 1 Then
                        ' If this returns an empty string, the material count falls back to every
                        ' item in empresaObras.
                        listaPedidosMat = MontarListaPedidosMaterialPendentesPorUsuario(usuario, empresaObras, departamento, cargo)
                    Else
                        ' A single space is not empty, so the counting query takes the key-list
                        ' join for this type instead of falling back to all items of the
                        ' company/project pairs. Example: TipoPedido 2 sets the material list to a
                        ' space and builds only the service list.
                        listaPedidosMat = " "
                    End If

                    If TipoPedido = 0 Or TipoPedido = 2 Then
                        listaPedidosServ = MontarListaPedidosServicoPendentesPorUsuario(usuario, empresaObras, departamento, cargo)
                    Else
                        listaPedidosServ = " "
                    End If

                    lista = ContarItensPedidosPendentesPorObraMob(empresaObras, listaPedidosMat, listaPedidosServ, NumeroPedido)
                End If
            End If

            Return lista

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike ContarItensPedidosPendentesAgrupadoPorEmpresaObra, each source emits one row per item
    ''' with its value and a constant 1. Only the outer query groups, so quantidade is a row count.
    ''' Example: two material rows and one service row for the same project give quantidade 3.
    ''' </summary>
    Private Function ContarItensPedidosPendentesPorObraMob(ByVal empresaObra As String, ByVal listaPedidosPendentesMat As String, ByVal listaPedidosPendentesServ As String,
                                                           Optional ByVal NumeroPedido As Long = 0) As List(Of AgrupamentoEmpresaObraDTO)
        Dim itensPedidos As New ItensCot_temp
        Dim itensPedidosServ As New ItensCotServ_temp
        Dim cpedidos As New Pedidos

        Try
            Dim wItem As WhereParameter
            Dim sql As String

            With itensPedidos
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Cod_obr")
                .Query.AddResultColumn("Descr_obr")
                ' Coalesce turns a null product into 0 without rounding; quantity 3 at 1.333 stays
                ' 3.999 here, while the service side rounds the same values to 4.00.
                .Query.AddResultExpression("Coalesce((QtdeCot_temp * PrecoOrc_temp),0)", "SomaTotal")
                .Query.AddResultExpression("1", "QtdeTotal")

                ' Here the fixed joins are added before the key-list join. The two Ifs below test
                ' the same string for not equal and equal, so exactly one of them adds a join.
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_temp.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").Obra_temp.JoinColumn = "Cod_obr"
                .Joins("Obras").Empresa_temp.JoinColumn = "Empresa_obr"

                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"

                If listaPedidosPendentesMat <> "" Then
                    .Joins.Add("SELECT Empresa, obra,Pedido,ItemPedido   " &
                           "FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentesMat, "'", "''") & "', ',') " &
                           "GROUP BY Empresa, obra,Pedido,ItemPedido", "PedidosPendentes", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("PedidosPendentes").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_temp.JoinColumn = "obra"
                    .Joins("PedidosPendentes").Insumo_temp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_temp.JoinColumn = "Pedido"
                End If

                If listaPedidosPendentesMat = "" Then
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_temp.JoinColumn = "Obra"
                End If

                wItem = cpedidos.Where.TearOff.Tipo_ped
                wItem.UseParameter = False
                wItem.Operator = WhereParameter.Operand.Equal
                wItem.Value = 8
                .Query.AddWhereParemeter(wItem)

                .Where.Cotacao_temp.Value = 0
                .Where.Cotacao_temp.UseParameter = False

                .Where.Excluido_temp.Value = 0
                .Where.Excluido_temp.UseParameter = False

                .Where.Estagio_temp.Operator = WhereParameter.Operand.In
                .Where.Estagio_temp.Value = "6, 7"
                .Where.Estagio_temp.UseParameter = False

                .Where.Cotada_temp.Operator = WhereParameter.Operand.Equal
                .Where.Cotada_temp.Value = 2
                .Where.Cotada_temp.UseParameter = False

                ' 0 leaves the order number unfiltered; any other value limits both sources to
                ' that order.
                If NumeroPedido <> 0 Then
                    .Where.NumPedido_temp.Operator = CType(1, WhereParameter.Operand)
                    .Where.NumPedido_temp.Value = NumeroPedido
                    .Where.NumPedido_temp.UseParameter = False
                End If
            End With

            With itensPedidosServ
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Cod_obr")
                .Query.AddResultColumn("Descr_obr")
                ' Only the price is coalesced; a null quantity leaves a null value, which SUM
                ' ignores, while the row still counts through QtdeTotal.
                .Query.AddResultExpression("ROUND((QtdeCot_ServTemp * coalesce(PrecoOrc_ServTemp,0)), 2)", "somaTotal")
                .Query.AddResultExpression("1", "QtdeTotal")

                If listaPedidosPendentesServ <> "" Then
                    .Joins.Add("SELECT Empresa, obra,Pedido,ItemPedido   " &
                           "FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentesServ, "'", "''") & "', ',') " &
                           "GROUP BY Empresa, obra,Pedido,ItemPedido", "PedidosPendentes", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("PedidosPendentes").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_ServTemp.JoinColumn = "obra"
                    .Joins("PedidosPendentes").Serv_ServTemp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_ServTemp.JoinColumn = "Pedido"
                End If

                If listaPedidosPendentesServ = "" Then
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_ServTemp.JoinColumn = "Obra"
                End If

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_ServTemp.JoinColumn = "Codigo_emp"

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").Obra_ServTemp.JoinColumn = "Cod_obr"
                .Joins("Obras").Empresa_ServTemp.JoinColumn = "Empresa_obr"

                .Where.Cotacao_ServTemp.Operator = WhereParameter.Operand.IsNotNull
                .Where.Cotacao_ServTemp.UseParameter = False

                .Where.Excluido_Servtemp.Value = 0
                .Where.Excluido_Servtemp.UseParameter = False

                .Where.Estagio_ServTemp.Operator = WhereParameter.Operand.Equal
                .Where.Estagio_ServTemp.Value = 7
                .Where.Estagio_ServTemp.UseParameter = False

                .Where.Cotada_ServTemp.Operator = WhereParameter.Operand.Equal
                .Where.Cotada_ServTemp.Value = 2
                .Where.Cotada_ServTemp.UseParameter = False

                If NumeroPedido <> 0 Then
                    .Where.NumPedido_ServTemp.Operator = CType(1, WhereParameter.Operand)
                    .Where.NumPedido_ServTemp.Value = NumeroPedido
                    .Where.NumPedido_ServTemp.UseParameter = False
                End If
            End With

            ' The alias quantidade is the field ContarTotalPedidosPendentesAgrupadosPorObraAPP
            ' sums. ROW_NUMBER is ordered only by company code, so projects of the same company
            ' are numbered in no fixed order.
            sql = "SELECT Codigo_emp as codEmpresa, Desc_emp as descricaoEmpresa, Cod_obr as codObra ,Descr_obr as DescricaoObra, SUM(SomaTotal) AS valor, SUM(QtdeTotal) as quantidade,ROW_NUMBER() OVER(ORDER BY Codigo_emp ) AS Row FROM("
            sql &= itensPedidos.Query.GenerateSQL("AND")
            sql &= " UNION ALL "
            sql &= itensPedidosServ.Query.GenerateSQL("AND")
            sql &= ") AS CONSULTA "
            sql &= " GROUP BY Codigo_emp, Desc_emp, Cod_obr, Descr_obr"

            ' A new Pedidos instance runs the text query; itensPedidos and itensPedidosServ only
            ' supply SQL.
            Return New Pedidos().ToList(Of AgrupamentoEmpresaObraDTO)(sql)

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
