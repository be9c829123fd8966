' Maintains purchase-order items: it links asset-maintenance items to order items, removes
' unconfirmed material and service order items whose order date plus a configured number of days
' has passed, logs that cleanup as an event, and applies an approval lead-time rule that either
' retypes a single-item order or moves an item into a new order. The expiry path runs
' RetornarDiasExpiracaoPedido, then TotalizarPedidosExpirados, then the material and service
' deletions, then GravarEventoExclusaoItemPed. The count is taken before anything is deleted, so
' the event records how many items matched. The lead-time path asks
' RetornarTipoPedidoLeadTimeAprovacao for the new order type and calls ExcluirDadosItemPedMat to
' mark a moved item as deleted. Most statements are built as SQL text, run through
' SqlClientEntity, and every exception is rethrown to the caller.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public Class GerItensPedidos

#Region "Declarações"

#End Region

#Region "Métodos"

#Region "Manutenção De ativos"

    ''' <summary>
    ''' Método utlizado para vincular os itens da manutenção de ativos com o pedido gerado
    ''' </summary>
    Public Function VincularItensManutencaoAoPedido(ByVal empresa As Integer, ByVal obra As String, ByVal numPedido As Integer, ByVal numPatrimonio As Integer, ByVal numManutPatrimonio As Integer, ByVal numItemManutPatrimonio As Integer) As Boolean

        ' The statement text is built with String.Format, and the only string argument, obra, has
        ' its single quotes doubled so it stays inside its SQL literal.
        Dim _cmdSql As String
        Dim _Cliente As New SqlClientEntity

        Try

            ' For the one maintenance item chosen by item, maintenance and asset numbers, CROSS
            ' APPLY finds order items in the given company, site and order that use the same
            ' input, and copies their company, site, input, order number and item number into the
            ' maintenance item. If no order item has that input, CROSS APPLY yields no rows and
            ' nothing changes. The placeholders {3}, {4} and {5} take the item, maintenance and
            ' asset numbers, which is a different order from the method's parameter list.
            _cmdSql = String.Format("UPDATE ItensManut
                                        SET ItensManut.Empresa_ItensMnt = ItensCotacao.Empresa_temp,  
	                                        ItensManut.Obra_ItensMnt = ItensCotacao.Obra_temp,
	                                        ItensManut.Insumo_ItensMnt = ItensCotacao.Insumo_temp,
	                                        ItensManut.NumPedido_ItensMnt = ItensCotacao.NumPedido_temp,	
	                                        ItensManut.ItemPed_ItensMnt = ItensCotacao.ItemPed_Temp
                                       FROM ItensManut
                                      CROSS APPLY (SELECT * 
	                                                 FROM ItensCot_temp
			                                        WHERE ItensCot_temp.Insumo_temp    = ItensManut.CodIns_ItensMnt 
				                                      AND ItensCot_temp.Empresa_temp = {0}
				                                      AND ItensCot_temp.Obra_temp    = '{1}' 
				                                      AND ItensCot_temp.NumPedido_temp = {2}) ItensCotacao
                                      WHERE ItensManut.Num_ItensMnt      = {3}
                                        AND ItensManut.NumMnt_ItensMnt   = {4}
                                        AND ItensManut.NumPat_ItensMnt   = {5}", empresa, Replace(obra, "'", "''"), numPedido, numItemManutPatrimonio, numManutPatrimonio, numPatrimonio)

            ' There is no check of how many rows were affected.
            _Cliente.ExecuteSql(_cmdSql)

            ' True comes back whenever the statement ran without an exception, including when zero
            ' rows were updated.
            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Pedido de compras"

    ''' <summary>
    ''' Método utilizado para pesquisar um item do pedido
    ''' </summary>
    Public Function ConsultarItemPedSiPorChave(ByVal codigoPedido As Integer) As ItemPedSI

        Dim objItemPedSi As ItemPedSI

        Try

            objItemPedSi = New ItemPedSI()
            ' The item is loaded by a single integer key. The repository object itself is
            ' returned, not an info copy.
            objItemPedSi.LoadByPrimaryKey(codigoPedido)

            Return objItemPedSi

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método utilizado para retornar o número de dias definido nas configurações gerais para expiração de pedidos que não tenham sido confirmados
    ''' </summary>
    Public Function RetornarDiasExpiracaoPedido() As Integer

        Dim geUau As New GerConfiguracoesUAU()

        Try

            ' A result of 0 or less makes ExcluirItensPedidoExpirados skip the whole cleanup.
            Return geUau.ConsultarConfigGerais("ConfGeral", "WDiasExclusaoPedidoVencido", 0)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método utilizado para excluir os itens de pedido de material expirados.
    ''' </summary>
    ''' <param name="usuario">Usuário a ser gravado no rastro</param>
    ''' <param name="diasExpiracao">Número de dias para expiração de pedido</param>.
    Public Function ExcluirItensPedidoMaterialExpirados(ByVal usuario As String, ByVal diasExpiracao As Integer) As ResultadoExecucao

        Dim retornoOperacao As New ResultadoExecucao
        Dim sqlString As String
        Dim sqlClientEntity As New SqlClientEntity

        Try

            ' Two statements run in one batch. The DELETE removes ItemPedSI links of expired
            ' material items first, because once the UPDATE sets Excluido_temp to 1 those items
            ' would no longer pass the Excluido_temp = 0 filter. An item expires when it is
            ' unconfirmed, not yet excluded, has no AprovacaoPedMat row (LEFT JOIN with IS NULL),
            ' its order type is not 8, and order date plus diasExpiracao is strictly before today.
            ' Example with 30 days: an order placed 31 days ago gives yesterday, which is before
            ' today, so it expires; one placed 30 days ago gives today and is kept. Dates are
            ' written as month/day/year literals.
            sqlString = String.Format("DELETE ItemPedSI
                                      FROM ItemPedSI
                                     INNER JOIN ItensCot_temp AS it
                                        ON Empresa_temp = Empresa_pedsi
                                       AND Obra_temp = Obra_pedsi
                                       AND NumPedido_temp = NumPedido_pedsi
                                       AND Insumo_temp = Insumo_pedsi                          
                                     INNER JOIN Pedidos 
                                        ON Pedidos.Empresa_ped = it.Empresa_temp 
                                       AND Pedidos.Obra_ped    = it.Obra_temp 
                                       AND Pedidos.cod_ped     = it.NumPedido_temp
					                LEFT JOIN AprovacaoPedMat AS ap ON
		     	                        ap.Empresa_ApPedM = it.Empresa_temp AND 
						                ap.Obra_ApPedM = it.Obra_temp AND 
						                ap.NumPedido_ApPedM = it.NumPedido_temp AND 
						                ap.Insumo_ApPedM = it.Insumo_temp AND 
						                ap.ItemPed_ApPedM = it.ItemPed_Temp                                       
                                     WHERE Confirmado_temp = 0
                                       AND Excluido_temp   = 0
                                       AND ap.NumPedido_ApPedM IS NULL
                                       AND Tipo_ped <> 8
                                       AND DATEADD(Day, {0}, DtPedido_ped) < '{1}'; 
                                    UPDATE it
                                       SET Excluido_temp = 1,  
	                                       Estagio_temp  = 9,
	                                       UsrDel_temp   = '{2}',
	                                       DataDel_temp  = '{3}'	
                                      FROM ItensCot_temp AS it     
                                     INNER JOIN Pedidos 
                                        ON Pedidos.Empresa_ped = it.Empresa_temp 
                                       AND Pedidos.Obra_ped    = it.Obra_temp 
                                       AND Pedidos.cod_ped     = it.NumPedido_temp
					                LEFT JOIN AprovacaoPedMat AS ap ON
						                ap.Empresa_ApPedM = it.Empresa_temp AND 
						                ap.Obra_ApPedM = it.Obra_temp AND 
						                ap.NumPedido_ApPedM = it.NumPedido_temp AND 
						                ap.Insumo_ApPedM = it.Insumo_temp AND 
						                ap.ItemPed_ApPedM = it.ItemPed_Temp                                       
                                     WHERE Confirmado_temp = 0
                                       AND Excluido_temp   = 0
                                       AND ap.NumPedido_ApPedM IS NULL
                                       AND Tipo_ped <> 8
                                       AND DATEADD(Day, {4}, DtPedido_ped) < '{5}'; ",
                                    diasExpiracao, Date.Today.ToString("MM/dd/yyyy"), Replace(usuario, "'", "''"), DateTime.Now.ToString("MM/dd/yyyy HH:mm:ss"), diasExpiracao, Date.Today.ToString("MM/dd/yyyy"))

            ' Both statements go to the server as a single command text.
            sqlClientEntity.ExecuteSql(sqlString)

            ' Sucesso is only ever set to True here; a failure shows up as an exception, not as a
            ' False result.
            retornoOperacao.Sucesso = True

            Return retornoOperacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método utilizado para excluir os itens de pedido de serviço expirados.
    ''' </summary>
    ''' <param name="usuario">Usuário a ser gravado no rastro</param>
    ''' <param name="diasExpiracao">Número de dias para expiração de pedido</param>.
    Public Function ExcluirItensPedidoServicoExpirados(ByVal usuario As String, ByVal diasExpiracao As Integer) As ResultadoExecucao

        Dim retornoOperacao As New ResultadoExecucao
        Dim sqlString As String
        Dim sqlClientEntity As New SqlClientEntity

        Try

            ' This mirrors the material deletion, applied to ItensCotServ_temp.
            ' ItemPedSI.Insumo_pedsi is matched against the service code, the approval join uses
            ' AprovacaoPedServ without an item number, there is no order-type filter, and the
            ' stage is set to 8. The DELETE again runs before the UPDATE so its Excluido_ServTemp
            ' = 0 filter still matches the rows being expired.
            sqlString = String.Format("DELETE ItemPedSI
                                      FROM ItemPedSI
                                      INNER JOIN ItensCotServ_temp AS its
                                        ON ItemPedSI.Empresa_pedsi = its.Empresa_ServTemp
                                        AND ItemPedSI.Obra_pedsi = its.Obra_ServTemp
                                        AND ItemPedSI.NumPedido_pedsi = its.NumPedido_ServTemp
                                        AND ItemPedSI.Insumo_pedsi = its.Serv_ServTemp     
                                        INNER JOIN Pedidos 
                                        ON Pedidos.Empresa_ped = its.Empresa_ServTemp 
                                        AND Pedidos.Obra_ped    = its.Obra_ServTemp
                                        AND Pedidos.cod_ped     = its.NumPedido_ServTemp
                                        LEFT JOIN AprovacaoPedServ AS aps ON 
					                    aps.Empresa_ApPedS = its.Empresa_ServTemp AND 
					                    aps.Obra_ApPedS = its.Obra_ServTemp AND 
					                    aps.NumPedido_ApPedS = its.NumPedido_ServTemp AND 
					                    aps.Serv_ApPedS = its.Serv_ServTemp                                      
                                        WHERE Confirmado_ServTemp = 0
                                        AND Excluido_ServTemp   = 0
                                        AND aps.NumPedido_ApPedS  IS NULL
                                        AND DATEADD(Day, {0}, DtPedido_ped) < '{1}'; 
                                    UPDATE its
                                       SET Excluido_ServTemp = 1,  
	                                       Estagio_ServTemp  = 8,
	                                       UsrDel_Servtemp   = '{2}',
	                                       DataDel_Servtemp  = '{3}'
                                      FROM ItensCotServ_temp As its     
                                     INNER JOIN Pedidos 
                                        ON Pedidos.Empresa_ped = its.Empresa_ServTemp 
                                       AND Pedidos.Obra_ped    = its.Obra_ServTemp
                                       AND Pedidos.cod_ped     = its.NumPedido_ServTemp
                                     LEFT JOIN AprovacaoPedServ AS aps ON 
						                aps.Empresa_ApPedS = its.Empresa_ServTemp AND 
						                aps.Obra_ApPedS = its.Obra_ServTemp AND 
						                aps.NumPedido_ApPedS = its.NumPedido_ServTemp AND 
						                aps.Serv_ApPedS = its.Serv_ServTemp                                      
                                     WHERE Confirmado_ServTemp = 0
                                       AND Excluido_ServTemp   = 0
                                       AND aps.NumPedido_ApPedS  IS NULL
                                       AND DATEADD(Day, {4}, DtPedido_ped) < '{5}'; ",
                                    diasExpiracao, Date.Today.ToString("MM/dd/yyyy"), Replace(usuario, "'", "''"), DateTime.Now.ToString("MM/dd/yyyy HH:mm:ss"), diasExpiracao, Date.Today.ToString("MM/dd/yyyy"))

            ' Failures propagate as exceptions.
            sqlClientEntity.ExecuteSql(sqlString)

            ' Reached only when ExecuteSql did not throw.
            retornoOperacao.Sucesso = True

            Return retornoOperacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método utilizado para exclusão de itens de pedido expirados.
    ''' </summary>
    ''' <param name="usuario">Usuário a ser gravado no rastro</param>
    Public Function ExcluirItensPedidoExpirados(ByVal usuario As String) As ResultadoExecucao

        Dim retornoOperacao As New ResultadoExecucao
        Dim diasExpiracaoPedido As Integer
        Dim totItensPedido As Integer

        Try

            ' Reads the configured number of days on every call.
            diasExpiracaoPedido = RetornarDiasExpiracaoPedido()

            ' A value of zero or less turns off automatic expiry entirely, and the result then
            ' reports success with no messages.
            If diasExpiracaoPedido > 0 Then

                ' Counting runs before the deletions because deleted items stop matching the same
                ' filters. The count covers material and service items together.
                totItensPedido = TotalizarPedidosExpirados(diasExpiracaoPedido)

                ' When nothing has expired, no deletion runs and no event is logged.
                If totItensPedido > 0 Then

                    ' Material runs before service; both use the same number of days, so they
                    ' share one expiry cut-off.
                    If ExcluirItensPedidoMaterialExpirados(usuario, diasExpiracaoPedido).Sucesso = False Then
                        retornoOperacao.AddMensagem("Não foi possível excluir os itens de pedido de material expirados.")
                    End If

                    If ExcluirItensPedidoServicoExpirados(usuario, diasExpiracaoPedido).Sucesso = False Then
                        retornoOperacao.AddMensagem("Não foi possível excluir os itens de pedido de serviço expirados.")
                    End If

                    ' The event records the count taken before deletion, not the number of rows
                    ' the statements actually touched.
                    GravarEventoExclusaoItemPed(totItensPedido, usuario)

                End If

            End If

            ' Success means no message was added by either step.
            retornoOperacao.Sucesso = (retornoOperacao.Mensagem = "")

            Return retornoOperacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método utlizado para totalizar os itens de pedidos expirados
    ''' </summary>
    ''' <param name="diasExpiracao">Número de dias</param>
    Public Function TotalizarPedidosExpirados(ByVal diasExpiracao As Integer) As Integer

        ' ItensCot_temp is used only as a container for an arbitrary query result, and the service
        ' count is loaded through it too.
        Dim objItemCot As New ItensCot_temp
        Dim totalPedidos As Integer
        Dim sqlString As New System.Text.StringBuilder

        Try

            ' Stays 0 if neither query returns a row.
            totalPedidos = 0

            ' Uses the same filters as the material deletion, so the count matches the items that
            ' ExcluirItensPedidoMaterialExpirados will mark as excluded.
            sqlString.Append(String.Format("SELECT COUNT(*) AS TotPedExpirados FROM ItensCot_temp AS it
	                        INNER JOIN Pedidos AS p ON 
		                        p.Empresa_ped = it.Empresa_temp AND 
		                        p.Obra_ped = it.Obra_temp AND 
		                        p.cod_ped = it.NumPedido_temp
	                        LEFT JOIN AprovacaoPedMat AS ap ON
		                        ap.Empresa_ApPedM = it.Empresa_temp AND 
		                        ap.Obra_ApPedM = it.Obra_temp AND 
		                        ap.NumPedido_ApPedM = it.NumPedido_temp AND 
		                        ap.Insumo_ApPedM = it.Insumo_temp AND 
		                        ap.ItemPed_ApPedM = it.ItemPed_Temp
                        WHERE it.Confirmado_temp = 0 
                        AND it.Excluido_temp = 0
                        AND ap.NumPedido_ApPedM IS NULL
                        AND p.Tipo_ped <> 8
                        AND DATEADD(Day, {0}, DtPedido_ped) < '{1}'", diasExpiracao, Date.Today.ToString("MM/dd/yyyy")))

            ' The single row holds the count in the TotPedExpirados column.
            objItemCot.loadDefaultView(sqlString.ToString())

            If objItemCot.RowCount > 0 Then
                ' GetColumn returns an object that is implicitly converted to Integer here.
                totalPedidos = objItemCot.GetColumn("TotPedExpirados")
            End If

            ' A fresh builder and a fresh entity keep the first query's text and result from
            ' mixing with the second.
            sqlString = New System.Text.StringBuilder

            objItemCot = Nothing
            objItemCot = New ItensCot_temp

            ' Uses the same filters as the service deletion, with no order-type condition.
            ' Example: 3 expired material items plus 2 service items give a total of 5.
            sqlString.Append(String.Format("SELECT COUNT(*) AS TotPedExpirados FROM ItensCotServ_temp AS its
	                        INNER JOIN Pedidos AS p ON 
		                        p.Obra_ped = its.Obra_ServTemp AND 
		                        p.cod_ped = its.NumPedido_ServTemp AND 
		                        p.Empresa_ped = its.Empresa_ServTemp
	                        LEFT JOIN AprovacaoPedServ AS aps ON 
		                        aps.Empresa_ApPedS = its.Empresa_ServTemp AND 
		                        aps.Obra_ApPedS = its.Obra_ServTemp AND 
		                        aps.NumPedido_ApPedS = its.NumPedido_ServTemp AND 
		                        aps.Serv_ApPedS = its.Serv_ServTemp
                        WHERE its.Confirmado_ServTemp = 0 
                        AND its.Excluido_Servtemp = 0
                        AND aps.NumPedido_ApPedS  IS NULL
                        AND DATEADD(Day, {0}, DtPedido_ped) < '{1}'", diasExpiracao, Date.Today.ToString("MM/dd/yyyy")))

            objItemCot.loadDefaultView(sqlString.ToString())

            If objItemCot.RowCount > 0 Then
                ' Added to the material count, never substituted for it.
                totalPedidos += objItemCot.GetColumn("TotPedExpirados")
            End If

            Return totalPedidos

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes a single event row whose description carries the total, for example "Total: 5.", with
    ''' the current user, today's date and the current time.
    ''' </summary>
    Public Function GravarEventoExclusaoItemPed(ByVal totItensPedido As Integer, ByVal usuario As String) As Boolean

        Dim infoEvento As EventosInfo
        Dim geUau As GerEventos
        Dim sDescricao As String

        Try

            sDescricao = "Itens de pedidos excluídos automaticamente. Total: " & totItensPedido & "."

            infoEvento = New EventosInfo()

            infoEvento.Chave_ev = "ProUAU"

            With infoEvento
                ' The date and the time are stored in separate fields; the time comes from the
                ' current clock formatted as hours, minutes and seconds and converted back to
                ' DateTime.
                .Data_ev = Now.Date
                .Descricao_ev = sDescricao
                .Origem_ev = "ProUAU"
                .Evento_ev = "Exclusão pedido"
                .Hora_ev = CType(System.DateTime.Now.ToString("HH:mm:ss"), DateTime)
                .Objeto_ev = "Pedido"
                .Usuario_ev = usuario
            End With

            geUau = New GerEventos()
            ' The event is persisted through GerEventos.
            geUau.InserirEventos(infoEvento)

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método utilizado para aplicar o leadTime de aprovação a um item de pedido de compra de material.
    ''' </summary>
    Public Function AplicarLeadTimeAprovacaoPedido(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numPed As Integer, ByVal codigoInsumo As String, ByVal itemPed As Integer, ByVal UsrLogin As String) As ResultadoExecucao

        ' Reassigns an order item according to the approval lead time. It does nothing unless the
        ' lead-time date is after today and the item exists. An item the rule does not cover is
        ' left alone. An order with one item just has its type changed. Otherwise the item, its
        ' ItemPedSI links and its approvals are copied into a new order with the new type, and the
        ' original item is marked deleted.
        Dim retorno As ResultadoExecucao = New ResultadoExecucao
        Dim geCompCotacao As New GerCotacao
        Dim geItensCotSI As New GerItensSimuladosConf
        Dim geLeadTime As New GerLeadTime
        Dim codPedido As Short
        Dim CC As Short
        Dim dataLeadTime As Date = Nothing
        Dim numPedido As String

        Dim objItemPed As New ItensCot_temp
        Dim objPedido As New Pedidos
        Dim objObjetoItemPedSI As New ItemPedSI
        Dim objObjetoAprovacaoItemPed As New AprovacaoPedMat
        Dim cwwPedidoCompra = New GerPedidos.InfoPedido
        Dim objItensPedido As New List(Of ItensCot_tempInfo)
        Dim objItensPedidoCotacao As New List(Of GerItensCotacao.InfoItensCot_temp)
        Dim objItensCotacaoPedSi As New List(Of ItemPedSIInfo)
        Dim objAprovacaoItemPed As New List(Of AprovacaoPedMatInfo)

        Try

            ' Stays False only on the path where inserting the new order fails.
            retorno.Sucesso = False

            ' Gets the lead-time date for this company and site for material-order approval.
            dataLeadTime = geLeadTime.RetornarDataLeadTimeAprovacao(codEmpresa, codObra, Enumeradores.TipoLeadTime.PedidoDeCompraDeMaterialAprovacao)

            ' If the lead-time date is today or earlier, the method falls through and reports
            ' success without changing anything.
            If dataLeadTime > Date.Today Then

                ' Loads the specific item by company, input, item number, order and site.
                objItemPed = ConsultarItemPedidoPorChave(codEmpresa, codigoInsumo, itemPed, numPed, codObra)
                If objItemPed.RowCount > 0 Then
                    ' The order header supplies its current type and its quantity and price
                    ' decimal settings.
                    objPedido.LoadByPrimaryKey(numPed, codEmpresa, codObra)

                    'Retorna o tipo de pedido dentro do Lead Time
                    CC = RetornarTipoPedidoLeadTimeAprovacao(objItemPed.DtEntrega_temp, dataLeadTime, objPedido.Tipo_ped, objItemPed.NumContServico_temp > 0)

                    ' -1 means the rule does not apply to this item, so it reports success without
                    ' changing anything.
                    If CC = -1 Then

                        retorno.Sucesso = True
                        Return retorno

                    Else

                        'Verifica se o pedido possui apenas um item de pedido
                        If ConsultarTodosItensDePedidoPorPedido(codEmpresa, codObra, numPed).RowCount = 1 Then

                            ' With only one item the whole order follows the item, so the existing
                            ' order is retyped in place instead of being split.
                            cwwPedidoCompra.Pedido = objPedido.GetInfoData
                            cwwPedidoCompra.Pedido.Tipo_ped = CC
                            objPedido.Alter(cwwPedidoCompra.Pedido)

                            retorno.Sucesso = True
                            Return retorno

                        Else

                            ' Builds a new order header for the same company and site, carrying
                            ' over the quantity and price decimal settings and taking the new type
                            ' CC.
                            cwwPedidoCompra.Pedido = geItensCotSI.MontarPedidoParaSerInserido(objItemPed.Empresa_temp, objItemPed.Obra_temp, objPedido.CasaDecQtde_Ped, objPedido.CasaDecPreco_Ped, UsrLogin, CC)
                            cwwPedidoCompra.tipoPedidoSelecionado = cwwPedidoCompra.Pedido.Tipo_ped

                            ' Copies the item's ItemPedSI links into a list for the new order,
                            ' adjusted by the quoted and ordered quantities and the item number.
                            objObjetoItemPedSI = geItensCotSI.ConsultarSiDoItemDePedidoPorCompra(objItemPed.Empresa_temp, objItemPed.Obra_temp, objItemPed.Insumo_temp, objItemPed.NumPedido_temp)
                            objItensCotacaoPedSi = geItensCotSI.MontarListaDeSiItemCompraParaSerInserido(objObjetoItemPedSI, objItemPed.QtdeCot_temp, objItemPed.Qtde_temp, objItemPed.ItemPed_Temp)

                            ' Any existing approvals are collected so they can be reapplied to the
                            ' new order once it exists.
                            objObjetoAprovacaoItemPed = geItensCotSI.ConsultarAprovacaoPorItemDePedido(objItemPed.Empresa_temp, objItemPed.Obra_temp, objItemPed.Insumo_temp, objItemPed.NumPedido_temp)
                            objAprovacaoItemPed = geItensCotSI.MontarListaDeAprovacoesItemCompraParaSerInserido(objObjetoAprovacaoItemPed, objItemPed.ItemPed_Temp)

                            ' numPedido is passed to InserirPedidoDeCompra; when no order is
                            ' created, its content is what gets returned as the message.
                            codPedido = 0
                            numPedido = ""

                            ' A one-element list, so the conversion below yields exactly one item.
                            objItensPedido.Add(objItemPed.GetInfoData)

                            'Transforma a lista de ItensCot_tempInfo para uma lista de InfoItensCot_temp. Versão simplificada do DTO
                            objItensPedidoCotacao = (From item As ItensCot_tempInfo In objItensPedido Select New GerItensCotacao.InfoItensCot_temp() With
                                                  {
                                                      .Acao = item.Acao,
                                                      .ItensCotTemp = item
                                                  }).ToList()

                            ' Each converted item is queued on geCompCotacao before the order is
                            ' inserted; the insert relies on these queued items and links.
                            For Each infoItemPed As GerItensCotacao.InfoItensCot_temp In objItensPedidoCotacao

                                ' The new item starts with an attachment count of zero.
                                infoItemPed.ItensCotTemp.Anexos_temp = 0

                                ' criar ação para adicionar a lista de itens do pedido
                                geCompCotacao.AdicionarListaItemPed(infoItemPed)

                            Next

                            'adicionar lista de itens vínculo
                            geCompCotacao.adicionarListaItemVinculosRange(objItensCotacaoPedSi)

                            'inserindo pedido
                            codPedido = geCompCotacao.InserirPedidoDeCompra(cwwPedidoCompra, numPedido, "", False, Nothing)

                            ' A code of 0 means the insert failed; the method returns with Sucesso
                            ' still False and the original item untouched.
                            If codPedido = 0 Then
                                retorno.AddMensagem(numPedido)
                                Return retorno
                            End If

                            ' Approvals are reapplied only after the new order code is known.
                            If objAprovacaoItemPed.Count > 0 Then
                                'Adicionar aprovação do item reaprovetitado
                                geItensCotSI.AprovarItemPedidoReaproveitado(objAprovacaoItemPed, codPedido)
                            End If

                            ' The original item is marked deleted only after the new order exists.
                            ExcluirDadosItemPedMat(objItemPed.GetInfoData, UsrLogin)

                            ' The new order code is returned as the message so the caller can show
                            ' it.
                            If Trim(codPedido) <> "" Then
                                retorno.AddMensagem(codPedido)
                            End If

                        End If

                    End If

                End If

            End If

            ' Reached by every path that did not return earlier, including the cases where nothing
            ' changed.
            retorno.Sucesso = True
            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Método utilizado para retornar o tipo de pedido que deve ser gerado, conforme as regras do Lead Time de Aprovação.
    ''' </summary>
    Public Function RetornarTipoPedidoLeadTimeAprovacao(ByVal dataEntrega As Date, ByVal dtLeadTime As Date, ByVal tipoPed As Integer, contratoServico As Boolean) As Integer

        ' Example: with type 6 and a delivery date on or after the lead-time date, the result is
        ' 0, or 1 when the item has a service contract. With type 0 or 1 and a delivery date
        ' before the lead-time date, the result is 6. Any other combination, such as type 1 with a
        ' later delivery date, gives -1. The non-short-circuit And and Or evaluate every operand,
        ' which is harmless here because they only compare values.
        If dataEntrega >= dtLeadTime And tipoPed = 6 Then
            Return If(contratoServico = True, 1, 0)
        ElseIf dataEntrega < dtLeadTime And (tipoPed = 0 Or tipoPed = 1) Then
            Return 6
        Else
            'Retorna -1 para identificar que a regra não é válida para a entrega, assim, o item deve ser desconsiderado do pedido.
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Método exclui o item de pedido e cria rastros de exclusão
    ''' </summary>
    Public Sub ExcluirDadosItemPedMat(ByVal infoItemPed As ItensCot_tempInfo, ByVal UsrLogin As String)

        ' Marks the item as excluded and unconfirmed, records the user, the current time and stage
        ' 10, and saves it. It then removes the item's ItemPedSI links and its approvals,
        ' identified by company, site, order, input and item number.
        Dim geCompPedido As New GerPedidos
        Dim geCompCotacao As New GerCotacao

        Try

            'Exclui o item do pedido
            infoItemPed.Excluido_temp = 1
            ' Clearing the confirmation together with setting the exclusion keeps the item out of
            ' the unconfirmed-and-not-excluded filters used by the expiry routines.
            infoItemPed.Confirmado_temp = 0
            infoItemPed.UsrDel_temp = UsrLogin
            infoItemPed.DataDel_temp = Date.Now
            infoItemPed.Estagio_temp = 10
            ' The item is saved before its links and approvals are removed.
            AlterarItemPedMat(infoItemPed)
            ' para manter o histórico de exclusão do item do pedido não está excluindo mais do banco
            geCompPedido.ExcluirItemPedSIPorItemPed(infoItemPed.Empresa_temp, infoItemPed.Obra_temp, infoItemPed.NumPedido_temp, infoItemPed.Insumo_temp, infoItemPed.ItemPed_Temp)

            'excluir aprovações pendentes do item
            geCompCotacao.ExcluirAprovacaoPedMat(infoItemPed.Empresa_temp, infoItemPed.Obra_temp, infoItemPed.Insumo_temp, infoItemPed.NumPedido_temp, infoItemPed.ItemPed_Temp, "")


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Método utilizado para exclusão de aprovação de item de pedido de compra de serviço
    ''' </summary>
    Public Sub ExcluirAprovacaoPedServ(ByVal codigoEmpresa As Short, ByVal codigoObra As String, ByVal servico As String, ByVal numeroPedido As Integer, ByVal usuarioAprovacao As String)

        ' Deletes the approvals of one service within an order, matched by company, site, service
        ' and order. When usuarioAprovacao is null or empty, every approval of that service in
        ' that order is deleted; otherwise only that user's approval is.
        Try

            Dim objAprovacaoPedido As New Repositorio.AprovacaoPedServ

            objAprovacaoPedido.Where.Empresa_ApPedS.Value = codigoEmpresa
            objAprovacaoPedido.Where.Obra_ApPedS.Value = codigoObra
            objAprovacaoPedido.Where.Serv_ApPedS.Value = servico
            objAprovacaoPedido.Where.NumPedido_ApPedS.Value = numeroPedido

            ' The user filter is added only when a user is supplied.
            If Not String.IsNullOrEmpty(usuarioAprovacao) Then
                objAprovacaoPedido.Where.UsrAprov_ApPedS.Value = usuarioAprovacao
            End If

            ' "AND" joins all the Where conditions set above into one filter.
            objAprovacaoPedido.Query.DeleteFromQuery("AND")
            objAprovacaoPedido = Nothing

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Método utlizado para a alteração da confirmação de um item de cotação de serviço em um pedido da ItensCotServ_temp
    ''' </summary>
    Public Sub AlterarStatusConfItemPedServ(ByVal empresa As Short, ByVal obra As String, ByVal servico As String, ByVal pedido As Integer, ByVal statusConfirmacao As Byte)

        ' Sets the confirmation flag on every ItensCotServ_temp row for the given company, site,
        ' order and service. If no row matches, nothing changes and nothing reports it.
        Dim _Cliente As New SqlClientEntity
        Dim _cmdSql As String

        Try

            ' obra and servico have their single quotes doubled so they stay inside their SQL
            ' literals. The numeric values are concatenated as text.
            _cmdSql = " UPDATE ItensCotServ_temp " &
                      " SET    Confirmado_ServTemp =  " & statusConfirmacao & "" &
                      " Where  Empresa_ServTemp    =  " & empresa & "" &
                      "   and  Obra_ServTemp       = '" & Replace(obra, "'", "''") & "'" &
                      "   and  NumPedido_ServTemp  = " & pedido & "" &
                      "   and  Serv_ServTemp       = '" & Replace(servico, "'", "''") & "'"


            _Cliente.ExecuteSql(_cmdSql)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#End Region


End Class
