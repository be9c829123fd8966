' Builds and, by default, runs the queries that list the items of material orders and of service
' orders for a set of company/site pairs, together with order, company, site and description
' columns. Both functions work the same way: each fills the Query and Joins of a repository
' entity, picks one filtering derived-table join from its optional arguments, adds WHERE
' conditions, and then either loads the data or returns the entity with the query only assembled.
' The Pedidos entity in each function is used only as a source of detached WHERE parameters for
' the joined order columns.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Partial Public Class GerItensPedidos

    ''' <summary>
    ''' Returns an ItensCot_temp entity whose rows are material order items. Blank optional strings
    ''' and a numeroPedido of -1 or less switch their filters off, so a call with only empresaObra
    ''' lists every item whose order has Tipo_ped = 8 in the listed company/site pairs.
    ''' </summary>
    Public Function ConsultarItensPedidoDeMaterialPorObra(empresaObra As String, Optional tipoPedido As String = "", Optional usuariosAprovacao As String = "", Optional periodoAprovacao As String = "", Optional numeroPedido As Integer = -1, Optional listaPedidosPendentes As String = "", Optional dataInicio As String = "", Optional dataFim As String = "", Optional retornaSqlParaFiltro As Boolean = False) As Repositorio.ItensCot_temp
        Try
            Dim itensPedidoMaterial As New ItensCot_temp
            Dim PedidosMaterial As New Pedidos
            Dim parametro As WhereParameter
            With itensPedidoMaterial

                .Query.AddResultExpression("ItensCot_temp.* ")
                ' The inner CONVERT with style 103 drops the time and the outer one turns the text
                ' back into a date, so a value at 14:30:05 gives midnight of the same day here and
                ' "14:30:05" in HoraAlt below.
                .Query.AddResultExpression("CONVERT(DATETIME,CONVERT(VARCHAR(10), DataAlt_temp, 103),103)", "DataAlt")
                .Query.AddResultExpression("CONVERT(varchar,DataAlt_temp,108)", "HoraAlt")
                .Query.AddResultExpression("CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103)", "DtPedido")
                .Query.AddResultExpression("CONVERT(varchar,DtPedido_Ped,108)", "HoraPedido")
                .Query.AddResultColumn("Tipo_ped")
                .Query.AddResultColumn("DtPedido_ped")
                .Query.AddResultColumn("Quem_ped")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Uf_obr")
                ' InsumosGeral is an inner join below, so items without a matching input are
                ' dropped rather than labelled; the COALESCE only covers a NULL description.
                .Query.AddResultExpression("COALESCE(InsumosGeral.Descr_ins, 'Registro não encontrado')", "Descr_ins")
                ' Rounded to two places, so 2.5 units at 4.333 give 10.83.
                .Query.AddResultExpression("ROUND((QtdeCot_temp * PrecoOrc_temp), 2)", "VlTotal")

                .Query.AddResultColumn("CasaDecQtde_Ped")
                .Query.AddResultColumn("CasaDecPreco_Ped")
                ' Each Joins entry names the entity's own column and sets the joined table's
                ' matching column; Pedidos is matched on company, site and order number together.
                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").Insumo_temp.JoinColumn = "Cod_ins"
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_temp.JoinColumn = "Codigo_emp"
                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").Obra_temp.JoinColumn = "Cod_obr"
                .Joins("Obras").Empresa_temp.JoinColumn = "Empresa_obr"
                ''JOIN para pegar aprovadores por usuário
                If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" Then
                    ' The GROUP BY keeps one row per approved item key, so several approval
                    ' records for the same item do not repeat it in the result. The company/site
                    ' restriction from empresaObra is applied inside this subquery, and
                    ' periodoAprovacao is appended straight after the date column, so it must
                    ' carry both the operator and its operand.
                    .Joins.Add("SELECT m.Empresa_ApPedM, m.Obra_ApPedM, m.Insumo_ApPedM, m.ItemPed_ApPedM, m.NumPedido_ApPedM FROM aprovacaopedMat AS m" &
                               " INNER JOIN (SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')) AS EmpObr    ON m.Empresa_ApPedM = empresa" &
                               "   AND m.Obra_ApPedM = obra WHERE DataAprov_ApPedM IS NOT NULL " & IIf(usuariosAprovacao <> "", "AND m.UsrAprov_ApPedM IN(" & usuariosAprovacao & ") ", "") &
                               IIf(periodoAprovacao <> "", " AND m.DataAprov_ApPedM " & periodoAprovacao, "") &
                               "GROUP BY m.Empresa_ApPedM, m.Obra_ApPedM, m.Insumo_ApPedM,m.ItemPed_ApPedM,m.NumPedido_ApPedM",
                               "AprovacaopedMat", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("AprovacaopedMat").Empresa_temp.JoinColumn = "Empresa_ApPedM"
                    .Joins("AprovacaopedMat").Obra_temp.JoinColumn = "Obra_ApPedM"
                    .Joins("AprovacaopedMat").Insumo_temp.JoinColumn = "Insumo_ApPedM"
                    .Joins("AprovacaopedMat").ItemPed_Temp.JoinColumn = "ItemPed_ApPedM"
                    .Joins("AprovacaopedMat").NumPedido_temp.JoinColumn = "NumPedido_ApPedM"
                End If
                ' When this join is added but the approval join is not, empresaObra is not used
                ' anywhere in the query; the pending-key list alone limits the company and site.
                If Trim(listaPedidosPendentes) <> "" Then
                    .Joins.Add("SELECT Empresa, obra,Pedido,ItemPedido   FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentes, "'", "''") & "', ',') GROUP BY Empresa, obra,Pedido,ItemPedido",
                               "PedidosPendentes", JoinParameter.enumJoinType.InnerJoin, True)

                    .Joins("PedidosPendentes").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_temp.JoinColumn = "obra"
                    .Joins("PedidosPendentes").Insumo_temp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_temp.JoinColumn = "Pedido"

                End If

                ' This is the only join that limits rows to empresaObra when no approval or
                ' pending filter is given. A periodoAprovacao holding only spaces passes the
                ' untrimmed test above and this trimmed test too, so both joins are added.
                If Trim(usuariosAprovacao) = "" And Trim(periodoAprovacao) = "" And Trim(listaPedidosPendentes) = "" Then
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')",
                               "EmpObras",
                               JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("EmpObras").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_temp.JoinColumn = "Obra"
                End If

                ' TearOff yields a detached parameter for the Pedidos column, which is then added
                ' to this entity's query so the condition applies to the joined Pedidos table;
                ' with UseParameter off, the value goes into the SQL text as a literal instead of
                ' a bound parameter.
                parametro = PedidosMaterial.Where.TearOff.Tipo_ped '========= tipo pedidos
                parametro.UseParameter = False
                parametro.Operator = WhereParameter.Operand.Equal
                parametro.Value = 8
                .Query.AddWhereParemeter(parametro)
                ' The range is applied only when both bounds are given; passing only dataInicio
                ' leaves the dates unfiltered.
                If dataInicio <> "" And dataFim <> "" Then
                    parametro = PedidosMaterial.Where.TearOff.DtPedido_ped
                    parametro.UseParameter = False
                    parametro.Operator = WhereParameter.Operand.GreaterOrEqual
                    parametro.Value = dataInicio
                    .Query.AddWhereParemeter(parametro)

                    parametro = PedidosMaterial.Where.TearOff.DtPedido_ped
                    parametro.UseParameter = False
                    parametro.Operator = WhereParameter.Operand.LessOrEqual
                    parametro.Value = dataFim
                    .Query.AddWhereParemeter(parametro)
                End If
                ' The default of -1 means "no filter", so order number 0 is still a valid value to
                ' filter on.
                If numeroPedido > -1 Then
                    .Where.NumPedido_temp.Value = numeroPedido
                    .Where.NumPedido_temp.UseParameter = False
                End If
                ' The pending-item filter also narrows the item rows by their own status columns,
                ' not just by the joined key list.
                If Trim(listaPedidosPendentes) <> "" Then
                    .Where.Cotacao_temp.Value = 0
                    .Where.Cotacao_temp.UseParameter = False
                    .Where.Excluido_temp.Value = 0
                    .Where.Excluido_temp.UseParameter = False
                    ' With the In operand the value is the literal list text, giving a condition
                    ' on the two stages 6 and 7.
                    .Where.Estagio_temp.Operator = WhereParameter.Operand._In
                    .Where.Estagio_temp.Value = "6, 7"
                    .Where.Estagio_temp.UseParameter = False
                    .Where.Cotada_temp.Operator = WhereParameter.Operand.Equal
                    .Where.Cotada_temp.Value = 2
                    .Where.Cotada_temp.UseParameter = False
                End If
                ' tipoPedido is a comma-separated list used in an IN condition, and it is combined
                ' by AND with the Tipo_ped = 8 condition above rather than replacing it.
                If Trim(tipoPedido) <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_ped", SqlDbType.Int, WhereParameter.Operand.IN_, tipoPedido)
                End If
                ' With retornaSqlParaFiltro set, nothing is read from the database and the
                ' returned entity carries only the assembled query.
                If Not retornaSqlParaFiltro Then
                    .Query.Load("AND")
                End If
            End With

            Return itensPedidoMaterial
        Catch ex As Exception
            ' Rethrowing with Throw alone keeps the original stack trace; no error is handled
            ' here.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Service-order counterpart of the material query, returning ItensCotServ_temp rows.
    ''' numeroPedido is the second optional argument here, not the fifth, so positional calls cannot
    ''' be shared between the two functions.
    ''' </summary>
    Public Function ConsultarItensPedidoDeServicoPorObra(empresaObra As String, Optional tipoPedido As String = "", Optional numeroPedido As Integer = -1, Optional usuariosAprovacao As String = "", Optional periodoAprovacao As String = "", Optional listaPedidosPendentes As String = "", Optional dataInicio As String = "", Optional dataFim As String = "", Optional retornaSqlParaFiltro As Boolean = False) As Repositorio.ItensCotServ_temp
        Try
            Dim itensPedidoServico As New ItensCotServ_temp
            Dim PedidosDeServico As New Pedidos
            Dim parametro As WhereParameter
            With itensPedidoServico
                .Query.AddResultExpression("ItensCotServ_temp.* ")
                ' Composicoes is a left join, so an item whose service no longer exists keeps its
                ' row and gets this label instead of a NULL description.
                .Query.AddResultColumn("COALESCE(descr_comp, 'Serviço Excluido')", "descr_comp")
                .Query.AddResultColumn("Tipo_ped")
                .Query.AddResultColumn("Quem_ped")
                .Query.AddResultColumn("DtPedido_ped")
                .Query.AddResultExpression("CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103)", "DtPedido")
                .Query.AddResultExpression("CONVERT(varchar,DtPedido_Ped,108)", "HoraPedido")
                .Query.AddResultExpression("ROUND((QtdeCot_Servtemp * PrecoOrc_Servtemp), 2)", "VlTotal")
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("CasaDecQtde_Ped")
                .Query.AddResultColumn("CasaDecPreco_Ped")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Uf_obr")
                ' Pedidos is a left join here, but the Tipo_ped = 8 condition below still removes
                ' rows with no matching order.
                .Joins.Add("Pedidos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Pedidos").Empresa_ServTemp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_ServTemp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_ServTemp.JoinColumn = "Cod_ped"
                .Joins.Add("Composicoes", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Composicoes").Serv_ServTemp.JoinColumn = "Cod_comp"
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_ServTemp.JoinColumn = "Codigo_emp"
                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").Obra_ServTemp.JoinColumn = "Cod_obr"
                .Joins("Obras").Empresa_ServTemp.JoinColumn = "Empresa_obr"
                ''JOIN para pegar aprovadores por usuário
                If Trim(usuariosAprovacao) <> "" Or periodoAprovacao <> "" Then
                    ' Service approvals are matched on company, site, service and order number,
                    ' without an item number, and are grouped to one row per key so repeated
                    ' approvals do not repeat items.
                    .Joins.Add("SELECT s.Empresa_ApPedS, s.Obra_ApPedS, s.Serv_ApPedS, s.NumPedido_ApPedS FROM aprovacaopedserv AS s" &
                               " INNER JOIN (SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')) AS EmpObr    ON s.Empresa_ApPedS = empresa" &
                               "   AND s.Obra_ApPedS = obra WHERE DataAprov_ApPedS IS NOT NULL " & IIf(usuariosAprovacao <> "", "AND s.UsrAprov_ApPedS IN(" & usuariosAprovacao & ") ", "") &
                               IIf(periodoAprovacao <> "", " AND s.DataAprov_ApPedS " & periodoAprovacao, "") &
                               "GROUP BY s.Empresa_ApPedS, s.Obra_ApPedS, s.Serv_ApPedS, s.NumPedido_ApPedS",
                               "AprovacaoPedServ", JoinParameter.enumJoinType.InnerJoin, True)
                    .Joins("AprovacaoPedServ").Empresa_ServTemp.JoinColumn = "Empresa_ApPedS"
                    .Joins("AprovacaoPedServ").Obra_ServTemp.JoinColumn = "Obra_ApPedS"
                    .Joins("AprovacaoPedServ").Serv_ServTemp.JoinColumn = "Serv_ApPedS"
                    .Joins("AprovacaoPedServ").NumPedido_ServTemp.JoinColumn = "NumPedido_ApPedS"
                End If
                If Trim(listaPedidosPendentes) <> "" Then
                    .Joins.Add("SELECT Empresa, obra,Pedido,ItemPedido   FROM dbo.fn_ListChaveAprovacaoPedido('" & Replace(listaPedidosPendentes, "'", "''") & "', ',') GROUP BY Empresa, obra,Pedido,ItemPedido",
                               "PedidosPendentes", JoinParameter.enumJoinType.InnerJoin, True)

                    .Joins("PedidosPendentes").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_ServTemp.JoinColumn = "obra"
                    ' The pending list's ItemPedido column is matched to the service code of the
                    ' item.
                    .Joins("PedidosPendentes").Serv_ServTemp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_ServTemp.JoinColumn = "Pedido"

                End If

                ' As in the material query, only this join applies empresaObra when neither
                ' approval nor pending filters are given.
                If Trim(usuariosAprovacao) = "" And Trim(periodoAprovacao) = "" And Trim(listaPedidosPendentes) = "" Then
                    .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')",
                               "EmpObras",
                               JoinParameter.enumJoinType.InnerJoin, True)

                    .Joins("EmpObras").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("EmpObras").Obra_ServTemp.JoinColumn = "Obra"
                End If

                ' Same detached Pedidos parameter as in the material query, so order type 8 is
                ' always required.
                parametro = PedidosDeServico.Where.TearOff.Tipo_ped '========= tipo pedidos
                parametro.UseParameter = False
                parametro.Operator = WhereParameter.Operand.Equal
                parametro.Value = 8
                .Query.AddWhereParemeter(parametro)
                ' Both bounds are needed; either one alone is ignored.
                If dataInicio <> "" And dataFim <> "" Then
                    parametro = PedidosDeServico.Where.TearOff.DtPedido_ped
                    parametro.UseParameter = False
                    parametro.Operator = WhereParameter.Operand.GreaterOrEqual
                    parametro.Value = dataInicio
                    .Query.AddWhereParemeter(parametro)

                    parametro = PedidosDeServico.Where.TearOff.DtPedido_ped
                    parametro.UseParameter = False
                    parametro.Operator = WhereParameter.Operand.LessOrEqual
                    parametro.Value = dataFim
                    .Query.AddWhereParemeter(parametro)
                End If
                ' Only values of 0 or more filter by order number.
                If numeroPedido > -1 Then
                    .Where.NumPedido_ServTemp.Value = numeroPedido
                    .Where.NumPedido_ServTemp.UseParameter = False
                End If
                If Trim(listaPedidosPendentes) <> "" Then
                    ' Service items keep a different pending rule from material items: any
                    ' non-null quotation and stage 7 only, instead of quotation 0 and stages 6 or
                    ' 7.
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
                End If
                ' The IN list is added alongside the fixed Tipo_ped = 8 condition, and a row has
                ' to satisfy both.
                If Trim(tipoPedido) <> "" Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tipo_ped", SqlDbType.Int, WhereParameter.Operand.IN_, tipoPedido)
                End If
                ' Loading is skipped on request, so the caller gets an unloaded entity holding the
                ' built query.
                If Not retornaSqlParaFiltro Then
                    .Query.Load("AND")
                End If
            End With

            Return itensPedidoServico
        Catch ex As Exception
            ' Rethrows unchanged, with the original stack trace kept.
            Throw
        End Try
    End Function

End Class
