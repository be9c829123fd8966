' Reconciles a purchase requisition's edited material items with the order items already stored
' for its order, and builds the audit text for requisition-level alterations. The routine loads
' the stored order items and their planning links once, then takes each screen item through
' matching by insumo, field-by-field comparison, validation, persistence with an internal comment,
' and a delete-and-reinsert of changed planning links. Validation errors pile up in the ByRef
' msgValidacao, and once it holds any text no further item changes are written. After the loop,
' the generated order is checked again if any change was kept.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Partial Public Class GerRequisicaoCompra


    ''' <summary>
    ''' localAltItem is only passed on to the comment builder to describe where the change was made.
    ''' msgValidacao is read as well as appended to: text the caller passes in already blocks every
    ''' item change.
    ''' </summary>
    Private Sub AlterarItensRequisicaoCompraMaterialFaturamento(ByVal infoReq As DadosRequisicaoCompra, ByVal localAltItem As String, ByRef msgValidacao As String)
        Dim ObjNumControl As New GerNumControl
        Dim ObjPedido As New GerPedidos
        Dim ObjItensPedido As New GerItensPedidos
        Dim ObjItensCotacao As New GerItensCotacao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim ObjReqCompra As New Repositorio.RequisicaoCompra
        Dim usuarioSessao = Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
        ' Passed to the converter and the planning check. Its content is appended to msgValidacao
        ' when either of them returns False.
        Dim Msg As String = ""
        Dim ObjAnexo As New GerAnexo
        Dim ObjConfig As New GerConfiguracoesUAU
        Dim comentarioAlt As String = ""
        Dim localComentario As String

        ' Holds the stored order items for the order. Each screen item is located in it by a Find
        ' on Insumo_temp.
        Dim iteRsTemp As New Repositorio.ItensCot_temp
        Dim qtcComponentePedido As Double 'Quantidade do componente, necessária para ver se esta com saldo suficiente
        Dim OCotacao As New GerCotacao
        ' Set when an item's edited planning links differ from its stored ones in count or
        ' content.
        Dim existeVinculoSi As Boolean
        Dim itemPedSi As ItemPedSI
        Dim rsVinculoPedSi As New List(Of ItemPedSIInfo)
        ' Reused for each item and cleared at the start of each one. VinculoPL is kept apart from
        ' the field kinds because it is persisted by a different path.
        Dim ListaAlteracaoItem As New List(Of EnumAlteracaoitemRequisicao)
        ' Set once any item keeps a change and never reset. It gates the order check after the
        ' loop.
        Dim houveAlteracao As Boolean
        Dim itemPedidoSi As ItemPedSIInfo

        Try

            'Este objeto de requisição se refere aos itens que já estão atrelado ao pedido.
            'Desta forma, na alteração da requisição de compra os objetos existentes são apenas atualizados.
            'O que compara com o que existe na tela, com o que esta no banco.

            iteRsTemp = ObjItensPedido.ConsultarTodosItensDePedidoPorPedido(infoReq.Pedido.Empresa_ped, infoReq.Pedido.Obra_ped, infoReq.Pedido.Cod_ped)

            ' Se necessário, pegar outros campos do vinculoSI para adicionar em rsVinculoPedSi.
            itemPedSi = ObjPedido.ConsultarVinculosPorPedidos(infoReq.Pedido.Empresa_ped, infoReq.Pedido.Obra_ped, CStr(infoReq.Pedido.Cod_ped))
            ' Copies every stored link row of the order into rsVinculoPedSi, so later comparisons
            ' run against an in-memory list instead of the cursor. A missing ItemContrato_PedSi
            ' becomes 0.
            Do While Not itemPedSi.DefaultView.EOF
                itemPedidoSi = New ItemPedSIInfo With {
                    .Num_PedSi = itemPedSi.Num_PedSi,
                    .Empresa_pedsi = itemPedSi.Empresa_pedsi,
                    .Obra_pedsi = itemPedSi.Obra_pedsi,
                    .Insumo_pedsi = itemPedSi.Insumo_pedsi,
                    .Qtde_pedsi = itemPedSi.Qtde_pedsi,
                    .InsVinc_pedsi = itemPedSi.InsVinc_pedsi,
                    .Produto_pedsi = itemPedSi.Produto_pedsi,
                    .Contrato_pedsi = itemPedSi.Contrato_pedsi,
                    .Item_pedsi = itemPedSi.Item_pedsi,
                    .Servico_pedsi = itemPedSi.Servico_pedsi,
                    .PlMes_pedsi = itemPedSi.PlMes_pedsi,
                    .ItemContrato_PedSi = If(Not IsNothing(itemPedSi.ItemContrato_PedSi), itemPedSi.ItemContrato_PedSi, 0)
                }

                rsVinculoPedSi.Add(itemPedidoSi)
                itemPedSi.MoveNext()
            Loop

            ' Screen items with no stored order item of the same insumo skip the whole block below
            ' and are left untouched.
            For Each itemReqMat In infoReq.ListaItemReqMat
                Dim objItemComparacao = itemReqMat
                'atualizar
                Dim itemTemp = New ItensCot_tempInfo
                Dim dadosVinculoPedidoSi As New List(Of ItemPedSIInfo)
                ' Resetting here keeps the comment text of one item from leaking into the next.
                comentarioAlt = ""
                ListaAlteracaoItem.Clear()
                iteRsTemp.DefaultView.Find(" Insumo_temp =  '" & objItemComparacao.ItensCotTemp.Insumo_temp & "'")
                If Not iteRsTemp.DefaultView.EOF Then
                    existeVinculoSi = False
                    itemTemp = iteRsTemp.GetInfoData
                    'Alteração da quantidade do item da requisição de compra
                    If objItemComparacao.ItensCotTemp.QtdeCot_temp <> itemTemp.QtdeCot_temp Then
                        ' Assigned rather than appended because quantity is the first check. Later
                        ' checks append, and each block ends with a blank line. Numbers use the
                        ' order's own decimal places, so 10 with two places is shown as 10,00 or
                        ' 10.00 depending on the current culture.
                        comentarioAlt = MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.Quantidade, FormatNumber(itemTemp.QtdeCot_temp, infoReq.Pedido.CasaDecQtde_Ped), FormatNumber(objItemComparacao.ItensCotTemp.QtdeCot_temp, infoReq.Pedido.CasaDecQtde_Ped), localAltItem) & vbCrLf & vbCrLf
                        itemTemp.QtdeCot_temp = objItemComparacao.ItensCotTemp.QtdeCot_temp
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.Quantidade)
                    End If
                    'Alteração do Preço do item da requisição de compra
                    If objItemComparacao.ItensCotTemp.PrecoOrc_temp <> itemTemp.PrecoOrc_temp Then
                        comentarioAlt = comentarioAlt & MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.Preco, FormatNumber(itemTemp.PrecoOrc_temp, infoReq.Pedido.CasaDecPreco_Ped), FormatNumber(objItemComparacao.ItensCotTemp.PrecoOrc_temp, infoReq.Pedido.CasaDecPreco_Ped), localAltItem) & vbCrLf & vbCrLf
                        itemTemp.PrecoOrc_temp = objItemComparacao.ItensCotTemp.PrecoOrc_temp
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.Preco)
                    End If
                    'Alteração da unidade do item da requisição de compra
                    If objItemComparacao.ItensCotTemp.Unid_temp <> itemTemp.Unid_temp Then

                        ' The units are compared directly and written with CStr, without number
                        ' formatting.
                        comentarioAlt = comentarioAlt & MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.Unidade, CStr(itemTemp.Unid_temp), CStr(objItemComparacao.ItensCotTemp.Unid_temp), localAltItem) & vbCrLf & vbCrLf
                        itemTemp.Unid_temp = objItemComparacao.ItensCotTemp.Unid_temp
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.Unidade)
                    End If
                    'Alteração da observação do item da requisição de compra
                    If Not (objItemComparacao.ItensCotTemp.OBS_temp & "") = (itemTemp.OBS_temp & "") Then
                        comentarioAlt = comentarioAlt & MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.Observacao, itemTemp.OBS_temp, objItemComparacao.ItensCotTemp.OBS_temp, localAltItem) & vbCrLf & vbCrLf
                        itemTemp.OBS_temp = (objItemComparacao.ItensCotTemp.OBS_temp & "")
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.Observacao)
                    End If
                    'Alteração do tipo de frete do item da requisição de compra
                    If objItemComparacao.ItensCotTemp.TipoFrete_temp <> itemTemp.TipoFrete_temp Then
                        comentarioAlt = comentarioAlt & MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.TipoFrete, CStr(itemTemp.TipoFrete_temp), CStr(objItemComparacao.ItensCotTemp.TipoFrete_temp), localAltItem) & vbCrLf & vbCrLf
                        itemTemp.TipoFrete_temp = objItemComparacao.ItensCotTemp.TipoFrete_temp
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.TipoFrete)
                    End If

                    'Alteração do IPI do item da requisição de compra
                    If objItemComparacao.ItensCotTemp.ValorIPI_temp <> itemTemp.ValorIPI_temp Then
                        ' Only the tax amount is compared, but when it differs the percentage is
                        ' copied too. A change in the percentage alone goes unnoticed. Tax amounts
                        ' are always shown with 6 decimal places.
                        comentarioAlt = comentarioAlt & MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.IPI, FormatNumber(itemTemp.ValorIPI_temp, 6), FormatNumber(objItemComparacao.ItensCotTemp.ValorIPI_temp, 6), localAltItem) & vbCrLf & vbCrLf
                        itemTemp.ValorIPI_temp = objItemComparacao.ItensCotTemp.ValorIPI_temp
                        itemTemp.PorcIPI_temp = objItemComparacao.ItensCotTemp.PorcIPI_temp
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.IPI)
                    End If

                    'Alteração do ICMS do item da requisição de compra
                    If objItemComparacao.ItensCotTemp.ValorICMS_temp <> itemTemp.ValorICMS_temp Then
                        comentarioAlt = comentarioAlt & MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.ICMS, FormatNumber(itemTemp.ValorICMS_temp, 6), FormatNumber(objItemComparacao.ItensCotTemp.ValorICMS_temp, 6), localAltItem) & vbCrLf & vbCrLf
                        itemTemp.ValorICMS_temp = objItemComparacao.ItensCotTemp.ValorICMS_temp
                        itemTemp.PorcICMS_temp = objItemComparacao.ItensCotTemp.PorcICMS_temp
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.ICMS)
                    End If
                    'Alteração do DifAliq do item da requisição de compra
                    If objItemComparacao.ItensCotTemp.ValorDifICMS_temp <> itemTemp.ValorDifICMS_temp Then
                        comentarioAlt = comentarioAlt & MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.DifAliqICMS, FormatNumber(itemTemp.ValorDifICMS_temp, 6), FormatNumber(objItemComparacao.ItensCotTemp.ValorDifICMS_temp, 6), localAltItem) & vbCrLf & vbCrLf
                        itemTemp.ValorDifICMS_temp = objItemComparacao.ItensCotTemp.ValorDifICMS_temp
                        itemTemp.PorcDifICMS_temp = objItemComparacao.ItensCotTemp.PorcDifICMS_temp
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.DifAliqICMS)
                    End If
                    'Alteração da quantidade de um item com planejamento vinculado.
                    dadosVinculoPedidoSi = infoReq.ListaVinculos
                    ' Edited and stored links are both matched by the item's insumo (Insumo_pedsi),
                    ' so both sides identify the same order item.
                    dadosVinculoPedidoSi = (From item In dadosVinculoPedidoSi.AsEnumerable
                                            Where item.Insumo_pedsi = itemTemp.Insumo_temp
                                            Select item).ToList
                    Dim vinculoPedidoSi = (From item In rsVinculoPedSi
                                           Where item.Insumo_pedsi = itemTemp.Insumo_temp).ToList

                    existeVinculoSi = False
                    'Compara se o número de vinculos é diferente
                    If vinculoPedidoSi.Count <> dadosVinculoPedidoSi.Count Then
                        existeVinculoSi = True
                    Else
                        ' With equal counts, each stored link that has a screen link equal in all
                        ' eleven listed fields is removed. Num_PedSi and ItemContrato_PedSi take
                        ' no part. Any stored link left over means a difference. For example, two
                        ' links on each side where one quantity went from 5 to 6 leave one stored
                        ' link, so VinculoPL is flagged.
                        vinculoPedidoSi.RemoveAll(Function(elemento) dadosVinculoPedidoSi.Any(Function(item) elemento.Empresa_pedsi = item.Empresa_pedsi _
                                                                                                AndAlso elemento.NumPedido_pedsi = item.NumPedido_pedsi _
                                                                                                AndAlso elemento.Obra_pedsi = item.Obra_pedsi _
                                                                                                AndAlso elemento.ItemPed_pedsi = item.ItemPed_pedsi _
                                                                                                AndAlso elemento.InsVinc_pedsi = item.InsVinc_pedsi _
                                                                                                AndAlso elemento.Produto_pedsi = item.Produto_pedsi _
                                                                                                AndAlso elemento.Contrato_pedsi = item.Contrato_pedsi _
                                                                                                AndAlso elemento.Item_pedsi = item.Item_pedsi _
                                                                                                AndAlso elemento.Servico_pedsi = item.Servico_pedsi _
                                                                                                AndAlso elemento.PlMes_pedsi = item.PlMes_pedsi _
                                                                                                AndAlso elemento.Qtde_pedsi = item.Qtde_pedsi))
                        If vinculoPedidoSi.Count <> 0 Then
                            existeVinculoSi = True
                        End If
                    End If

                    If existeVinculoSi Then
                        ListaAlteracaoItem.Add(EnumAlteracaoitemRequisicao.VinculoPL)
                    End If

                    If ListaAlteracaoItem.Count <> 0 Then
                        ' Validation runs only when something changed, and it receives the full
                        ' list of change kinds for this item. A failure adds its message and does
                        ' not stop the loop.
                        resultadoValidacao = ValidarAlteracaoItemReqMaterial(ListaAlteracaoItem, itemTemp, infoReq.NumRequisicaoGerada)
                        If Not resultadoValidacao.Sucesso Then
                            msgValidacao &= resultadoValidacao.Mensagem & vbCrLf & vbCrLf
                        End If
                    End If

                    ' Any text in msgValidacao discards this item's changes. That includes text
                    ' from this item, from an earlier item or from the caller. Because the text is
                    ' never cleared, every later item is discarded as well.
                    If msgValidacao <> "" Then ListaAlteracaoItem.Clear()
                    If ListaAlteracaoItem.Count <> 0 Then houveAlteracao = True
                    'Adiciona o comentário de alteração da requisição, caso tenha existido a alteração

                    If ListaAlteracaoItem.Where(Function(x) x <> EnumAlteracaoitemRequisicao.VinculoPL).Count <> 0 Then
                        iteRsTemp.Alter(itemTemp)
                        localComentario = String.Format("ITEMPEDIDOMAT {0}-{1}-{2}-{3}", itemTemp.Obra_temp, itemTemp.Insumo_temp, itemTemp.NumPedido_temp, itemTemp.ItemPed_Temp)
                        ObjAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, localComentario, comentarioAlt, Now, usuarioSessao, itemTemp.Empresa_temp, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                        ' Runs after the comment is inserted, so the new comment is included in
                        ' the attachment links of that key.
                        ObjAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, localComentario, itemTemp.Empresa_temp, True)
                        ' Tells the caller that at least one item was persisted.
                        infoReq.AtualizouReq = True
                    End If

                    ' The item's field changes, if any, are already saved at this point. An Exit
                    ' Sub below keeps them but stops all remaining items and skips the order check
                    ' after the loop.
                    If ListaAlteracaoItem.Where(Function(x) x = EnumAlteracaoitemRequisicao.VinculoPL).Count <> 0 Then
                        ' All links are checked before the stored links of the item are deleted. An
                        ' Exit Sub inside the loop therefore leaves the stored links untouched.
                        Dim vinculosInserir As New List(Of ItemPedSIInfo)
                        For Each itemPedidoSiInfo In dadosVinculoPedidoSi
                            Dim itensInsumos = New Insumos
                            Dim objItemPedSi = New ItemPedSI
                            itensInsumos.Where.Empresa_ins.Value = itemPedidoSiInfo.Empresa_pedsi
                            itensInsumos.Where.Obra_ins.Value = itemPedidoSiInfo.Obra_pedsi
                            itensInsumos.Where.Cod_ins.Value = itemPedidoSiInfo.InsVinc_pedsi

                            ' Only the G1G2 flag and the unit of the linked insumo are needed for
                            ' the checks below.
                            itensInsumos.Query.AddResultColumn(Insumos.ColumnNames.G1G2_ins)
                            itensInsumos.Query.AddResultColumn(Insumos.ColumnNames.Unid_ins)

                            itensInsumos.Query.Load("AND")

                            ' A link whose insumo is not found under that company and obra is
                            ' dropped. It is deleted below and is not inserted again.
                            If itensInsumos.RowCount > 0 Then

                                ' The unit conversion and the pending-planning check apply only
                                ' when the linked insumo's G1G2 value is 1. Links to other insumos
                                ' are re-keyed and kept without either check.
                                If ValC(itensInsumos.DefaultView.Fields(Insumos.ColumnNames.G1G2_ins).Value) = 1 Then
                                    Dim bConversor = New GerConversaoUnid
                                    Dim ObjPlanejamento = New GerPlanejamento

                                    'Converter a quantidade de planejamento para unidade de cotação
                                    If bConversor.Converter(0, itemPedidoSiInfo.Qtde_pedsi, qtcComponentePedido, objItemComparacao.ItensCotTemp.Unid_temp, itensInsumos.Unid_ins, infoReq.Pedido.CasaDecQtde_Ped, False, True, Msg, "") = False Then
                                        msgValidacao &= Msg & vbCrLf & vbCrLf
                                        Exit Sub
                                    End If
                                    'Verificar se tem item com o PL pendente

                                    If ObjPlanejamento.VerificarPlPendente(itemPedidoSiInfo.Empresa_pedsi, itemPedidoSiInfo.Obra_pedsi, itemPedidoSiInfo.PlMes_pedsi, itemPedidoSiInfo.Servico_pedsi, itemPedidoSiInfo.InsVinc_pedsi, itemPedidoSiInfo.Item_pedsi, itemPedidoSiInfo.Contrato_pedsi, itemPedidoSiInfo.Produto_pedsi, qtcComponentePedido, Msg, False, Nothing, 0, False, 0) = False Then
                                        msgValidacao &= Msg & vbCrLf & vbCrLf
                                        Exit Sub
                                    End If

                                End If
                                ' Links arriving from the screen are re-keyed to this order item,
                                ' so they attach to it whatever order numbers they carried.
                                itemPedidoSiInfo.NumPedido_pedsi = itemTemp.NumPedido_temp
                                itemPedidoSiInfo.ItemPed_pedsi = itemTemp.ItemPed_Temp
                                vinculosInserir.Add(itemPedidoSiInfo)
                            End If
                        Next
                        ' Removes every stored link of this order item before the surviving ones
                        ' are inserted, so links that are no longer on screen disappear.
                        ObjPedido.ExcluirItemPedSIPorItemPed(itemTemp.Empresa_temp, itemTemp.Obra_temp, itemTemp.NumPedido_temp, itemTemp.Insumo_temp, itemTemp.ItemPed_Temp)
                        For Each itemPedidoSiInfo In vinculosInserir
                            ' Each inserted link gets a fresh control number from the ITEMPEDSI
                            ' sequence, so stored Num_PedSi values are never reused.
                            itemPedidoSiInfo.Num_PedSi = ObjNumControl.GeraNumControl("ITEMPEDSI", 0)
                            'Inserir o vinculo
                            ObjItensPedido.InserirItemPedSiNoItemDoPedido(itemPedidoSiInfo)
                        Next

                    End If
                End If
                ' Rewinds the stored items to their first row before the next screen item's
                ' lookup.
                iteRsTemp.DefaultView.MoveFirst()
            Next

            If houveAlteracao Then
                ' Runs only if some item kept a change. On failure it adds a message about an item
                ' without a planning link. Nothing already written is undone.
                If OCotacao.ValidaPedidoGerado(infoReq.Pedido.Empresa_ped, infoReq.Pedido.Obra_ped, infoReq.Pedido.Cod_ped) = False Then
                    resultadoValidacao.Mensagem = "A requisicao " & infoReq.NumRequisicaoGerada & " da empresa " & infoReq.Pedido.Empresa_ped & " e obra " & infoReq.Pedido.Obra_ped & ", não pôde ser gerada corretamente. Existe item sem vínculo ao planejamento. " & vbCrLf & "Tente novamente, e caso persista entre em contato com o suporte!"
                    msgValidacao &= resultadoValidacao.Mensagem & vbCrLf & vbCrLf
                End If
            End If
        Catch ex As Exception
            ' Rethrows with the original stack, so any database error reaches the caller
            ' unchanged.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Returns a multi-line Portuguese audit text holding a title, the alteration location, and the
    ''' previous and new values for one requisition-level change kind. Kinds not listed return an
    ''' empty string.
    ''' </summary>
    Public Function MontarComentarioAlteracaoRequisicao(ByVal tipoAlteracao As EnumAlteracaoRequisicao, ByVal valorAnterior As String, ByVal valorPosterior As String, ByVal localAlteracao As String) As String
        Dim comentario As String = ""
        Try
            Select Case tipoAlteracao
                Case EnumAlteracaoRequisicao.DiasPgtoAposEmissaoNF
                    comentario = "Alteração da quantidade de dias para pagamento" & vbCrLf & "Local da alteração  : " & localAlteracao & vbCrLf &
                                "Quantidade Anterior : " & valorAnterior & vbCrLf &
                                "Nova Quantidade     : " & valorPosterior
                Case EnumAlteracaoRequisicao.DtPrevisaoEnt
                    comentario = "Alteração da previsão de entrega" & vbCrLf & "Local da alteração : " & localAlteracao & vbCrLf &
                                "Data anterior : " & valorAnterior & vbCrLf &
                                "Nova data     : " & valorPosterior
                Case EnumAlteracaoRequisicao.DtVencimento
                    comentario = "Alteração da data de vencimento" & vbCrLf & "Local da alteração : " & localAlteracao & vbCrLf &
                                "Data anterior : " & valorAnterior & vbCrLf &
                                "Nova data     : " & valorPosterior
                Case EnumAlteracaoRequisicao.Observacao

                    ' An empty previous value is shown as a note that there was none, and an empty
                    ' new value as removed. Nothing is never treated this way, since it is
                    ' compared with "".
                    comentario = "Alteração da observação" & vbCrLf & "Local da alteração  : " & localAlteracao & vbCrLf &
                                "Observação anterior : " & IIf(valorAnterior = "", "Não havia observação", valorAnterior) & vbCrLf &
                                "Nova observação     : " & IIf(valorPosterior = "", "Observação removida", valorPosterior)
                Case EnumAlteracaoRequisicao.ControlaEst
                    ' Only the first non-blank character is read: "1" means the item controls
                    ' stock, and anything else, even an empty string, is shown as 0. For example,
                    ' " 1-Sim" gives "1 - Controla estoque".
                    comentario = "Alteração do controle de estoque" & vbCrLf & "Local da alteração : " & localAlteracao & vbCrLf &
                                "Controle de Estoque Anterior : " & IIf(Mid(Trim(valorAnterior), 1, 1) = "1", "1 - Controla estoque", "0 - Não controla estoque") & vbCrLf &
                                "Novo Controle de Estoque     : " & IIf(Mid(Trim(valorPosterior), 1, 1) = "1", "1 - Controla estoque", "0 - Não controla estoque")
                Case EnumAlteracaoRequisicao.AcompEnt
                    ' Uses the same first-character rule as the stock control case, applied to
                    ' delivery tracking.
                    comentario = "Alteração do controle de acomp. de entrega" & vbCrLf & "Local da alteração : " & localAlteracao & vbCrLf &
                                "Controle de Acompanhamento Anterior : " & IIf(Mid(Trim(valorAnterior), 1, 1) = "1", "1 - Acomp. entrega", "0 - Não acomp. entrega") & vbCrLf &
                                "Novo Controle de Acompanhamento     : " & IIf(Mid(Trim(valorPosterior), 1, 1) = "1", "1 - Acomp. entrega", "0 - Não acomp. entrega")
                Case EnumAlteracaoRequisicao.Fornecedor
                    Dim objFor As New Repositorio.Pessoas
                    ' Both values must be numeric person codes, because CInt throws on anything
                    ' else and the error is rethrown. For example, "12" is loaded and shown as "12
                    ' - " followed by that person's name.
                    objFor.LoadByPrimaryKey(CInt(valorAnterior))
                    valorAnterior = objFor.Cod_pes & " - " & objFor.Nome_pes
                    ' A new instance is created so the second load does not reuse the first
                    ' person's data.
                    objFor = New Repositorio.Pessoas
                    objFor.LoadByPrimaryKey(CInt(valorPosterior))
                    valorPosterior = objFor.Cod_pes & " - " & objFor.Nome_pes
                    comentario = "Alteração do fornecedor" & vbCrLf & "Local da alteração : " & localAlteracao & vbCrLf &
                                "Fornecedor anterior : " & valorAnterior & vbCrLf &
                                "Novo Fornecedor     : " & valorPosterior
            End Select

            ' The caller gets an empty string for any kind without a Case, so it cannot tell an
            ' unsupported kind from a change with no text.
            Return comentario
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
