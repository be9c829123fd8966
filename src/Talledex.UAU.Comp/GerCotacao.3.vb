' Creates purchase orders for corporate-agreement service items, one order for each distinct pair
' of agreement number and freight type found in ListaItemPedServAcordo. For each pair it inserts
' the order and a purchase requisition tied to it. When the freight type is 1, it also links the
' requisition to a freight service order, reusing one passed in or creating a new one. Each item
' of the pair then receives the new order number, is saved, may be approved for usuarioConf, and
' gets its ItemPedSI links copied. The item lists are read from class members, which must be
' filled before the call.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.Interfaces
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Helpers.XML
Imports Talledex.UAU.Comp.Pedidos
Imports System.Web
Imports Talledex.UAU.EmprestimoFolha
Imports Talledex.UAU.DocumentosDigitais
Imports Talledex.UAU.DocumentosDigitais.Repositorio.ItemOperacao
Imports Talledex.UAU.Comp.OrcamentoControleFisico
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.DAL

Partial Public Class GerCotacao

#Region "GerarPedido"

    ''' <summary>
    ''' Returns the created order numbers separated by commas, such as "101, 102".
    ''' listaPedFreteAcordosCorp maps an agreement number (Item1) to an existing freight order
    ''' number (Item2).
    ''' </summary>
    Function InserirPedidoServicoAcordoCorporativo(ByVal InfoPed As GerPedidos.InfoPedido, ByRef strMsgRet As String, ByVal listaPedFreteAcordosCorp As List(Of Tuple(Of Integer, Integer)), Optional ByVal usuarioConf As String = "") As String

        Dim db As New GerNumControl
        Dim GerPed As New GerPedidos
        Dim GerItensPed As New GerItensPedidos
        Dim GerItensCot As New GerItensCotacao
        Dim ResultExc As New ResultadoExecucao
        Dim GerUsu As New GerUsuarios
        Dim CargoDepto As Repositorio.UsrLot = New Repositorio.UsrLot
        Dim Cargo = ""
        Dim Depto = ""
        Dim NumPedido As Integer
        Dim rsRequisicaoCompra As New RequisicaoCompra
        Dim objRequisicaoInfo As RequisicaoCompraInfo
        Dim GerRC As New GerRequisicaoCompra
        Dim insumoUtilizado As New OrcamentoControleFisico.InsumoConsumoControleFisico

        Try
            Dim quantPedidosServicoFreteGerados As Integer = -1
            Dim contAcordoTipoFrete As New List(Of Tuple(Of Integer, Byte))
            Dim strRetorno As String
            Dim pedEmp As String = String.Empty
            Dim consFrete As Boolean
            Dim numPedFreteAcordoCorporativo As Integer
            Dim inData As Date
            Dim piPedido As New Repositorio.PedidosInfo
            Dim i As Integer

            strRetorno = ""
            pedEmp = String.Empty

            Dim listaVinculosSel As New List(Of ItemPedSIInfo)
            listaVinculosSel = ListaVinculos

            Dim listaItens As New List(Of GerItensCotacao.InfoItensCotServ_temp)
            listaItens = ListaItemPedServAcordo

            ' Builds the distinct (agreement, freight type) pairs in order of first appearance.
            ' For example, items for agreement 45 with freight types 1, 1 and 0 give the pairs
            ' (45,1) and (45,0), so two orders are created.
            contAcordoTipoFrete = (From item In listaItens
                                   Group By numAcordoCorporativo = item.numAcordoCorporativo, tipoFrete = item.tipoFreteInsumo
                                          Into Group
                                   Select New Tuple(Of Integer, Byte)(numAcordoCorporativo, tipoFrete)).ToList()

            quantPedidosServicoFreteGerados = contAcordoTipoFrete.Count

            For i = 1 To quantPedidosServicoFreteGerados
                Dim fltitens As New List(Of GerItensCotacao.InfoItensCotServ_temp)
                fltitens = ListaItemPedServAcordo
                fltitens = (From item In fltitens
                            Where (item.numAcordoCorporativo = contAcordoTipoFrete.Item(i - 1).Item1 And item.tipoFreteInsumo = contAcordoTipoFrete.Item(i - 1).Item2)
                            Select item).ToList()

                ' Freight type 1 marks items whose agreement needs a freight service order.
                consFrete = contAcordoTipoFrete.Item(i - 1).Item2 = 1

                ' If no item matches the pair, the whole list is processed under that pair's
                ' order.
                If fltitens.Count = 0 Then
                    fltitens = ListaItemPedServAcordo
                End If

                For Each Itens As GerItensCotacao.InfoItensCotServ_temp In fltitens
                    ' InfoPed.Pedido serves as the template for every order inserted in this loop;
                    ' only Tipo_ped is forced here.
                    piPedido = InfoPed.Pedido
                    piPedido.Tipo_ped = GerPedidos.EnumTipoPedido.Requisicao

                    ' pedEmp holds the agreement number and freight type joined as text, so 45 and
                    ' 1 give "451". Each filtered list holds a single pair, so the key changes
                    ' only on its first item, which yields one order and one requisition per pair.
                    If pedEmp <> Itens.numAcordoCorporativo & Itens.tipoFreteInsumo Then
                        NumPedido = InserirPedido(piPedido)
                        strRetorno &= IIf(strRetorno = "", CStr(NumPedido), ", " & NumPedido)

                        objRequisicaoInfo = New RequisicaoCompraInfo
                        objRequisicaoInfo.CodForn_ReqComp = Itens.fornecedorAcordoCorporativo
                        objRequisicaoInfo.NumAc_ReqComp = Itens.numAcordoCorporativo
                        objRequisicaoInfo.Empresa_ReqComp = InfoPed.Pedido.Empresa_ped
                        objRequisicaoInfo.Obra_ReqComp = InfoPed.Pedido.Obra_ped
                        objRequisicaoInfo.NumPed_ReqComp = NumPedido
                        ' The requisition starts in the quotation stage, unconfirmed, typed as a
                        ' freight service requisition, and linked to the order just inserted.
                        objRequisicaoInfo.Estagio_ReqComp = Repositorio.EstagioRequisicaoCompra.Cotacao
                        objRequisicaoInfo.Confirmada_ReqComp = Requisicao.NaoConfirmada
                        objRequisicaoInfo.Tipo_ReqComp = Aprovacao.Enumeradores.TipoRequisicaoCompra.ServicoFrete
                        objRequisicaoInfo.Origem_ReqComp = Requisicao.Geracao
                        GerRC.InserirRequisicaoCompra(objRequisicaoInfo)

                        If consFrete Then
                            Dim piListaPedFreteAcordosCorpEmp = From y As Tuple(Of Integer, Integer)
                                                                In listaPedFreteAcordosCorp
                                                                Where y.Item1 = Itens.numAcordoCorporativo
                                                                Select y.Item2

                            ' FirstOrDefault yields 0 when the agreement has no entry in the list
                            ' passed in, and that 0 triggers creation of a freight order below.
                            numPedFreteAcordoCorporativo = piListaPedFreteAcordosCorpEmp.FirstOrDefault()

                            ' Verifica se o acordo já possui pedido na lista
                            ' passada por parâmetro, caso não possua, faz a inserção
                            ' do mesmo.
                            If numPedFreteAcordoCorporativo = 0 Then

                                Dim piListaF As IEnumerable(Of GerItensCotacao.InfoItensCotServ_temp) = fltitens.AsEnumerable()

                                ' The earliest service start date among this agreement's items
                                ' becomes the date of the new freight order.
                                inData = piListaF.Where(Function(item) item.numAcordoCorporativo = contAcordoTipoFrete.Item(i - 1).Item1).Select(Function(item) item).Min(Function(x) x.ItensCotServTemp.DtInicio_ServTemp)

                                numPedFreteAcordoCorporativo = InserirPedidoDeServicoParaFreteAcordoCorporativo(Itens.numAcordoCorporativo, objRequisicaoInfo.Num_ReqComp, InfoPed.Pedido.Empresa_ped, InfoPed.Pedido.Obra_ped, InfoPed.Pedido.Quem_ped, InfoPed.Pedido.CasaDecQtde_Ped, InfoPed.Pedido.CasaDecPreco_Ped, inData)
                            End If

                            ' A result of zero or less leaves the requisition without a linked
                            ' freight order.
                            If numPedFreteAcordoCorporativo > 0 Then

                                objRequisicaoInfo.NumPedFrete_ReqComp = numPedFreteAcordoCorporativo
                                GerRC.AlterarRequisicaoCompra(objRequisicaoInfo)

                            End If

                        End If

                        pedEmp = CStr(Itens.numAcordoCorporativo & Itens.tipoFreteInsumo)
                    End If
                    ' The lookup runs for every item. When it returns no rows, Depto and Cargo
                    ' keep the values from an earlier item, or the empty strings they started
                    ' with.
                    CargoDepto = GerUsu.ConsultarUltimaLotacaoCadastroUsuario(usuarioConf)

                    If CargoDepto.RowCount > 0 Then
                        Depto = CargoDepto.Depto_ul
                        Cargo = CargoDepto.Cargo_ul
                    End If

                    ' Every item in a group receives the number of the order created at that
                    ' group's first item.
                    Itens.ItensCotServTemp.NumPedido_ServTemp = NumPedido

                    GerItensPed.GravarItemPedidoDeServico(Itens.ItensCotServTemp)

                    ' Approval is recorded only when the item is already confirmed and a user name
                    ' was given, and it is stamped with the current time.
                    If Itens.ItensCotServTemp.Confirmado_ServTemp = WorkflowItemPedidos.PedidoConfirmado And usuarioConf <> "" Then
                        InserirAprovacaoPedServicos(Itens.ItensCotServTemp.Empresa_ServTemp, Itens.ItensCotServTemp.Obra_ServTemp, Itens.ItensCotServTemp.Serv_ServTemp, Itens.ItensCotServTemp.NumPedido_ServTemp, usuarioConf, DateTime.Now, Depto, Cargo, Misc.Boolean.Falso)
                    End If

                    If listaVinculosSel.Count > 0 Or ListaInfoVinculosItem.Count > 0 Then
                        Dim listaVinc As New List(Of ItemPedSIInfo)
                        ' Per-item links matched by IdUnicoPedidoItem take precedence.
                        ' ListaVinculos is used only when that list is empty.
                        If ListaInfoVinculosItem.Count > 0 Then
                            listaVinc = (From item In ListaInfoVinculosItem
                                         Where item.IdUnicoPedidoItem = Itens.IdUnicoPedidoItem
                                         Select item.InfoItemPedSI).ToList()
                        Else
                            listaVinc = listaVinculosSel
                            ' Like treats the item's service code as a pattern, so wildcard
                            ' characters in Serv_ServTemp would widen the match.
                            listaVinc = (From item In listaVinc
                                         Where item.Empresa_PedSi = Itens.ItensCotServTemp.Empresa_ServTemp And
                                             item.Servico_pedsi Like Itens.ItensCotServTemp.Serv_ServTemp
                                         Select item).ToList()
                        End If

                        For Each drInfoItemPedSI As ItemPedSIInfo In listaVinc
                            drInfoItemPedSI.NumPedido_pedsi = NumPedido
                            ' Each link gets a fresh control number from the ITEMPEDSI sequence
                            ' before it is attached to the order.
                            drInfoItemPedSI.Num_PedSi = CInt(db.GeraNumControl("ITEMPEDSI", 0))
                            GerItensPed.InserirItemPedSiNoItemDoPedido(drInfoItemPedSI)
                        Next
                    End If

                Next

            Next

            Return strRetorno

        Catch ex As Exception
            ' Throw rethrows the exception with its original stack trace, and the empty Finally
            ' block adds no cleanup.
            Throw
        Finally

        End Try

    End Function

#End Region

End Class
