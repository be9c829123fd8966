' Supports reusing service quantities that were ordered but never quoted. One query measures, for
' each order item of a quotation and its latest approved purchase order, how much of the
' proportional quoted quantity was discarded. Discarded means neither received nor in stock, less
' what was already reused, and optional order and item filters narrow that query. Helper methods
' build in-memory link records between order items and purchase-order lines, fetching each line
' number with one query per item. ReaproveitarQuantidadePedidoDeServicoNaoCotada drives the write
' path inside the thread's transaction: it validates the quotation, adjusts the origin orders,
' inserts one new service order per origin order with its links and an internal comment, and
' commits only after every order is inserted.
Imports System.DateTime
Imports System
Imports System.Text.RegularExpressions

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Comp.Suprimentos
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Utils

Partial Public Class GerItensSimuladosConf


#Region "Métodos Compra Direta de Serviço"

    ''' <summary>
    ''' Returns the ItensCotServ_temp repository loaded with one row per order item whose discarded
    ''' quantity is positive, for the given company, project, quotation and purchase order. A pedido
    ''' of 0 and an empty insumo mean no filter on that column.
    ''' </summary>
    Public Function ConsultarItensCompraDeServicoComQtdeDescartada(empresa As Short, obra As String, cotacao As Integer, ordemCompra As Integer, Optional insumo As String = "", Optional pedido As Integer = 0) As ItensCotServ_temp
		Dim ItensCotServ_temp = New Repositorio.ItensCotServ_temp
		
		Dim sb As New StringBuilder
		
		Try
			
            ' The inner query joins each non-excluded temp service item to its order (only the
            ' listed Tipo_ped values) and to its simulated-confirmed line. CROSS APPLY keeps only
            ' items that have a matching purchase order for the same supplier whose Origem_Ocp is
            ' not 6, takes the highest-numbered one, and applies only when Aprovado_SimcServ is 2.
            ' PercPropItemPedido is the item's share of all non-excluded quantities for that
            ' service. Example: 30 of 100 gives 0.3. With 200 quoted, 50 received, no stock and 10
            ' reused, that is 60 - 15 - 10 = 35, so the row is kept. Apostrophes in obra are
            ' doubled.
            sb.Append(String.Format("SELECT Tab.Empresa, Tab.Obra, Tab.Cotacao, Tab.OrdemCompra, Tab.Pedido, Tab.ItemPedido, Tab.Insumo, Tab.QtdeCasasDec, Tab.PrecoCasaDec, Tab.QtdePedido,
                                (Tab.QtdeCotacao * Tab.PercPropItemPedido) AS QtdeCotacao,
                                (Tab.QtdeEntrada * Tab.PercPropItemPedido) AS QtdeEntrada,
                                Tab.QtdeEstoque,
                                Tab.PercPropItemPedido,
                                ISNULL(CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEntrada) > 0 THEN 
       			                        CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEstoque) = 0 THEN
				                        ISNULL(Tab.QtdeCotacao * Tab.PercPropItemPedido, 0) - (Tab.PercPropItemPedido * Tab.QtdeEntrada)
			                        ELSE
				                        0
			                        END
		                        ELSE 
    	                        CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEstoque) = 0 AND  Tab.OrdemCompra > 0 THEN
				                        ISNULL(Tab.QtdeCotacao * Tab.PercPropItemPedido, 0)
			                        ELSE
				                        0
			                        END
	                        END, 0) - ISNULL(QuantidadeReaproveitada, 0) AS QtdeDescartada, 
                                ISNULL(QuantidadeReaproveitada, 0) AS QuantidadeReaproveitada
                        FROM   (SELECT ItensCotServ_temp.Empresa_ServTemp AS Empresa,
                                        ItensCotServ_temp.Obra_ServTemp AS Obra,
                                        ItensCotServ_temp.Cotacao_ServTemp AS Cotacao,
                                        OrdemCompra.NumeroOC_Ocp AS OrdemCompra,
                                        ItensCotServ_temp.NumPedido_ServTemp AS Pedido,
                                        ItensCotServ_temp.ItemPed_ServTemp AS ItemPedido,
                                        ItensCotServ_temp.Serv_ServTemp AS Insumo,
                                        ItensCotServ_temp.Qtde_ServTemp AS QtdePedido,
                                        ItensSimuladosConfServ.QtdeSimu_SimcServ AS QtdeCotacao,
                                        Pedidos.CasaDecQtde_Ped AS QtdeCasasDec,
                                        Pedidos.CasaDecPreco_Ped AS PrecoCasaDec,
                                        ISNULL((SELECT SUM(Qtde_ent) AS Qtde_ent
                                                FROM   Entrada
                                                WHERE  Empresa_ent = Empresa_SimcServ
                                                        AND Obra_ent = obra_SimcServ
                                                        AND NumCot_ent = Cotacao_SimcServ
                                                        AND Ins_ent = Serv_SimcServ
                                                        AND NumOC_ent = NumeroOC_Ocp), 0) AS QtdeEntrada,
                                        Qtde_ServTemp / ISNULL((SELECT SUM(Qtde_ServTemp) AS QtdeSolicit_item
					                                                        FROM ItensCotServ_temp
					                                                        WHERE Empresa_ServTemp = ItensSimuladosConfServ.Empresa_SimcServ
					                                                        AND Obra_ServTemp = ItensSimuladosConfServ.Obra_SimcServ
					                                                        AND Cotacao_ServTemp = ItensSimuladosConfServ.Cotacao_SimcServ
					                                                        AND Serv_ServTemp = ItensSimuladosConfServ.Serv_SimcServ
					                                                        AND ItensCotServ_temp.Excluido_ServTemp = 0), 0)  AS PercPropItemPedido,
                                        ISNULL((SELECT SUM(Qtde_Est) AS Qtde_est
                                                FROM   Festoque
                                                WHERE  Empresa_est = Empresa_SimcServ
                                                AND Obra_Est = Obra_SimcServ
                                                AND NumCot_Est = Cotacao_SimcServ
                                                AND Ins_Est = Serv_SimcServ
                                                AND Status_Est = 1
                                                AND NumOC_Est = NumeroOC_Ocp), 0) AS QtdeEstoque,
                                        (SELECT SUM(ict.Qtde_ServTemp) AS QtdeCot_temp
                                         FROM  ItensReaproveitamentoOC
                                         INNER JOIN ItensCotServ_temp ict
                                         ON  ict.Obra_ServTemp = ItensReaproveitamentoOC.Obra_iroc
                                         AND ict.Empresa_ServTemp = ItensReaproveitamentoOC.Empresa_iroc
                                         AND ict.Serv_ServTemp = ItensReaproveitamentoOC.CodInsumo_iroc
                                         AND ict.NumPedido_ServTemp = ItensReaproveitamentoOC.NumPedido_iroc
                                         AND ict.ItemPed_ServTemp = ItensReaproveitamentoOC.ItemPed_iroc
                                       WHERE  ict.Empresa_ServTemp = ItensCotServ_temp.Empresa_ServTemp 
                                         AND ict.Obra_ServTemp = ItensCotServ_temp.Obra_ServTemp
                                         AND ItensReaproveitamentoOC.NumeroOC_iroc = ordemCompra.NumeroOC_Ocp
                                         AND ItensReaproveitamentoOC.CodInsumo_iroc = ItensCotServ_temp.Serv_ServTemp
                                         AND ItensReaproveitamentoOC.NumPedidoOrigem_iroc = ItensCotServ_temp.NumPedido_ServTemp) AS QuantidadeReaproveitada
                                FROM ItensCotServ_temp
                                INNER JOIN Pedidos
                                ON  ItensCotServ_temp.Empresa_ServTemp = Pedidos.Empresa_ped
                                AND ItensCotServ_temp.Obra_ServTemp = Pedidos.Obra_ped
                                AND ItensCotServ_temp.NumPedido_ServTemp = Pedidos.cod_ped
                                AND Pedidos.Tipo_ped IN (2, 11, 12, 13, 15, 16)
                                INNER JOIN ItensSimuladosConfServ
                                ON  ItensCotServ_temp.Empresa_ServTemp = ItensSimuladosConfServ.Empresa_SimcServ
                                AND ItensCotServ_temp.Obra_ServTemp = ItensSimuladosConfServ.Obra_SimcServ
                                AND ItensCotServ_temp.Cotacao_ServTemp = ItensSimuladosConfServ.Cotacao_SimcServ
                                AND ItensCotServ_temp.Serv_ServTemp = ItensSimuladosConfServ.Serv_SimcServ
                                AND ItensCotServ_temp.Excluido_ServTemp = 0
                     CROSS APPLY (SELECT TOP 1 OrdemCompra.NumeroOC_Ocp 
                                    FROM OrdemCompra
                                    WHERE  ItensCotServ_temp.Empresa_ServTemp = OrdemCompra.Empresa_Ocp
                                    AND ItensCotServ_temp.Obra_ServTemp = OrdemCompra.Obra_Ocp
                                    AND ItensCotServ_temp.Cotacao_ServTemp = OrdemCompra.NumCot_Ocp
                                    AND  OrdemCompra.CodForn_Ocp = ItensSimuladosConfServ.CodForn_SimcServ
                                    AND OrdemCompra.Origem_Ocp <> 6
					                AND ItensSimuladosConfServ.Aprovado_SimcServ = 2
					                ORDER BY NumeroOC_Ocp DESC) AS OrdemCompra
                                GROUP BY Empresa_ServTemp, Obra_ServTemp, Cotacao_ServTemp, NumeroOc_Ocp, NumPedido_ServTemp, ItemPed_ServTemp, Serv_ServTemp, Qtde_ServTemp,
                                        QtdeSimu_SimcServ, CasaDecQtde_Ped, CasaDecPreco_Ped, Empresa_simcServ, Obra_simcServ, Cotacao_simcServ, Serv_SimcServ) AS Tab
                        WHERE Tab.Empresa = {0}
                        AND Tab.Obra = '{1}'
                        AND Tab.Cotacao = {2}
                        AND Tab.OrdemCompra = {3}
                        AND (ISNULL(CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEntrada) > 0 THEN 
			                        CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEstoque) = 0 THEN
				                        ISNULL(Tab.QtdeCotacao * Tab.PercPropItemPedido, 0) - (Tab.PercPropItemPedido * Tab.QtdeEntrada)
			                        ELSE
    			                        0
			                        END
			                        ELSE  
			                        CASE WHEN (Tab.PercPropItemPedido * Tab.QtdeEstoque) = 0 AND  Tab.OrdemCompra > 0 THEN
					                        ISNULL(Tab.QtdeCotacao * Tab.PercPropItemPedido, 0)
				                        ELSE
					                        0
				                        END
			                        END, 0) - ISNULL(QuantidadeReaproveitada, 0) > 0)", empresa, Replace(obra, "'", "''"), cotacao, ordemCompra))

			' Each filter is appended after the closing parenthesis of the WHERE condition, so it
			' begins with AND and joins that condition.
			If Not 0.Equals(pedido) Then
				sb.Append(String.Format(" AND Tab.Pedido = {0} ", pedido))
			End If

			' The insumo text is turned into a SQL IN list by MontarListaInsumosSql. For example,
			' "A1, B2" becomes 'A1','B2'.
			If Not insumo.Equals(String.Empty) Then
				sb.Append(String.Format(" AND Tab.Insumo IN ({0}) ", MontarListaInsumosSql(insumo)))
			End If

			' CarregarConsulta runs the finished SQL text on the repository, and the same instance
			' is returned with the result rows.
			ItensCotServ_temp.CarregarConsulta(sb.ToString())
			
			Return ItensCotServ_temp

		Catch ex As Exception
			Throw
		End Try
		
	End Function
	
	''' <summary>
	''' Normalises the insumo filter into a comma-separated list of quoted SQL literals, accepting
	''' either raw codes or an already-quoted list.
	''' </summary>
	Private Function MontarListaInsumosSql(insumo As String) As String
		' The pattern matches only a list in which every entry is single-quoted and has any inner
		' apostrophe doubled, with optional spaces around the commas. Such input is passed through
		' unchanged, so it is not quoted twice.
		If Regex.IsMatch(insumo, "^\s*'(?:[^']|'')*'(?:\s*,\s*'(?:[^']|'')*')*\s*$") Then
			Return insumo
		End If
		' Otherwise the text is split on each comma, and each part is trimmed, has its apostrophes
		' doubled and is wrapped in quotes. For example, "X, O'K" becomes 'X','O''K'. Empty parts
		' such as "A,,B" produce an empty literal ''.
		Return String.Join(",", insumo.Split(","c).Select(Function(i) "'" & Replace(i.Trim(), "'", "''") & "'"))
	End Function
	
	''' <summary>
	''' Builds, without saving anything, one ItensReaproveitamentoOCInfo per material order item,
	''' tying the item and its origin order to the given purchase order. An empty itensPedido yields
	''' an empty list.
	''' </summary>
	Public Function MontarListaVinculoReaproveitamentoPedidosCompra(empresa As Short, obra As String, cotacao As Integer, ordemCompra As Integer, itensPedido As List(Of ItensCot_tempInfo)) As List(Of ItensReaproveitamentoOCInfo)
		Dim lstItenReaproveitado As New List(Of Repositorio.ItensReaproveitamentoOCInfo)
		Dim ItensReaproveitamentoOCInfo As Repositorio.ItensReaproveitamentoOCInfo
		
		Try
			
			' Company, project and purchase order come from the parameters. Only the item number,
			' item code and origin order number vary per item.
			For Each item In itensPedido
				ItensReaproveitamentoOCInfo = New Repositorio.ItensReaproveitamentoOCInfo()
				ItensReaproveitamentoOCInfo.Empresa_iroc = empresa
				ItensReaproveitamentoOCInfo.Obra_iroc = obra
				ItensReaproveitamentoOCInfo.NumeroOC_iroc = ordemCompra
				ItensReaproveitamentoOCInfo.ItemPed_iroc = item.ItemPed_Temp
				ItensReaproveitamentoOCInfo.CodInsumo_iroc = item.Insumo_temp
				' Each iteration runs its own query to find the purchase-order line number. When
				' no line matches the item in that quotation, ItemOc_iroc is 0.
				ItensReaproveitamentoOCInfo.ItemOc_iroc = RetornarItensOrdemCompra(empresa, obra, ordemCompra, cotacao, item.Insumo_temp)
				ItensReaproveitamentoOCInfo.NumPedidoOrigem_iroc = item.NumPedido_temp
				
				lstItenReaproveitado.Add(ItensReaproveitamentoOCInfo)
				
			Next
			
			Return lstItenReaproveitado
			
		Catch ex As Exception
			Throw
		Finally
			' Clearing the variable in Finally leaves untouched the objects already added to the
			' returned list.
			ItensReaproveitamentoOCInfo = Nothing
		End Try
	End Function
	
	''' <summary>
	''' Service counterpart of MontarListaVinculoReaproveitamentoPedidosCompra. It reads the
	''' ServTemp fields of each item and resolves the line number through the service lookup.
	''' </summary>
	Public Function MontarListaVinculoReaproveitamentoPedidosCompraDeServico(empresa As Short, obra As String, cotacao As Integer, ordemCompra As Integer, itensPedido As List(Of ItensCotServ_tempInfo)) As List(Of ItensReaproveitamentoOCInfo)
	    Dim lstItenReaproveitado As New List(Of Repositorio.ItensReaproveitamentoOCInfo)
		Dim ItensReaproveitamentoOCInfo As Repositorio.ItensReaproveitamentoOCInfo
		
		Try
			
			For Each item In itensPedido
				ItensReaproveitamentoOCInfo = New Repositorio.ItensReaproveitamentoOCInfo()
				ItensReaproveitamentoOCInfo.Empresa_iroc = empresa
				ItensReaproveitamentoOCInfo.Obra_iroc = obra
				ItensReaproveitamentoOCInfo.NumeroOC_iroc = ordemCompra
				ItensReaproveitamentoOCInfo.ItemPed_iroc = item.ItemPed_ServTemp
				ItensReaproveitamentoOCInfo.CodInsumo_iroc = item.Serv_ServTemp
				' This is one query per item, and it returns 0 when the service has no line on
				' this purchase order within the quotation.
				ItensReaproveitamentoOCInfo.ItemOc_iroc = RetornarItensOrdemCompraDeServico(empresa, obra, ordemCompra, cotacao, item.Serv_ServTemp)
				ItensReaproveitamentoOCInfo.NumPedidoOrigem_iroc = item.NumPedido_ServTemp
				
				lstItenReaproveitado.Add(ItensReaproveitamentoOCInfo)
				
			Next
			
			Return lstItenReaproveitado
			
		Catch ex As Exception
			Throw
		Finally
			ItensReaproveitamentoOCInfo = Nothing
		End Try
	End Function
	
	''' <summary>
	''' Returns the Item_Ioc of the purchase-order line for this material item in the quotation, or
	''' 0 when the lookup finds no rows.
	''' </summary>
	Public Function RetornarItensOrdemCompra(empresa As Short , obra As String, ordemCompra As Integer, cotacao As Integer, insumo As String) As Integer
		Dim ItensOrdemCompra As New Repositorio.ItensOrdemCompra()
		Dim item As Integer = 0
		Try
			
			ItensOrdemCompra = ConsultarItensCompraComItemPedido(empresa, obra, ordemCompra, cotacao, insumo)
			
			' With no rows the default 0 is kept, and callers store it as the line number.
			If ItensOrdemCompra.RowCount > 0 Then
				item = ItensOrdemCompra.GetColumn("Item_Ioc")
			End If
			
			Return item
			
		Catch ex As Exception
			Throw
		End Try
		
	End Function
	
	''' <summary>
	''' Same as RetornarItensOrdemCompra, but it matches against service temp items through
	''' ConsultarItensCompraDeServicoComItemPedido.
	''' </summary>
	Public Function RetornarItensOrdemCompraDeServico(empresa As Short , obra As String, ordemCompra As Integer, cotacao As Integer, insumo As String) As Integer
		Dim ItensOrdemCompra As New Repositorio.ItensOrdemCompra()
		Dim item As Integer = 0
		Try
			
			ItensOrdemCompra = ConsultarItensCompraDeServicoComItemPedido(empresa, obra, ordemCompra, cotacao, insumo)
			
			If ItensOrdemCompra.RowCount > 0 Then
				item = ItensOrdemCompra.GetColumn("Item_Ioc")
			End If
			
			Return item
			
		Catch ex As Exception
			Throw
		End Try
		
	End Function
	
	''' <summary>
	''' Loads every purchase-order line for the item that also appears in ItensCot_temp for the
	''' given quotation. SELECT * returns the columns of both tables.
	''' </summary>
	Public Function ConsultarItensCompraComItemPedido(empresa As Short , obra As String, ordemCompra As Integer, cotacao As Integer, insumo As String) As Repositorio.ItensOrdemCompra
		Dim sb As New StringBuilder
		Dim ItensOrdemCompra As New Repositorio.ItensOrdemCompra()
	    
		Try
			
			' The join matches only on company, project and item code, not on order number. An
			' item present on several temp order lines of the quotation therefore returns the OC
			' line once per such temp line. Text values have their apostrophes doubled.
			sb.Append(String.Format("SELECT * FROM ItensOrdemCompra
                        INNER JOIN ItensCot_temp
                        ON ItensOrdemCompra.Empresa_Ioc = ItensCot_temp.Empresa_temp
                        AND ItensOrdemCompra.Obra_Ioc = ItensCot_temp.Obra_temp
                        AND ItensOrdemCompra.CodInsumo_Ioc = ItensCot_temp.Insumo_temp
                        WHERE ItensOrdemCompra.Empresa_Ioc = {0}
                        AND ItensOrdemCompra.Obra_Ioc = '{1}'
                        AND ItensOrdemCompra.NumeroOC_Ioc = {2}
                        AND ItensCot_temp.Cotacao_temp = {3}
                        AND ItensOrdemCompra.CodInsumo_Ioc = '{4}'", empresa, Replace(obra, "'", "''"), ordemCompra, cotacao, Replace(insumo, "'", "''")))
    
			ItensOrdemCompra.loadDefaultView(sb.ToString())
			Return ItensOrdemCompra
		Catch ex As Exception
			Throw
		End Try
		
	End Function
	
	''' <summary>
	''' Service version of ConsultarItensCompraComItemPedido, joining ItensCotServ_temp on
	''' Serv_ServTemp. The same one-row-per-matching-temp-line behaviour applies.
	''' </summary>
	Public Function ConsultarItensCompraDeServicoComItemPedido(empresa As Short , obra As String, ordemCompra As Integer, cotacao As Integer, insumo As String) As Repositorio.ItensOrdemCompra
		Dim sb As New StringBuilder
		Dim ItensOrdemCompra As New Repositorio.ItensOrdemCompra()
	    
		Try
			
			sb.Append(String.Format("SELECT * FROM ItensOrdemCompra
                        INNER JOIN ItensCotServ_temp
                        ON ItensOrdemCompra.Empresa_Ioc = ItensCotServ_temp.Empresa_ServTemp
                        AND ItensOrdemCompra.Obra_Ioc = ItensCotServ_temp.Obra_ServTemp
                        AND ItensOrdemCompra.CodInsumo_Ioc = ItensCotServ_temp.Serv_ServTemp
                        WHERE ItensOrdemCompra.Empresa_Ioc = {0}
                        AND ItensOrdemCompra.Obra_Ioc = '{1}'
                        AND ItensOrdemCompra.NumeroOC_Ioc = {2}
                        AND ItensCotServ_temp.Cotacao_ServTemp = {3}
                        AND ItensOrdemCompra.CodInsumo_Ioc = '{4}'", empresa, Replace(obra, "'", "''"), ordemCompra, cotacao, Replace(insumo, "'", "''")))
    
			ItensOrdemCompra.loadDefaultView(sb.ToString())
			Return ItensOrdemCompra
		Catch ex As Exception
			Throw
		End Try
		
	End Function

#End Region

    ''' <summary>
    ''' Creates new service orders from quantities that were ordered but not quoted for the supplier
    ''' in this simulation, optionally limited to one origin order. Returns Sucesso with a summary
    ''' of each generated order, or a message when validation or an insert fails.
    ''' </summary>
    Public Function ReaproveitarQuantidadePedidoDeServicoNaoCotada(codigoEmpresa As Integer,
                                                               codigoObra As String,
                                                               numeroCotacao As Integer,
                                                               numeroSimulacao As Integer,
                                                               codigoFornecedor As Integer,
                                                               loginUsuario As String,
                                                               Optional numeroPedido As Integer = 0,
                                                               Optional reaproveitarAutomatico As Boolean = False) As ResultadoExecucao
        ' The transaction manager is taken from the current thread, so every write below,
        ' including those inside the called managers, shares its transaction.
        Dim lgManager As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Try
            Dim resultado = New ResultadoExecucao()
            Dim itensPedido As Suprimentos.ListaPedidoNaoCotado.PedidoDeServicoNaoCotado
            Dim pedidoRetorno As GerPedidos.InfoPedido
            Dim mensagemRetorno As String = String.Empty
            Dim numPedidoGerado As Integer = 0
            Dim pedidos As New GerCotacao
            Dim itemPedidoRetorno As GerItensCotacao.InfoItensCotServ_temp
            Dim lstItensVinculo As List(Of Repositorio.ItemPedSIInfo)
            Dim lstItenReaproveitado As List(Of Repositorio.ItensReaproveitamentoCompraInfo)
            Dim InfoItensSimuladosConfServ As New Repositorio.ItensSimuladosConfServ()
            Dim lstItensPedido As List(Of Repositorio.ItensCotServ_tempInfo)
            Dim mensagemFinal As String = ""
            Dim mensagemObservacao As String = ""
            Dim Anexos As New GerAnexo()
            Dim Empresas As New GerEmpresas
            Dim Obras As New GerObras
            Dim infoPedido As String = ""
            Dim resultadoQtdeFornecedor As New ResultadoExecucao

            ' Pedido não existe em ItensCot_temp para todos os itens
            ' Pedido possui quantidade do item a ser cotado superior à quantidade pedida e não cotada.
            resultado.Sucesso = False
            resultadoQtdeFornecedor.Sucesso = False

            ' This replaces the instance created above. A failed check stops the process before
            ' any data is read or written.
            resultadoQtdeFornecedor = ConsultarQtdeFornecedorPorItemCotacaoDeServico(codigoEmpresa, numeroCotacao)

            If Not resultadoQtdeFornecedor.Sucesso Then

                If Not String.IsNullOrEmpty(resultadoQtdeFornecedor.Mensagem) Then
                    resultado.Mensagem = resultadoQtdeFornecedor.Mensagem.Trim()
                End If

                ' A failed check with a blank message is still reported as success, because the
                ' outcome is taken from whether the message is empty.
                resultado.Sucesso = resultadoQtdeFornecedor.Mensagem.Trim().Equals("")

                Return resultado
            End If

            ' The corporate-agreement block is skipped for automatic reuse. For manual reuse, any
            ' nonzero count aborts with the fixed message and Sucesso still False.
            If Not reaproveitarAutomatico Then

                If Not ConsultarAcordoCorporativoEmPedidosServicoPorCotacao(codigoEmpresa, numeroCotacao) = 0 Then
                    resultado.Mensagem = "As operações relacionadas à reaproveitamento não estão disponíveis para cotações de serviço geradas a partir de acordo corporativo."
                    Return resultado
                End If

            End If
            ' The result holds the origin orders (listPedidos), their service items with the
            ' reusable quantities, and the SI links (listSiItemPed). All of them are read in the
            ' loop below.
            itensPedido = CalcularQuantidadeNaoCotadaDeServicoPorCompra(codigoEmpresa, codigoObra, numeroCotacao, numeroSimulacao, codigoFornecedor, numeroPedido)

            ' With no items, no transaction is opened and the method still ends with Sucesso True
            ' and no message.
            If itensPedido.listItensPedidosDeServico.Count > 0 Then
                lgManager.BeginTransaction()
                ' The origin-order quantities are adjusted inside the transaction before any new
                ' order is inserted, so a later rollback also undoes this step.
                AtualizarQuantidadePedidoOrigemPorReaproveitamento(itensPedido, loginUsuario)
                For Each pedido In itensPedido.listPedidos
                    pedidoRetorno = New GerPedidos.InfoPedido()

                    pedidoRetorno.Pedido = pedido
                    pedidoRetorno.tipoPedidoSelecionado = pedido.Tipo_ped
                    lstItenReaproveitado = New List(Of Repositorio.ItensReaproveitamentoCompraInfo)

                    ' An item belongs to the current origin order only when both the order number
                    ' and the company match.
                    For Each itemServ In itensPedido.listItensPedidosDeServico.Where(Function(p) p.NumPedido_ServTemp = pedido.cod_ped And p.Empresa_ServTemp = pedido.Empresa_ped)
                        itemPedidoRetorno = New GerItensCotacao.InfoItensCotServ_temp()
                        itemPedidoRetorno.ItensCotServTemp = itemServ
                        ' The attachments column is set to null on the item before it is handed to
                        ' the order builder.
                        itemPedidoRetorno.ItensCotServTemp.SetColumnNull("Anexos_ServTemp")
                        itemPedidoRetorno.tipoPedido = pedido.Tipo_ped
                        pedidos.adicionarListaItemPedServ(itemPedidoRetorno.ItensCotServTemp)

                        ' The confirmed simulation line for the service supplies the simulation
                        ' number and supplier used for the reuse records, and later the order's
                        ' supplier.
                        InfoItensSimuladosConfServ = ConsultarInsumosSimuladosConfirmadosPorServico(itemServ.Empresa_ServTemp, itemServ.Obra_ServTemp, numeroCotacao, itemServ.Serv_ServTemp)

                        ' Chamar o método para gerar a lista
                        If InfoItensSimuladosConfServ.RowCount > 0 Then
                            lstItensPedido = New List(Of Repositorio.ItensCotServ_tempInfo)
                            lstItensPedido.Add(itemServ)
                            ' A single-item list is passed so each reuse record is built with that
                            ' item's own simulation data. The constant 1 is passed here and again
                            ' when the links are saved.
                            lstItenReaproveitado.AddRange(MontarListaItensCompraReaproveitados(lstItensPedido, InfoItensSimuladosConfServ.NumSimu_SimcServ, InfoItensSimuladosConfServ.CodForn_SimcServ, 1, numeroCotacao))
                        End If

                    Next

                    lstItensVinculo = New List(Of Repositorio.ItemPedSIInfo)
                    ' Only the SI links of the current origin order, matched on order number and
                    ' company, are registered with the order builder.
                    lstItensVinculo.AddRange(itensPedido.listSiItemPed.Where(Function(p) p.NumPedido_pedsi = pedido.cod_ped AndAlso p.Empresa_pedsi = pedido.Empresa_ped).Select(Function(listSi) listSi))
                    pedidos.adicionarListaItemVinculosRange(lstItensVinculo)

                    ' The supplier comes from the last simulated line looked up. If this order had
                    ' no items, it is still the value left from the previous order.
                    pedidos.fornecedorRequisicaoCompra = InfoItensSimuladosConfServ.CodForn_SimcServ
                    
                    ' A return of 0 means the insert failed, with its reason placed in
                    ' mensagemRetorno.
                    numPedidoGerado = pedidos.InserirPedidoDeCompraDeServico(pedidoRetorno, mensagemRetorno, loginUsuario)

                    ' The whole transaction is rolled back, including orders already generated in
                    ' earlier iterations, and the method returns with Sucesso False.
                    If numPedidoGerado = 0 Then
                        lgManager.RollbackTransaction()

                        resultado.AddMensagem(mensagemRetorno)
                        Return resultado
                    End If

                    ' The reuse links are saved only after the new order number exists, because
                    ' each record points to it.
                    GravarListaVinculoItensCompraReaproveitados(lstItenReaproveitado, numPedidoGerado, 1)

                    ' -------------------------Cadastro de Observação do Pedido------------------------'
                    infoPedido = "Empresa : " & pedido.Empresa_ped & " - " & Empresas.ConsultarEmpresaChave(pedido.Empresa_ped).Desc_emp & vbCrLf &
                                 "Obra    : " & pedido.Obra_ped & " - " & Obras.ConsultarObraPorChave(pedido.Empresa_ped, pedido.Obra_ped).Descr_obr & vbCrLf

                    mensagemObservacao = "Pedido gerado a partir do reaproveitamento de itens pedidos e não cotados." & vbCrLf &
                                         infoPedido &
                                         "Cotação : " & numeroCotacao

                    ' The comment and the link update share the key "PEDIDO <number>-<project>" in
                    ' upper case, so the comment is tied to the new order.
                    Anexos.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PEDIDO " & numPedidoGerado & "-" & pedido.Obra_ped), mensagemObservacao, DateTime.Now, loginUsuario, pedido.Empresa_ped)
                    Anexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PEDIDO " & numPedidoGerado & "-" & pedido.Obra_ped), pedido.Empresa_ped)

                    mensagemFinal = mensagemFinal & infoPedido & "Pedido  : " & numPedidoGerado & vbCrLf & vbCrLf
                Next

                ' The summary lists every generated order. Each block holds the company, project
                ' and new order number, followed by a blank line.
                If Trim(mensagemFinal) <> "" Then

                    resultado.AddMensagem(mensagemFinal)
                End If

                ' The commit happens only after every origin order has produced a new order. Any
                ' failure earlier leaves nothing saved.
                lgManager.CommitTransaction()

            End If

            ' Sucesso is set to True both when orders were generated and when there was nothing to
            ' reuse.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            ' Any exception rolls back the thread's transaction and is rethrown unchanged.
            lgManager.RollbackTransaction()
            Throw
        End Try
    End Function

End Class
