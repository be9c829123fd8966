' Moves the pending purchase data of an origin order onto a new order in a destination obra by
' copying its rows and replacing their planning keys with destination ones. The destination keys
' come from _listaPlanTransfCusto, which is matched on the origin obra, product, contract, item,
' service and insumo of each row, and the first match is used. gravarItensPedidoDestino copies the
' temporary quotation items. gravarItemPedSiPedidoDestino rebuilds the ItemPedSI rows: it adjusts
' quantities and pending SI balances, merges rows whose destination keys coincide, and deletes the
' origin rows before saving. The two TranspSI routines only append SQL text to a
' ComandosSQLNoQuery supplied by the caller, and nothing here executes that batch.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Obras
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.SessoesUser
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.ConversaoSi
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Queries
Imports Newtonsoft.Json
Imports UAU.Dal.Interfaces

Partial Public Class TransferenciaCustoPedidos

    ''' <summary>
    ''' Copies the material and service quotation items of order pedido, taken from
    ''' _listaItensCotTemp and _listaItensCotServTemp, into rows for novoPedido in obraDestino and
    ''' saves them. The order number and obra are assigned on the objects returned by CopiarObjeto,
    ''' and those objects are then queued on the entity.
    ''' </summary>
    Private Sub gravarItensPedidoDestino(pedido As Integer, novoPedido As Integer, obraDestino As String)
        Try
            Dim cotacao As New GerCotacao
            Dim copiarObjetoUtil As New CopiarObjetoUtil

            Dim itenscot_temp As ItensCot_tempInfo
            Dim itensCot_Temp_Erb As New ItensCot_temp

            Dim itenscotserv_temp As ItensCotServ_tempInfo
            Dim itensCotServ_Temp_Erb As New ItensCotServ_temp

            'Gravar itens de material
            For Each itCt In (From c In _listaItensCotTemp Where c.NumPedido_temp = pedido).ToList
                ' Only the order number and obra are changed here; the planning fields taken from
                ' the origin item are left as they are.
                itenscot_temp = New ItensCot_tempInfo
                itenscot_temp = copiarObjetoUtil.CopiarObjeto(itCt)
                itenscot_temp.NumPedido_temp = novoPedido
                itenscot_temp.Obra_temp = obraDestino
                itensCot_Temp_Erb.AddNew(itenscot_temp)
            Next

            ' Save runs only when at least one row was queued, so an order with no material items
            ' writes nothing; the same check guards the service batch below.
            If itensCot_Temp_Erb.RowCount <> 0 Then
                itensCot_Temp_Erb.Save(False)
            End If

            'Gravar itens de serviço
            For Each itServ In (From s In _listaItensCotServTemp Where s.NumPedido_ServTemp = pedido).ToList
                ' Same retargeting as for the material items, using the service field names.
                itenscotserv_temp = New ItensCotServ_tempInfo
                itenscotserv_temp = copiarObjetoUtil.CopiarObjeto(itServ)
                itenscotserv_temp.NumPedido_ServTemp = novoPedido
                itenscotserv_temp.Obra_ServTemp = obraDestino
                itensCotServ_Temp_Erb.AddNew(itenscotserv_temp)
            Next

            If itensCotServ_Temp_Erb.RowCount <> 0 Then
                itensCotServ_Temp_Erb.Save(False)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the ItemPedSI rows of the transfer for novoPedido in obraDestino. For each
    ''' quotation item it takes the matching rows of _listaItemPedSi and maps their planning keys to
    ''' destination ones. Rows that end up with identical keys are merged by summing their
    ''' quantities, and a delete of every origin row is queued by Num_PedSi. dadosPed supplies the
    ''' company, payment condition and quantity decimal places; listaSiPendDest and listaCompInsDest
    ''' are updated in place, and only in the material loop.
    ''' </summary>
    Private Sub gravarItemPedSiPedidoDestino(dadosPed As PedidosInfo, novoPedido As Integer, obraDestino As String, listaCompInsDest As List(Of DadosCompIns),
                                             listaSiPendDest As List(Of SiPendInfo))
        Try
            Dim cotacao As New GerCotacao
            Dim copiarObjetoUtil As New CopiarObjetoUtil

            Dim itemPedSiInfo As ItemPedSIInfo
            Dim itemPedSi_ERB As New ItemPedSI

            Dim listaItemPedSiInfo As New List(Of ItemPedSIInfo)
            Dim posItemPedSi As Integer

            Dim qdadePedSi As Double

            Dim conversao As New GerConversaoUnid
            Dim comandos As New ComandosSQLNoQuery
            Dim planejamentos As New PlanejamentoOrigemDestino

            Dim compRealAdicionada As Boolean
            Dim posCompIns As Integer

            ' Material items are taken from the whole of _listaItensCotTemp, limited to those with
            ' a material code, and are not filtered by a single order number.
            For Each itCot In (From itC In _listaItensCotTemp Where itC.Codigo_Mat_temp <> "").ToList
                ' An ItemPedSI row belongs to the quotation item only when all ten keys match,
                ' from order number and obra through supplier and SI insumo; one quotation item
                ' can match several rows.
                For Each itPdSI In (From itP In _listaItemPedSi
                                    Where itP.NumPedido_pedsi = itCot.NumPedido_temp _
                                          And itP.Obra_pedsi = itCot.Obra_temp _
                                          And itP.Produto_pedsi = itCot.Produto_temp _
                                          And itP.Contrato_pedsi = itCot.Contrato_temp _
                                          And itP.Item_pedsi = itCot.Item_temp _
                                          And itP.Servico_pedsi = itCot.Servico_temp _
                                          And itP.InsVinc_pedsi = itCot.InsVinc_temp _
                                          And itP.Codigo_Mat_pedsi = itCot.Codigo_Mat_temp _
                                          And itP.Cod_Forn_pedsi = itCot.Cod_Forn_temp _
                                          And itP.SiInsumo_pedsi = itCot.SiInsumo_temp).ToList

                    ' First raises an exception when no planning row has these origin keys, and
                    ' the Catch rethrows it, so every matched ItemPedSI row needs a transfer plan;
                    ' when several plans match, the first in list order wins.
                    planejamentos = (From itP In _listaPlanTransfCusto
                                     Where itP.ObraOrigem = itPdSI.Obra_pedsi _
                                           And itP.ProdutoOrigem = itPdSI.Produto_pedsi _
                                           And itP.ContratoOrigem = itPdSI.Contrato_pedsi _
                                           And itP.ItemOrigem = itPdSI.Item_pedsi _
                                           And itP.ServicoOrigem = itPdSI.Servico_pedsi _
                                           And itP.InsumoOrigem = itPdSI.InsVinc_pedsi).First

                    'Verificar se houve alteração de unidade desde que foi pedido e na geração do pedido acertar as quantidades nas tabelas si e si pend do pedido de destino
                    If planejamentos.G1G2InsumoOrigem = 1 Then
                        ' Quantity conversion and the SI balance work below run only for plans
                        ' whose G1G2InsumoOrigem is 1; the conversion itself is skipped when the
                        ' origin planned unit equals the quotation unit.
                        If planejamentos.UnidInsumoOrigem <> itCot.Unid_temp Then
                            ' Converts the requested quantity from the origin planned unit to the
                            ' quotation unit, reading the result back through qdadePedSi and
                            ' passing the order's quantity decimal places.
                            conversao.Converter(0, itPdSI.Qtde_pedsi, qdadePedSi, planejamentos.UnidInsumoOrigem, itCot.Unid_temp, dadosPed.CasaDecQtde_Ped, False, True, "", "")

                            ' A zero result is treated as a failed conversion, and the unconverted
                            ' quantity is kept.
                            If qdadePedSi = 0 Then
                                qdadePedSi = itPdSI.Qtde_pedsi
                            End If

                            ' A second step goes from the quotation unit to the destination
                            ' planned unit and writes straight into Qtde_pedsi. For example, if 2
                            ' in the origin unit become 24 in the quotation unit and the
                            ' destination unit is that same unit, Qtde_pedsi becomes 24 without
                            ' this second call.
                            If itCot.Unid_temp <> planejamentos.UnidInsumoDestino Then
                                conversao.Converter(0, qdadePedSi, itPdSI.Qtde_pedsi, itCot.Unid_temp, planejamentos.UnidInsumoDestino, dadosPed.CasaDecQtde_Ped, False, True, "", "")
                                ' Here too, zero means the quantity from the first step is kept.
                                If itPdSI.Qtde_pedsi = 0 Then
                                    itPdSI.Qtde_pedsi = qdadePedSi
                                End If
                            Else
                                itPdSI.Qtde_pedsi = qdadePedSi
                            End If

                        End If

                        ' Reset for each ItemPedSI row, because the flag decides whether this row
                        ' marks a comp entry.
                        compRealAdicionada = False

                        'Após acertar a qtde si pend dever ser atualizada
                        posCompIns = listaSiPendDest.FindIndex(Function(si) si.Empresa_siPend = itPdSI.Empresa_pedsi _
                                                                And si.SiNum_siPend = itPdSI.SiNum_pedsi _
                                                                And si.CodIns_siPend = itPdSI.SiInsumo_pedsi _
                                                                And si.CapIns_siPend = itPdSI.SiCapItem_pedsi _
                                                                And si.Obra_siPend = itPdSI.Obra_pedsi _
                                                                And si.Item_siPend = itPdSI.Item_pedsi _
                                                                And si.Serv_siPend = itPdSI.Servico_pedsi _
                                                                And si.Prod_siPend = itPdSI.Produto_pedsi _
                                                                And si.Contrato_siPend = itPdSI.Contrato_pedsi _
                                                                And si.InsPl_SiPend = itPdSI.InsVinc_pedsi)

                        If posCompIns <> -1 Then
                            ' The pending SI balance is reduced by the requested quantity. For
                            ' example, a balance of 10 with 12 requested leaves -2, which marks
                            ' the comp entry below, while 8 requested leaves 2 and marks nothing.
                            listaSiPendDest(posCompIns).Qdade_si = MetodosGerais.Dec(listaSiPendDest(posCompIns).Qdade_si) - MetodosGerais.Dec(itPdSI.Qtde_pedsi)
                            If listaSiPendDest(posCompIns).Qdade_si < 0 Then
                                'O que pediu foi maior do que a solicitação, deverá contabilizar a comp que foi adicionada do zero ao saldo
                                compRealAdicionada = True
                            End If
                        Else
                            'Insumo não encontrado na si, provavelmente o insumo foi trocado. Dever gerar compreal para este insumo
                            compRealAdicionada = True
                        End If


                        If compRealAdicionada Then
                            ' The comp entry is searched by company, quotation, destination
                            ' insumo, destination payment condition, supplier, the item's
                            ' CapIns_temp and destination obra; GerarCompReal is only ever set to
                            ' True here, never cleared.
                            posCompIns = listaCompInsDest.FindIndex(Function(ci) ci.Empresa = dadosPed.Empresa_ped _
                                                                    And ci.Cotacao = itCot.Cotacao_temp _
                                                                    And ci.Insumo = planejamentos.InsumoDestino _
                                                                    And ci.CondPag = dadosPed.CondPagDest _
                                                                    And ci.Fornecedor = itCot.Cod_Forn_temp _
                                                                    And ci.Unidade = itCot.CapIns_temp _
                                                                    And ci.Obra = obraDestino)
                            ' When no comp entry matches, the flag has no effect.
                            If posCompIns <> -1 Then
                                listaCompInsDest(posCompIns).GerarCompReal = True
                            End If
                        End If
                    End If

                    'Se já tiver sido adicionado antes algum item com as mesmas chaves, deverá ser somada
                    'a qtde pedida ao existente
                    If listaItemPedSiInfo.Count <> 0 Then
                        ' The merge key is the destination planning keys plus material, supplier,
                        ' SI insumo and SI cap item. For example, two origin rows of 3 and 5 that
                        ' map to the same destination keys become one row of 8. FindIndex already
                        ' returns -1 on an empty list, so the Count check only skips the search.
                        posItemPedSi = _
                            listaItemPedSiInfo.FindIndex(Function(itP) itP.Obra_pedsi = obraDestino _
                                                               And itP.Produto_pedsi = planejamentos.ProdutoDestino _
                                                               And itP.Contrato_pedsi = planejamentos.ContratoDestino _
                                                               And itP.Item_pedsi = planejamentos.ItemDestino _
                                                               And itP.Servico_pedsi = planejamentos.ServicoDestino _
                                                               And itP.InsVinc_pedsi = planejamentos.InsumoDestino _
                                                               And itP.Codigo_Mat_pedsi = itCot.Codigo_Mat_temp _
                                                               And itP.Cod_Forn_pedsi = itCot.Cod_Forn_temp _
                                                               And itP.SiInsumo_pedsi = itPdSI.SiInsumo_pedsi _
                                                               And itP.SiCapItem_pedsi = itPdSI.SiCapItem_pedsi)
                    Else
                        posItemPedSi = -1
                    End If

                    If posItemPedSi <> -1 Then
                        listaItemPedSiInfo(posItemPedSi).Qtde_pedsi = MetodosGerais.Dec(listaItemPedSiInfo(posItemPedSi).Qtde_pedsi) + MetodosGerais.Dec(itPdSI.Qtde_pedsi)
                        ' The merged origin row is still deleted, because its quantity now lives
                        ' in the surviving destination row.
                        comandos.AdicionarComando(String.Format(" DELETE ITEMPEDSI WHERE Num_PedSi = {0}  ", itPdSI.Num_PedSi))
                    Else
                        'Adicionar item pendente de cotação
                        itemPedSiInfo = New ItemPedSIInfo
                        ' The object from CopiarObjeto gets the destination order, obra and
                        ' planning keys; its quantity is whatever is now in Qtde_pedsi, converted
                        ' above where that applied.
                        itemPedSiInfo = copiarObjetoUtil.CopiarObjeto(itPdSI)

                        itemPedSiInfo.NumPedido_pedsi = novoPedido
                        itemPedSiInfo.Obra_pedsi = obraDestino
                        itemPedSiInfo.Produto_pedsi = planejamentos.ProdutoDestino
                        itemPedSiInfo.Contrato_pedsi = planejamentos.ContratoDestino
                        itemPedSiInfo.Item_pedsi = planejamentos.ItemDestino
                        itemPedSiInfo.Servico_pedsi = planejamentos.ServicoDestino
                        itemPedSiInfo.InsVinc_pedsi = planejamentos.InsumoDestino

                        listaItemPedSiInfo.Add(itemPedSiInfo)
                        ' Each origin row handled in either branch gets one delete command, so
                        ' origin rows are removed in the same batch whether they became new rows
                        ' or were merged.
                        comandos.AdicionarComando(String.Format(" DELETE ITEMPEDSI WHERE Num_PedSi = {0}  ", itPdSI.Num_PedSi))

                    End If

                Next
            Next


            ' Service items go through the same matching, mapping and merging, but without unit
            ' conversion or pending SI and comp updates; the whole of _listaItensCotServTemp is
            ' scanned.
            For Each itCot In (From itC In _listaItensCotServTemp).ToList
                ' Same ten keys as the material loop, using the service field names.
                For Each itPdSI In (From itP In _listaItemPedSi
                                    Where itP.NumPedido_pedsi = itCot.NumPedido_ServTemp And itP.Obra_pedsi = itCot.Obra_ServTemp _
                                          And itP.Produto_pedsi = itCot.Produto_ServTemp And itP.Contrato_pedsi = itCot.Contrato_ServTemp _
                                          And itP.Item_pedsi = itCot.Item_ServTemp And itP.Servico_pedsi = itCot.Servico_ServTemp _
                                          And itP.InsVinc_pedsi = itCot.InsVinc_ServTemp And itP.Codigo_Mat_pedsi = itCot.Codigo_Mat_ServTemp _
                                          And itP.Cod_Forn_pedsi = itCot.Cod_Forn_ServTemp _
                                          And itP.SiInsumo_pedsi = itCot.SiInsumo_ServTemp).ToList

                    ' The same First rule applies: a row without a transfer plan raises an
                    ' exception.
                    planejamentos = (From itP In _listaPlanTransfCusto
                                     Where itP.ObraOrigem = itPdSI.Obra_pedsi And itP.ProdutoOrigem = itPdSI.Produto_pedsi _
                                           And itP.ContratoOrigem = itPdSI.Contrato_pedsi And itP.ItemOrigem = itPdSI.Item_pedsi _
                                           And itP.ServicoOrigem = itPdSI.Servico_pedsi And itP.InsumoOrigem = itPdSI.InsVinc_pedsi).First

                    'Se já tiver sido adicionado antes algum item com as mesmas chaves, deverá ser somada
                    'a qtde pedida ao existente
                    If listaItemPedSiInfo.Count <> 0 Then
                        ' The merge list is shared with the material loop, so a service row can
                        ' merge into a row created from a material item when every key coincides.
                        posItemPedSi = listaItemPedSiInfo.FindIndex(Function(itP) itP.Obra_pedsi = obraDestino _
                                                               And itP.Produto_pedsi = planejamentos.ProdutoDestino _
                                                               And itP.Contrato_pedsi = planejamentos.ContratoDestino _
                                                               And itP.Item_pedsi = planejamentos.ItemDestino _
                                                               And itP.Servico_pedsi = planejamentos.ServicoDestino _
                                                               And itP.InsVinc_pedsi = planejamentos.InsumoDestino _
                                                               And itP.Codigo_Mat_pedsi = itCot.Codigo_Mat_ServTemp _
                                                               And itP.Cod_Forn_pedsi = itCot.Cod_Forn_ServTemp _
                                                               And itP.SiInsumo_pedsi = itPdSI.SiInsumo_pedsi _
                                                               And itP.SiCapItem_pedsi = itPdSI.SiCapItem_pedsi)
                    Else
                        posItemPedSi = -1
                    End If

                    If posItemPedSi <> -1 Then
                        ' Summed the same way as in the material loop, with the origin row queued
                        ' for deletion.
                        listaItemPedSiInfo(posItemPedSi).Qtde_pedsi = MetodosGerais.Dec(listaItemPedSiInfo(posItemPedSi).Qtde_pedsi) + MetodosGerais.Dec(itPdSI.Qtde_pedsi)
                        comandos.AdicionarComando(String.Format(" DELETE ITEMPEDSI WHERE Num_PedSi = {0}  ", itPdSI.Num_PedSi))
                    Else
                        'Adicionar item pendente de cotação
                        itemPedSiInfo = New ItemPedSIInfo
                        itemPedSiInfo = copiarObjetoUtil.CopiarObjeto(itPdSI)

                        itemPedSiInfo.NumPedido_pedsi = novoPedido
                        itemPedSiInfo.Obra_pedsi = obraDestino
                        itemPedSiInfo.Produto_pedsi = planejamentos.ProdutoDestino
                        itemPedSiInfo.Contrato_pedsi = planejamentos.ContratoDestino
                        itemPedSiInfo.Item_pedsi = planejamentos.ItemDestino
                        itemPedSiInfo.Servico_pedsi = planejamentos.ServicoDestino
                        itemPedSiInfo.InsVinc_pedsi = planejamentos.InsumoDestino

                        listaItemPedSiInfo.Add(itemPedSiInfo)
                        comandos.AdicionarComando(String.Format(" DELETE ITEMPEDSI WHERE Num_PedSi = {0}  ", itPdSI.Num_PedSi))

                    End If

                Next
            Next

            'Gravar itens de pedido
            For Each itPedSi In listaItemPedSiInfo
                ' Every merged or new row is queued on the entity for a single save.
                itemPedSi_ERB.AddNew(itPedSi)
            Next

            ' Deletes and inserts run only when there is at least one row. Each queued delete
            ' comes with an added or merged row, so an empty list means no deletes were queued
            ' either. The deletes run before the new rows are saved.
            If itemPedSi_ERB.RowCount <> 0 Then
                comandos.ExecutarComandos("ItemPedSi", True, Nothing)
                itemPedSi_ERB.Save(False)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Gravar Transp Si pedido destino"

    ''' <summary>
    ''' Appends one SQL statement for each TranspSI row of the given quotations. The statement adds
    ''' the origin value into the destination row that has the same company, quotation, payment
    ''' condition, insumo, supplier, cap and month but the destination obra and planning keys, or
    ''' inserts that row when it does not exist. For example, an origin value of 150 onto an
    ''' existing destination row of 100 gives 250; with no such row, a new row of 150 is inserted.
    ''' Nothing is executed here.
    ''' </summary>
    Private Sub MontaInsertTranspSIObraDestino(listaCotacoes As List(Of String), obraDestino As String, cmdSQL As ComandosSQLNoQuery)
        Dim cmd As String = ""

        Dim planejamentos As New PlanejamentoOrigemDestino

        Try

            For Each cot In listaCotacoes
                For Each transpSi In _listaTranspSI.Where(
                    Function(c) c.Numcot_TransSi = cot)

                    ' Destination item, service, product, contract and insumo come from the first
                    ' plan with the row's origin keys; First throws when there is none.
                    planejamentos = _listaPlanTransfCusto.Where(Function(p) p.ObraOrigem = transpSi.Obra_TransSi And p.ProdutoOrigem = transpSi.Prod_TransSi _
                                                            And p.ContratoOrigem = transpSi.Contrato_TransSi And p.ItemOrigem = transpSi.Item_TransSi _
                                                            And p.ServicoOrigem = transpSi.Serv_TransSi And p.InsumoOrigem = transpSi.InsPl_TransSi).First


                    ' The format string uses 43 placeholders in three groups: 0 to 12 for the
                    ' existence check, 13 to 26 for the UPDATE value and keys, and 27 to 42 for
                    ' the INSERT values. Each key is therefore passed three times, and the
                    ' argument list must keep that order. Quoted text goes through TextoSql. Str
                    ' writes the value with a period decimal separator whatever the culture. A
                    ' zero service contract number or contract item is written as NULL.
                    cmd = String.Format(" IF ( SELECT COUNT(1) AS cont
                                FROM TranspSi
                               WHERE Empresa_TransSi = {0}
	                            AND Numcot_TransSi = {1}
	                            AND CondPag_TransSi = {2}
	                            AND CodIns_TransSi = '{3}'
	                            AND CodForn_TransSi = {4}
	                            AND CapIns_TransSi = '{5}'
	                            AND Obra_TransSi = '{6}'
	                            AND Item_TransSi = '{7}'
	                            AND Serv_TransSi = '{8}'
	                            AND Prod_TransSi = {9}
	                            AND Contrato_TransSi = {10}
	                            AND Mes_TransSi = {11}
	                            AND InsPl_TransSi = '{12}') <> 0 
                            UPDATE TranspSi 
                               SET Valor_TransSi = Valor_TransSi + {13}
	                         WHERE Empresa_TransSi = {14}
	                           AND Numcot_TransSi = {15}
	                           AND CondPag_TransSi = {16}
	                           AND CodIns_TransSi = '{17}'
	                           AND CodForn_TransSi = {18}
	                           AND CapIns_TransSi = '{19}'
	                           AND Obra_TransSi = '{20}'
	                           AND Item_TransSi = '{21}'
	                           AND Serv_TransSi = '{22}'
	                           AND Prod_TransSi = '{23}'
	                           AND Contrato_TransSi = {24}
	                           AND Mes_TransSi = {25}
	                           AND InsPl_TransSi = '{26}' 
                        ELSE
                        INSERT INTO TranspSi
                            (
	                            Empresa_TransSi,
                                Numcot_TransSi,
                                CodIns_TransSi,
                                CondPag_TransSi,
                                CodForn_TransSi,
                                CapIns_TransSi,
                                Obra_TransSi,
                                Item_TransSi,
                                Serv_TransSi,
                                Prod_TransSi,
                                Contrato_TransSi,
                                Mes_TransSi,
                                InsPl_TransSi,
                                Valor_TransSi,
                                NumContServico_TransSi,
                                ItemItensContrato_transSi
                            )
                            Values
                            (
	                            {27},
	                            {28},
	                            '{29}',
	                            {30},
	                            {31},
	                            '{32}',
	                            '{33}',
	                            '{34}',
	                            '{35}',
	                            {36},
	                            {37},
	                            {38},
	                            '{39}',
	                            {40},
                                {41},
                                {42}
                            ) ",
            transpSi.Empresa_TransSi, transpSi.Numcot_TransSi, transpSi.CondPag_TransSi, TextoSql(transpSi.CodIns_TransSi), transpSi.CodForn_TransSi, TextoSql(transpSi.CapIns_TransSi), TextoSql(obraDestino),
            TextoSql(planejamentos.ItemDestino), TextoSql(planejamentos.ServicoDestino), planejamentos.ProdutoDestino, planejamentos.ContratoDestino, MetodosGerais.FormatarDataBD(transpSi.Mes_TransSi, False),
            TextoSql(planejamentos.InsumoDestino),
            Str(transpSi.Valor_TransSi), transpSi.Empresa_TransSi, transpSi.Numcot_TransSi, transpSi.CondPag_TransSi, TextoSql(transpSi.CodIns_TransSi), transpSi.CodForn_TransSi,
            TextoSql(transpSi.CapIns_TransSi), TextoSql(obraDestino), TextoSql(planejamentos.ItemDestino), TextoSql(planejamentos.ServicoDestino), TextoSql(planejamentos.ProdutoDestino), planejamentos.ContratoDestino, MetodosGerais.FormatarDataBD(transpSi.Mes_TransSi, False),
            TextoSql(planejamentos.InsumoDestino), transpSi.Empresa_TransSi, transpSi.Numcot_TransSi, TextoSql(transpSi.CodIns_TransSi), transpSi.CondPag_TransSi, transpSi.CodForn_TransSi, TextoSql(transpSi.CapIns_TransSi),
            TextoSql(obraDestino), TextoSql(planejamentos.ItemDestino), TextoSql(planejamentos.ServicoDestino), planejamentos.ProdutoDestino, planejamentos.ContratoDestino, MetodosGerais.FormatarDataBD(transpSi.Mes_TransSi, False),
            TextoSql(planejamentos.InsumoDestino),
            Str(transpSi.Valor_TransSi),
             If(transpSi.NumContServico_TransSi = 0, "NULL", transpSi.NumContServico_TransSi),
              If(transpSi.ItemItensContrato_TransSi = 0, "NULL", transpSi.ItemItensContrato_TransSi))

                    ' One statement per TranspSI row, so several rows of a quotation that land on
                    ' the same destination keys accumulate in turn when the batch runs.
                    cmdSQL.AdicionarComando(cmd)
                Next

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Appends a DELETE for each TranspSI row of the given quotations, keyed by all thirteen of its
    ''' stored origin values, so only those exact origin rows are targeted. It walks the same
    ''' _listaTranspSI rows per quotation as MontaInsertTranspSIObraDestino, so given the same list
    ''' both routines cover the same rows.
    ''' </summary>
    Private Sub MontaDeleteTranspSIObraOrigem(listaCotacoes As List(Of String), cmdSQL As ComandosSQLNoQuery)
        Dim cmd As String = ""

        Try

            For Each cot In listaCotacoes
                For Each transpSi In _listaTranspSI.Where(
                    Function(c) c.Numcot_TransSi = cot)

                    ' Unlike the insert routine, every key here is the origin value stored in the
                    ' row, with no planning lookup.
                    cmd = String.Format(" DELETE FROM TranspSi 
	                          WHERE Empresa_TransSi = {0}
	                            AND Numcot_TransSi = {1}
	                            AND CondPag_TransSi = {2}
	                            AND CodIns_TransSi = '{3}'
	                            AND CodForn_TransSi = {4}
	                            AND CapIns_TransSi = '{5}'
	                            AND Obra_TransSi = '{6}'
	                            AND Item_TransSi = '{7}'
	                            AND Serv_TransSi = '{8}'
	                            AND Prod_TransSi = '{9}'
	                            AND Contrato_TransSi = {10}
	                            AND Mes_TransSi = {11}
	                            AND InsPl_TransSi = '{12}' ",
                        transpSi.Empresa_TransSi, transpSi.Numcot_TransSi, transpSi.CondPag_TransSi, TextoSql(transpSi.CodIns_TransSi), transpSi.CodForn_TransSi, TextoSql(transpSi.CapIns_TransSi), TextoSql(transpSi.Obra_TransSi),
                        TextoSql(transpSi.Item_TransSi), TextoSql(transpSi.Serv_TransSi), TextoSql(transpSi.Prod_TransSi), transpSi.Contrato_TransSi, MetodosGerais.FormatarDataBD(transpSi.Mes_TransSi, False),
                        TextoSql(transpSi.InsPl_TransSi))

                    ' One DELETE per origin row, added to the caller's batch.
                    cmdSQL.AdicionarComando(cmd)

                Next

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example, a'b
    ''' becomes a''b. Convert.ToString runs first, so numbers and other objects are accepted too.
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

#End Region



End Class
