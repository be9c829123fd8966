' Holds the GerCotacao queries and checks that link quote items to planning-linked order items,
' earliest delivery dates and pending planning approval requests. Some queries are built on DAL
' entity objects (ItensCot_temp and similar) by adding columns, joins, aggregates and where
' parameters before Query.Load. Others are raw SQL text built with String.Format, where string
' values have single quotes doubled before they are placed in a literal.
' VerificarCotacaoComSolicitacaoAprovPlPendente turns the rows from
' ConsultarCotacaoComSolicitacaoAprovPlPendente into a ResultadoExecucao. The two
' ValidarExistenciaDadosParaAlteracao methods chain the quote-level check and the item-level check
' into one result.
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Extencions
Imports Talledex.UAU.Comp.Extencions
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.DAL.WhereParameter

Partial Public Class GerCotacao

    ''' <summary>
    ''' Loads the ItemPedSI planning links for one quote item, matched on company, site, month,
    ''' item, service, product, contract and linked input. The filters are added to ItensCot before
    ''' Query.Load runs the query, so the rows are read back from ItensCot.
    ''' </summary>
    Public Function ConsultarInsumoItemParaCotacao(ByVal Empresa As Short, ByVal Obra As String, ByVal Produto As Integer, ByVal Contrato As Integer _
                                                 , ByVal Item As String, ByVal Servico As String, ByVal Insumo As String, ByVal Mes As String, Optional validaEstagioConfirmado As Boolean = True) As ItensCot_temp
        Dim ItensCot As New ItensCot_temp
        Try
            With ItensCot
                '<< Planejamento
                .Query.AddResultColumn("PlMes_pedsi")
                .Query.AddResultColumn("Insumo_pedsi")
                .Query.AddResultColumn("InsVinc_pedsi")
                .Query.AddResultColumn("Servico_pedsi")
                .Query.AddResultColumn("Item_pedsi")
                .Query.AddResultColumn("Contrato_pedsi")
                .Query.AddResultColumn("Produto_pedsi")
                .Query.AddResultColumn("NumPedido_pedsi")
                .Query.AddResultColumn("Num_ReqComp")
                '<<Tipo de Pedido
                .Query.AddResultExpression("CASE WHEN Num_ReqComp IS NOT NULL THEN 'REQUISICAO' ELSE 'PEDIDO' END", "TIPO_PEDIDO")

                ' The ItemPedSI join keys each map a column of ItensCot_temp to the ItemPedSI
                ' column named in JoinColumn. A quote item is linked on company, site, input,
                ' order item and order number.
                .Joins.Add("ItemPedSI", JoinParameter.enumJoinType.Left)
                .Joins("ItemPedSI").Empresa_temp.JoinColumn = "Empresa_pedsi"
                .Joins("ItemPedSI").Obra_temp.JoinColumn = "Obra_pedsi"
                .Joins("ItemPedSI").Insumo_temp.JoinColumn = "Insumo_pedsi"
                .Joins("ItemPedSI").ItemPed_Temp.JoinColumn = "ItemPed_pedsi"
                .Joins("ItemPedSI").NumPedido_temp.JoinColumn = "NumPedido_pedsi"

                ' RequisicaoCompra is joined only on company, site and order number, so
                ' Num_ReqComp depends on the order, not on the single item.
                .Joins.Add("RequisicaoCompra", JoinParameter.enumJoinType.Left)
                .Joins("RequisicaoCompra").Empresa_temp.JoinColumn = "Empresa_ReqComp"
                .Joins("RequisicaoCompra").Obra_temp.JoinColumn = "Obra_ReqComp"
                .Joins("RequisicaoCompra").NumPedido_temp.JoinColumn = "NumPed_ReqComp"

                .Where.Empresa_temp.Value = Empresa
                .Where.Obra_temp.Value = Obra
                ' Mes is passed as a string but sent as a DateTime parameter. It must therefore be
                ' in a form that converts to a date.
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "PLMes_pedsi", SqlDbType.DateTime, WhereParameter.Operand.IGUAL, Mes)
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "Item_pedsi", SqlDbType.VarChar, WhereParameter.Operand.IGUAL, Item)
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "Servico_pedsi", SqlDbType.VarChar, WhereParameter.Operand.IGUAL, Servico)
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "Produto_pedsi", SqlDbType.Int, WhereParameter.Operand.IGUAL, Produto)
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "Contrato_pedsi", SqlDbType.Int, WhereParameter.Operand.IGUAL, Contrato)
                .Query.AddWhereParemeter(WhereParameter.Conj.And, "InsVinc_pedsi", SqlDbType.VarChar, WhereParameter.Operand.IGUAL, Insumo)
                ' The stage filter is added only when validaEstagioConfirmado is False. With the
                ' default True, items in every stage are returned.
                If validaEstagioConfirmado = False Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.And, "Estagio_temp", SqlDbType.VarChar, WhereParameter.Operand.DIFERENTE, 5)
                End If

                .Query.Load("AND")
            End With
            Return ItensCot
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Does the same kind of lookup as ConsultarInsumoItemParaCotacao, but for a whole list of
    ''' planning entries in one query. It uses inner joins, so only quote items that have an
    ''' ItemPedSI link are returned.
    ''' </summary>
    Public Function ConsultarInsumoItemParaCotacaoPorLista(ByVal listaInsumosPl As List(Of Planejamento), ByVal somenteSiQtd As Boolean) As ItemPedSI
        Dim ItensPedSI As New ItemPedSI
        Dim query As New StringBuilder
        Try
            ' Each ItemPedSI row gets a key made of company, site, product, contract, item,
            ' service, linked input and month, joined by '|'. Numbers are converted with CONVERT
            ' and the month uses style 103 (dd/mm/yyyy), giving a key like
            ' 1|OB01|2|3|01|S1|I1|dd/mm/yyyy. The strings from MontarStringItensConcatenados are
            ' joined with ';' and passed to Fn_SplitForTable, and a row is kept only when its key
            ' equals one lista.item exactly. The builder's format has to match this expression
            ' character for character.
            query.AppendLine(String.Format("SELECT	PlMes_PedSi
                               ,Insumo_PedSi
                               ,InsVinc_PedSi
                               ,Servico_PedSi
                               ,Item_PedSi
                               ,Contrato_PedSi
                               ,Produto_PedSi
                               ,NumPedido_pedsi
                               ,Num_ReqComp
                               ,CASE
		                            WHEN Num_ReqComp IS NOT NULL THEN 'REQUISICAO'
		                            ELSE 'PEDIDO'
	                            END TIPO_PEDIDO
                               ,Empresa_PedSi
                               ,Obra_PedSi
                           FROM ItensCot_temp
                            INNER JOIN ItemPedSI
	                            ON ItensCot_Temp.Empresa_temp = ItemPedSI.Empresa_PedSi
		                            AND ItensCot_Temp.Obra_temp = ItemPedSI.Obra_PedSi
		                            AND ItensCot_Temp.Insumo_temp = ItemPedSI.Insumo_PedSi
		                            AND ItensCot_Temp.ItemPed_temp = ItemPedSI.ItemPed_PedSi
		                            AND ItensCot_Temp.NumPedido_temp = ItemPedSI.NumPedido_PedSi
                            LEFT JOIN RequisicaoCompra
	                            ON ItensCot_temp.Empresa_temp = Empresa_ReqComp
		                            AND ItensCot_temp.Obra_temp = Obra_ReqComp
		                            AND ItensCot_temp.NumPedido_temp = NumPed_ReqComp 
                           INNER JOIN Fn_SplitForTable('{0}', ';' ) AS lista
                        ON CONVERT(varchar, Empresa_PedSi, 103) + '|' + Obra_PedSi + '|' + CONVERT(varchar, Produto_pedsi , 103) + '|' + CONVERT(varchar, Contrato_pedsi , 103)
                           + '|' + Item_pedsi + '|' + Servico_pedsi + '|' + InsVinc_pedsi + '|' + CONVERT(varchar, PLMes_pedsi, 103) =  lista.item ", Replace(String.Join(";", New GerPlanejamento().MontarStringItensConcatenados(listaInsumosPl, GerPlanejamento.enmTipoAltPl.insumo, True)), "'", "''")))

            ' When somenteSiQtd is True, the extra inner join keeps only rows whose linked input
            ' is marked G1G2_ins = 1 in Insumos.
            If somenteSiQtd = True Then
                query.AppendLine(" INNER JOIN Insumos 
									ON Insumos.Empresa_ins = ItemPedSI.Empresa_PedSi
								   AND Insumos.Obra_ins = ItemPedSI.Obra_PedSi
								   AND Insumos.Cod_ins = ItemPedSI.InsVinc_pedsi
								   AND Insumos.G1G2_ins = 1
							   ")
            End If

            ' Quote items flagged as deleted are skipped, and rows come back ordered by planning
            ' month.
            query.AppendLine(" WHERE Excluido_Temp = 0
                            ORDER BY PlMes_pedsi ")

            ItensPedSI.loadDefaultView(query.ToString())
            Return ItensPedSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the earliest DtEntrega_temp among the quote items with the given company, quote
    ''' number and input code, read from the MINIMO aggregate aliased DataEntrega.
    ''' </summary>
    Public Function ConsultarMenorDataEntregaInsumoPorCotacaoSimples(ByVal codEmpresa As Int32, ByVal numCotacao As Int32, ByVal codInsumo As String) As Date
        Try
            Dim itensCot As New ItensCot_temp

            With itensCot
                .Aggregate.DtEntrega_temp.Function = AggregateParameter.Func.MINIMO
                .Aggregate.DtEntrega_temp.Alias = "DataEntrega"

                .Where.Empresa_temp.Value = codEmpresa
                .Where.Cotacao_temp.Value = numCotacao
                .Where.Insumo_temp.Value = codInsumo

                .Query.Load("AND")

                ' When there is no row or the minimum is DBNull, no Return runs. The function then
                ' ends with the default Date value (Date.MinValue), so callers can tell "no date"
                ' by comparing against it.
                If itensCot.RowCount > 0 AndAlso Not IsDBNull(itensCot.GetColumn("DataEntrega")) Then
                    Return CDate(itensCot.GetColumn("DataEntrega"))
                End If
            End With
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives the same earliest delivery date as ConsultarMenorDataEntregaInsumoPorCotacaoSimples,
    ''' but across every quote whose NumCotG_cot equals numCotacao. It reaches that through the
    ''' Cotacao join and takes no company filter, so it relies on the grouped number alone.
    ''' </summary>
    Public Function ConsultarMenorDataEntregaInsumoPorCotacaoAgrupada(ByVal numCotacao As Int32, ByVal codInsumo As String) As Date
        Try
            Dim itensCot As New ItensCot_temp
            Dim Cotacao As New Cotacao
            With itensCot
                .Aggregate.DtEntrega_temp.Function = AggregateParameter.Func.MINIMO
                .Aggregate.DtEntrega_temp.Alias = "DataEntrega"
                .Joins.Add("Cotacao", JoinParameter.enumJoinType.Inner)
                .Joins("Cotacao").Empresa_temp.JoinColumn = "Empresa_cot"
                .Joins("Cotacao").Cotacao_temp.JoinColumn = "Num_cot"
                ' A separate Cotacao object is used only to build a where parameter on a Cotacao
                ' column. That parameter is then attached to the ItensCot_temp query, which
                ' already joins Cotacao.
                Cotacao.Where.NumCotG_cot.Value = numCotacao
                .Query.AddWhereParemeter(Cotacao.Where.NumCotG_cot)
                .Where.Insumo_temp.Value = codInsumo

                .Query.Load("AND")

                If itensCot.RowCount > 0 AndAlso Not IsDBNull(itensCot.GetColumn("DataEntrega")) Then
                    Return CDate(itensCot.GetColumn("DataEntrega"))
                End If
            End With
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds approved, status-0 simulated items of one quote and simulation that have an open
    ''' (StatusAprovacao_sap = 0) planning approval request for the same supplier. GROUP BY
    ''' collapses these to at most one row per company, site, quote and simulation.
    ''' </summary>
    Public Function ConsultarCotacaoComSolicitacaoAprovPlPendente(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Int32, ByVal numSimulacao As Int16) As ItensSimuladosConf
        Dim query As New StringBuilder
        Dim items As New ItensSimuladosConf
        Try


            ' COALESCE makes quotes with a null Tipo_Cot count as type 0, so they are kept. Only
            ' quotes of type 4 are excluded.
            query.Append(String.Format("SELECT ItensSimuladosConf.Empresa_Simc, ItensSimuladosConf.Obra_Simc, ItensSimuladosConf.Cotacao_simc, ItensSimuladosConf.NumSimu_Simc FROM ItensSimuladosConf 
                         INNER JOIN Cotacao
	                         ON  Cotacao.Empresa_cot = ItensSimuladosConf.Empresa_Simc
	                         AND Cotacao.Num_cot = ItensSimuladosConf.Cotacao_Simc
                         INNER JOIN SimulacoesConf
	                         ON  SimulacoesConf.Numero_Smlc = ItensSimuladosConf.NumSimu_Simc
	                         AND SimulacoesConf.Numcot_Smlc = ItensSimuladosConf.Cotacao_simc
	                         AND SimulacoesConf.Empresa_Smlc = ItensSimuladosConf.Empresa_Simc
	                         AND SimulacoesConf.ObraCot_Smlc = ItensSimuladosConf.Obra_Simc
                         INNER JOIN SolicitacaoAprovacaoPlanejamento 
	                         ON  Empresa_sap = Empresa_Simc
	                         AND NumCot_sap = Cotacao_simc
	                         AND NumSimu_sap = NumSimu_Simc
	                         AND CodForn_sap = CodForn_Simc
                         WHERE ItensSimuladosConf.Empresa_Simc = {0}
	                         AND ItensSimuladosConf.Obra_Simc = '{1}'
	                         AND ItensSimuladosConf.Cotacao_simc = {2}
	                         AND ItensSimuladosConf.NumSimu_Simc = {3}
                             AND SolicitacaoAprovacaoPlanejamento.StatusAprovacao_sap = 0
	                         and ItensSimuladosConf.Aprovado_Simc = 1
                             AND ItensSimuladosConf.Status_simc = 0
                             AND COALESCE(Cotacao.Tipo_Cot, 0) <> 4
                         GROUP BY ItensSimuladosConf.Empresa_Simc, ItensSimuladosConf.Obra_Simc, ItensSimuladosConf.Cotacao_simc, ItensSimuladosConf.NumSimu_Simc", empresa, Replace(obra, "'", "''"), cotacao, numSimulacao))
            items.loadDefaultView(query.ToString())
            Return items
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Success starts as True and becomes False only when the pending-request query returns at
    ''' least one row. In that case two messages naming the quote number are added.
    ''' </summary>
    Public Function VerificarCotacaoComSolicitacaoAprovPlPendente(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Int32, ByVal numSimulacao As Int16) As ResultadoExecucao
        Dim items As New ItensSimuladosConf
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True
            items = ConsultarCotacaoComSolicitacaoAprovPlPendente(empresa, obra, cotacao, numSimulacao)
            If items.RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Não será possível gerar solicitação.")
                resultado.AddMensagem("Existe solicitação de aprovação de planejamento pendente para a cotação " & cotacao & ".")
            End If
            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects the InfoItemPedSI of every entry in ListaInfoVinculosItem and passes them, with the
    ''' link entries themselves, to GerPedidos.ValidarSaldoVerbaPedido for the given linked
    ''' contract.
    ''' </summary>
    Public Sub ValidarSaldoVinculoItensPedido(ByVal numContratoVinc As Integer)
        Try
            Dim _gerPedido As New GerPedidos
            Dim listaInfoItemPedSi As New List(Of ItemPedSIInfo)
            listaInfoItemPedSi = (From item As GerItensCotacao.InfoVinculoItensCot_temp In ListaInfoVinculosItem Select item.InfoItemPedSI).ToList
            ' An empty projection is passed as Nothing, not as an empty array. The order arguments
            ' are Nothing and False.
            _gerPedido.ValidarSaldoVerbaPedido(If(listaInfoItemPedSi.Count = 0, Nothing, listaInfoItemPedSi.ToArray), Nothing, False, numContratoVinc, ListaInfoVinculosItem.ToArray)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates a batch of quote items before their order data is changed. The quote-level check
    ''' runs first, and the item check runs only when it passes. An empty list skips both checks and
    ''' returns a fresh result.
    ''' </summary>
    Public Function ValidarExistenciaDadosParaAlteracaoItemPedido(ByVal itens As List(Of ItensCotacaoInfo), Optional ByVal CasasDecQtdeCot As Byte = 0) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim itensCot As New StringBuilder
        Try
            If itens.Count <> 0 Then

                'validação de cotação com solicitação de aprovação de planejamento pendente
                resultado = ValidarExistenciaDadosParaCotacao(itens.FirstOrDefault.Empresa_item, itens.FirstOrDefault.NumCot_item, itens.FirstOrDefault.CodForn_item, TipoValicacaoCotacao.Atualizacao)

                If resultado.Sucesso Then
                    resultado = ValidarExistenciaDadostemPedido(itens, enmEstagioItens.GerarCotacao, CasasDecQtdeCot)
                End If
            End If

            ' Success is recomputed from the message text. Any message added by either step marks
            ' the result as failed, whatever Sucesso the step left.
            resultado.Sucesso = resultado.Mensagem.Trim = ""
            Return resultado

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service-item counterpart of ValidarExistenciaDadosParaAlteracaoItemPedido. It runs the same
    ''' order of checks, but the item-level step is ValidarExistenciaDadostemPedidoDeServico.
    ''' </summary>
    Public Function ValidarExistenciaDadosParaAlteracaoItemPedidoServico(ByVal itens As List(Of ItensCotacaoServInfo), Optional ByVal CasasDecQtdeCot As Byte = 0) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim itensCot As New StringBuilder
        Try
            If itens.Count <> 0 Then

                'validação de cotação com solicitação de aprovação de planejamento pendente
                resultado = ValidarExistenciaDadosParaCotacao(itens.FirstOrDefault.Empresa_ItemServ, itens.FirstOrDefault.NumCot_ItemServ, itens.FirstOrDefault.CodForn_ItemServ, TipoValicacaoCotacao.Atualizacao)

                If resultado.Sucesso Then
                    resultado = ValidarExistenciaDadostemPedidoDeServico(itens, enmEstagioItens.GerarCotacao, CasasDecQtdeCot)
                End If
            End If

            ' An empty message means success. Any text from either validation step sets Sucesso to
            ' False.
            resultado.Sucesso = resultado.Mensagem.Trim = ""
            Return resultado

        Catch
            Throw
        End Try
    End Function


End Class
