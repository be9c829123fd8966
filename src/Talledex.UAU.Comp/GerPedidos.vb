' Answers questions about orders stored in the Pedidos table: whether an order type code belongs
' to a fixed set, what type a single order has, and which orders are linked to a given quotation.
' The type lookup builds a raw SQL string and loads it into a Pedidos repository. The two
' quotation lookups instead register inner joins and join conditions on a fresh Pedidos repository
' and then run its query once. They differ only in whether the order is reached through the item
' table ItensCot_temp or the service table ItensCotServ_temp. No state is shared between calls,
' because each method creates its own repository.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.CustomConverterTypes.CustomTypeConverters
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.DAL.OrderParameter
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.Repositorio
Imports System.Text

<ComClass()>
Partial Public Class GerPedidos
    Implements IDisposable

    Private disposedValue As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns True only when the code is one of the seven listed values; for example 14 gives True
    ''' and 3 gives False. CByte raises an OverflowException for any code outside 0 to 255, such as
    ''' -1 or 300, and the Catch rethrows it unchanged.
    ''' </summary>
    Public Function PedidoServico(ByVal tipoPedido As Integer) As Boolean
        Try
            Dim tiposPedido As Byte() = New Byte() {2, 11, 12, 13, 15, 16, 14}
            Return tiposPedido.Contains(CByte(tipoPedido))
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads Tipo_ped for the order identified by company, obra and order number, and returns -1
    ''' when no row matches.
    ''' </summary>
    Public Function ConsultarTipoDePedidoPorChave(ByVal codigoEmpresa As Short, ByVal codigoObra As String, ByVal codigoPedido As Integer) As Integer
        Dim query As StringBuilder = New StringBuilder
        Dim repoPedidos As Pedidos = New Pedidos
        Dim tipoPedido As Integer = -1
        Try
            query.AppendLine("SELECT Tipo_ped AS TipoPedido FROM Pedidos AS p ")
            query.AppendLine($" WHERE p.Empresa_ped = {codigoEmpresa} ")
            ' Doubling single quotes keeps the obra code inside the SQL literal, so D'01 is sent
            ' as 'D''01'. The company and order number are numeric types and are interpolated
            ' without quoting.
            query.AppendLine($" AND p.Obra_ped = '{Replace(codigoObra, "'", "''")}'")
            query.AppendLine($" AND p.cod_ped =  {codigoPedido} ")
            repoPedidos.loadDefaultView($"{query.ToString()}")
            ' With zero rows the -1 sentinel is returned. Otherwise the value comes from the row
            ' that the default view is positioned on.
            If repoPedidos.RowCount > 0 Then
                tipoPedido = CInt(repoPedidos.DefaultView.Fields("TipoPedido").Value)
            End If
            Return tipoPedido
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the loaded repository holding the orders whose item rows match codigoInsumo and
    ''' belong to the selected quotation.
    ''' </summary>
    Public Function ConsultarPedidosPorCotacaoInsumo(ByVal numeroCotacao As Integer,
                                              ByVal codigoInsumo As String,
                                              ByVal cotacaoGeral As Boolean,
                                              ByVal empresa As Short) As Pedidos
        Dim repo As Pedidos = New Pedidos
        Try
            With repo
                ' Maps the order key columns (company, obra, order number) onto the matching
                ' ItensCot_temp columns, so each order is paired with its own item rows.
                .Joins.Add("ItensCot_temp", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensCot_temp").Empresa_ped.JoinColumn = "Empresa_temp"
                .Joins("ItensCot_temp").Obra_ped.JoinColumn = "Obra_temp"
                .Joins("ItensCot_temp").Cod_ped.JoinColumn = "NumPedido_temp"
                With .Joins("ItensCot_temp")
                    ' The insumo filter is sent as a parameter rather than concatenated into the
                    ' SQL.
                    With .AddJoinCondition(repo.Joins("ItensCot_temp"), _ItensCot_temp.Parameters.Insumo_temp, WhereParameter.Operand.Equal_)
                        .UseParameter = True
                        .Value = codigoInsumo
                    End With
                End With
                .Joins.Add("Cotacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Cotacao").Empresa_ped.JoinColumn = "Empresa_cot"
                With .Joins("Cotacao")
                    ' For a general quotation (cotacaoGeral True) the company filter is skipped,
                    ' so quotations from any company with that NumCotG_cot can match. Otherwise
                    ' Empresa_cot must equal empresa.
                    If Not cotacaoGeral Then
                        With .AddJoinCondition(repo.Joins("Cotacao"), _Cotacao.Parameters.Empresa_cot, WhereParameter.Operand.Equal_)
                            .UseParameter = True
                            .Value = empresa
                        End With
                    End If
                    ' numeroCotacao is compared with NumCotG_cot for a general quotation and with
                    ' Num_cot in every other case.
                    If cotacaoGeral Then
                        With .AddJoinCondition(repo.Joins("Cotacao"), _Cotacao.Parameters.NumCotG_cot, WhereParameter.Operand.Equal_)
                            .UseParameter = True
                            .Value = numeroCotacao
                        End With
                    Else
                        With .AddJoinCondition(repo.Joins("Cotacao"), _Cotacao.Parameters.Num_cot, WhereParameter.Operand.Equal_)
                            .UseParameter = True
                            .Value = numeroCotacao
                        End With
                    End If
                    ' These conditions compare columns, not parameters. They require the item
                    ' row's company and quotation number to equal Empresa_cot and Num_cot, which
                    ' ties each item to the same quotation that the filters above selected.
                    With .AddJoinCondition(repo.Joins("ItensCot_temp"), _ItensCot_temp.Parameters.Empresa_temp, WhereParameter.Operand.Equal_)
                        .UseParameter = False
                        .JoinColumn = "Empresa_cot"
                    End With
                    With .AddJoinCondition(repo.Joins("ItensCot_temp"), _ItensCot_temp.Parameters.Cotacao_temp, WhereParameter.Operand.Equal_)
                        .UseParameter = False
                        .JoinColumn = "Num_cot"
                    End With
                End With
                ' The query runs only here, after every join and condition has been registered.
                ' Conditions added after this call do not affect the rows already loaded.
                .Query.Load("AND")
            End With
            Return repo
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Mirrors ConsultarPedidosPorCotacaoInsumo, but goes through ItensCotServ_temp. Here
    ''' codigoInsumo is matched against Serv_ServTemp instead of an insumo column.
    ''' </summary>
    Public Function ConsultarPedidosPorCotacaoServico(ByVal numeroCotacao As Integer,
                                              ByVal codigoInsumo As String,
                                              ByVal cotacaoGeral As Boolean,
                                              ByVal empresa As Short) As Pedidos
        Dim repo As Pedidos = New Pedidos
        Try
            With repo
                .Joins.Add("ItensCotServ_temp", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensCotServ_temp").Empresa_ped.JoinColumn = "Empresa_ServTemp"
                .Joins("ItensCotServ_temp").Obra_ped.JoinColumn = "Obra_ServTemp"
                .Joins("ItensCotServ_temp").Cod_ped.JoinColumn = "NumPedido_ServTemp"
                ' Only order lines with the requested service code can pair an order with the
                ' quotation.
                With .Joins("ItensCotServ_temp")
                    With .AddJoinCondition(repo.Joins("ItensCotServ_temp"), _ItensCotServ_temp.Parameters.Serv_ServTemp, WhereParameter.Operand.Equal_)
                        .UseParameter = True
                        .Value = codigoInsumo
                    End With
                End With
                .Joins.Add("Cotacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Cotacao").Empresa_ped.JoinColumn = "Empresa_cot"
                With .Joins("Cotacao")
                    If Not cotacaoGeral Then
                        With .AddJoinCondition(repo.Joins("Cotacao"), _Cotacao.Parameters.Empresa_cot, WhereParameter.Operand.Equal_)
                            .UseParameter = True
                            .Value = empresa
                        End With
                    End If
                    If cotacaoGeral Then
                        With .AddJoinCondition(repo.Joins("Cotacao"), _Cotacao.Parameters.NumCotG_cot, WhereParameter.Operand.Equal_)
                            .UseParameter = True
                            .Value = numeroCotacao
                        End With
                    Else
                        With .AddJoinCondition(repo.Joins("Cotacao"), _Cotacao.Parameters.Num_cot, WhereParameter.Operand.Equal_)
                            .UseParameter = True
                            .Value = numeroCotacao
                        End With
                    End If
                    ' These column-to-column conditions link each service row's company and
                    ' quotation number to Empresa_cot and Num_cot, the same way the item version
                    ' does.
                    With .AddJoinCondition(repo.Joins("ItensCotServ_temp"), _ItensCotServ_temp.Parameters.Empresa_ServTemp, WhereParameter.Operand.Equal_)
                        .UseParameter = False
                        .JoinColumn = "Empresa_cot"
                    End With
                    With .AddJoinCondition(repo.Joins("ItensCotServ_temp"), _ItensCotServ_temp.Parameters.Cotacao_ServTemp, WhereParameter.Operand.Equal_)
                        .UseParameter = False
                        .JoinColumn = "Num_cot"
                    End With
                End With
                ' Runs the assembled query once, after all joins and conditions are in place, and
                ' fills the repository that is returned to the caller.
                .Query.Load("AND")
            End With
            Return repo
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
