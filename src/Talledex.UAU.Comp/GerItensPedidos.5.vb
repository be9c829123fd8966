' Counts and lists purchase-order items that are waiting for approval, for the mobile screens. The
' two count methods build a COUNT(1) query over the material or service quotation-item table. Each
' joins that table to Pedidos, optionally joins the keys returned by
' dbo.fn_ListChaveAprovacaoPedido for a comma-separated list, and applies stage, quotation and
' optional date filters. The list methods hand SQL building to
' MontarConsultaItensPedidosPendentesLista. One overload loads DTOs, trims them with
' FiltroItensPedidos and sorts them by Row, and the mobile method wraps that list in a DataSet.
' The other overload of the same name returns the raw recordset.
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores

Partial Public Class GerItensPedidos

#Region "Pedidos  Pendentes Aprovação Mobile"

    ''' <summary>
    ''' Counts material items for the pending-approval screen with the same joins and filters that
    ''' narrow the listing, so the count is built from the optional category, type and date
    ''' arguments as well as the key list.
    ''' </summary>
    Public Function ConsultarQtdeRegistrosPedidosMaterialPendentesPorLista(ByVal listaPedidosPendentes As String,
                                                                           Optional dataInicioPedido As String = "",
                                                                           Optional dataFimPedido As String = "",
                                                                           Optional categoriaInsumo As String = "",
                                                                           Optional tipoPedido As String = "") As Integer
        Try
            Dim _ItensCot As New Repositorio.ItensCot_temp
            Dim _Pedidos As New Repositorio.Pedidos
            Dim param As DAL.WhereParameter

            With _ItensCot
                ' The single aggregate column is aliased QtdeRegistros and read back by that name
                ' after loading, so both places must change together.
                .Query.AddResultColumn("Count(1)", "QtdeRegistros")
                'Join com a tabela de pedidos/cotação
                .Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Items link to their order by company, construction site and order number; as an
                ' inner join, an item with no order row is not counted.
                .Joins("Pedidos").Empresa_temp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_temp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_temp.JoinColumn = "Cod_ped"


                'Join com a consulta de pedidos pendentes
                If Trim(listaPedidosPendentes) <> "" Then
                    ' The list is embedded as a SQL string literal with every single quote
                    ' doubled. A blank or whitespace-only list skips this join entirely. GROUP BY
                    ' collapses repeated keys, so a key listed twice does not duplicate item rows.
                    .Joins.Add($"SELECT Empresa, obra,Pedido,ItemPedido   FROM dbo.fn_ListChaveAprovacaoPedido('{listaPedidosPendentes.Replace("'", "''")}', ',') GROUP BY Empresa, obra,Pedido,ItemPedido", "PedidosPendentes", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                    .Joins("PedidosPendentes").Empresa_temp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_temp.JoinColumn = "obra"
                    ' The pending key's ItemPedido is matched against the item's input code,
                    ' Insumo_temp.
                    .Joins("PedidosPendentes").Insumo_temp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_temp.JoinColumn = "Pedido"
                End If

                'Aplicação de filtros
                .Where.Cotacao_temp.Value = 0
                ' Deleted items (Excluido_temp other than 0) are left out of the count.
                .Where.Excluido_temp.Value = 0
                .Where.Estagio_temp.Operator = DAL.WhereParameter.Operand.Contains
                ' The & operator builds the string "6, 7", which the Contains operator uses as the
                ' set of accepted stages.
                .Where.Estagio_temp.Value = 6 & ", " & 7
                ' Items with a Cotada value above 2 are left out.
                .Where.Cotada_temp.Operator = DAL.WhereParameter.Operand.Less_Than_Or_Equal
                .Where.Cotada_temp.Value = 2

                ' The type arrives as text but is bound as an Int parameter, so a non-numeric
                ' value fails when the query runs.
                If tipoPedido <> "" Then
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Tipo_ped", SqlDbType.Int, DAL.WhereParameter.Operand.Equal, tipoPedido)
                End If

                If Trim(categoriaInsumo) <> "" Then
                    .Where.Categ_temp.Value = categoriaInsumo
                End If

                'Filtro de data do Pedido                
                If dataInicioPedido <> "" And dataFimPedido <> "" Then
                    ' The date filter applies only when both bounds are given; with just one, no
                    ' date condition is added. TearOff gives a standalone DtPedido_ped condition
                    ' from the Pedidos repository, which is added to the item query so it filters
                    ' on the joined order date.
                    param = _Pedidos.Where.TearOff.DtPedido_ped
                    param.UseParameter = False
                    param.Operator = DAL.WhereParameter.Operand.Greater_Than_Or_Equal
                    param.Value = dataInicioPedido
                    _ItensCot.Query.AddWhereParemeter(param)

                    ' TearOff is called again rather than reusing param, which has already been
                    ' added with the lower bound.
                    param = _Pedidos.Where.TearOff.DtPedido_ped
                    param.UseParameter = False
                    param.Operator = DAL.WhereParameter.Operand.Less_Than_Or_Equal
                    param.Value = dataFimPedido
                    _ItensCot.Query.AddWhereParemeter(param)
                End If

                ' Load combines every condition set above with AND and runs the query.
                .Query.Load(DAL.WhereParameter.Conj.AND_)
            End With

            ' The count query returns one row, so this reads that row's aggregate value.
            Return CInt(_ItensCot.GetColumn("QtdeRegistros"))

        Catch ex As Exception
            ' Rethrows with the original stack trace; nothing is wrapped or logged.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Counts service items for the same screen. There are no category or type filters, and pending
    ''' keys match on the service code, Serv_ServTemp.
    ''' </summary>
    Public Function ConsultarQtdeRegistrosPedidosServicoPendentesPorLista(ByVal listaPedidosPendentes As String,
                                                                           Optional dataInicioPedido As String = "",
                                                                           Optional dataFimPedido As String = "") As Integer
        Try
            Dim _ItensCotServ As New Repositorio.ItensCotServ_temp
            Dim _Pedidos As New Repositorio.Pedidos
            Dim param As DAL.WhereParameter

            With _ItensCotServ
                .Query.AddResultColumn("Count(1)", "QtdeRegistros")
                'Join com a tabela de pedidos/cotação
                .Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pedidos").Empresa_ServTemp.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_ServTemp.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_ServTemp.JoinColumn = "Cod_ped"


                'Join com a consulta de pedidos pendentes
                If Trim(listaPedidosPendentes) <> "" Then
                    .Joins.Add($"SELECT Empresa, obra,Pedido,ItemPedido   FROM dbo.fn_ListChaveAprovacaoPedido('{listaPedidosPendentes.Replace("'", "''")}', ',') GROUP BY Empresa, obra,Pedido,ItemPedido", "PedidosPendentes", DAL.JoinParameter.enumJoinType.LeftJoin, True)
                    .Joins("PedidosPendentes").Empresa_ServTemp.JoinColumn = "Empresa"
                    .Joins("PedidosPendentes").Obra_ServTemp.JoinColumn = "obra"
                    .Joins("PedidosPendentes").Serv_ServTemp.JoinColumn = "ItemPedido"
                    .Joins("PedidosPendentes").NumPedido_ServTemp.JoinColumn = "Pedido"
                End If

                'Aplicação de filtros
                .Where.Cotacao_ServTemp.Operator = DAL.WhereParameter.Operand.IsNullOrEqual
                ' With IsNullOrEqual, items whose quotation is null count as well as those equal
                ' to 0.
                .Where.Cotacao_ServTemp.Value = 0
                .Where.Excluido_Servtemp.Value = 0
                ' Unlike the material count, every stage up to 7 is accepted, not only 6 and 7.
                .Where.Estagio_ServTemp.Operator = DAL.WhereParameter.Operand.Less_Than_Or_Equal
                .Where.Estagio_ServTemp.Value = 7

                .Where.Cotada_ServTemp.Operator = DAL.WhereParameter.Operand.Less_Than_Or_Equal
                .Where.Cotada_ServTemp.Value = 2

                'Filtro de data do Pedido
                If dataInicioPedido <> "" And dataFimPedido <> "" Then
                    param = _Pedidos.Where.TearOff.DtPedido_ped
                    param.UseParameter = False
                    param.Operator = DAL.WhereParameter.Operand.Greater_Than_Or_Equal
                    param.Value = dataInicioPedido
                    _ItensCotServ.Query.AddWhereParemeter(param)

                    param = _Pedidos.Where.TearOff.DtPedido_ped
                    param.UseParameter = False
                    param.Operator = DAL.WhereParameter.Operand.Less_Than_Or_Equal
                    param.Value = dataFimPedido
                    _ItensCotServ.Query.AddWhereParemeter(param)
                End If

                .Query.Load(DAL.WhereParameter.Conj.AND_)
            End With

            Return CInt(_ItensCotServ.GetColumn("QtdeRegistros"))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Mobile entry point. It passes an empty user, and when the filtered list is empty it returns
    ''' a DataSet with no tables instead of converting an empty list.
    ''' </summary>
    Public Function ConsultarItensPedidosPendentesMob(ByVal empresaObra As String,
                                                      ByVal listaPedidosPendentesMat As String,
                                                      ByVal listaPedidosPendentesServ As String,
                                                      ByVal limit As Integer,
                                                      ByVal whereClausule As String) As DataSet

        Dim _listItensPedidosPendentes As New List(Of ItensPedidosDTO)
        Dim _ds As New DataSet
        _listItensPedidosPendentes = ConsultarItensPedidosPendentesLista(empresaObra, listaPedidosPendentesMat, listaPedidosPendentesServ, limit, whereClausule, "")
        If _listItensPedidosPendentes.Count > 0 Then
            _ds = New DataSetConverter().ListToDataSet(Of ItensPedidosDTO)(_listItensPedidosPendentes)
        End If
        Return _ds
    End Function
    ''' <summary>
    ''' Builds the pending query, optionally appends a condition, maps the rows to DTOs, keeps at
    ''' most what FiltroItensPedidos allows for limit, and orders the result by Row.
    ''' </summary>
    Public Function ConsultarItensPedidosPendentesLista(ByVal empresaObra As String,
                                                        ByVal listaPedidosPendentesMat As String,
                                                        ByVal listaPedidosPendentesServ As String,
                                                        ByVal limit As Integer,
                                                        ByVal whereClausule As String,
                                                        ByVal usuario As String) As List(Of ItensPedidosDTO)
        Dim _listItensPedidos As New List(Of ItensPedidosDTO)
        Try
            Dim _sql As String = MontarConsultaItensPedidosPendentesLista(empresaObra, listaPedidosPendentesMat, listaPedidosPendentesServ,
                                                                          EnTipoConsultaAprovacao.Pendentes, usuario)

            ' whereClausule is appended as written, after a line break and a WHERE keyword, at the
            ' end of the built query.
            If whereClausule <> String.Empty Then
                _sql = String.Format("{0} {1} WHERE {2}", _sql, vbCrLf, whereClausule)
            End If


            ' Each result row is mapped onto an ItensPedidosDTO, so the query's column aliases
            ' must match the DTO's properties.
            _listItensPedidos = New Repositorio.Cotacao().ToList(Of ItensPedidosDTO)(_sql)

            If _listItensPedidos.Count > 0 Then
                ' The filter receives the loaded list and the limit, and ItensPedidosValidos is
                ' read only after FiltraItensPedidos has run.
                Dim _filtro As New FiltroItensPedidos(_listItensPedidos, limit)
                _filtro.FiltraItensPedidos()
                _listItensPedidos = _filtro.ItensPedidosValidos
                ' Disposed only after its result list has been taken.
                _filtro.Dispose()
                If _listItensPedidos.Count > 0 Then
                    ' Sorting is skipped when the filter left nothing.
                    _listItensPedidos = _listItensPedidos.OrderBy(Function(item) item.Row).ToList()
                End If
            End If

            Return _listItensPedidos

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Consultar Itens Pedidos Pendentes
    ''' </summary>
    ''' <param name="empresaObra">Empresa/Obra </param>
    ''' <param name="listaPedidosPendentesMat">Id dos Pedidos Material Pendentes</param>
    ''' <param name="listaPedidosPendentesServ">Id dos Pedidos Serviço Pendentes</param>
    ''' <param name="tipoConsulta">Tipo da Consulta (Pendentes, Aprovados, Reprovados)</param>
    ''' <param name="usuario">Usuário Logado</param>
    ''' <param name="departamento">Departamento do Usuário Logado</param>
    ''' <param name="cargo">Cargo do Usuário Logado</param>
    ''' <param name="numPedido">Número do Pedido</param>
    Public Function ConsultarItensPedidosPendentesLista(ByVal empresaObra As String,
                                                      ByVal listaPedidosPendentesMat As String,
                                                      ByVal listaPedidosPendentesServ As String,
                                                      Optional tipoConsulta As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes,
                                                      Optional usuario As String = "",
                                                      Optional departamento As String = "",
                                                      Optional cargo As String = "",
                                                      Optional numPedido As Integer = 0,
                                                      Optional diasAprovacao As Integer = -1,
                                                      Optional tipoPedido As EnTipoPedido = EnTipoPedido.Material_Servico) As UAUADODB.Recordset
        ' Overload that returns the query result as a recordset, with no DTO mapping, filtering or
        ' limit. Each optional argument is passed unchanged to the query builder.
        Dim _Pedi As New Repositorio.Pedidos
        Try

            With _Pedi
                Dim _sql As String = MontarConsultaItensPedidosPendentesLista(empresaObra, listaPedidosPendentesMat, listaPedidosPendentesServ,
                                                                              tipoConsulta, usuario, departamento, cargo, numPedido, diasAprovacao, tipoPedido)

                ' LoadSqlRecordset runs the built SQL as is, so the order of rows is whatever that
                ' SQL produces.
                Return .LoadSqlRecordset(_sql)
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
