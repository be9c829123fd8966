' Turns discarded quantities from an earlier purchase into new orders, with one variant for
' material quotes and one for service quotes. Each variant first checks that the quote's
' quantities allow reuse. It then builds a quoted insumo filter from a list held in a class field
' and assembles the data to insert. Inside the current thread's transaction it inserts one new
' order per company and work, records the reuse links and adds an internal comment to each order.
' MontarDadosReaproveitamentoQtdeDescartada builds the material data row by row from the
' purchase's discarded-quantity query.
Imports DAO = Talledex.UAU.DAL
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DataManager
Imports Talledex.UAU.Utils.StringHelper
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Interfaces

Partial Public Class GerItensSimuladosConf
    ''' <summary>
    ''' Sucesso is True only after every order is inserted and the transaction commits. An insert
    ''' that returns code 0 rolls everything back and returns Sucesso False with the insert's
    ''' message. Any exception rolls back and is rethrown.
    ''' </summary>
    Public Function ReaproveitarQuantidadePedidoDescartada(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Integer, ByVal ordemCompra As Integer, ByVal usuario As String,
                                       Optional ByVal pedido As Integer = 0) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim dadosOrdemCompra As UAU.Comp.Suprimentos.ListaCompraDescartada.CompraDescartada = New UAU.Comp.Suprimentos.ListaCompraDescartada.CompraDescartada
        Dim infPedido As GerPedidos.InfoPedido
        Dim infPedItem As GerItensCotacao.InfoItensCot_temp
        Dim novoPedido As GerCotacao = New GerCotacao
        Dim listSiItem As List(Of ItemPedSIInfo)
        Dim codigoNovoPedido As Integer = 0
        Dim msgPed As String = ""
        Dim msgComentario As String = ""
        Dim gerAnexo As New GerAnexo
        Dim gerEmp As New GerEmpresas()
        Dim gerObra As New GerObras()
        Dim descricaoEmpObra As String = ""
        Dim msgRetorno As String = String.Empty
        Dim listVinculosDaOC As List(Of ItensReaproveitamentoOCInfo) = New List(Of ItensReaproveitamentoOCInfo)()
        ' The manager is taken from the current thread, so BeginTransaction, CommitTransaction and
        ' RollbackTransaction below all act on that thread's transaction.
        Dim transact As UAU.DAL.TransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr()
        Dim Insumos As String = ""
        Dim reposta As New ResultadoExecucao
        Try
            resultado.Sucesso = False
            reposta.Sucesso = False

            'VERIFICAR QUE É POSSIVEL REAPROVEITAR PELA QUANTIDADE
            reposta = Me.ConsultarQtdeFornecedorPorItemCotacao(empresa, cotacao)
            If Not reposta.Sucesso Then
                If Not String.IsNullOrEmpty(reposta.Mensagem) Then
                    resultado.Mensagem = Trim(reposta.Mensagem)
                End If
                ' A failed check with a blank message sets Sucesso to True but still returns
                ' before anything is generated. For example, a Mensagem of "  " trims to "", and
                ' Trim also turns Nothing into "". A check that fails with text returns False with
                ' that text.
                resultado.Sucesso = Trim(reposta.Mensagem).Equals("")
                Return resultado
            End If

            ' Codes are wrapped in single quotes and joined with commas, and any embedded quote is
            ' doubled. For example, the codes A1 and O'B give 'A1','O''B'. With an empty list,
            ' Insumos stays "".
            If _ListQtdeItemPedidoDescartadoReaprov.Count > 0 Then
                Insumos = "'" + String.Join("','", _ListQtdeItemPedidoDescartadoReaprov.Select(Function(x) CStr(x.Insumo_temp).Replace("'", "''")).ToList.ToArray) + "'"

            End If

            'BUSCANDO OS ITENS DE COMPRA A REAPROVEITAR
            dadosOrdemCompra = MontarDadosReaproveitamentoQtdeDescartada(empresa, obra, cotacao, ordemCompra, pedido, Insumos)

            ' The transaction starts only when there are items to insert. With no items, the
            ' method reaches the Else branch without having opened one.
            If dadosOrdemCompra.listItensPedidos.Count > 0 Then
                transact.BeginTransaction()

                'INSERINDO ITEM DE PEDIDO
                For Each pedidoUau In dadosOrdemCompra.listPedidos
                    ' listPedidos holds one original order header per company and work, so each
                    ' pass of this loop produces one new order.
                    infPedido = New GerPedidos.InfoPedido
                    infPedido.Pedido = pedidoUau    'pedido que será inserido
                    infPedido.tipoPedidoSelecionado = pedidoUau.Tipo_ped
                    ' The copied header gets the current date in place of the original order's
                    ' date.
                    infPedido.Pedido.DtPedido_ped = Date.Now
                    ' Only items of the same company and work as the header are queued, matching
                    ' how MontarDados grouped them.
                    For Each itemTemp In dadosOrdemCompra.listItensPedidos.Where(Function(x) x.Empresa_temp = infPedido.Pedido.Empresa_ped And x.Obra_temp = infPedido.Pedido.Obra_ped)
                        infPedItem = New GerItensCotacao.InfoItensCot_temp
                        infPedItem.ItensCotTemp = itemTemp
                        infPedItem.tipoPedido = pedidoUau.Tipo_ped
                        ' The attachments column is nulled so the original item's Anexos_temp
                        ' value is not carried into the new item.
                        CType(infPedItem.ItensCotTemp, DAO.Info).SetColumnNull("Anexos_temp")
                        ' The same GerCotacao instance, novoPedido, is reused for every company
                        ' and work in the loop.
                        novoPedido.AdicionarListaItemPed(infPedItem)
                    Next

                    'INSERINDO VINCULOS PARA AS REFERENCIAS DOS ITENS DE GESTAO DE MATERIAIS 
                    listSiItem = New List(Of ItemPedSIInfo)
                    ' The material-management links are filtered to the same company and work as
                    ' the order being built.
                    listSiItem.AddRange(From listSi In dadosOrdemCompra.listSiItemPed Where
                                                    listSi.Empresa_pedsi = infPedido.Pedido.Empresa_ped And
                                                    listSi.Obra_pedsi = infPedido.Pedido.Obra_ped Select listSi)

                    'salvado lista de vinculos de itens aprovados com pedidos já gerados anteriormente
                    'os dados serão usados para reaproveitamento de compra 
                    listVinculosDaOC = MontarListaVinculoReaproveitamentoPedidosCompra(empresa, obra, cotacao, ordemCompra,
                                                                                       dadosOrdemCompra.listItensPedidos.Where(
                                                                                       Function(x) x.Empresa_temp = infPedido.Pedido.Empresa_ped And
                                                                                       x.Obra_temp = infPedido.Pedido.Obra_ped).ToList())

                    ' These links are queued on novoPedido before InserirPedidoDeCompra runs, so
                    ' they take part in the insert. The reuse links built just above are saved
                    ' only after the new order code is known.
                    novoPedido.adicionarListaItemVinculosRange(listSiItem)

                    'INSERINDO PEDIDO
                    codigoNovoPedido = novoPedido.InserirPedidoDeCompra(infPedido, msgRetorno, usuario, False, Nothing)
                    ' A code of 0 means the insert failed. The rollback also undoes orders already
                    ' inserted for earlier company and work pairs in this loop, and msgRetorno is
                    ' returned as the message.
                    If codigoNovoPedido = 0 Then
                        transact.RollbackTransaction()
                        resultado.Sucesso = False
                        resultado.AddMensagem(msgRetorno)
                        Return resultado
                    End If

                    'salvando dados de vínculo novos dados 
                    GravarListaVinculoItensProcessoReaproveitados(listVinculosDaOC, codigoNovoPedido)

                    'MONTANDO COMENTÁRIO: INSERE O VÍNCULO DE ANEXOS
                    descricaoEmpObra = "Empresa : " & CStr(infPedido.Pedido.Empresa_ped) & " - " & CType(gerEmp.ConsultarEmpresaChave(infPedido.Pedido.Empresa_ped), _Empresas).Desc_emp & vbNewLine &
                    "Obra    : " & infPedido.Pedido.Obra_ped & " - " & CType(gerObra.ConsultarObraPorChave(infPedido.Pedido.Empresa_ped, infPedido.Pedido.Obra_ped), _Obras).Descr_obr & vbNewLine
                    ' The comment text, for example, reads "Pedido gerado a partir do
                    ' reaproveitamento de uma compra.", then the company and work lines, then
                    ' "Cotação : 55".
                    msgComentario = "Pedido gerado a partir do reaproveitamento de uma compra." & vbNewLine &
                                    descricaoEmpObra &
                                    "Cotação : " & cotacao
                    ' The comment key is the upper-cased "PEDIDO <code>-<obra>". For example, code
                    ' 123 and work ab01 give "PEDIDO 123-AB01".
                    gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PEDIDO " & CStr(codigoNovoPedido) & "-" & infPedido.Pedido.Obra_ped), msgComentario, Date.Now,
                                               usuario, infPedido.Pedido.Empresa_ped, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    ' The same upper-cased key is used here, so this call refers to the comment
                    ' just inserted for the new order.
                    gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PEDIDO " & CStr(codigoNovoPedido) & "-" & infPedido.Pedido.Obra_ped), CStr(infPedido.Pedido.Empresa_ped), True)

                    'STATUS GERADO
                    msgPed = msgPed & descricaoEmpObra & "Pedido  : " & CStr(codigoNovoPedido) & vbNewLine & vbNewLine

                    ' Each new order is recorded as "empresa|obra|pedido", for example
                    ' "1|AB01|123". This entry is added in the material method only.
                    _novosPedidosGerados.Add($"{infPedido.Pedido.Empresa_ped}|{infPedido.Pedido.Obra_ped}|{codigoNovoPedido}")
                Next

                ' msgPed accumulates one block per generated order, each block made of the
                ' company, work and order lines followed by a blank line.
                If Trim(msgPed) <> "" Then
                    resultado.AddMensagem(msgPed)
                End If
                ' Sucesso is set before the commit. If CommitTransaction throws, the Catch block
                ' rolls back and the exception propagates.
                resultado.Sucesso = True
                transact.CommitTransaction()

            Else
                ' The "NaoExistePedido" marker in CampoValidado lets callers tell this case apart
                ' from a failure. Sucesso stays False, and no transaction was started.
                resultado.AddMensagem($"Não existe itens de pedido para reaproveitamento da compra:{vbNewLine}Ordem de compra: {ordemCompra}{vbNewLine}Cotação: {cotacao}")
                resultado.CampoValidado = "NaoExistePedido"
            End If

            Return resultado
        Catch ex As Exception
            ' Throw without an argument rethrows the original exception with its stack intact
            ' after the rollback.
            transact.RollbackTransaction()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Follows the same steps as the material method for service quotes. It uses the service check
    ''' and the service list field, and builds items with
    ''' MontarDadosReaproveitamentoQtdeDescartadaDeServico. Unlike the material method, it refuses
    ''' quotes that are tied to a corporate agreement.
    ''' </summary>
    Public Function ReaproveitarQuantidadePedidoDeServicoDescartada(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Integer, ByVal ordemCompra As Integer,
                                                                    ByVal usuario As String,
                                      Optional ByVal pedido As Integer = 0) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim dadosOrdemCompra As UAU.Comp.Suprimentos.ListaCompraDeServicoDescartada.CompraDeServicoDescartada = New UAU.Comp.Suprimentos.ListaCompraDeServicoDescartada.CompraDeServicoDescartada
        Dim infPedido As GerPedidos.InfoPedido
        Dim infPedItem As ItensCotServ_tempInfo
        Dim novoPedido As GerCotacao = New GerCotacao
        Dim listSiItem As List(Of ItemPedSIInfo)
        Dim codigoNovoPedido As Integer = 0
        Dim msgPed As String = ""
        Dim msgComentario As String = ""
        Dim gerAnexo As New GerAnexo
        Dim gerEmp As New GerEmpresas()
        Dim gerObra As New GerObras()
        Dim descricaoEmpObra As String = ""
        Dim msgRetorno As String = String.Empty
        Dim listVinculosDaOC As List(Of ItensReaproveitamentoOCInfo) = New List(Of ItensReaproveitamentoOCInfo)()
        Dim transact As UAU.DAL.TransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr()
        Dim Insumos As String = ""
        Dim reposta As New ResultadoExecucao
        Try
            resultado.Sucesso = False
            reposta.Sucesso = False

            'VERIFICAR QUE É POSSIVEL REAPROVEITAR PELA QUANTIDADE
            reposta = Me.ConsultarQtdeFornecedorPorItemCotacaoDeServico(empresa, cotacao)
            If Not reposta.Sucesso Then
                If Not String.IsNullOrEmpty(reposta.Mensagem) Then
                    resultado.Mensagem = Trim(reposta.Mensagem)
                End If
                resultado.Sucesso = Trim(reposta.Mensagem).Equals("")
                Return resultado
            End If

            ' Any nonzero result from the corporate-agreement query stops the method with Sucesso
            ' still False. This happens before any transaction starts.
            If (Not Me.ConsultarAcordoCorporativoEmPedidosServicoPorCotacao(empresa, cotacao) = 0) Then
                resultado.Mensagem = "As operações relacionadas à reaproveitamento não estão disponíveis para cotações de serviço geradas a partir de acordo corporativo."
                Return resultado
            End If

            If _ListQtdeItemPedidoDeServicoDescartadoReaprov.Count > 0 Then
                ' Service codes from Serv_ServTemp are quoted and joined the same way as the
                ' material insumos, with embedded quotes doubled.
                Insumos = "'" + String.Join("','", _ListQtdeItemPedidoDeServicoDescartadoReaprov.Select(Function(x) CStr(x.Serv_ServTemp).Replace("'", "''")).ToList.ToArray) + "'"
            End If

            'BUSCANDO OS ITENS DE COMPRA A REAPROVEITAR
            dadosOrdemCompra = MontarDadosReaproveitamentoQtdeDescartadaDeServico(empresa, obra, cotacao, ordemCompra, pedido, Insumos)

            If dadosOrdemCompra.listItensPedidosDeServico.Count > 0 Then
                transact.BeginTransaction()

                'INSERINDO ITEM DE PEDIDO
                For Each pedidoUau In dadosOrdemCompra.listPedidos
                    infPedido = New GerPedidos.InfoPedido
                    infPedido.Pedido = pedidoUau    'pedido que será inserido
                    infPedido.tipoPedidoSelecionado = pedidoUau.Tipo_ped
                    infPedido.Pedido.DtPedido_ped = Date.Now
                    For Each itemTemp In dadosOrdemCompra.listItensPedidosDeServico.Where(Function(x) x.Empresa_ServTemp = infPedido.Pedido.Empresa_ped And x.Obra_ServTemp = infPedido.Pedido.Obra_ped)
                        infPedItem = New ItensCotServ_tempInfo
                        ' The fresh instance from the line above is immediately replaced by
                        ' itemTemp. The item taken from dadosOrdemCompra is then changed and
                        ' queued directly, without a wrapper.
                        infPedItem = itemTemp
                        ' The attachments column of the service item is nulled before the item is
                        ' queued.
                        CType(infPedItem, DAO.Info).SetColumnNull("Anexos_ServTemp")
                        novoPedido.adicionarListaItemPedServ(infPedItem)
                    Next

                    'INSERINDO VINCULOS PARA AS REFERENCIAS DOS ITENS DE GESTAO DE MATERIAIS 
                    listSiItem = New List(Of ItemPedSIInfo)
                    listSiItem.AddRange(From listSi In dadosOrdemCompra.listSiItemPed Where
                                                    listSi.Empresa_pedsi = infPedido.Pedido.Empresa_ped And
                                                    listSi.Obra_pedsi = infPedido.Pedido.Obra_ped Select listSi)

                    'salvado lista de vinculos de itens aprovados com pedidos já gerados anteriormente
                    'os dados serão usados para reaproveitamento de compra 
                    listVinculosDaOC = MontarListaVinculoReaproveitamentoPedidosCompraDeServico(empresa, obra, cotacao, ordemCompra,
                                                                                       dadosOrdemCompra.listItensPedidosDeServico.Where(
                                                                                       Function(x) x.Empresa_ServTemp = infPedido.Pedido.Empresa_ped And
                                                                                       x.Obra_ServTemp = infPedido.Pedido.Obra_ped).ToList())

                    novoPedido.adicionarListaItemVinculosRange(listSiItem)

                    'INSERINDO PEDIDO
                    codigoNovoPedido = novoPedido.InserirPedidoDeCompraDeServico(infPedido, msgRetorno, usuario)
                    ' As in the material method, a code of 0 rolls back every order inserted so
                    ' far in this loop.
                    If codigoNovoPedido = 0 Then
                        transact.RollbackTransaction()
                        resultado.Sucesso = False
                        resultado.AddMensagem(msgRetorno)
                        Return resultado
                    End If

                    'salvando dados de vínculo novos dados 
                    GravarListaVinculoItensProcessoReaproveitados(listVinculosDaOC, codigoNovoPedido)

                    'MONTANDO COMENTÁRIO: INSERE O VÍNCULO DE ANEXOS
                    descricaoEmpObra = "Empresa : " & CStr(infPedido.Pedido.Empresa_ped) & " - " & CType(gerEmp.ConsultarEmpresaChave(infPedido.Pedido.Empresa_ped), _Empresas).Desc_emp & vbNewLine &
                    "Obra    : " & infPedido.Pedido.Obra_ped & " - " & CType(gerObra.ConsultarObraPorChave(infPedido.Pedido.Empresa_ped, infPedido.Pedido.Obra_ped), _Obras).Descr_obr & vbNewLine
                    msgComentario = "Pedido gerado a partir do reaproveitamento de uma compra." & vbNewLine &
                                    descricaoEmpObra &
                                    "Cotação : " & cotacao
                    gerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PEDIDO " & CStr(codigoNovoPedido) & "-" & infPedido.Pedido.Obra_ped), msgComentario, Date.Now,
                                               usuario, infPedido.Pedido.Empresa_ped, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PEDIDO " & CStr(codigoNovoPedido) & "-" & infPedido.Pedido.Obra_ped), CStr(infPedido.Pedido.Empresa_ped), True)

                    'STATUS GERADO
                    msgPed = msgPed & descricaoEmpObra & "Pedido  : " & CStr(codigoNovoPedido) & vbNewLine & vbNewLine
                Next

                ' msgPed holds the company, work and order lines of each generated service order.
                If Trim(msgPed) <> "" Then
                    resultado.AddMensagem(msgPed)
                End If
                ' Success is set just before the commit. An exception during the commit is handled
                ' by the Catch block, which rolls back.
                resultado.Sucesso = True
                transact.CommitTransaction()

            Else
                ' This message and the "NaoExistePedido" marker match the material method, so
                ' callers can treat both cases the same way.
                resultado.AddMensagem($"Não existe itens de pedido para reaproveitamento da compra:{vbNewLine}Ordem de compra: {ordemCompra}{vbNewLine}Cotação: {cotacao}")
                resultado.CampoValidado = "NaoExistePedido"
            End If

            Return resultado
        Catch ex As Exception
            transact.RollbackTransaction()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns a CompraDescartada whose three lists are always created, even when the query returns
    ''' no rows. Each query row adds one item and its SI links. It adds one order header only when
    ''' that row's company and work is not yet in listPedidos.
    ''' </summary>
    Public Function MontarDadosReaproveitamentoQtdeDescartada(ByVal empresa As Int16, ByVal obra As String, ByVal cotacao As Integer, ByVal ordemCompra As Integer,
                                      Optional ByVal pedido As Integer = 0,
                                      Optional ByVal insumo As String = "") As UAU.Comp.Suprimentos.ListaCompraDescartada.CompraDescartada

        Dim compras As New Suprimentos.ListaCompraDescartada.CompraDescartada
        Dim itensComprasCot As New ItensCot_temp
        Dim itensCot_temp As New ItensCot_temp
        Dim gerItensPedidos As New GerItensPedidos
        Dim infItensPedidos As ItensCot_tempInfo
        Dim listPedido As List(Of PedidosInfo)
        Dim listItens As List(Of ItensCot_tempInfo)
        Dim itemCompra As New PedidosInfo
        Dim qtdeCasasDecimais As String = String.Empty
        Dim gerCotacao As New GerCotacao
        Dim qtdeComDesconto As Double = 0
        Dim qtdeRealAReaproveitar As Double = 0
        Dim itemPedSis As New ItemPedSI
        Dim listSisInfo As List(Of ItemPedSIInfo)
        Dim qtdeDescartadaReaprov As Double = 0.0

        Try
            ' The quoted insumo list and the optional order number are passed through to the
            ' query. The default order number is 0.
            itensComprasCot = ConsultarItensCompraComQtdeDescartada(empresa, obra, cotacao, ordemCompra, insumo, pedido)

            ' Creating the lists up front lets callers call Count safely on an empty result.
            compras.listPedidos = New List(Of PedidosInfo)()
            compras.listItensPedidos = New List(Of ItensCot_tempInfo)()
            compras.listSiItemPed = New List(Of ItemPedSIInfo)()

            If itensComprasCot.RowCount > 0 Then

                Do While Not itensComprasCot.DefaultView.EOF
                    listPedido = New List(Of PedidosInfo)()
                    listItens = New List(Of ItensCot_tempInfo)()
                    listSisInfo = New List(Of ItemPedSIInfo)()
                    ' The row's decimal count becomes a numeric format string. For example, 3
                    ' gives "N3".
                    qtdeCasasDecimais = "N" & itensComprasCot.GetColumn("QtdeCasasDec")
                    ' The original order header is loaded for this row's company, work and order
                    ' number.
                    itemCompra = gerCotacao.ConsultarPedidoPorChave(itensComprasCot.GetColumn("Empresa"), itensComprasCot.GetColumn("Obra"), itensComprasCot.GetColumn("Pedido")).GetInfoData()

                    ' Each company and work enters listPedidos only once, even when several
                    ' rows or orders share it, as its items go to one new order by company and work.
                    If compras.listPedidos.Where(Function(p) p.Empresa_ped = itemCompra.Empresa_ped AndAlso p.Obra_ped = itemCompra.Obra_ped).Count = 0 Then
                        listPedido.Add(itemCompra)
                    End If

                    ' The quantity to reuse for this row is the sum of the listed quantities for
                    ' its insumo. For example, two list entries of 3 and 2 for the same insumo
                    ' give 5.
                    If _ListQtdeItemPedidoDescartadoReaprov.Count > 0 Then

                        qtdeRealAReaproveitar = _ListQtdeItemPedidoDescartadoReaprov.Where(Function(p) p.Insumo_temp = itensComprasCot.GetColumn("Insumo")).Select(Function(list) list).Sum(Function(x) x.Qtde_temp)
                    End If

                    ' A sum of 0 falls back to the row's QtdeDescartada column. This covers an
                    ' empty list, an insumo that is not in the list, and entries that add up to
                    ' zero.
                    If qtdeRealAReaproveitar = 0 Then
                        qtdeDescartadaReaprov = itensComprasCot.GetColumn("QtdeDescartada")
                    Else
                        qtdeDescartadaReaprov = qtdeRealAReaproveitar
                    End If
                    ' The quantity is rounded through the format string and converted back to
                    ' Double. For example, 1.236 with "N2" becomes 1.24.
                    qtdeComDesconto = qtdeDescartadaReaprov.ToString(qtdeCasasDecimais)

                    ' The item is read from the original order's quote line for the same company,
                    ' work, quote and insumo.
                    itensCot_temp = gerItensPedidos.ConsultarItensPedidoNaCotacaoPorNumeroPed(itensComprasCot.GetColumn("Empresa"), itensComprasCot.GetColumn("Obra"), itensComprasCot.GetColumn("Cotacao"), itensComprasCot.GetColumn("Insumo"), itensComprasCot.GetColumn("Pedido"))
                    infItensPedidos = New ItensCot_tempInfo
                    ' The fresh instance from the line above is replaced by the data read from the
                    ' quote item.
                    infItensPedidos = itensCot_temp.GetInfoData()
                    ' Both the ordered and the quoted quantity take the rounded reuse quantity.
                    infItensPedidos.Qtde_temp = qtdeComDesconto
                    infItensPedidos.QtdeCot_temp = qtdeComDesconto
                    ' Estagio_temp and Cotacao_temp are set to 0, so the new item is not linked to
                    ' a quote stage or quote number.
                    infItensPedidos.Estagio_temp = 0
                    infItensPedidos.Cotacao_temp = 0
                    listItens.Add(infItensPedidos)
                    itemPedSis = ConsultarSiDoItemDePedidoPorCompra(infItensPedidos.Empresa_temp, infItensPedidos.Obra_temp, infItensPedidos.Insumo_temp, infItensPedidos.NumPedido_temp)
                    ' The SI links for this item are built from the original item's QtdeCot_temp,
                    ' the new quantity and the item number.
                    listSisInfo.AddRange(MontarListaDeSiItemCompraParaSerInserido(itemPedSis, itensCot_temp.QtdeCot_temp, qtdeComDesconto, infItensPedidos.ItemPed_Temp))

                    ' The per-row lists are appended to the result, and listPedido is empty
                    ' whenever the header was already present.
                    compras.listPedidos.AddRange(listPedido)
                    compras.listItensPedidos.AddRange(listItens)
                    compras.listSiItemPed.AddRange(listSisInfo)
                    ' Without MoveNext the EOF test would never become true and the loop would not
                    ' end.
                    itensComprasCot.DefaultView.MoveNext()
                Loop
            End If

            Return compras
        Catch ex As Exception
            ' Exceptions are rethrown unchanged, and the caller's Catch block handles the
            ' rollback.
            Throw
        End Try
    End Function

End Class
