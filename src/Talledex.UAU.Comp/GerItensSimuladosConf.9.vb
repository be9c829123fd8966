' Builds the records needed to turn a confirmed purchase into new orders, for both material and
' service purchases. Most methods walk a recordset with DefaultView.EOF and MoveNext and return
' lists of Info objects: an order header, order items whose quantities are shared out from
' simulated items, SI and approval rows re-pointed at a new item, and reuse records. A guard first
' reports whether the purchase was already reused in delivery tracking.
' MontarListaItemProcessoParaSerInserido reads and updates the class-level lists
' _ListaItensDoProcessoReaprov and _ListaItensDoProcessoAdicionados, so what one call adds is
' filtered out of the next call.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text

Partial Public Class GerItensSimuladosConf

    ''' <summary>
    ''' Success starts True and turns False as soon as one reuse row is found for the purchase, so
    ''' an empty result means the purchase can still be acted on. Each reused order number is
    ''' collected for the error message.
    ''' </summary>
    Public Function ValidarRetornoDeCompraQueFoiConfirmada(Empresa As Integer, Obra As String, Cotacao As Integer, Optional tipoCotacao As Integer = -1) As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Dim repItensReaproveitamento As New ItensReaproveitamentoOC
            Dim msgNumPedido As String = ""

            Resultado.Sucesso = True
            ' A tipoCotacao of -1 means the caller did not know the type, so it is read from the
            ' Cotacao row keyed by company and quotation. If that row does not exist, the value
            ' stays -1 and is passed to CotacaoServico as it is.
            If tipoCotacao = -1 Then
                Dim repCotacao As New Cotacao
                repCotacao.LoadByPrimaryKey(CShort(Empresa), Cotacao)
                If repCotacao.RowCount <> 0 Then
                    tipoCotacao = repCotacao.Tipo_Cot
                End If
            End If
            ' The purchase type picks the query: material items for ordinary purchases, service
            ' items when CotacaoServico returns True.
            If Not (New GerCotacao).CotacaoServico(tipoCotacao) Then
                repItensReaproveitamento = ConsultarItensOrdemCompraReaproveitados(Empresa, Obra, Cotacao)
            Else
                repItensReaproveitamento = ConsultarItensOrdemCompraServicoReaproveitados(Empresa, Obra, Cotacao)
            End If

            ' Every row adds its order number plus a trailing comma. For example, rows with orders
            ' 10 and 12 build "10,12,".
            While Not repItensReaproveitamento.DefaultView.EOF
                msgNumPedido = msgNumPedido & repItensReaproveitamento.GetColumn("NumPedido_iroc") & ","
                Resultado.Sucesso = False
                repItensReaproveitamento.MoveNext()
            End While

            If Trim(msgNumPedido) <> "" Then
                ' This drops the trailing comma ("10,12," becomes "10,12"), and the Replace below
                ' adds a space after each comma, giving "10, 12".
                msgNumPedido = Mid(msgNumPedido, 1, Len(msgNumPedido) - 1)
                ' Three messages are added in order: the reason with the order list, then the
                ' company, then the quotation. Callers read them as lines of one error.
                Resultado.AddMensagem(String.Format("Ação não possível para a compra{0}" &
            "Ela foi reaproveitada no acompanhamento de entrega, onde foram gerados os seguintes pedidos: ", vbNewLine) & msgNumPedido.Replace(",", ", "))
                Resultado.AddMensagem(String.Format("Empresa: {0}", Empresa))
                Resultado.AddMensagem(String.Format("Cotação: {0}", Cotacao))
            End If
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills only the header fields of a new order. The number conversions raise OverflowException
    ''' for values outside the range of the target type, such as more than 255 decimal places for a
    ''' Byte. The order date is the local current time, and attachments and origin are always 0.
    ''' </summary>
    Public Function MontarPedidoParaSerInserido(CodEmpresa As Integer, CodObra As String, QtdeCasaDec As Integer, PrecoCasaDec As Integer, UsuarioLogado As String, TipoPedido As Integer) As PedidosInfo
        Try
            Dim InfoPed As New PedidosInfo

            InfoPed.Empresa_Ped = CType(CodEmpresa, Short)
            InfoPed.Obra_Ped = CodObra
            InfoPed.DtPedido_Ped = Date.Now
            InfoPed.Quem_Ped = UsuarioLogado
            InfoPed.Anexos_Ped = 0
            InfoPed.CasaDecQtde_Ped = CType(QtdeCasaDec, Byte)
            InfoPed.CasaDecPreco_Ped = CType(PrecoCasaDec, Byte)
            InfoPed.Tipo_Ped = CType(TipoPedido, Byte)
            InfoPed.Origem_Ped = 0

            Return InfoPed
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the pending order items of one supplier in an unconfirmed purchase into a flat list
    ''' with quoted quantity, material, order number, company and site. The material code comes from
    ''' the typed property, while the other fields are read by column name.
    ''' </summary>
    Private Function MontarListaItensCompParaRetornoSelecaoInsumos(empresa As Integer, obra As String, cotacao As Integer, fornecedor As Integer) As List(Of ItensCot_tempInfo)
        Try
            Dim repListaItens As New List(Of ItensCot_tempInfo)

            Dim repItensSim As New ItensSimuladosConf
            Dim repItensCotTemp As New ItensCot_tempInfo

            repItensSim = ConsultarItensDePedidoPorCompraNaoConfirmada(empresa, obra, cotacao, 0, fornecedor)
            While Not repItensSim.DefaultView.EOF
                ' A new object is created for every row. Reusing the one made before the loop
                ' would make every list entry point at the same object, holding the last row's
                ' values.
                repItensCotTemp = New ItensCot_tempInfo
                repItensCotTemp.QtdeCot_temp = CType(repItensSim.GetColumn("QtdeCot_temp"), Double)
                repItensCotTemp.Insumo_Temp = repItensSim.CodIns_simc
                repItensCotTemp.NumPedido_Temp = CInt(repItensSim.GetColumn("NumPedido_temp"))
                repItensCotTemp.Empresa_Temp = CShort(repItensSim.GetColumn("Empresa_Simc"))
                repItensCotTemp.Obra_Temp = CStr(repItensSim.GetColumn("Obra_Simc"))

                repListaItens.Add(repItensCotTemp)
                repItensSim.MoveNext()
            End While

            Return repListaItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of the material list builder. The service code goes into Serv_ServTemp
    ''' and the quoted quantity into QtdeCot_ServTemp.
    ''' </summary>
    Private Function MontarListaItensCompDeServicoParaRetornoSelecaoInsumos(empresa As Integer, obra As String, cotacao As Integer, fornecedor As Integer) As List(Of ItensCotServ_tempInfo)
        Try
            Dim repListaItens As New List(Of ItensCotServ_tempInfo)

            Dim repItensSimServ As New ItensSimuladosConfServ
            Dim repItensCotServTemp As New ItensCotServ_tempInfo

            repItensSimServ = ConsultarItensDePedidoDeServicoPorCompraNaoConfirmada(empresa, obra, cotacao, 0, fornecedor)
            While Not repItensSimServ.DefaultView.EOF
                ' A fresh object per row keeps list entries independent, as in the material
                ' version.
                repItensCotServTemp = New ItensCotServ_tempInfo
                repItensCotServTemp.QtdeCot_ServTemp = CType(repItensSimServ.GetColumn("QtdeCot_ServTemp"), Double)
                repItensCotServTemp.Serv_ServTemp = repItensSimServ.Serv_simcServ
                repItensCotServTemp.NumPedido_ServTemp = CInt(repItensSimServ.GetColumn("NumPedido_ServTemp"))
                repItensCotServTemp.Empresa_ServTemp = CShort(repItensSimServ.GetColumn("Empresa_SimcServ"))
                repItensCotServTemp.Obra_ServTemp = CStr(repItensSimServ.GetColumn("Obra_SimcServ"))

                repListaItens.Add(repItensCotServTemp)
                repItensSimServ.MoveNext()
            End While

            Return repListaItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the items of one new order from the approved simulated items of an order
    ''' (ItensDeConfirmacao). Each order item takes its share of the simulated quantity of its
    ''' material, in proportion to its quoted quantity among the supplier's order items in
    ''' listaItensCompra, rounded to casaDecQtde places; QtdeCot_temp keeps the quoted quantity. An
    ''' item whose share comes to zero goes to listaItensComQtdeZerada and is left out.
    ''' </summary>
    Public Function MontarListaItemCompraParaSerInserido(ItensDeConfirmacao As ItensSimuladosConf, listaItensCompra As List(Of ItensCot_tempInfo), listaItensComQtdeZerada As List(Of ItensCot_tempInfo), casaDecQtde As Integer) As List(Of ItensCot_tempInfo)
        Try
            Dim repListaItens As New List(Of ItensCot_tempInfo)
            Dim gerItensPedidos As New GerItensPedidos
            Dim repItensCompra As ItensCot_temp
            Dim qtdeCotMaterial As Double
            Dim qtdeItem As Double

            While Not ItensDeConfirmacao.DefaultView.EOF
                ' The order item is looked up by company, material, item number, order number and
                ' site, all taken from the current simulated row.
                repItensCompra = gerItensPedidos.ConsultarItemPedidoPorChave(CInt(ItensDeConfirmacao.GetColumn("Empresa_Simc")), CStr(ItensDeConfirmacao.GetColumn("CodIns_Simc")),
                                                                             CInt(ItensDeConfirmacao.GetColumn("ItemPed_Temp")), CInt(ItensDeConfirmacao.GetColumn("NumPedido_temp")),
                                                                             CStr(ItensDeConfirmacao.GetColumn("Obra_Simc")))
                ' A simulated row whose order item is not found is skipped. It goes into neither
                ' the result list nor the zero-quantity list.
                If repItensCompra.RowCount > 0 Then
                    ' The denominator is the total quoted quantity of the same company, site and
                    ' material across listaItensCompra. Order numbers are not part of the filter,
                    ' so items on several orders share one total.
                    qtdeCotMaterial = listaItensCompra.Where(Function(x) x.Empresa_temp = repItensCompra.Empresa_temp AndAlso x.Obra_temp = repItensCompra.Obra_temp AndAlso
                                                                 x.Insumo_temp = repItensCompra.Insumo_temp).Sum(Function(x) x.QtdeCot_temp)
                    qtdeItem = 0
                    ' This guard avoids a division by zero. With a total of 0, the item keeps
                    ' quantity 0 and goes to the zero-quantity list.
                    If qtdeCotMaterial > 0 Then
                        ' For example, 30 simulated units, with this item quoted at 20 out of a
                        ' material total of 60, gives 30 * 20 / 60 = 10. Math.Round without a mode
                        ' rounds midpoints to even, so 2.5 with 0 places becomes 2.
                        qtdeItem = Math.Round(CDbl(ItensDeConfirmacao.GetColumn("QtdeSimu_Simc")) * repItensCompra.QtdeCot_temp / qtdeCotMaterial, casaDecQtde)
                    End If
                    ' The share is written into the loaded row before GetInfoData, so the snapshot
                    ' added below carries the new quantity and not the one read from the database.
                    repItensCompra.Qtde_temp = qtdeItem

                    If qtdeItem > 0 Then
                        repListaItens.Add(repItensCompra.GetInfoData)
                    Else
                        listaItensComQtdeZerada.Add(repItensCompra.GetInfoData)
                    End If
                End If
                ItensDeConfirmacao.MoveNext()
            End While

            Return repListaItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service version of MontarListaItemCompraParaSerInserido.
    ''' </summary>
    Public Function MontarListaItemCompraDeServicoParaSerInserido(ItensDeConfirmacao As ItensSimuladosConfServ, listaItensCompra As List(Of ItensCotServ_tempInfo), listaItensComQtdeZerada As List(Of ItensCotServ_tempInfo), casaDecQtde As Integer) As List(Of ItensCotServ_tempInfo)
        Try
            Dim repListaItens As New List(Of ItensCotServ_tempInfo)
            Dim gerItensPedidos As New GerItensPedidos
            Dim repItensCompra As ItensCotServ_temp
            Dim qtdeCotServico As Double
            Dim qtdeItem As Double

            While Not ItensDeConfirmacao.DefaultView.EOF
                ' Unlike the material version, the lookup key has no item number, only company,
                ' service, order number and site.
                repItensCompra = gerItensPedidos.ConsultarItemPedidoPorChave(CInt(ItensDeConfirmacao.GetColumn("Empresa_SimcServ")), CStr(ItensDeConfirmacao.GetColumn("Serv_SimcServ")),
                                                                             CInt(ItensDeConfirmacao.GetColumn("NumPedido_ServTemp")), CStr(ItensDeConfirmacao.GetColumn("Obra_SimcServ")))
                If repItensCompra.RowCount > 0 Then
                    ' Service quantities are pooled by company, site and service code. A total of
                    ' 0 leaves the share at 0, so the item goes to the zero-quantity list.
                    qtdeCotServico = listaItensCompra.Where(Function(x) x.Empresa_ServTemp = repItensCompra.Empresa_ServTemp AndAlso x.Obra_ServTemp = repItensCompra.Obra_ServTemp AndAlso
                                                                x.Serv_ServTemp = repItensCompra.Serv_ServTemp).Sum(Function(x) x.QtdeCot_ServTemp)
                    qtdeItem = 0
                    If qtdeCotServico > 0 Then
                        ' Same proportion as for materials. For example, 8 simulated hours with
                        ' this item quoted at 5 out of 20 gives 8 * 5 / 20 = 2, rounded to
                        ' casaDecQtde places.
                        qtdeItem = Math.Round(CDbl(ItensDeConfirmacao.GetColumn("QtdeSimu_SimcServ")) * repItensCompra.QtdeCot_ServTemp / qtdeCotServico, casaDecQtde)
                    End If
                    repItensCompra.Qtde_ServTemp = qtdeItem

                    If qtdeItem > 0 Then
                        repListaItens.Add(repItensCompra.GetInfoData)
                    Else
                        listaItensComQtdeZerada.Add(repItensCompra.GetInfoData)
                    End If
                End If
                ItensDeConfirmacao.MoveNext()
            End While

            Return repListaItens
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Re-points every SI row of the original order item at ItemPedNovo and resizes its quantity.
    ''' The size comes from the row's own quantity, the quantity returned to the purchase and the
    ''' original item quantity. The new quantity and item number are written into the row before
    ''' each GetInfoData.
    ''' </summary>
    Public Function MontarListaDeSiItemCompraParaSerInserido(repSiPEd As ItemPedSI, QuantidadeOrigItemPed As Double, QuantidadeItemCompraRetorno As Double, ItemPedNovo As Integer) As List(Of ItemPedSIInfo)
        Try
            Dim ListaItem As New List(Of ItemPedSIInfo)
            Dim qtdeSiItemPedCalculo As Double
            Dim qtdeCalculoSiItemPed As Double = 0

            While Not repSiPEd.DefaultView.EOF
                qtdeSiItemPedCalculo = CalcularQuantidadeItemCompraParaInserirNaSi(repSiPEd.Qtde_pedsi, QuantidadeItemCompraRetorno, QuantidadeOrigItemPed)
                ' The running total adds the value from before the adjustment below, so the total
                ' tracks raw proportional shares.
                qtdeCalculoSiItemPed = qtdeCalculoSiItemPed + qtdeSiItemPedCalculo
                ' The second helper gets the row's share, the running total, the target quantity
                ' and the row's position and count. It returns the value actually stored for that
                ' row.
                qtdeSiItemPedCalculo = CalcularQuantidadeTotalInseridaNaSi(qtdeSiItemPedCalculo,
                                                                           qtdeCalculoSiItemPed,
                                                                           QuantidadeItemCompraRetorno,
                                                                           repSiPEd.DefaultView.AbsolutePosition,
                                                                           repSiPEd.DefaultView.RecordCount)
                repSiPEd.Qtde_pedsi = qtdeSiItemPedCalculo
                repSiPEd.ItemPed_pedsi = CShort(ItemPedNovo)
                ListaItem.Add(repSiPEd.GetInfoData)

                repSiPEd.MoveNext()
            End While
            Return ListaItem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies every approval of the original item, stamping the current time and the new item
    ''' number. The object created before the loop is replaced on the first row, so it is never
    ''' added.
    ''' </summary>
    Public Function MontarListaDeAprovacoesItemCompraParaSerInserido(repAprovItem As AprovacaoPedMat, ItemPedidoNovo As Integer) As List(Of AprovacaoPedMatInfo)
        Try
            Dim ListaItem As New List(Of AprovacaoPedMatInfo)
            Dim InfoReg As New AprovacaoPedMatInfo
            While Not repAprovItem.DefaultView.EOF
                InfoReg = repAprovItem.GetInfoData
                InfoReg.DataAprov_ApPedM = Date.Now
                InfoReg.ItemPed_apPedM = CShort(ItemPedidoNovo)
                ListaItem.Add(InfoReg)
                repAprovItem.MoveNext()
            End While

            Return ListaItem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service approvals are copied with a fresh approval time only. No item number is changed
    ''' here, unlike the material version.
    ''' </summary>
    Public Function MontarListaDeAprovacoesItemCompraDeServicoParaSerInserido(repAprovItem As AprovacaoPedServ) As List(Of AprovacaoPedServInfo)
        Try
            Dim ListaItem As New List(Of AprovacaoPedServInfo)
            Dim InfoReg As New AprovacaoPedServInfo

            While Not repAprovItem.DefaultView.EOF
                InfoReg = repAprovItem.GetInfoData
                InfoReg.DataAprov_apPedS = Date.Now
                ListaItem.Add(InfoReg)
                repAprovItem.MoveNext()
            End While

            Return ListaItem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one reuse record per order item. Company, site, material, item number and origin
    ''' order come from the item, while quotation, simulation, supplier and payment condition are
    ''' the same for all. CShort and Byte conversions overflow for values out of range.
    ''' </summary>
    Public Function MontarListaItensCompraReaproveitados(listaItensPed As List(Of ItensCot_tempInfo), NumSimulacao As Integer, Fornecedor As Integer, CondPag As Integer, Cotacao As Integer) As List(Of ItensReaproveitamentoCompraInfo)
        Try
            Dim repListaItensReaproveitamentoCompraInfo As New List(Of ItensReaproveitamentoCompraInfo)
            Dim repItensReaproveitamentoCompraInfo As ItensReaproveitamentoCompraInfo

            For Each itemPedido As ItensCot_tempInfo In listaItensPed
                repItensReaproveitamentoCompraInfo = New ItensReaproveitamentoCompraInfo
                repItensReaproveitamentoCompraInfo.Empresa_Irc = itemPedido.Empresa_Temp
                repItensReaproveitamentoCompraInfo.Obra_Irc = itemPedido.Obra_Temp
                repItensReaproveitamentoCompraInfo.Cotacao_Irc = Cotacao
                repItensReaproveitamentoCompraInfo.NumSimulacao_Irc = CShort(NumSimulacao)
                repItensReaproveitamentoCompraInfo.CodInsumo_Irc = itemPedido.Insumo_Temp
                repItensReaproveitamentoCompraInfo.CodFornecedor_Irc = Fornecedor
                repItensReaproveitamentoCompraInfo.Condicao_Irc = CType(CondPag, Byte)
                repItensReaproveitamentoCompraInfo.ItemPed_Irc = itemPedido.ItemPed_Temp
                repItensReaproveitamentoCompraInfo.NumPedidoOrigem_Irc = itemPedido.NumPedido_Temp
                repListaItensReaproveitamentoCompraInfo.Add(repItensReaproveitamentoCompraInfo)
            Next

            Return repListaItensReaproveitamentoCompraInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service overload of the reuse record builder. The service code is stored in CodInsumo_Irc,
    ''' so material and service reuse share one record type.
    ''' </summary>
    Public Function MontarListaItensCompraReaproveitados(listaItensPed As List(Of ItensCotServ_tempInfo), NumSimulacao As Integer, Fornecedor As Integer, CondPag As Integer, Cotacao As Integer) As List(Of ItensReaproveitamentoCompraInfo)
        Try
            Dim repListaItensReaproveitamentoCompraInfo As New List(Of ItensReaproveitamentoCompraInfo)
            Dim repItensReaproveitamentoCompraInfo As ItensReaproveitamentoCompraInfo

            For Each itemPedido As ItensCotServ_tempInfo In listaItensPed
                repItensReaproveitamentoCompraInfo = New ItensReaproveitamentoCompraInfo
                repItensReaproveitamentoCompraInfo.Empresa_Irc = itemPedido.Empresa_ServTemp
                repItensReaproveitamentoCompraInfo.Obra_Irc = itemPedido.Obra_ServTemp
                repItensReaproveitamentoCompraInfo.Cotacao_Irc = Cotacao
                repItensReaproveitamentoCompraInfo.NumSimulacao_Irc = CShort(NumSimulacao)
                repItensReaproveitamentoCompraInfo.CodInsumo_Irc = itemPedido.Serv_ServTemp
                repItensReaproveitamentoCompraInfo.CodFornecedor_Irc = Fornecedor
                repItensReaproveitamentoCompraInfo.Condicao_Irc = CType(CondPag, Byte)
                repItensReaproveitamentoCompraInfo.ItemPed_Irc = itemPedido.ItemPed_ServTemp
                repItensReaproveitamentoCompraInfo.NumPedidoOrigem_Irc = itemPedido.NumPedido_ServTemp
                repListaItensReaproveitamentoCompraInfo.Add(repItensReaproveitamentoCompraInfo)
            Next

            Return repListaItensReaproveitamentoCompraInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds confirmed order items from the process items still pending in
    ''' _ListaItensDoProcessoReaprov. With listQtdeDescart Nothing, each item's own QtdeProc is
    ''' allocated. Otherwise the quantity comes from the array entry with the same material code.
    ''' Every item added is recorded in _ListaItensDoProcessoAdicionados.
    ''' </summary>
    Public Function MontarListaItemProcessoParaSerInserido(listQtdeDescart As Object) As List(Of ItensCot_tempInfo)
        Try
            Dim repListaItensComp As New List(Of ItensCot_tempInfo)
            Dim repItensCompras As New ItensCot_temp
            Dim repGerItensPedidos As New GerItensPedidos
            Dim repItensCotTempInfo As New ItensCot_tempInfo
            Dim obraOC As String = ""
            Dim empresaOC As Integer
            Dim itemOC As String = ""
            Dim itemPed As Integer
            Dim numPed As Integer

            ' Only items with a positive process quantity that are not already in the added list
            ' are taken. The Is comparison matches by reference, so an equal but different object
            ' would still be taken.
            Dim result = From x In _ListaItensDoProcessoReaprov
                         Where x.QtdeProc > 0 AndAlso Not _ListaItensDoProcessoAdicionados.Any(Function(epn) epn Is x)
                         Select x

            Dim lista = result.ToList()

            For Each y In lista
                Dim justCamp As Boolean = True

                ' itemOC holds the material code of the last item that had quoted quantity left.
                ' An item whose code equals it is skipped, but the same code appearing later after
                ' a different code is loaded again.
                If Not itemOC.Equals(y.CodItemOC) Then
                    repItensCompras = repGerItensPedidos.ConsultarItemPedidoPorChave(y.Empresa, y.CodItemOC, y.ItemPed, y.NumPedido, y.Obra)

                    ' The quoted quantity is reduced by what has already been reused from this
                    ' origin order and material. For example, 50 quoted with 30 already reused
                    ' leaves 20 to allocate.
                    repItensCompras.QtdeCot_temp = Dec(repItensCompras.QtdeCot_temp) - Dec(ConsultarTotalReaprovPedidoMat(y.Empresa, y.Obra, y.NumPedido, y.CodItemOC))

                    If repItensCompras.QtdeCot_temp > 0 Then 'Peso item

                        If IsNothing(listQtdeDescart) Then
                            ' The allocation is capped at what remains. With QtdeProc 15 and 10
                            ' remaining, the item gets 10 and QtdeProc keeps 5. With QtdeProc 6,
                            ' the item gets 6, QtdeCot becomes 6 and QtdeProc becomes 0.
                            If Dec(y.QtdeProc) > Dec(repItensCompras.QtdeCot_temp) Then
                                repItensCompras.Qtde_temp = repItensCompras.QtdeCot_temp
                                y.QtdeProc = Dec(y.QtdeProc) - Dec(repItensCompras.QtdeCot_temp)
                            Else
                                repItensCompras.Qtde_temp = y.QtdeProc
                                repItensCompras.QtdeCot_temp = y.QtdeProc 'Required para considerar o saldo negativo na alocacao

                                y.QtdeProc = 0
                            End If

                            ' The matching entries in the process list take the allocated quoted
                            ' quantity, quotation and material of the order item, so later steps
                            ' see the values used here.
                            ListaItensDoProcessoReaprov.Where(Function(itm) itm.Equals(y)).ToList().ForEach(Sub(Item)
                                                                                                                Item.QtdeCot_Temp = repItensCompras.QtdeCot_temp
                                                                                                                Item.Cotacao_Temp = repItensCompras.Cotacao_temp
                                                                                                                Item.CodInsumo = repItensCompras.Insumo_temp
                                                                                                            End Sub)

                        Else
                            ' listQtdeDescart is late bound and read as an array through
                            ' GetUpperBound. If the array is empty, the loop does not run and
                            ' justCamp stays True.
                            For itemAlocado As Integer = 0 To listQtdeDescart.GetUpperBound(0) 'Peso da cótação
                                ' justCamp is reset on every entry. After the loop it is True only
                                ' if the entry with the same material had a positive quantity, or
                                ' if the array was empty; an entry whose quantity is 0 leaves it
                                ' False.
                                justCamp = False

                                If listQtdeDescart(itemAlocado).Insumo_temp = y.CodItemOC Then

                                    If Dec(listQtdeDescart(itemAlocado).Qtde_temp) > 0 Then
                                        justCamp = True
                                    End If

                                    ' Same capping as above, but it uses up the array entry's
                                    ' quantity. For example, an entry of 12 against 10 remaining
                                    ' gives the item 10 and leaves 2 in the entry for the next
                                    ' item with that material.
                                    If Dec(listQtdeDescart(itemAlocado).Qtde_temp) > Dec(repItensCompras.QtdeCot_temp) Then  'Peso da cotação
                                        repItensCompras.Qtde_temp = repItensCompras.QtdeCot_temp
                                        listQtdeDescart(itemAlocado).Qtde_temp = Dec(listQtdeDescart(itemAlocado).Qtde_temp) - Dec(repItensCompras.QtdeCot_temp)
                                    Else
                                        repItensCompras.Qtde_temp = CDbl(listQtdeDescart(itemAlocado).Qtde_temp)
                                        repItensCompras.QtdeCot_temp = CDbl(listQtdeDescart(itemAlocado).Qtde_temp)
                                        listQtdeDescart(itemAlocado).Qtde_temp = 0
                                    End If

                                    ' Only the first entry with a matching material is used for
                                    ' each process item.
                                    Exit For 'Caso esta linha seja executada, não serão alocados itens em cotações.
                                End If
                            Next
                        End If

                        ' The allocated row is turned into a confirmed item outside any quotation:
                        ' confirmed 1, quotation 0, stage 0 and no attachments. It takes the
                        ' process item's item number, and its ItemOC goes into NumAditivo_temp.
                        If justCamp Then
                            repItensCompras.Confirmado_temp = CType(1, Byte)
                            repItensCompras.Cotacao_temp = 0
                            repItensCompras.Estagio_temp = 0
                            repItensCompras.SetColumnNull("Anexos_temp")
                            repItensCompras.ItemPed_temp = y.ItemPed
                            repItensCompras.NumAditivo_temp = y.ItemOC

                            repListaItensComp.Add(repItensCompras.GetInfoData)
                            ' Recording the process item here is what makes the filter at the
                            ' start of the method exclude it on later calls.
                            _ListaItensDoProcessoAdicionados.Add(y)
                        End If

                        empresaOC = y.Empresa
                        ' The code stored here is what the check at the top of the loop compares.
                        ' It is updated only when quoted quantity was left, whether or not a row
                        ' was added.
                        itemOC = y.CodItemOC
                        itemPed = y.ItemPed
                        numPed = y.NumPedido
                        obraOC = y.Obra
                    End If
                End If
            Next

            Return repListaItensComp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the quantity already reused from an origin order for one material. It sums Qtde_temp
    ''' of the order items created by reuse, matched to reuse records whose NumPedidoOrigem_iroc is
    ''' numPedido. ISNULL makes the sum 0 when nothing matches, so the conversion to Double always
    ''' receives a number.
    ''' </summary>
    Private Function ConsultarTotalReaprovPedidoMat(empresa As Short, obra As String, numPedido As Integer, insumo As String) As Double
        Try
            Dim sqlQuery As New StringBuilder
            Dim repItensCot As New ItensCot_temp

            ' Text values are inserted with single quotes doubled, so the value stays inside the
            ' SQL literal. Nothing becomes the empty string, and company and order number are
            ' inserted as numbers.
            sqlQuery.Append($"SELECT ISNULL(SUM(Qtde_temp),0) AS QtdeReaprov
                          FROM ItensReaproveitamentoOC
                          INNER JOIN ItensCot_temp
                          ON Empresa_temp = Empresa_iroc
                          AND Obra_temp = Obra_iroc
                          AND NumPedido_temp = NumPedido_iroc
                          AND Insumo_temp = CodInsumo_iroc
                          WHERE Empresa_temp = {empresa}
                          AND Obra_temp = '{If(obra, "").Replace("'", "''")}'
                          AND NumPedidoOrigem_iroc = {numPedido}
                          AND Insumo_temp = '{If(insumo, "").Replace("'", "''")}'")

            repItensCot.loadDefaultView(sqlQuery.ToString)

            Return CType(repItensCot.GetColumn("QtdeReaprov"), Double)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service version of the reused-quantity total. It joins the reuse records to
    ''' ItensCotServ_temp on the service code stored in CodInsumo_iroc and sums Qtde_ServTemp,
    ''' returning 0 when nothing matches.
    ''' </summary>
    Private Function ConsultarTotalReaprovPedidoServ(empresa As Short, obra As String, numPedido As Integer, servico As String) As Double
        Try
            Dim sqlQuery As New StringBuilder
            Dim repItensCotServ As New ItensCotServ_temp

            ' Site and service code have single quotes doubled and Nothing replaced by the empty
            ' string before they are placed in the query text.
            sqlQuery.Append($"SELECT ISNULL(SUM(Qtde_ServTemp),0) AS QtdeReaprov
                          FROM ItensReaproveitamentoOC
                          INNER JOIN ItensCotServ_temp
                          ON Empresa_ServTemp = Empresa_iroc
                          AND Obra_ServTemp = Obra_iroc
                          AND NumPedido_ServTemp = NumPedido_iroc
                          AND Serv_ServTemp = CodInsumo_iroc
                          WHERE Empresa_ServTemp = {empresa}
                          AND Obra_ServTemp = '{If(obra, "").Replace("'", "''")}'
                          AND NumPedidoOrigem_iroc = {numPedido}
                          AND Serv_ServTemp = '{If(servico, "").Replace("'", "''")}'")

            repItensCotServ.loadDefaultView(sqlQuery.ToString)

            Return CType(repItensCotServ.GetColumn("QtdeReaprov"), Double)
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
