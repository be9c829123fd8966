' Builds, from each validated transfer order, the planning-input keys (company, work, product,
' contract, item, service, input, month) and appends them to the caller's list. It reads
' class-level lists: _listaPedidosTransfValidados drives the loop, _listaItemPedSi supplies each
' order's items, _listaItensCotTemp links orders to quotation numbers, and _listaTranspSI supplies
' transfer rows per quotation. These lists must be filled before this runs. Item entries are added
' first, then entries for the transfers of every distinct quotation found across all orders.
Imports Talledex.UAU.Helpers
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Injector
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class TransferenciaCustoPedidos

    ''' <summary>
    ''' The caller's list is appended to, never cleared, and the same key can be added more than
    ''' once.
    ''' </summary>
    Public Sub AdicionarVinculosTransfPedidos(listaInsumosPlanOrigemTransf As List(Of DadosInsumoPL))
        Try
            Dim tempListaItensPedidoSi As New List(Of ItemPedSIInfo)

            ' Collects the quotation numbers of all orders as one comma-separated string, split
            ' again after the loop.
            Dim lstNumsCotacoes As String = ""
            Dim tempNumsCotacoes = ""
            For Each pedido In _listaPedidosTransfValidados

                tempListaItensPedidoSi = (From itemPedSi In _listaItemPedSi
                                          Where itemPedSi.NumPedido_pedsi = pedido.Cod_ped
                                          ).ToList()

                For Each itemPedidoSI In tempListaItensPedidoSi
                    'Monta e retorna a lista de insumos auxiliares para consulta de pos-existencia
                    listaInsumosPlanOrigemTransf.Add(New DadosInsumoPL With
                                                     {
                                                      .Empresa = itemPedidoSI.Empresa_pedsi,
                                                      .Obra = itemPedidoSI.Obra_pedsi,
                                                      .Produto = itemPedidoSI.Produto_pedsi,
                                                      .Contrato = itemPedidoSI.Contrato_pedsi,
                                                      .Item = itemPedidoSI.Item_pedsi,
                                                      .Servico = itemPedidoSI.Servico_pedsi,
                                                      .Insumo = itemPedidoSI.InsVinc_pedsi,
                                                      .Mes = itemPedidoSI.PlMes_pedsi
                                                     })
                Next

                'Obtem as cotacoes do pedido 
                tempNumsCotacoes = String.Join(",", _listaItensCotTemp.Where(Function(ItensCot) ItensCot.NumPedido_temp = pedido.Cod_ped).Select(Function(ItensCot) (ItensCot.Cotacao_temp)).ToArray)
                ' An order with no quotation rows yields an empty join and is skipped, so no stray
                ' commas appear.
                If tempNumsCotacoes <> "" Then
                    ' The comma is added only between non-empty chunks; order A giving "5,7" and
                    ' order B giving "7" leave "5,7,7".
                    lstNumsCotacoes += (If(lstNumsCotacoes <> "", ",", "")) + tempNumsCotacoes
                End If

            Next
            If lstNumsCotacoes <> "" Then
                Dim listaNumCot = Strings.Split(lstNumsCotacoes, ",").ToList()
                ' Removes repeats, so "5,7,7" becomes 5 and 7, and a quotation shared by several
                ' orders adds its transfer rows only once.
                listaNumCot = listaNumCot.Distinct().ToList()
                For Each numcot In listaNumCot
                    For Each transfSI In _listaTranspSI.Where(Function(x) x.Numcot_TransSi = numcot).ToList()

                        'Monta e retorna a lista de insumos auxiliares para consulta de pos-existencia
                        listaInsumosPlanOrigemTransf.Add(New DadosInsumoPL With
                                                         {
                                                          .Empresa = transfSI.Empresa_TransSi,
                                                          .Obra = transfSI.Obra_TransSi,
                                                          .Produto = transfSI.Prod_TransSi,
                                                          .Contrato = transfSI.Contrato_TransSi,
                                                          .Item = transfSI.Item_TransSi,
                                                          .Servico = transfSI.Serv_TransSi,
                                                          .Insumo = transfSI.InsPl_TransSi,
                                                          .Mes = transfSI.Mes_TransSi
                                                         })

                    Next
                Next
            End If

        Catch ex As Exception
            ' Rethrows with the original stack trace; any entries already added stay in the
            ' caller's list.
            Throw
        End Try

    End Sub


End Class
