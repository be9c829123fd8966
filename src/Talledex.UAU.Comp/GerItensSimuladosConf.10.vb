Imports Talledex.UAU.Repositorio
Partial Public Class GerItensSimuladosConf

    ' Repeat of ListaItensDoProcessoReaprov in GerItensSimuladosConf.vb, which stays beside its field.
#If False Then
    Public Property ListaItensDoProcessoReaprov() As List(Of DadosItemOCReaproveitamento)
#End If
    ''' <summary>
    ''' Builds new service order items from processed items that still have quantity, limited by
    ''' what is left on each original order item after earlier reuse. Remaining quantities are
    ''' written back to the processed items on the first conference and to listQtdeDescart on later
    ''' ones.
    ''' </summary>
    Public Function MontarListaItemProcessoDeServicoParaSerInserido(listQtdeDescart) As List(Of ItensCotServ_tempInfo)
        Try
            Dim ListaItensParaReaproveitamento As New List(Of ItensCotServ_tempInfo)
            Dim RepItemCotServTemp As New ItensCotServ_temp
            Dim gerPedidos As New GerItensPedidos
            Dim infoInsumoCot_TempCopia As New ItensCotServ_tempInfo
            Dim codInsumoItemAtual As String = ""

            ' Items added in earlier calls are excluded by reference identity, not by key, so an
            ' equal copy of an added item would still pass. _ListaItensDoProcessoAdicionados must
            ' not be Nothing here, or Any throws.
            Dim ListPrincipal As List(Of DadosItemOCReaproveitamento) = (From x In _ListaItensDoProcessoReaprov
                                                                         Where x.QtdeProc > 0 AndAlso _ListaItensDoProcessoAdicionados.Any(Function(itemAdicionado) itemAdicionado Is x) = False).ToList
            For Each itemProcessado As DadosItemOCReaproveitamento In ListPrincipal

                Dim inserido As Boolean = True

                ' Only the first of each run of consecutive items with the same CodItemOC is
                ' handled. The check compares with the previous code only, so the same code
                ' appearing again after a different one is queried again.
                If codInsumoItemAtual.Equals(itemProcessado.CodItemOC) = False Then


                    'Consultamos os itens do pedido(itenscot_temp)
                    RepItemCotServTemp = gerPedidos.ConsultarItemPedidoPorChave(itemProcessado.Empresa, itemProcessado.CodItemOC, itemProcessado.NumPedido, itemProcessado.Obra)

                    'Subtraimos do total do item ped.comp os aditivos já reaprovados 
                    RepItemCotServTemp.QtdeCot_ServTemp = Dec(RepItemCotServTemp.QtdeCot_ServTemp) - Dec(ConsultarTotalReaprovPedidoServ(itemProcessado.Empresa, itemProcessado.Obra, itemProcessado.NumPedido, itemProcessado.CodItemOC))

                    'Caso a quantidade do item do pedido ainda seja maior que 0, quer dizer que ainda tem quantidade para reaproveitar
                    If RepItemCotServTemp.QtdeCot_ServTemp > 0 Then


                        'Caso o objeto da qtde_sbc seja nothing, quer dizer que essa é a primeira conferencia(1° OC em processo) e ainda não tivemos nenhuma quantidade removida
                        If IsNothing(listQtdeDescart) Then

                            'Caso a quantidade do item processado seja maior que a quantidade do item de pedido original 
                            If (Dec(itemProcessado.QtdeProc) > Dec(RepItemCotServTemp.QtdeCot_ServTemp)) Then
                                'Setamos os valores em 0, pois foram cortados da compra 
                                RepItemCotServTemp.Qtde_ServTemp = RepItemCotServTemp.QtdeCot_ServTemp
                                'Guardamos a qtde que ainda resta no item que foi processado para subtrair da próxima conferencia
                                itemProcessado.QtdeProc = (Dec(itemProcessado.QtdeProc) - Dec(RepItemCotServTemp.QtdeCot_ServTemp))
                            Else

                                'Já que a quantidade a ser reaproveitada é maior que a quantidade do item processado
                                'Caso a quantidade do item processado seja maior que a quantidade do item de pedido original, entao o qtde continua sendo a mesma do item processado

                                'Qtde = Qtde processada 
                                RepItemCotServTemp.Qtde_ServTemp = itemProcessado.QtdeProc
                                ' QtdeCot is cut down too, so both quantities of the new item
                                ' equal the reused amount. Example: 10 left on the order item and
                                ' QtdeProc 4 gives Qtde 4, QtdeCot 4 and QtdeProc 0. With QtdeProc
                                ' 15 the branch above gives Qtde 10 and leaves QtdeProc 5.
                                RepItemCotServTemp.QtdeCot_ServTemp = itemProcessado.QtdeProc

                                'setamos a qtde processada em 0, pois ela será reaproveitada inteiramente
                                itemProcessado.QtdeProc = 0
                            End If

                            'Desmarcamos os itens processados já adicionaros, os quais não iremos mais utilizar 
                            Dim ListRemover = (From x In ListaItensDoProcessoReaprov
                                                   Where x Is itemProcessado).ToList
                            ListRemover.ForEach(Sub(itemRemover As DadosItemOCReaproveitamento)
                                                End Sub)

                        Else ''Caso chegue aqui, siguinifica que esta não é a primeira conferencia

                            ' listQtdeDescart is late-bound and must be an array whose elements
                            ' expose Insumo_temp and Qtde_temp. An empty array never enters the
                            ' loop and leaves inserido True, so the item is added with the
                            ' quantities read from the order item.
                            For i As Integer = 0 To listQtdeDescart.GetUpperBound(0)

                                ' Reset on every entry. After the loop inserido is True only if
                                ' the first entry matching CodItemOC has a quantity above zero,
                                ' and False when no entry matches.
                                inserido = False
                                'Consultamos a lista de quantidades já removidas para saber se alguma quantidade já foi removida 
                                If listQtdeDescart(i).Insumo_temp = itemProcessado.CodItemOC Then
                                    If Dec(listQtdeDescart(i).Qtde_temp) > 0 Then
                                        inserido = True
                                    End If

                                    'Caso a quantidade já cortada seja maior que a quantidade do item do pedido original
                                    If Dec(listQtdeDescart(i).Qtde_temp) > Dec(RepItemCotServTemp.QtdeCot_ServTemp) Then
                                        'Setamos os valores em 0, pois foram cortados da compra 
                                        RepItemCotServTemp.Qtde_ServTemp = RepItemCotServTemp.QtdeCot_ServTemp
                                        'Guardamos a qtde que ainda resta no item que foi processado para subtrair da próxima conferencia
                                        listQtdeDescart(i).Qtde_temp = Dec(listQtdeDescart(i).Qtde_temp) - Dec(RepItemCotServTemp.QtdeCot_ServTemp)
                                    Else
                                        RepItemCotServTemp.Qtde_ServTemp = listQtdeDescart(i).Qtde_temp
                                        ' Both quantities become the remaining discarded amount,
                                        ' which is then used up entirely.
                                        RepItemCotServTemp.QtdeCot_ServTemp = listQtdeDescart(i).Qtde_temp
                                        listQtdeDescart(i).Qtde_temp = 0
                                    End If
                                    ' Only the first matching entry is used. Its Qtde_temp is
                                    ' written back into the array, so the caller sees what is left
                                    ' for the next conference.
                                    Exit For
                                End If
                            Next
                        End If

                        'Caso não tenha quantidade reaproveitar, ou seja, item já está 100% efetivado, esse item não pode ser inserido no processo de adicional
                        If inserido Then

                            ' The copied order item is reset before reuse: it is marked confirmed,
                            ' quotation and stage are set to zero and attachments are cleared, so
                            ' none of these carry over from the source item.
                            RepItemCotServTemp.Confirmado_ServTemp = CByte(1)
                            RepItemCotServTemp.Cotacao_ServTemp = 0
                            RepItemCotServTemp.Estagio_ServTemp = CByte(0)
                            RepItemCotServTemp.SetColumnNull("Anexos_ServTemp")
                            'Definimos o item de pedido da SI a qual iremos vincular a quantidade
                            RepItemCotServTemp.ItemPed_ServTemp = itemProcessado.ItemPed

                            'NumAditivo está sendo utilizado pela recepção, porém vem NULL para essa situação.
                            RepItemCotServTemp.NumAditivo_ServTemp = itemProcessado.ItemOC

                            ' NumAditivo_ServTemp carries ItemOC only until
                            ' MontarListaItensProcessoDeServicoReaproveitados copies it to
                            ' ItemOc_iroc and sets the column to null.
                            ListaItensParaReaproveitamento.Add(RepItemCotServTemp.GetInfoData)

                            'Adicionamos a lista de itens adicionados
                            _ListaItensDoProcessoAdicionados.Add(itemProcessado)

                        End If
                        ' Updated only when the order item still had quantity. Later adjacent
                        ' items with the same CodItemOC are then skipped without being added to
                        ' _ListaItensDoProcessoAdicionados, so they stay eligible for a later
                        ' call. After an item with nothing left, the next item with that code is
                        ' queried again.
                        codInsumoItemAtual = itemProcessado.CodItemOC
                    End If
                End If
            Next
            Return ListaItensParaReaproveitamento
        Catch ex As Exception

            ' Throw without an argument keeps the original stack trace.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads repSiProc from its current position up to EOF without rewinding, so the caller must
    ''' position it first, and it is left at EOF. One ItemPedSIInfo is built per record, all tied to
    ''' NumPedidoSi and ItemPedSi.
    ''' </summary>
    Public Function MontarListaDeSiItemProcessoParaSerInserido(repSiProc As ItemProcSI, QtdeItemProc As Double, NumPedidoSi As Integer, ItemPedSi As Integer) As List(Of ItemPedSIInfo)
        Try
            Dim ListaSIParaVinculo As New List(Of ItemPedSIInfo)()
            Dim gerPedido As New GerPedidos
            Dim RepItemPedSi As New ItemPedSI
            Dim RepItemPedSiCopia As New ItemPedSI
            Dim infoItemPedSi As New ItemPedSIInfo
            Dim totalQuantidadeItemPedSi As Double
            Dim quantidadeItemProcessado As Double
            'Buscamos a quantidade original do pedido
            While Not repSiProc.DefaultView.EOF
                '3-50% Parcela Grande Piso Carpete Junto
                quantidadeItemProcessado = repSiProc.PorcItem_itsi * QtdeItemProc

                ' The running total includes the current record and is taken before the adjustment
                ' below, so it always sums the unadjusted products.
                totalQuantidadeItemPedSi += quantidadeItemProcessado
                'Calculamos a quantidade da SI que consiste em 50% do qtde original
                '* 100 / 100
                'Em seguida multiplicamos pela qtde do item ped processado que esta em [sbc.itemproc.itsi]
                'Cada registro deve ter o seu total calculado.
                '10% - QT 100 - SI = 10 : ItemproRc = 50  RESULT = 5
                '20% QT 100 SI = 20 : ItemProc = 30 RESULT = 6


                quantidadeItemProcessado = CalcularQuantidadeTotalInseridaNaSi(quantidadeItemProcessado,
                                                                             totalQuantidadeItemPedSi, QtdeItemProc, repSiProc.DefaultView.AbsolutePosition,
                                                                             repSiProc.DefaultView.RecordCount)
                ' A new object per record is required; reusing one instance would add the same
                ' reference to the list each time.
                infoItemPedSi = New ItemPedSIInfo

                infoItemPedSi.Empresa_pedsi = repSiProc.Empresa_itsi
                infoItemPedSi.Obra_pedsi = repSiProc.Obra_itsi
                infoItemPedSi.Contrato_pedsi = repSiProc.Contrato_itsi
                infoItemPedSi.Produto_pedsi = repSiProc.Prod_itsi
                infoItemPedSi.Servico_pedsi = repSiProc.Comp_itsi
                infoItemPedSi.Item_pedsi = repSiProc.Item_itsi
                infoItemPedSi.Insumo_pedsi = repSiProc.InsumoProc_itsi
                infoItemPedSi.PlMes_pedsi = repSiProc.PLMes_itsi
                infoItemPedSi.InsVinc_pedsi = repSiProc.InsumoPL_itsi
                infoItemPedSi.NumPedido_pedsi = NumPedidoSi
                ' CShort throws OverflowException for values outside -32768 to 32767.
                infoItemPedSi.ItemPed_pedsi = CShort(ItemPedSi)
                infoItemPedSi.Qtde_pedsi = quantidadeItemProcessado
                infoItemPedSi.SetColumnNull("ItemContrato_PedSi")
                ListaSIParaVinculo.Add(infoItemPedSi)


                'Movemos o record para o proximo item da SI, obs.: mais de um item por vez

                repSiProc.MoveNext()
            End While
            Return ListaSIParaVinculo
        Catch ex As Exception

            Throw
        End Try
    End Function
    Public Function MontarListaItensProcessoReaproveitados(listaItemPedNovo As List(Of ItensCot_tempInfo), NumOrdemCompra As Integer) As List(Of ItensReaproveitamentoOCInfo)
        Try
            Dim ListaParaReaproveitamento As New List(Of ItensReaproveitamentoOCInfo)
            Dim InfoParaReaproveitamento As ItensReaproveitamentoOCInfo

            For Each ItemReaproveitado As ItensCot_tempInfo In listaItemPedNovo
                InfoParaReaproveitamento = New ItensReaproveitamentoOCInfo

                InfoParaReaproveitamento.Empresa_iroc = ItemReaproveitado.Empresa_temp
                InfoParaReaproveitamento.Obra_iroc = ItemReaproveitado.Obra_temp
                ' All links share one NumeroOC_iroc. NumPedido_iroc is left unset here and filled
                ' in by GravarListaVinculoItensProcessoReaproveitados.
                InfoParaReaproveitamento.NumeroOC_iroc = NumOrdemCompra
                InfoParaReaproveitamento.CodInsumo_iroc = ItemReaproveitado.Insumo_temp
                ' Must be read before NumAditivo_Temp is set to null below, since that column
                ' carries ItemOC only up to this point.
                InfoParaReaproveitamento.ItemOc_iroc = ItemReaproveitado.NumAditivo_Temp
                InfoParaReaproveitamento.ItemPed_iroc = ItemReaproveitado.ItemPed_Temp
                InfoParaReaproveitamento.NumPedidoOrigem_iroc = ItemReaproveitado.NumPedido_temp
                ' This changes the caller's item, so the list can be inserted as the new order
                ' without the ItemOC value.
                ItemReaproveitado.SetColumnNull("NumAditivo_Temp")
                ListaParaReaproveitamento.Add(InfoParaReaproveitamento)
            Next
            Return ListaParaReaproveitamento
        Catch ex As Exception

            Throw
        End Try
    End Function
    Public Function MontarListaItensProcessoDeServicoReaproveitados(listaItemPedNovo As List(Of ItensCotServ_tempInfo), NumOrdemCompra As Integer) As List(Of ItensReaproveitamentoOCInfo)
        Try
            Dim ListaParaReaproveitamento As New List(Of ItensReaproveitamentoOCInfo)
            Dim InfoParaReaproveitamento As ItensReaproveitamentoOCInfo

            For Each ItemReaproveitado As ItensCotServ_tempInfo In listaItemPedNovo
                InfoParaReaproveitamento = New ItensReaproveitamentoOCInfo

                InfoParaReaproveitamento.Empresa_iroc = ItemReaproveitado.Empresa_ServTemp
                InfoParaReaproveitamento.Obra_iroc = ItemReaproveitado.Obra_ServTemp
                InfoParaReaproveitamento.NumeroOC_iroc = NumOrdemCompra
                ' For services the service code is stored in CodInsumo_iroc.
                InfoParaReaproveitamento.CodInsumo_iroc = ItemReaproveitado.Serv_ServTemp
                InfoParaReaproveitamento.ItemOc_iroc = ItemReaproveitado.NumAditivo_ServTemp
                InfoParaReaproveitamento.ItemPed_iroc = ItemReaproveitado.ItemPed_ServTemp
                InfoParaReaproveitamento.NumPedidoOrigem_iroc = ItemReaproveitado.NumPedido_ServTemp
                ' Same as for materials: ItemOC has been copied above, so the carrier column is
                ' cleared on the caller's item.
                ItemReaproveitado.SetColumnNull("NumAditivo_ServTemp")
                ListaParaReaproveitamento.Add(InfoParaReaproveitamento)
            Next
            Return ListaParaReaproveitamento
        Catch ex As Exception

            Throw
        End Try
    End Function
    Public Sub AlterarStatusExcluidoDoItemCompra(InfoConf As ItensSimuladosConfInfo)
        'Atualiza o status do item de pedido original para Processado Em ItensComprasConf Referente ao NumPedido atual, Empresa, ItemPed, NumOC o item a ter seu status atualizado
        Dim RepItensCompConf As New ItensSimuladosConf
        Try
            RepItensCompConf.Alter(InfoConf)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AlterarStatusExcluidoDoItemCompraDeServico(InfoConf As ItensSimuladosConfServInfo)
        'Atualiza o status do item de pedido original para Processado Em ItensComprasConf Referente ao NumPedido atual, Empresa, ItemPed, NumOC o item a ter seu status atualizado
        Dim RepItensCompConf As New ItensSimuladosConfServ
        Try
            RepItensCompConf.Alter(InfoConf)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AprovarItemPedidoReaproveitado(listInfoItemPed As List(Of AprovacaoPedMatInfo), NovoNumeroPed As Integer)
        Dim repAprov As New GerCotacao
        Dim numJustificativa As Integer
        Try
            For Each infoAprov In listInfoItemPed
                'Caso tenha alguma justificativa de aprovação, setamos o valor no parâmetro para inserir
                If (infoAprov.IsColumnNull(infoAprov.ColumnNames.NumJusAprov_ApPedM)) Then
                    ' A null justification is passed as 0; the column is checked before it is
                    ' read.
                    numJustificativa = 0
                Else
                    numJustificativa = infoAprov.NumJusAprov_ApPedM
                End If

                repAprov.InserirAprovacaoPedMat(infoAprov.Empresa_ApPedM, infoAprov.Obra_ApPedM, infoAprov.Insumo_ApPedM, NovoNumeroPed, infoAprov.ItemPed_ApPedM, infoAprov.UsrAprov_ApPedM, infoAprov.DataAprov_ApPedM, infoAprov.CodDep_ApPedM, infoAprov.CodCargo_ApPedM, numJustificativa)
            Next
        Catch ex As Exception

            Throw
        End Try

    End Sub
    Public Sub AprovarItemPedidoDeServicoReaproveitado(listInfoItemPed As List(Of AprovacaoPedServInfo), NovoNumeroPed As Integer)
        Dim repAprov As New GerCotacao
        Dim numJustificativa As Integer
        Try
            For Each infoAprov In listInfoItemPed
                'Caso tenha alguma justificativa de aprovação, setamos o valor no parâmetro para inserir
                If (infoAprov.IsColumnNull(infoAprov.ColumnNames.NumJusAprov_ApPedS)) Then
                    numJustificativa = 0
                Else
                    numJustificativa = infoAprov.NumJusAprov_ApPedS
                End If

                ' Unlike the material version, no item number is passed, so the approval is
                ' recorded per service and order.
                repAprov.InserirAprovacaoPedServicos(infoAprov.Empresa_ApPedS, infoAprov.Obra_ApPedS, infoAprov.Serv_ApPedS, NovoNumeroPed, infoAprov.UsrAprov_ApPedS, infoAprov.DataAprov_ApPedS, infoAprov.CodDep_ApPedS, infoAprov.CodCargo_ApPedS, numJustificativa)
            Next
        Catch ex As Exception

            Throw
        End Try

    End Sub

    Public Function CalcularQuantidadeItemCompraParaInserirNaSi(QuantidadeSi As Double, QuantidadeItemCompra As Double, QuantidadePedidoOriginal As Double) As Double
        Try
            ' The multiply and divide by 100 cancel, so the item gets the SI's share of the
            ' original order. Example: SI 20, original 100, item 30 gives 20 / 100 * 30 = 6. A
            ' zero original gives Infinity or NaN rather than an exception, since these are Double
            ' divisions.
            CalcularQuantidadeItemCompraParaInserirNaSi = QuantidadeSi / QuantidadePedidoOriginal * 100 * QuantidadeItemCompra / 100
        Catch ex As Exception

            Throw
        End Try
    End Function
    Public Sub InserirVinculoItemCompraReaproveitados(infoPedReaproveitado As ItensReaproveitamentoCompraInfo)
        Dim repItensCompraRep As New ItensReaproveitamentoCompra
        Try
            repItensCompraRep.Insert(infoPedReaproveitado)
        Catch ex As Exception

            Throw
        End Try
    End Sub
    Public Sub InserirVinculoItemProcessoReaproveitados(infoPedReaproveitado As ItensReaproveitamentoOCInfo)
        Dim repItensProcRep As New ItensReaproveitamentoOC
        Try
            repItensProcRep.Insert(infoPedReaproveitado)
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Public Sub GravarListaVinculoItensCompraReaproveitados(listaItensRep As List(Of ItensReaproveitamentoCompraInfo), NumPedidoNovo As Integer, tipoReaproveitamento As Byte)
        Try
            For Each itemReaproveitamentoCompra In listaItensRep
                ' Overwrites NumPedido_irc and TipoReaprov_irc on the caller's objects. Rows
                ' inserted before a failing one are not removed here.
                itemReaproveitamentoCompra.NumPedido_irc = NumPedidoNovo
                itemReaproveitamentoCompra.TipoReaprov_irc = tipoReaproveitamento
                InserirVinculoItemCompraReaproveitados(itemReaproveitamentoCompra)
            Next
        Catch ex As Exception

            Throw
        End Try
    End Sub
    Public Sub GravarListaVinculoItensProcessoReaproveitados(listaItensProcRep As List(Of ItensReaproveitamentoOCInfo), NumNovoPedido As Integer)
        Try
            For Each itemReaproveitamentoProc In listaItensProcRep
                ' Fills the order number that MontarListaItensProcessoReaproveitados left unset.
                ' Rows inserted before a failing one are not removed here.
                itemReaproveitamentoProc.NumPedido_iroc = NumNovoPedido
                InserirVinculoItemProcessoReaproveitados(itemReaproveitamentoProc)
            Next
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Public Sub DeletarSiPedGeradaNovoPedidoReaproveitado(Empresa As Integer, Obra As String, NumPedidoNovo As Integer)
        Dim repSiPed As New ItemPedSI
        Try
            repSiPed.Where.Empresa_pedsi.Value = Empresa
            repSiPed.Where.Obra_pedsi.Value = Obra
            repSiPed.Where.NumPedido_pedsi.Value = NumPedidoNovo
            ' The three conditions are joined with AND, so every SI link of the new order in this
            ' company and site is deleted.
            repSiPed.Query.DeleteFromQuery("AND")
        Catch ex As Exception

            Throw
        End Try
    End Sub
    Public Sub DeletarItemPedGeradoNovoPedidoReaproveitado(Empresa As Integer, Obra As String, NumPedidoNovo As Integer)
        Dim repItemCotTemp As New ItensCot_temp
        Try
            repItemCotTemp.Where.Empresa_temp.Value = Empresa
            repItemCotTemp.Where.Obra_temp.Value = Obra
            repItemCotTemp.Where.NumPedido_temp.Value = NumPedidoNovo
            repItemCotTemp.Query.DeleteFromQuery("AND")
        Catch ex As Exception

            Throw
        End Try
    End Sub
    Public Sub DeletarPedidoGeradoNoReaproveitamento(Empresa As Integer, Obra As String, NumPedidoNovo As Integer)
        Dim repPed As New Pedidos
        Try
            repPed.Where.Empresa_ped.Value = Empresa
            repPed.Where.Obra_ped.Value = Obra
            repPed.Where.Cod_ped.Value = NumPedidoNovo
            ' Here the order number is matched on Cod_ped, while the other tables use their
            ' NumPedido column.
            repPed.Query.DeleteFromQuery("AND")
        Catch ex As Exception

            Throw
        End Try
    End Sub
    Public Sub DeletarAprovacaoGeradoNovoPedidoReaproveitado(Empresa As Integer, Obra As String, NumPedidoNovo As Integer)
        Dim repAprovPedMat As New AprovacaoPedMat
        Try
            repAprovPedMat.Where.Empresa_ApPedM.Value = Empresa
            repAprovPedMat.Where.Obra_ApPedM.Value = Obra
            repAprovPedMat.Where.NumPedido_ApPedM.Value = NumPedidoNovo
            repAprovPedMat.Query.DeleteFromQuery("AND")
        Catch ex As Exception

            Throw
        End Try
    End Sub
    Public Sub DeletarItemVinculoCompraGeradoNovoPedidoReaproveitado(Empresa As Integer, Obra As String, NumPedidoNovo As Integer)
        Dim repReaprovItem As New ItensReaproveitamentoCompra
        Try
            repReaprovItem.Where.Empresa_irc.Value = Empresa
            repReaprovItem.Where.Obra_irc.Value = Obra
            repReaprovItem.Where.NumPedido_irc.Value = NumPedidoNovo
            repReaprovItem.Query.DeleteFromQuery("AND")
        Catch ex As Exception

            Throw
        End Try
    End Sub
    Public Sub DeletarItemVinculoProcessoGeradoNovoPedidoReaproveitado(Empresa As Integer, Obra As String, NumPedidoNovo As Integer)
        Dim repReaprovItem As New ItensReaproveitamentoOC
        Try
            repReaprovItem.Where.Empresa_iroc.Value = Empresa
            repReaprovItem.Where.Obra_iroc.Value = Obra
            repReaprovItem.Where.NumPedido_iroc.Value = NumPedidoNovo
            repReaprovItem.Query.DeleteFromQuery("AND")
        Catch ex As Exception

            Throw
        End Try
    End Sub


End Class
