' Compares the service items of a purchase requisition with the service items already stored on
' its order, and writes back what differs. Each changed field becomes a line of an internal
' comment attached to the order item. A changed set of planning links makes the method delete and
' re-insert the item's ItemPedSI rows. Every change set goes through validation first. Any failure
' text is added to the caller's msgValidacao, and from then on no further writes are made. A
' separate function builds the refusal message when the requisition's stage, confirmation or
' approval forbids a change.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Enumeradores
Imports Talledex.UAU.DAL

Partial Public Class GerRequisicaoCompra

    ''' <summary>
    ''' Loads all of the order's service items and the order's links once. It then walks
    ''' infoReq.ListaItemReqServ, looking up each service code among the order items. For a match it
    ''' collects the changed fields into listaAlt and the comment text into alteracoes. It sets
    ''' infoReq.AtualizouReq when something is written. Because msgValidacao is ByRef and only ever
    ''' appended to, the caller must pass it empty, or no item will be written at all.
    ''' </summary>
    Public Sub AlterarItensRequisicaoCompraServFaturamento(ByVal infoReq As DadosRequisicaoCompra,
                                                           ByVal localAltItem As String,
                                                           ByRef msgValidacao As String)
        Try
            Dim numControl As New GerNumControl
            Dim objGerPedidos As New GerPedidos
            Dim objGerItensPedido As New GerItensPedidos
            Dim result As New ResultadoExecucao
            Dim objUsu = UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
            Dim reqComp As New UAU.Repositorio.RequisicaoCompra
            Dim objGerReq As New GerRequisicaoCompra
            Dim objGerAnexos As New GerAnexo
            Dim tabela As New GerConfiguracoesUAU
            Dim alteracoes As String = ""
            Dim idAnexo As String
            Dim itemServpedTemp As ItensCotServ_temp
            Dim incluiuVinc As Boolean
            Dim msgAnexo As String = ""
            Dim cotacao As New GerCotacao
            Dim QtdeConv As Double
            Dim itempedidoSi As ItemPedSI
            Dim listVincPedidoSi As New List(Of ItemPedSIInfo)
            Dim listaAlt As New List(Of EnumAlteracaoitemRequisicao)

            'BRGES-793 - [RC-A-AO]: inclusão de vínculos
            itemServpedTemp = objGerItensPedido.ConsultarTodosItensDePedidoServicoPorPedido(infoReq.Pedido.Empresa_ped, infoReq.Pedido.Obra_ped, infoReq.Pedido.Cod_ped)

            'SE EXISTIR VINCULOS DE PL COM O PEDIDO
            itempedidoSi = objGerPedidos.ConsultarVinculosPorPedidos(infoReq.Pedido.Empresa_ped, infoReq.Pedido.Obra_ped, infoReq.Pedido.Cod_ped)
            ' Copies every current link of the order into plain ItemPedSIInfo objects, so each
            ' requisition item can filter and compare them with LINQ after the cursor has been
            ' consumed.
            Do Until itempedidoSi.DefaultView.EOF
                ' A missing ItemContrato_PedSi becomes 0, so the field-by-field equality check
                ' further down can still match a requested link that carries 0.
                Dim novoVincPedSi As New ItemPedSIInfo With {
                    .Num_PedSi = itempedidoSi.Num_PedSi,
                    .Empresa_pedsi = itempedidoSi.Empresa_pedsi,
                    .Obra_pedsi = itempedidoSi.Obra_pedsi,
                    .Insumo_pedsi = itempedidoSi.Insumo_pedsi,
                    .Qtde_pedsi = itempedidoSi.Qtde_pedsi,
                    .InsVinc_pedsi = itempedidoSi.InsVinc_pedsi,
                    .Produto_pedsi = itempedidoSi.Produto_pedsi,
                    .Contrato_pedsi = itempedidoSi.Contrato_pedsi,
                    .Item_pedsi = itempedidoSi.Item_pedsi,
                    .Servico_pedsi = itempedidoSi.Servico_pedsi,
                    .PlMes_pedsi = itempedidoSi.PlMes_pedsi,
                    .ItemContrato_PedSi = If(Not IsNothing(itempedidoSi.ItemContrato_PedSi), itempedidoSi.ItemContrato_PedSi, 0)}
                listVincPedidoSi.Add(novoVincPedSi)
                itempedidoSi.MoveNext()
            Loop

            'Para cada item de serviço, verificar se existe alteração
            For Each item In infoReq.ListaItemReqServ
                Dim itemReq As New UAU.Repositorio.ItensCotServ_tempInfo
                Dim listVinculos As New List(Of ItemPedSIInfo)
                Dim listVincAtuais As New List(Of ItemPedSIInfo)
                ' The comment text and the change list are per item; leftovers from the previous
                ' item would otherwise be written against this one.
                alteracoes = ""
                listaAlt.Clear()
                ' Locates the order item that has the same service code, using the ADO-style Find.
                ' The search runs forward from the current record, which is why the cursor is
                ' rewound at the end of each pass.
                itemServpedTemp.DefaultView.Find(" Serv_ServTemp =  '" & item.ItensCotServTemp.Serv_ServTemp & "'", 0, SearchDirectionEnum.adSearchForward)

                ' A requisition service that is absent from the order is skipped entirely: it gets
                ' no comparison, no validation and no write.
                If Not itemServpedTemp.DefaultView.EOF Then
                    incluiuVinc = False
                    itemReq = itemServpedTemp.GetInfoData

                    ' Quantities are shown with the order's quantity decimals. With 2 decimals, an
                    ' old 10 and a new 12.5 produce "10.00" and "12.50", with separators following
                    ' the current culture.
                    If item.ItensCotServTemp.QtdeCot_ServTemp <> itemReq.QtdeCot_ServTemp Then
                        alteracoes = Me.MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.Quantidade,
                                                                           CStr(FormatNumber(itemReq.QtdeCot_ServTemp, infoReq.Pedido.CasaDecQtde_Ped)),
                                                                           CStr(FormatNumber(item.ItensCotServTemp.QtdeCot_ServTemp, infoReq.Pedido.CasaDecQtde_Ped)),
                                                                           localAltItem) & vbNewLine & vbNewLine
                        itemReq.QtdeCot_ServTemp = item.ItensCotServTemp.QtdeCot_ServTemp
                        listaAlt.Add(EnumAlteracaoitemRequisicao.Quantidade)
                    End If

                    If item.ItensCotServTemp.PrecoOrc_ServTemp <> itemReq.PrecoOrc_ServTemp Then
                        alteracoes &= Me.MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.Preco,
                                                                           CStr(FormatNumber(itemReq.PrecoOrc_ServTemp, infoReq.Pedido.CasaDecPreco_Ped)),
                                                                           CStr(FormatNumber(item.ItensCotServTemp.PrecoOrc_ServTemp, infoReq.Pedido.CasaDecPreco_Ped)),
                                                                           localAltItem) & vbNewLine & vbNewLine
                        itemReq.PrecoOrc_ServTemp = item.ItensCotServTemp.PrecoOrc_ServTemp
                        listaAlt.Add(EnumAlteracaoitemRequisicao.Preco)
                    End If

                    If item.ItensCotServTemp.Unid_ServTemp <> itemReq.Unid_ServTemp Then
                        alteracoes &= Me.MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.Unidade,
                                                                           itemReq.Unid_ServTemp,
                                                                           item.ItensCotServTemp.Unid_ServTemp,
                                                                           localAltItem) & vbNewLine & vbNewLine
                        itemReq.Unid_ServTemp = item.ItensCotServTemp.Unid_ServTemp
                        listaAlt.Add(EnumAlteracaoitemRequisicao.Unidade)
                    End If

                    ' Nothing and an empty observation count as equal, and an observation of
                    ' Nothing is stored as an empty string.
                    If (If(item.ItensCotServTemp.Obs_ServTemp, "")) <> (If(itemReq.Obs_ServTemp, "")) Then
                        alteracoes &= Me.MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.Observacao,
                                                                           itemReq.Obs_ServTemp,
                                                                           item.ItensCotServTemp.Obs_ServTemp,
                                                                           localAltItem) & vbNewLine & vbNewLine
                        itemReq.Obs_ServTemp = If(item.ItensCotServTemp.Obs_ServTemp, "")
                        listaAlt.Add(EnumAlteracaoitemRequisicao.Observacao)
                    End If

                    ' The stored freight type is read straight from the recordset column, not from
                    ' itemReq, before it is compared.
                    If item.ItensCotServTemp.TipoFrete_ServTemp <> Dbl(itemServpedTemp.GetColumn("TipoFrete_ServTemp")) Then
                        alteracoes &= Me.MontarComentarioAltItensRequisicao(EnumAlteracaoitemRequisicao.TipoFrete,
                                       itemReq.TipoFrete_ServTemp,
                                       item.ItensCotServTemp.TipoFrete_ServTemp,
                                       localAltItem) & vbNewLine & vbNewLine
                        itemReq.TipoFrete_ServTemp = item.ItensCotServTemp.TipoFrete_ServTemp
                        listaAlt.Add(EnumAlteracaoitemRequisicao.TipoFrete)
                    End If

                    'BRGES-711 - Correção na Alteração de Vínculos da Requisição de Compras
                    incluiuVinc = False
                    listVinculos = infoReq.ListaVinculos
                    ' Only the requested links whose Insumo_pedsi equals this item's service code
                    ' take part; links of other services are ignored here.
                    listVinculos = (From vinc In listVinculos.AsEnumerable
                                    Where vinc.Insumo_pedsi = item.ItensCotServTemp.Serv_ServTemp
                                    Select vinc).ToList
                    listVincAtuais = listVincPedidoSi.Where(Function(vincAtual) vincAtual.Insumo_pedsi = item.ItensCotServTemp.Serv_ServTemp).ToList

                    ' Differing counts mean the links changed. With equal counts, a change is
                    ' flagged only when some current link has no requested link that matches it on
                    ' every compared field. Num_PedSi and Obra_pedsi are not compared. For
                    ' example, current {A,B} against requested {A,C} leaves B, so the links are
                    ' rewritten.
                    If listVincAtuais.Count <> listVinculos.Count Then
                        incluiuVinc = True
                    Else
                        listVincAtuais.RemoveAll(Function(vincAtual) listVinculos.Any(Function(vinc) vinc.Empresa_pedsi = vincAtual.Empresa_pedsi AndAlso
                                                                                                     vinc.Insumo_pedsi = vincAtual.Insumo_pedsi AndAlso
                                                                                                     vinc.Qtde_pedsi = vincAtual.Qtde_pedsi AndAlso
                                                                                                     vinc.InsVinc_pedsi = vincAtual.InsVinc_pedsi AndAlso
                                                                                                     vinc.Produto_pedsi = vincAtual.Produto_pedsi AndAlso
                                                                                                     vinc.Contrato_pedsi = vincAtual.Contrato_pedsi AndAlso
                                                                                                     vinc.Item_pedsi = vincAtual.Item_pedsi AndAlso
                                                                                                     vinc.Servico_pedsi = vincAtual.Servico_pedsi AndAlso
                                                                                                     vinc.PlMes_pedsi = vincAtual.PlMes_pedsi AndAlso
                                                                                                     vinc.ItemContrato_PedSi = vincAtual.ItemContrato_PedSi))
                        If listVincAtuais.Count <> 0 Then
                            incluiuVinc = True
                        End If
                    End If

                    If incluiuVinc Then
                        listaAlt.Add(EnumAlteracaoitemRequisicao.VinculoPL)
                    End If

                    ' Only items with at least one detected change are validated against the
                    ' requisition's generated number.
                    If listaAlt.Count <> 0 Then
                        result = Me.ValidarAlteracaoItemReqServico(listaAlt, itemReq, infoReq.NumRequisicaoGerada)

                        If Not result.Sucesso Then
                            msgValidacao &= result.Mensagem & vbNewLine & vbNewLine
                        End If
                    End If

                    ' Once any message exists, from this item, an earlier item or the caller, the
                    ' change list is emptied, so neither this item nor any later one is written.
                    If msgValidacao <> "" Then
                        listaAlt.Clear()
                    End If

                    ' Field changes, meaning anything other than links, update the order item and
                    ' record the accumulated text as an internal comment.
                    If listaAlt.Where(Function(x) x <> EnumAlteracaoitemRequisicao.VinculoPL).Count <> 0 Then
                        itemServpedTemp.Alter(itemReq)
                        ' The comment key is built from work, order and service, for example
                        ' "ITEMPEDIDOSERV 5-120-SV01" for work 5, order 120 and service SV01.
                        idAnexo = String.Format("ITEMPEDIDOSERV {0}-{1}-{2}", itemReq.Obra_ServTemp, itemReq.NumPedido_ServTemp, itemReq.Serv_ServTemp)
                        objGerAnexos.InserirComentario(GerAnexo.TipoComentario.Interna,
                                            idAnexo,
                                            alteracoes,
                                            Now,
                                            objUsu,
                                            itemReq.Empresa_ServTemp,
                                            Nothing,
                                            GerAnexo.TipoSelecaoComentario.Grupo,
                                            Nothing)
                        objGerAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario,
                                                                         idAnexo,
                                                                         itemReq.Empresa_ServTemp,
                                                                         True)
                        infoReq.AtualizouReq = True
                    End If

                    ' A link change replaces the item's links wholesale: all existing ItemPedSI
                    ' rows of the item are deleted, then every requested link is inserted again.
                    If listaAlt.Where(Function(x) x = EnumAlteracaoitemRequisicao.VinculoPL).Count <> 0 Then
                        objGerPedidos.ExcluirItemPedSIPorItemPed(itemReq.Empresa_ServTemp,
                                                                                itemReq.Obra_ServTemp,
                                                                                itemReq.NumPedido_ServTemp,
                                                                                itemReq.Serv_ServTemp,
                                                                                itemReq.ItemPed_ServTemp)

                        For Each vinculoItemPed In listVinculos
                            Dim insumos As New UAU.Repositorio.Insumos
                            Dim novoItemPedSi As New UAU.Repositorio.ItemPedSI
                            insumos.Where.Empresa_ins.Value = vinculoItemPed.Empresa_pedsi
                            insumos.Where.Obra_ins.Value = vinculoItemPed.Obra_pedsi
                            insumos.Where.Cod_ins.Value = vinculoItemPed.InsVinc_pedsi
                            insumos.Query.AddResultColumn("G1G2_ins")
                            insumos.Query.AddResultColumn("Unid_ins")

                            ' Reads the input linked to the link, matched by company, work and
                            ' code, fetching only the G1G2 flag and the unit.
                            insumos.Query.Load("AND")
                            ' A link whose input is not found is not re-inserted, and nothing is
                            ' reported for it.
                            If insumos.RowCount > 0 Then
                                ' Only inputs flagged G1G2_ins = 1 go through unit conversion and
                                ' the planning check. All others are inserted as they stand.
                                If ValC(insumos.DefaultView.Fields("G1G2_ins").Value) = 1 Then
                                    Dim conversao As New GerConversaoUnid
                                    Dim planejamento As New GerPlanejamento
                                    ' Converts the link quantity from the service's unit into the
                                    ' input's unit, rounded to the order's quantity decimals. The
                                    ' result in QtdeConv feeds the planning check.
                                    If Not conversao.Converter(0, vinculoItemPed.Qtde_pedsi, QtdeConv, item.ItensCotServTemp.Unid_ServTemp, insumos.Unid_ins, infoReq.Pedido.CasaDecQtde_Ped, False, True, msgAnexo, "") Then
                                        msgValidacao &= msgAnexo & vbNewLine & vbNewLine
                                        ' Leaves the whole method at once. The item's old links
                                        ' are already deleted, links inserted before this one
                                        ' stay, later items are never processed, and AtualizouReq
                                        ' is not set for this item.
                                        Exit Sub
                                    End If

                                    'BRGES-1299 [RC-A-AO]: Erro na validação das datas entre planejamento e pedido
                                    If Not planejamento.VerificarPlPendente(vinculoItemPed.Empresa_pedsi, vinculoItemPed.Obra_pedsi, vinculoItemPed.PlMes_pedsi, vinculoItemPed.Servico_pedsi, vinculoItemPed.InsVinc_pedsi, vinculoItemPed.Item_pedsi _
                                                                                                     , vinculoItemPed.Contrato_pedsi, vinculoItemPed.Produto_pedsi, QtdeConv, msgAnexo, False, Nothing, 0, False, 0) Then
                                        msgValidacao &= msgAnexo & vbNewLine & vbNewLine
                                        Exit Sub
                                    End If
                                End If

                                ' Ties the requested link to this order item and gives it a fresh
                                ' control number from the ITEMPEDSI sequence before inserting it.
                                vinculoItemPed.NumPedido_pedsi = itemReq.NumPedido_ServTemp
                                vinculoItemPed.ItemPed_pedsi = itemReq.ItemPed_ServTemp
                                vinculoItemPed.Num_PedSi = numControl.GeraNumControl("ITEMPEDSI", 0)
                                objGerItensPedido.InserirItemPedSiNoItemDoPedido(vinculoItemPed)
                            End If
                        Next
                        infoReq.AtualizouReq = True
                    End If
                End If
                ' Rewinds the cursor so the next item's Find scans the whole list again, whether
                ' or not this search found a row.
                itemServpedTemp.DefaultView.MoveFirst()
            Next
        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack; nothing is rolled back here.
            Throw
        End Try
    End Sub

#Region "Sobrecarga função ValidarAlteracaoRequisicaoCompra"
    ''' <summary>
    ''' Returns success unless a reason blocks the listed changes. On failure it returns a
    ''' multi-line message naming the company, work, requisition, type, reason and each requested
    ''' change.
    ''' </summary>
    Private Function ValidarAlteracaoRequisicaoCompra(ByVal listAlt As List(Of EnumAlteracaoRequisicao),
                                                      ByVal req As RequisicaoCompraInfo) As ResultadoExecucao
        Try
            Dim result As New ResultadoExecucao
            Dim empresa As New GerEmpresas
            Dim obra As New GerObras
            Dim campos As String = ""
            Dim estagio As String = ""

            result.Sucesso = True

            ' A closed, cancelled or rejected stage (1, 2 or 3) blocks every change, including
            ' observation-only edits. Any other stage value leaves the reason empty.
            Select Case req.Estagio_ReqComp
                Case 1 : estagio = "A requisição de compra está fechada"
                Case 2 : estagio = "A requisição de compra está cancelada"
                Case 3 : estagio = "A requisição de compra está reprovada"
            End Select

            ' A confirmed requisition still accepts a change list made only of Observacao. For
            ' example, {Observacao} passes, while {Observacao, another change} is refused, and
            ' both entries are listed.
            If estagio = "" AndAlso req.Confirmada_ReqComp = 1 Then
                If listAlt.Where(Function(x) x <> GerRequisicaoCompra.EnumAlteracaoRequisicao.Observacao).Count <> 0 Then
                    estagio = "A requisição de compra está confirmada"
                End If
            End If

            ' The approval check runs only when no earlier reason was found, so at most one reason
            ' is reported, and stage takes precedence over confirmation, which takes precedence
            ' over approval.
            If estagio = "" AndAlso Me.ExisteAprovacaoRequisicaoCompra(req.Empresa_ReqComp, req.Obra_ReqComp, req.Num_ReqComp) Then
                If listAlt.Where(Function(x) x <> GerRequisicaoCompra.EnumAlteracaoRequisicao.Observacao).Count <> 0 Then
                    estagio = "A requisição de compra já possui aprovação"
                End If
            End If

            If Not String.IsNullOrEmpty(estagio) Then
                ' Every requested change is listed, including observation edits that on their own
                ' would have been allowed.
                For Each alt In listAlt
                    campos &= "  * " & Me.RetornaDescAlteracaoReq(alt) & vbNewLine
                Next

                result.AddMensagem("Não foi possível realizar alterações na requisição.")
                result.AddMensagem(" ")
                result.AddMensagem("Empresa: " & req.Empresa_ReqComp & " - " & empresa.ConsultarDescricaoEmpresa(req.Empresa_ReqComp))
                result.AddMensagem("Obra: " & req.Obra_ReqComp & " - " & obra.ConsultarDescricaoObra(req.Empresa_ReqComp, req.Obra_ReqComp))
                result.AddMensagem("Requisição: " & req.Num_ReqComp)
                result.AddMensagem("Tipo: " & Me.RetornaDescTipoRequisicao(req.Empresa_ReqComp, req.Obra_ReqComp, req.Num_ReqComp))
                result.AddMensagem("Motivo: " & estagio)
                ' The label is singular for one change and plural for more.
                result.AddMensagem(If(listAlt.Count > 1, "Alterações: ", "Alteração: "))
                result.AddMensagem(campos)
                result.Sucesso = False
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
