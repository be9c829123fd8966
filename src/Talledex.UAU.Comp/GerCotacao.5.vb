' Runs the quotation manager's freight update and its read queries: supplier quotes switched to
' freight, transport records, conference records of quotation simulations, last purchase prices,
' and budget amounts tied up in orders and quotations. The freight update is a hand-built SQL
' UPDATE sent through ExecuteSql. The queries fill a repository object's Where, Joins and Query
' settings, call Query.Load, and are read through DefaultView. In the freight update and the
' transport query, a general quotation number above zero widens the scope from one company's
' quotation to every quotation under that general number. ConsultarVerbaEmPedidoECotacao calls
' ConsultarPedidosPelaSi, then prices and adds up each returned row.
Imports System.Text
Imports Talledex.UAU.Dominio
Imports Talledex.UAU.Dominio.Enumeradores
Imports CParam = Talledex.UAU.Comp.Parametros
Imports Repo = Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.WebServices.ComparadorDePrecos
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public Class GerCotacao
    ''' <summary>
    ''' Método que altera o tipo de frete da cotação para CIF.
    ''' </summary>
    ''' <param name="empresa">Empresa da cotação</param>
    ''' <param name="fornecedor">Fornecedor da cotação</param>
    ''' <param name="numCotacao">Número da cotação</param>
    ''' <param name="cotacaoGeral">Número da cotação geral, caso tenha</param>
    ''' <param name="condPagamento">Condição de pagamento</param>
    ''' <returns>Resultado da execução</returns>
    ''' <remarks>a mesma funcionalidade é aplicada na tela de cotação.</remarks>
    Public Function AlterarTipoFreteFOBParaCIFPorFornCot(empresa As Short, fornecedor As Integer, numCotacao As Integer, cotacaoGeral As Integer, condPagamento As String) As ResultadoExecucao
        ' The result only reports success; every failure leaves the method as an exception, so
        ' Sucesso is never set to False here.
        Dim resultadoExecucao As New ResultadoExecucao()


        Dim sql As New StringBuilder()
        Dim comentFornCot As New Repo.ComentFornCot()


        Try
            With sql
                ' The TemFrete_cfc <> 1 condition further down leaves rows that already have the
                ' flag untouched, so a second run of the same call updates nothing.
                .AppendLine("UPDATE ComentFornCot Set TemFrete_cfc = 1 ")
                .AppendLine("  FROM ComentFornCot ")
                ' The join to Cotacao is needed only so that NumCotG_cot, a Cotacao column, can be
                ' filtered when a general quotation number is given.
                .AppendLine("INNER JOIN Cotacao ")
                .AppendLine("   On Cotacao.Empresa_cot = ComentFornCot.Empresa_cfc ")
                .AppendLine("  And Cotacao.Num_cot     = ComentFornCot.NumCot_cfc ")
                .AppendLine($"WHERE CodForn_cfc     = {fornecedor} ")
                ' CLng turns the payment condition text into a number, so "12" becomes 12; text
                ' that is not numeric throws before any SQL runs.
                .AppendLine($"  And NumCondPgto_cfc = {CLng(condPagamento)} ")
                .AppendLine("   And TemFrete_cfc    <> 1 ")
                ' A value of 0 or less falls to the single-quotation branch. A positive value
                ' matches every quotation under that general number for this supplier and payment
                ' condition, without a company filter.
                If cotacaoGeral > 0 Then
                    .AppendLine($"  And NumCotG_cot = {cotacaoGeral} ")
                Else
                    .AppendLine($"  And NumCot_cfc  = {numCotacao} ")
                    .AppendLine($"  And Empresa_cfc = {empresa} ")
                End If
            End With

            ' No affected-row count is checked, so Sucesso becomes True even when no row matched.
            comentFornCot.ExecuteSql(sql.ToString())

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads the transport rows for a supplier and payment condition, with the same choice of scope
    ''' as the freight update above.
    ''' </summary>
    Public Function ConsultarTransporteCotacao(empresa As Short, fornecedor As Integer, numCotacao As Integer, cotacaoGeral As Integer, condPagamento As String) As Repo.Transporte
        Dim transporte As New Repo.Transporte

        Try
            With transporte
                ' The inner join pairs Empresa_Trans with Empresa_cot and Numcot_trans with
                ' Num_cot, which makes NumCotG_cot available for the filter below.
                .Joins.Add("cotacao", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("cotacao").Empresa_Trans.JoinColumn = "Empresa_cot"
                .Joins("cotacao").Numcot_trans.JoinColumn = "Num_cot"

                .Where.CodForn_trans.Value = fornecedor
                .Where.CondPag_trans.Value = condPagamento

                If cotacaoGeral > 0 Then
                    ' NumCotG_cot belongs to the joined Cotacao table, not to Transporte, so it is
                    ' added as an explicit where parameter instead of through .Where.
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "NumCotG_cot", SqlDbType.Int, DAL.WhereParameter.Operand.Igual_, cotacaoGeral)
                Else
                    .Where.Numcot_trans.Value = numCotacao
                    .Where.Empresa_Trans.Value = empresa
                End If

                ' The loaded object itself is returned; callers read the rows from its
                ' DefaultView.
                .Query.Load()
            End With

            Return transporte
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método para consultar se existem simulações conferidas ou pendentes de conferência.
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="codigoCotacao">Código da cotação.</param>
    ''' <returns>Retorna se existem simulações conferidas ou pendentes de conferência.</returns>
    Public Function ConsultarAprovacoesPorCotacao(codigoEmpresa As Integer, codigoCotacao As Integer) As Repo.SimulacoesConf

        Dim simulacoesConfObra As Repo.SimulacoesConf

        Try
            simulacoesConfObra = New Repo.SimulacoesConf()

            With simulacoesConfObra
                ' Only these three columns are selected, so callers can read only the obra, the
                ' user and the date of each conference.
                .Query.AddResultColumn("ObraCot_Smlc")
                .Query.AddResultColumn("UsrConf_Smlc")
                .Query.AddResultColumn("DataConf_Smlc")

                ' Filters on company and quotation number only, so every simulation of that
                ' quotation is returned whether or not it has been conferenced.
                .Where.Empresa_Smlc.Value = codigoEmpresa
                .Where.Numcot_Smlc.Value = codigoCotacao
                .Query.Load()
            End With

            Return simulacoesConfObra
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o preço pela última compra.
    ''' </summary>
    ''' <param name="CodEmpresa">Código da empresa</param>
    ''' <param name="CodInsumo">Código do insumo</param>
    ''' <returns>Retorna o preço do insumo na última compra</returns>
    Public Function ConsultarPrecoUltimaCompra(CodEmpresa As Long, CodInsumo As String) As Double
        Try
            Dim cabecalhoOrdemCompra As New Repo.OrdemCompra
            Dim itemOrdemCompra As New Repo.ItensOrdemCompra


            With cabecalhoOrdemCompra
                ' The grouping below includes both Preco_Ioc and DataGer_Ocp, so each group holds
                ' one price and one date and MIN/MAX return those values unchanged. The descending
                ' date order then puts the most recent order first. For example, a purchase at
                ' 10.0 on day 1 and one at 12.0 on day 5 give rows (12.0, day 5) and (10.0, day
                ' 1), and 12.0 is returned.
                .Query.AddResultExpression("MIN(Preco_Ioc)", "Preco_Ioc")
                .Query.AddResultExpression("MAX(DataGer_Ocp)", "DataGer_Ocp")
                .Query.AddResultColumn("NumeroOC_Ocp")

                .Joins.Add("ItensOrdemCompra", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("ItensOrdemCompra").NumeroOC_Ocp.JoinColumn = "NumeroOC_Ioc"
                .Joins("ItensOrdemCompra").Empresa_Ocp.JoinColumn = "Empresa_Ioc"
                .Joins("ItensOrdemCompra").Obra_Ocp.JoinColumn = "Obra_Ioc"

                ' Only the company is filtered, so purchases from every obra of that company are
                ' compared.
                .Where.Empresa_Ocp.Value = CodEmpresa
                .Where.Empresa_Ocp.Operator = DAL.WhereParameter.Operand.Igual_

                itemOrdemCompra.Where.CodInsumo_Ioc.Value = CodInsumo
                ' The insumo filter is built on a separate ItensOrdemCompra instance because the
                ' column belongs to the joined items table, and is then added to the header query.
                .Query.AddWhereParemeter(itemOrdemCompra.Where.CodInsumo_Ioc)

                .Query.AddGroupBy("CodInsumo_Ioc")
                .Query.AddGroupBy("Preco_Ioc")
                .Query.AddGroupBy("DataGer_Ocp")
                .Query.AddGroupBy("NumeroOC_Ocp")

                ' Only the date is ordered, so when two orders share the most recent date, which
                ' price comes first is not set by the query.
                .Query.AddOrderBy("DataGer_Ocp", DAL.WhereParameter.Dir.DESC)

                .Query.Load()
                ' With no matching purchase the method returns 0, which the caller cannot tell
                ' apart from a recorded price of zero.
                If .DefaultView.RecordCount > 0 Then
                    Return .DefaultView.Fields("Preco_Ioc").Value
                Else
                    Return 0
                End If
            End With
            
        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Consulta o preço do insumo pela última compra na obra da cotação.
    ''' </summary>
    ''' <param name="empresa">Codigo da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="insumo">Código do insumo</param>
    ''' <returns>Preço do Insumo</returns>
    Public Function ConsultarPrecoUltimaCompraPorObra(empresa As Integer, obra As String, insumo As String) As Double
        Try
            Dim cabecalhoOrdemCompra As New Repo.OrdemCompra
            Dim itemOrdemCompra As New Repo.ItensOrdemCompra
            Dim tabelaPreco As String

            With cabecalhoOrdemCompra
                .Query.AddResultExpression("MIN(Preco_Ioc)", "Preco_Ioc")
                .Query.AddResultExpression("MAX(DataGer_Ocp)", "DataGer_Ocp")
                .Query.AddResultColumn("NumeroOC_Ocp")

                .Joins.Add("ItensOrdemCompra", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("ItensOrdemCompra").NumeroOC_Ocp.JoinColumn = "NumeroOC_Ioc"
                .Joins("ItensOrdemCompra").Empresa_Ocp.JoinColumn = "Empresa_Ioc"
                .Joins("ItensOrdemCompra").Obra_Ocp.JoinColumn = "Obra_Ioc"

                ' This is the same query as ConsultarPrecoUltimaCompra with an extra filter on the
                ' obra, so only purchases made for that obra count.
                .Where.Empresa_Ocp.Value = empresa
                .Where.Obra_Ocp.Value = obra

                itemOrdemCompra.Where.CodInsumo_Ioc.Value = insumo
                ' As in the company-wide version, the insumo condition comes from an
                ' ItensOrdemCompra instance because it filters the joined table.
                .Query.AddWhereParemeter(itemOrdemCompra.Where.CodInsumo_Ioc)

                .Query.AddGroupBy("CodInsumo_Ioc")
                .Query.AddGroupBy("Preco_Ioc")
                .Query.AddGroupBy("DataGer_Ocp")
                .Query.AddGroupBy("NumeroOC_Ocp")

                .Query.AddOrderBy("DataGer_Ocp", DAL.WhereParameter.Dir.DESC)

                .Query.Load()
                ' The first row holds the newest purchase date because of the descending order,
                ' and 0 is returned when the obra never bought the insumo.
                If .DefaultView.RecordCount > 0 Then
                    Return .DefaultView.Fields("Preco_Ioc").Value
                Else
                    Return 0
                End If
            End With

        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds a DataTable whose shape depends on TipoConsulta. With 0 it has a single ValorVerba
    ''' column and one row holding the total. With any other value it has one row per priced item,
    ''' and no total row.
    ''' </summary>
    Public Function ConsultarVerbaEmPedidoECotacao(TipoConsulta As Byte, TipoUtilizaPL As Byte, Empresa As Integer, Obra As String, ProdutoPl As Integer,
                                                   ContratoPl As Integer, ItemPl As String, ServicoPl As String, InsumoPl As String, MesPl As String) As DataTable
        Try
            Dim ItemPedSI As Repo.ItemPedSI
            Dim GerPedidos As GerPedidos
            Dim dtPedCot As DataTable
            Dim Quantidade As Double, ParcialPedido As Double, ValorVerba As Double
            Dim PrecoPed As Double
            Dim PrecoItemPed As Double
            Dim VerbaTotal As Double
            GerPedidos = New GerPedidos

            dtPedCot = New DataTable()
            'TipoConsulta 0 é para listagem
            If TipoConsulta = 0 Then

                ' The listing shape has only this column, filled after the loop with the
                ' accumulated total.
                dtPedCot.Columns.Add("ValorVerba", GetType(System.Double))

            Else 'O tipo de consulta 1 é para pré-preenchimento de item vinculado a pedido

                ' Any TipoConsulta other than 0 reaches this branch, not only 1. The columns are
                ' added in the order that the Rows.Add calls in the loop depend on.
                dtPedCot.Columns.Add("ItemPed", GetType(System.Int32))

                dtPedCot.Columns.Add("NumPed", GetType(System.Int32))

                dtPedCot.Columns.Add("NumCot", GetType(System.Int32))

                dtPedCot.Columns.Add("ValorVinc", GetType(System.Double))

                dtPedCot.Columns.Add("InsPed", GetType(System.String))

                dtPedCot.Columns.Add("DescIns", GetType(System.String))

            End If

            ' Type 0 is passed so the detailed, grouped columns come back; the trailing 0 order
            ' number is ignored because the order filter applies only to type 1.
            ItemPedSI = ConsultarPedidosPelaSi(0, TipoUtilizaPL, Empresa, Obra, ProdutoPl, ContratoPl, ItemPl, ServicoPl, InsumoPl, MesPl, 0)
            Do Until ItemPedSI.DefaultView.EOF

                ' The query already excludes stage 5; this check also skips any row whose stage is
                ' above 5.
                If ItemPedSI.DefaultView.Fields("Estagio_temp").Value < 5 Then

                    ' A stage 4 row is priced through ConsultarPrecoEmFechamentoCompra using the
                    ' row's quotation and insumo, then multiplied by Qtde_pedsi. For example, a
                    ' price of 8.5 and a quantity of 10 add 85 to the total.
                    If ItemPedSI.DefaultView.Fields("Estagio_temp").Value = 4 Then
                        'quando estagio for aguardando, irá buscar valor da verba na tabela comentfornCot
                        PrecoPed = ConsultarPrecoEmFechamentoCompra(Empresa, Obra, ItemPedSI.DefaultView.Fields("Cotacao_temp").Value, ItemPedSI.DefaultView.Fields("Insumo_temp").Value)
                        ' The sum is computed in Decimal and stored back in the Double variable.
                        VerbaTotal = CDec(VerbaTotal) + CDec(PrecoPed * ItemPedSI.DefaultView.Fields("Qtde_pedsi").Value)
                        If TipoConsulta = 1 Then
                            ' Values follow the column order ItemPed, NumPed, NumCot, ValorVinc,
                            ' InsPed, DescIns.
                            dtPedCot.Rows.Add(ItemPedSI.DefaultView.Fields("ItemPed_pedsi").Value, ItemPedSI.DefaultView.Fields("NumPedido_pedsi").Value, ItemPedSI.DefaultView.Fields("Cotacao_temp").Value,
                                              CDec(PrecoPed * ItemPedSI.DefaultView.Fields("Qtde_pedsi").Value), ItemPedSI.DefaultView.Fields("Insumo_temp").Value, ItemPedSI.DefaultView.Fields("Descr_ins").Value)
                        End If

                    Else


                        ' Quantity here is this row's own Qtde_pedsi.
                        Quantidade = CDec(ItemPedSI.DefaultView.Fields("Qtde_pedsi").Value)

                        ' Rows with a stage below 4 are priced by company and insumo only, through
                        ' GerPedidos, with no quotation involved.
                        PrecoItemPed = GerPedidos.ConsultaPrecoItemDoPedido(Empresa, ItemPedSI.DefaultView.Fields("Insumo_temp").Value)
                        VerbaTotal = CDec(VerbaTotal) + CDec(Quantidade * PrecoItemPed)
                        ' These rows record 0 as NumCot because their price does not come from a
                        ' quotation.
                        If TipoConsulta = 1 Then
                            'se for preencher item vinculado a pedido da PO

                            dtPedCot.Rows.Add(ItemPedSI.DefaultView.Fields("ItemPed_pedsi").Value, ItemPedSI.DefaultView.Fields("NumPedido_pedsi").Value, 0,
                                CDec(Quantidade * PrecoItemPed), ItemPedSI.DefaultView.Fields("Insumo_temp").Value, ItemPedSI.DefaultView.Fields("Descr_ins").Value)
                        End If
                    End If
                End If
                ' Without advancing the cursor, EOF would never be reached and the loop would not
                ' end.
                ItemPedSI.DefaultView.MoveNext()
            Loop
            ' The total row exists only in the listing shape; the other shape returns only the
            ' per-item rows.
            If TipoConsulta = 0 Then
                dtPedCot.Rows.Add(VerbaTotal)
            End If
            Return dtPedCot
        Catch
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads the plan-linked order items (ItemPedSI) for one plan position, joined to temporary
    ''' quotation items and to orders. Type 0 returns detail rows and any other type returns a
    ''' summed quantity.
    ''' </summary>
    Public Function ConsultarPedidosPelaSi(TipoConsulta As Byte, TipoUtilizaPL As Byte, Empresa As Integer, Obra As String, ProdutoPl As Integer, ContratoPl As Integer,
                                           ItemPl As String, ServicoPl As String, InsumoPl As String, MesPl As String, NumPedido As Integer) As Repo.ItemPedSI
        Try
            Dim ItemPedSI As New Repo.ItemPedSI, Pedidos As New Repo.Pedidos, ItensCot_temp As New Repo.ItensCot_temp
            Dim sql As String

            With ItemPedSI
                ' Type 0 selects the detail columns and groups by all of them; any other type
                ' selects only SUM(Qtde_pedsi) under the alias Qtde_pedsi, with no grouping.
                If TipoConsulta = 0 Then
                    .Query.AddResultColumn("NumPedido_pedsi")
                    .Query.AddResultColumn("ItemPed_pedsi")
                    .Query.AddResultColumn("Qtde_pedsi")
                    .Query.AddResultColumn("Estagio_temp")
                    .Query.AddResultColumn("Cotacao_temp")
                    .Query.AddResultColumn("Insumo_temp")
                    .Query.AddResultColumn("Qtde_temp")
                    .Query.AddResultColumn("Descr_ins")
                    .Query.AddResultColumn("Tipo_ped")
                Else
                    .Query.AddResultColumn("SUM(Qtde_pedsi)", "Qtde_pedsi")
                End If

                ' The derived table merges insumo and service temporary quotation items; the
                ' service columns take the insumo column names of the first SELECT. Descr_ins
                ' therefore holds either an insumo or a composition description, and UNION drops
                ' rows that are exact duplicates.
                sql = " SELECT Empresa_temp, " +
                      "Obra_temp, " +
                      "Insumo_temp, " +
                      "NumPedido_temp, " +
                      "ItemPed_Temp, " +
                      "Estagio_temp, " +
                      "Cotacao_temp, " +
                      "Qtde_temp, " +
                      "InsumosGeral.Descr_ins " +
                      " FROM   ItensCot_temp " +
                      " INNER JOIN InsumosGeral " +
                      "     ON  Insumo_temp = Cod_ins " +
                      " UNION " +
                      " SELECT Empresa_ServTemp, " +
                      "Obra_ServTemp, " +
                      "Serv_ServTemp, " +
                      "NumPedido_ServTemp, " +
                      "ItemPed_ServTemp, " +
                      "Estagio_ServTemp, " +
                      "Cotacao_ServTemp, " +
                      "Qtde_ServTemp, " +
                      "Composicoes.Descr_comp " +
                      " FROM   ItensCotServ_temp " +
                      " INNER JOIN Composicoes " +
                      "     ON  Serv_ServTemp = Cod_comp "

                ' The derived table is joined under the alias ItensCot_temp on company, obra,
                ' insumo, order number and order item.
                .Joins.Add(sql, "ItensCot_temp", DAL.JoinParameter.enumJoinType.Inner, True)
                .Joins("ItensCot_temp").Empresa_pedsi.JoinColumn = "Empresa_temp"
                .Joins("ItensCot_temp").Obra_pedsi.JoinColumn = "Obra_temp"
                .Joins("ItensCot_temp").Insumo_pedsi.JoinColumn = "Insumo_temp"
                .Joins("ItensCot_temp").NumPedido_pedsi.JoinColumn = "NumPedido_temp"
                .Joins("ItensCot_temp").ItemPed_pedsi.JoinColumn = "ItemPed_Temp"
                ' The Pedidos join supplies Tipo_ped for the order type filter below.
                .Joins.Add("Pedidos", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("Pedidos").Empresa_pedsi.JoinColumn = "Empresa_ped"
                .Joins("Pedidos").Obra_pedsi.JoinColumn = "Obra_ped"
                .Joins("Pedidos").NumPedido_pedsi.JoinColumn = "Cod_ped"
                ' Every plan field is filtered by equality, so all of them must match the given
                ' plan position.
                .Where.Empresa_pedsi.Value = Empresa
                .Where.Empresa_pedsi.Operator = DAL.WhereParameter.Operand.Igual_

                .Where.Obra_pedsi.Value = Obra
                .Where.Obra_pedsi.Operator = DAL.WhereParameter.Operand.Igual_

                .Where.Produto_pedsi.Value = ProdutoPl
                .Where.Produto_pedsi.Operator = DAL.WhereParameter.Operand.Igual_

                .Where.Contrato_pedsi.Value = ContratoPl
                .Where.Contrato_pedsi.Operator = DAL.WhereParameter.Operand.Igual_

                .Where.Item_pedsi.Value = ItemPl
                .Where.Item_pedsi.Operator = DAL.WhereParameter.Operand.Igual_

                .Where.Servico_pedsi.Value = ServicoPl
                .Where.Servico_pedsi.Operator = DAL.WhereParameter.Operand.Igual_

                .Where.InsVinc_pedsi.Value = InsumoPl
                .Where.InsVinc_pedsi.Operator = DAL.WhereParameter.Operand.Igual_

                ' Only type 1 narrows the result to one order, through the NumPedido argument.
                If TipoConsulta = 1 Then
                    .Where.NumPedido_pedsi.Value = NumPedido
                    .Where.NumPedido_pedsi.Operator = DAL.WhereParameter.Operand.Igual_
                End If

                ' Tipo_ped must be one of 0, 1, 3 or 2 through an IN list.
                Pedidos.Where.Tipo_ped.Operator = DAL.WhereParameter.Operand.UsarIN_ 'soh para saber se é pedido transfcod
                Pedidos.Where.Tipo_ped.Value = "0,1,3,2"
                .Query.AddWhereParemeter(Pedidos.Where.Tipo_ped)

                ' Estagio_temp is a column of the derived table, so its condition is built on an
                ' ItensCot_temp instance and added to the query.
                ItensCot_temp.Where.Estagio_temp.Operator = DAL.WhereParameter.Operand.Diferente_
                ItensCot_temp.Where.Estagio_temp.Value = 5
                .Query.AddWhereParemeter(ItensCot_temp.Where.Estagio_temp)
                ' When TipoUtilizaPL is 0 only the given plan month matches; any other value
                ' matches months greater than MesPl.
                If TipoUtilizaPL = 0 Then
                    .Where.PlMes_pedsi.Value = MesPl
                    .Where.PlMes_pedsi.Operator = DAL.WhereParameter.Operand.Igual_
                Else
                    .Where.PlMes_pedsi.Value = MesPl
                    .Where.PlMes_pedsi.Operator = DAL.WhereParameter.Operand.Maior
                End If

                If TipoConsulta = 0 Then
                    .Query.AddGroupBy("NumPedido_pedsi")
                    .Query.AddGroupBy("ItemPed_pedsi")
                    .Query.AddGroupBy("Qtde_pedsi")
                    .Query.AddGroupBy("Estagio_temp")
                    .Query.AddGroupBy("Cotacao_temp")
                    .Query.AddGroupBy("Insumo_temp")
                    .Query.AddGroupBy("Qtde_temp")
                    .Query.AddGroupBy("Descr_ins")
                    .Query.AddGroupBy("Tipo_ped")
                End If

                ' Runs the query; callers walk the rows through DefaultView.
                .Query.Load()
            End With

            Return ItemPedSI
        Catch
            Throw
        End Try
    End Function

End Class
