' Reopens the confirmation of purchase-requisition order items. It finds unconfirmed items of
' requisition-generated orders, deletes their material approvals and linked justifications, and
' then picks an approval number for each item. A positive number puts the item back into the
' approval flow. Zero auto-confirms it: the delivery date is recalculated, an approval is recorded
' for usuarioAlteracao and the requisition's confirmed status is refreshed. Service items go to
' DtoDadosAprovacaoRequisicaoCompra on the non-extrapolated pass. ExcluirConfirmacaoItemServico
' applies the same reset-or-confirm rule to service items built by
' MontarConsultaServicosNaoEstaoEmCotacao.
Option Explicit On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerParametrizacoesGrupo


#Region "Parametrizações do Pedido NF"
#Region "Eventos"
    ''' <summary>
    ''' Empty strObra means every obra of the company; without blnExtrapolado it is then limited to
    ''' obras with no obra-level approval setup. blnExtrapolado selects only items with an
    ''' extrapolated percentage. bytOrigemGeracaoRequisicaoCompra = 1 takes requisitions with origin
    ''' up to 2, any other value those above 2.
    ''' </summary>
    Public Sub ExcluirConfirmacaoItemReqCompra(ByVal lngEmpresa As Short, Optional ByVal strObra As String = "", Optional ByVal strNumAprovItem As String = "", Optional ByVal blnExtrapolado As Boolean = False, Optional strNumAprovExtrapolado As String = "", Optional bytOrigemGeracaoRequisicaoCompra As Byte = 0)
        Dim strsql             As String
        Dim rsItens            As UAUADODB.Recordset
        Dim rsAprovImp         As UAUADODB.Recordset
        Dim i                  As Integer
        Dim objGerUsr          As New GerUsuarios
        Dim rsUsr              As New UsrLot
        Dim strDeptoLot        As String = String.Empty
        Dim strCargoLot        As String = String.Empty
        Dim objGerAprov        As New GerAprovacao
        Dim strNumAprov        As String
        Dim strAprovRC         As String = String.Empty
        Dim strAprovPedExt     As String = String.Empty
        Dim strAprovItem       As String = String.Empty
        Dim cfgEmp             As ConfigEmpresas
        Dim objObraAprovacoes  As New ObraAprovacoes
        Dim domAprovacao       As New DtoDadosAprovacaoRequisicaoCompra
        Dim itemReqCompra      As RequisicaoCompra
        Dim objRequisicao      As RequisicaoCompraInfo
        Dim objGerRequisicao   As New GerRequisicaoCompra

        Try
            ' Val("") is 0, so the lotação lookup also runs when no approval number is passed; its
            ' department and cargo are only used for the automatic approval inserted further down.
            If Val(strNumAprovItem) = 0 Then
                rsUsr = objGerUsr.ConsultarUltimaLotacaoCadastroUsuario(usuarioAlteracao)

                If rsUsr.RowCount > 0 Then
                    strDeptoLot = rsUsr.Depto_ul
                    strCargoLot = rsUsr.Cargo_ul
                End If
            End If
            ' Company-level number of approvals for requisition items; used as the fallback when a
            ' specific obra is given without strNumAprovItem.
            cfgEmp = gerConfigUau.ConsultarConfigEmpresaPorChave(lngEmpresa, 0, "WAprovacaoRequisicaoCompra", 0)

            If cfgEmp.RowCount Then
                strAprovRC = CInt(cfgEmp.Valor_cfg)
            End If

            ' Company-level number of approvals for extrapolated orders; used on the extrapolated
            ' pass when a specific obra is given and no explicit number was passed.
            cfgEmp = gerConfigUau.ConsultarConfigEmpresaPorChave(lngEmpresa, 0, "WAprovacaoPedidoExtrapolado", 0)
            If cfgEmp.RowCount Then
                strAprovPedExt = CInt(cfgEmp.Valor_cfg)
            End If
            'Desaprovar os itens de pedido de compra
            strsql =  "SELECT Empresa_temp, Obra_temp, Insumo_temp, NumPedido_temp, ItemPed_Temp, Tipo_Ped, PercExtrapolado_temp " +
                      "  FROM ItensCot_temp " +
                      "       LEFT JOIN Pedidos " +
                      "            ON  ItensCot_temp.Empresa_temp   = Pedidos.Empresa_ped " +
                      "            AND ItensCot_temp.Obra_temp      = Pedidos.Obra_ped " +
                      "            AND ItensCot_temp.NumPedido_temp = Pedidos.Cod_ped " +
                      "       LEFT JOIN RequisicaoCompra ON Empresa_ReqComp = Empresa_ped " +
                      "       AND Obra_ReqComp = Obra_ped " +
                      "       AND NumPed_ReqComp = cod_ped " +
                      " WHERE Cotacao_temp = 0 " +
                      "       AND Estagio_temp <> 6 " +
                      "       AND Excluido_temp = 0 " +
                      "       AND ISNULL(Cotada_temp, 0) <> 2 " +
                      "       AND Confirmado_temp = 0 " +
                      "       AND ISNULL(Pedidos.Tipo_ped,0) = 8 " +
                      "       AND ItensCot_temp.Empresa_temp = " & lngEmpresa
            ' The obra value is quoted with doubled apostrophes before being appended. Without an
            ' obra, the non-extrapolated pass keeps only obras that have no type-7 approval
            ' structure in AprovEmpresa and no ObraAprovacoes row for requisition items, i.e.
            ' obras governed by the company setting.
            If Trim(strObra) <> "" Then
                strsql &= String.Format("       AND ItensCot_temp.Obra_temp = '{0}'", Replace(strObra, "'", "''"))
            ElseIf blnExtrapolado = False Then
                strsql &= "   AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = ItensCot_temp.Empresa_temp " &
                           " And ap2.Obra_ApEmp = ItensCot_temp.Obra_temp" &
                           " And ap2.Tipo_ApEmp = 7" &
                           " AND NumEstruturaAprovacao_ApEmp > 0" &
                           " )" &
                           "   AND NOT EXISTS(SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = ItensCot_temp.Empresa_temp" &
                           " And oa.Obra_oa = ItensCot_temp.Obra_temp" &
                           " And NumAprovItemReqCompra_oa >= 0" &
                           ")"
            End If

            ' The normal pass skips items with an extrapolated percentage whenever the obra or the
            ' company has extrapolated approval configured, so those items are handled only by the
            ' extrapolated pass.
            If blnExtrapolado = False Then
                strsql &= "   AND NOT EXISTS (SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = ItensCot_temp.Empresa_temp" & _
                                " AND Obra_oa = ItensCot_temp.Obra_temp " & _
                                " AND NumAprovItemExtrapolado_oa > 0 AND ISNULL(PercExtrapolado_temp, 0) > 0)" & _
                                "    AND NOT EXISTS (SELECT NULL FROM ConfigEmpresas WHERE CodEmp_cfg = ItensCot_temp.Empresa_temp" & _
                                " AND Configuracao_cfg = 'WAprovacaoPedidoExtrapolado' AND Valor_cfg > 0 AND ISNULL(PercExtrapolado_temp,0) > 0) "
            Else
                ' The extrapolated pass takes only items with a positive extrapolated percentage.
                strsql &= "   AND ISNULL(PercExtrapolado_temp,0) > 0 "

                ' With an obra, that obra must have its own extrapolated approval number. Without
                ' one, the company setting must be positive and the obra must have no own number,
                ' which mirrors the company-wide filter above.
                If Trim(strObra) <> "" Then
                    strsql &= "   AND EXISTS (SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = ItensCot_temp.Empresa_temp" & _
                                    " AND Obra_oa = ItensCot_temp.Obra_temp " & _
                                    " AND NumAprovItemExtrapolado_oa > 0) "
                Else
                    strsql &= "   AND EXISTS (SELECT NULL FROM ConfigEmpresas WHERE CodEmp_cfg = ItensCot_temp.Empresa_temp" & _
                                " AND Configuracao_cfg = 'WAprovacaoPedidoExtrapolado' AND Valor_cfg > 0)" & _
                                "    AND NOT EXISTS (SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = ItensCot_temp.Empresa_temp" & _
                                " AND Obra_oa = ItensCot_temp.Obra_temp AND NumAprovItemExtrapolado_oa > 0) "
                End If
            End If

            ' Splits requisitions by how they were generated, so each origin group is processed by
            ' a separate call.
            If bytOrigemGeracaoRequisicaoCompra = 1 Then
                strsql &= "       AND Origem_ReqComp <= 2 "
            Else
                strsql &= "       AND Origem_ReqComp > 2 "
            End If

            ' Requisitions in stage 3 are left untouched.
            strsql &= "       AND Estagio_ReqComp <> 3 "

            ' rsUsr only serves as the object that runs the query here.
            rsItens = rsUsr.LoadSqlRecordset(strsql, , CommandTypeEnum.adCmdText)

            If rsItens.EOF = False Then
                ' Iterates RecordCount times and advances with MoveNext at the end of each pass.
                For i = 0 To rsItens.RecordCount - 1
                    ' Exclui a Aprovação do Pedido de Compra
                    strsql = " SELECT UsrAprov_ApPedM, ISNULL(NumJusAprov_ApPedM, 0) AS NumJusAprov_ApPedM " & _
                             " FROM   AprovacaoPedMat " & vbNewLine & _
                             " WHERE  Empresa_ApPedM   = " & rsItens.Fields("Empresa_temp").Value & vbNewLine & _
                             " AND    Obra_ApPedM      = '" & rsItens.Fields("Obra_temp").Value & "'" & vbNewLine & _
                             " AND    ItemPed_ApPedM   = " & rsItens.Fields("ItemPed_temp").Value & vbNewLine & _
                             " AND    NumPedido_ApPedM = " & rsItens.Fields("NumPedido_temp").Value & vbNewLine & _
                             " AND    Insumo_ApPedM    = '" & rsItens.Fields("Insumo_temp").Value & "'"

                    ' Loads every approval already recorded for this order item, together with its
                    ' justification number (0 when null).
                    rsAprovImp = rsUsr.LoadSqlRecordset(strsql, , CommandTypeEnum.adCmdText)

                    ' Each approval is deleted one by one. Its justification is deleted only when
                    ' it is not 0, because 0 stands for no justification.
                    Do While Not rsAprovImp.EOF
                        Call New GerCotacao().ExcluirAprovacaoPedMat(rsItens.Fields("Empresa_temp").Value,
                                                                     rsItens.Fields("Obra_temp").Value,
                                                                     rsItens.Fields("Insumo_temp").Value,
                                                                     rsItens.Fields("NumPedido_temp").Value,
                                                                     rsItens.Fields("ItemPed_temp").Value,
                                                                     rsAprovImp.Fields("UsrAprov_ApPedM").Value)

                        If rsAprovImp.Fields("NumJusAprov_ApPedM").Value <> 0 Then
                            objGerAprov.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.PedidoDeCompraMaterial, rsAprovImp.Fields("NumJusAprov_ApPedM").Value)
                        End If

                        rsAprovImp.MoveNext()
                    Loop
                    'Obtenção do número de aprovação (prioridade para configuração da aprovação da requisição, obra e empresa)
                    strNumAprov = 0
                    ' The caller's approval number is the default. The rules below replace it only
                    ' in the cases they cover.
                    strAprovItem = strNumAprovItem

                    ' Priority on the extrapolated pass: the explicit strNumAprovExtrapolado
                    ' first, then the company setting when an obra was given, otherwise the obra's
                    ' NumAprovItemExtrapolado_oa. Example: no explicit number, no obra, and the
                    ' obra returns 2, so strAprovItem becomes "2" and the item goes back to
                    ' approval.
                    If (Dbl(rsItens.Fields("PercExtrapolado_temp").Value) > 0 And blnExtrapolado = True) Then
                        strNumAprov = Val(strNumAprovExtrapolado)
                        If Val(strNumAprov) = 0 Then
                            If Trim(strObra) <> "" Then
                                strNumAprov = strAprovPedExt
                            Else
                                strNumAprov = objObraAprovacoes.ConsultarObraAprovacoesPorTipoAprovacao(rsItens.Fields("Empresa_temp").Value,
                                                                                                        rsItens.Fields("Obra_temp").Value, "NumAprovItemExtrapolado_oa")
                            End If

                            If Val(strNumAprov) > 0 Then
                                strAprovItem = strNumAprov
                            End If
                        End If
                    End If
                    ' Reached on the normal pass, or on the extrapolated pass when no extrapolated
                    ' number was found.
                    If Val(strNumAprov) = 0 Then

                        ' Obra given and no item number: use the company requisition setting. No
                        ' obra: use the obra's own NumAprovItemReqCompra_oa, where an explicit "0"
                        ' also overrides the caller's number and leads to auto-confirmation. Obra
                        ' given with a number: the caller's number stands.
                        If Trim(strObra) <> "" And strNumAprovItem = "" Then
                            strAprovItem = strAprovRC
                        ElseIf Trim(strObra) = "" Then
                            strNumAprov = objObraAprovacoes.ConsultarObraAprovacoesPorTipoAprovacao(rsItens.Fields("Empresa_temp").Value,
                                                                                                    rsItens.Fields("Obra_temp").Value, "NumAprovItemReqCompra_oa")

                            If strNumAprov = "0" Or CDbl(strNumAprov) > 0 Then
                                strAprovItem = strNumAprov
                            End If
                        End If
                    End If

                    ' A positive number means approvals are still required, so the item is
                    ' rewritten with 0 as the seventh argument. Otherwise it is rewritten with 1
                    ' and confirmed automatically.
                    If Val(strAprovItem) > 0 Then
                        Call GravarAprovacaoItemPedido(rsItens.Fields("Empresa_temp").Value,
                                                       rsItens.Fields("NumPedido_temp").Value,
                                                       rsItens.Fields("Obra_temp").Value,
                                                       rsItens.Fields("Insumo_temp").Value, "", 2, 0, rsItens.Fields("ItemPed_Temp").Value, Nothing, "", "", 0)
                    Else
                        Call GravarAprovacaoItemPedido(rsItens.Fields("Empresa_temp").Value,
                                                       rsItens.Fields("NumPedido_temp").Value,
                                                       rsItens.Fields("Obra_temp").Value,
                                                       rsItens.Fields("Insumo_temp").Value, "", 2, 1, rsItens.Fields("ItemPed_Temp").Value, Nothing, "", "", 0)

                        ' Only auto-confirmed items get their delivery date recalculated. The text
                        ' passed here is what gets logged as the place of the change.
                        RecalcularDataDeEntregaDoItemPedido(rsItens.Fields("Empresa_temp").Value,
                                                            rsItens.Fields("Obra_temp").Value,
                                                            rsItens.Fields("NumPedido_temp").Value,
                                                            rsItens.Fields("ItemPed_Temp").Value,
                                                            rsItens.Fields("Insumo_temp").Value,
                                                            usuarioAlteracao,
                                                            "Cadastro da empresa - 0 (zero) Número de confirmações necessárias para confirmação dos itens da requisição.")

                        ' The automatic approval is recorded for usuarioAlteracao with the lotação
                        ' read at the start. Formatting Now and parsing it back drops fractions of
                        ' a second.
                        Call New GerCotacao().InserirAprovacaoPedMat(rsItens.Fields("Empresa_temp").Value,
                                                                     rsItens.Fields("Obra_temp").Value,
                                                                     rsItens.Fields("Insumo_temp").Value,
                                                                     rsItens.Fields("NumPedido_temp").Value,
                                                                     rsItens.Fields("ItemPed_temp").Value,
                                                                     usuarioAlteracao,
                                                                     CDate(Format(Now, "dd/MM/yyyy HH:mm:ss")), strDeptoLot, strCargoLot, 0)

                        ' The requisition is looked up by company, order number and obra of the
                        ' current item.
                        itemReqCompra = objGerRequisicao.ConsultarRequisicaoPorChave(rsItens.Fields("Empresa_temp").Value, rsItens.Fields("NumPedido_temp").Value, rsItens.Fields("Obra_temp").Value)
                        If itemReqCompra.RowCount > 0 Then
                            objRequisicao = New RequisicaoCompraInfo
                            objRequisicao = itemReqCompra.GetInfoData()

                            ' The confirmed status is recomputed after the approval insert above,
                            ' so the new approval is taken into account before the requisition is
                            ' saved.
                            objRequisicao.Confirmada_ReqComp = objGerRequisicao.ConsultarStatusReqConfirmada(rsItens.Fields("Empresa_temp").Value, rsItens.Fields("Obra_temp").Value, itemReqCompra.Num_ReqComp)
                            objGerRequisicao.AlterarRequisicaoCompra(objRequisicao)
                        End If
                    End If

                    rsItens.MoveNext()
                Next
            End If

            ' Service items are reset only on the normal pass, with the same filters passed along.
            If blnExtrapolado = False Then
                domAprovacao.ExcluirConfirmacaoItemServicoRequisicao(lngEmpresa, strObra, strNumAprovItem, usuarioAlteracao, bytOrigemGeracaoRequisicaoCompra)
            End If
        Catch ex As Exception
            ' Rethrows with the original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Resets the confirmation of service items returned by
    ''' MontarConsultaServicosNaoEstaoEmCotacao. When qtdeConfirmacoes is positive, the items are
    ''' left awaiting approval. Otherwise they are confirmed in the name of usuario with the given
    ''' department and cargo. A null qtdeConfirmacoes makes the comparison false, so it leads to
    ''' confirmation.
    ''' </summary>
    Private Sub ExcluirConfirmacaoItemServico(empresa As Short, obra As String, qtdeConfirmacoes As Integer?, cargo As String, departamento As String, usuario As String)
        Dim strsql              As String
        Dim rsItens             As UAUADODB.Recordset
        Dim itemBuscado         As ItensCotServ_temp = New ItensCotServ_temp()
        Dim aprovacaoEncontrada As AprovacaoPedServ
        Dim objGerAprov         As New GerAprovacao
        Dim objAprovacaoServico As New DtoDadosAprovacaoServico

        Try
            strsql = MontarConsultaServicosNaoEstaoEmCotacao(empresa, obra)
            rsItens = itemBuscado.LoadSqlRecordset(strsql, , CommandTypeEnum.adCmdText)

            ' No matching services, nothing to do.
            If rsItens.RecordCount = 0 Then Exit Sub

            Do While Not rsItens.EOF

                ' Existing approvals are read before the item is rewritten; their justification
                ' numbers drive the cleanup loop below.
                aprovacaoEncontrada = objAprovacaoServico.ConsultarAprovacaoPedidoServico(rsItens.Fields("Empresa_ServTemp").Value,
                                                                                           rsItens.Fields("Obra_ServTemp").Value,
                                                                                           rsItens.Fields("Serv_ServTemp").Value,
                                                                                           rsItens.Fields("NumPedido_ServTemp").Value,
                                                                                           "")

                Call GravarAprovacaoItemPedido(rsItens.Fields("Empresa_ServTemp").Value,
                                               rsItens.Fields("NumPedido_ServTemp").Value,
                                               rsItens.Fields("Obra_ServTemp").Value,
                                               rsItens.Fields("Serv_ServTemp").Value,
                                               "", 0, 0, 0, Nothing, "", "", 0)


                ' Walks every approval found and deletes the justifications that are not 0.
                Do While Not aprovacaoEncontrada.DefaultView.EOF
                    If aprovacaoEncontrada.GetColumn("NumJustAprov") <> 0 Then
                        objGerAprov.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.PedidoDeCompraServico, aprovacaoEncontrada.GetColumn("NumJustAprov"))
                    End If

                    aprovacaoEncontrada.DefaultView.MoveNext()
                Loop

                ' Same decision as the material path: with confirmations required the item is set
                ' with flags 3 and 0; otherwise with 3 and 1, followed by an approval entry for
                ' usuario.
                If qtdeConfirmacoes > 0 Then
                    Call GravarAprovacaoItemPedido(rsItens.Fields("Empresa_ServTemp").Value,
                                                                               rsItens.Fields("NumPedido_ServTemp").Value,
                                                                               rsItens.Fields("Obra_ServTemp").Value,
                                                                               rsItens.Fields("Serv_ServTemp").Value, "", 3, 0, 0, Nothing, "", "", 0)
                Else
                    Call GravarAprovacaoItemPedido(rsItens.Fields("Empresa_ServTemp").Value,
                                                                               rsItens.Fields("NumPedido_ServTemp").Value,
                                                                               rsItens.Fields("Obra_ServTemp").Value,
                                                                               rsItens.Fields("Serv_ServTemp").Value, "", 3, 1, 0, Nothing, "", "", 0)

                    ' Records usuario as the confirming user, with departamento and cargo, through
                    ' the same routine using type 1.
                    Call GravarAprovacaoItemPedido(rsItens.Fields("Empresa_ServTemp").Value,
                                                                               rsItens.Fields("NumPedido_ServTemp").Value,
                                                                               rsItens.Fields("Obra_ServTemp").Value,
                                                                               rsItens.Fields("Serv_ServTemp").Value,
                                                                               usuario, 1,
                                                                               0,
                                                                               0, Nothing, departamento, cargo, 0)
                End If

                rsItens.MoveNext()
            Loop
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates the delivery date of one order item, but only when the obra's supply settings
    ''' enable it. The item is saved and a change comment holding the old and new dates (dd/MM/yyyy)
    ''' is written only when the date actually changes.
    ''' </summary>
    Private Sub RecalcularDataDeEntregaDoItemPedido(ByVal lngEmpresa As Short, ByVal strObra As String, ByVal lngNumPedido As Integer, ByVal IntItemPed As Integer, ByVal strInsumo As String, ByVal usuario As String, Optional strLocalAlteracao As String = "")
        Dim objGerObras          As New GerObras
        Dim objGerItensDePedidos As New GerItensPedidos
        Dim rsObraSuprimentos    As ObraSuprimentos
        Dim their_itmCotTmp      As ItensCot_temp
        Dim my_itmCotTmp         As ItensCot_tempInfo = New ItensCot_tempInfo
        Dim objResEx             As New Talledex.UAU.Comp.ResultadoExecucao

        ' No supply settings row for the obra means no recalculation.
        rsObraSuprimentos = objGerObras.ConsultarObraSuprimentosPorChave(lngEmpresa, strObra)

        With rsObraSuprimentos
            If .RowCount > 0 Then
                If .RecalculaDataEnt_obrSup = True Then
                    their_itmCotTmp = objGerItensDePedidos.ConsultarItemPedidoPorChave(lngEmpresa,
                                                                                       strInsumo,
                                                                                       IntItemPed,
                                                                                       lngNumPedido,
                                                                                       strObra)

                    With their_itmCotTmp
                        ' The new date goes into a separate info object, so .DtEntrega_temp still
                        ' holds the old date for the comparison and the log.
                        my_itmCotTmp = .GetInfoData
                        my_itmCotTmp.DtEntrega_temp = objGerItensDePedidos.RecalcularDataEntrega(.DtEntrega_temp,
                                                                                                .Insumo_temp)

                        ' Equal dates skip both the save and the comment.
                        If .DtEntrega_temp <> my_itmCotTmp.DtEntrega_temp Then
                            objGerItensDePedidos.GravarItemPedido(my_itmCotTmp)

                            ' The comment carries the old and new dates, the item key,
                            ' strLocalAlteracao and the user.
                            Call GravaComentarioAlteracaoItensPedido(1, 7,
                                                     Format(.DtEntrega_temp, "dd/MM/yyyy"),
                                                     Format(my_itmCotTmp.DtEntrega_temp, "dd/MM/yyyy"),
                                                     .Empresa_temp,
                                                     .Obra_temp,
                                                     .Insumo_temp,
                                                     strLocalAlteracao, .NumPedido_temp, usuario, .ItemPed_Temp)

                        End If
                    End With
                End If
            End If
        End With
    End Sub
#End Region

#End Region
End Class
