' Creates and edits direct-billing purchase requisitions together with their orders. Insertion
' first decides automatic approval, inserts the order and the requisition, and optionally stores a
' justification and an internal comment. It then writes each item with its comparative prices,
' approval and planning links, and finally validates the generated order. Alteration loads the
' stored requisition and order, compares them field by field with the incoming data, and builds a
' history text plus a list of change kinds. After validating that list it saves what changed, logs
' the history, replaces the justification and hands the items to the material or service routine.
Imports Talledex.UAU.Comp.SiPendente
Imports Talledex.UAU.Repositorio

Partial Public Class GerRequisicaoCompra

  Public Function InserirRequisicaoCompraMaterialFaturamento(infoReq As DadosRequisicaoCompra) As ResultadoExecucao
    Dim objIncrementoPedidos As New GerNumControl
    Dim objPedidos As New GerPedidos
    Dim objItensPedidos As New GerItensPedidos
    Dim objItensCotacao As New GerItensCotacao
    Dim objResult As New ResultadoExecucao

    Dim dblQtdeConvertida As Double
    Dim objUsuarios As New GerUsuarios
    Dim infoUsrLot As New UsrLot
    Dim strCargo As String = ""
    Dim strDepto As String = ""

    Dim objReq As New RequisicaoCompra
    Dim infoReqComp As RequisicaoCompraInfo
    Dim proximoItem As Integer
    Dim usuarioSis = Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
    Dim strComentarioValidacao As String = ""

    Dim objComentarios As New GerAnexo

    Dim objConfig As New GerConfiguracoesUAU

    Try
      Dim objCot = New GerCotacao
      proximoItem = 0

      ' Computed once before anything is written; the same flag drives both the requisition's
      ' Confirmada_ReqComp and each item's Confirmado_temp.
      Dim aprovacaoAutomatica = AprovarAutomaticoReqFaturamentoDireto(infoReq.Pedido.Empresa_ped, infoReq.Pedido.Obra_ped)

      ' The new order number links everything written afterwards: the requisition, every item, the
      ' comparative prices and every ItemPedSI row.
      Dim iNewNumPed = objCot.InserirPedido(infoReq.Pedido)


      infoReq.TodosPedReqGerados = iNewNumPed

      infoReqComp = New RequisicaoCompraInfo

      With infoReqComp
        .CodForn_ReqComp = infoReq.fornecedorRequisicaoCompra
        ' Origin 3 marks requisitions created here. AlterarRequisicaoCompraFaturamento treats
        ' origin 4 specially when deciding whether the due date may change.
        .Origem_ReqComp = 3
        .Empresa_ReqComp = infoReq.Pedido.Empresa_ped
        .Obra_ReqComp = infoReq.Pedido.Obra_ped
        .NumPed_ReqComp = iNewNumPed
        .Estagio_ReqComp = 0
        .Confirmada_ReqComp = 0
        If aprovacaoAutomatica Then .Confirmada_ReqComp = 1 'faturamento aprova automatico ou nao
        .Tipo_ReqComp = 1 'pois é material
        .DiasPgtoAposEmissaoNF_ReqComp = infoReq.CondicaoPagtoFaturamento.DiasEmissao
        ' A date left at its default (Nothing) is stored as a null column rather than as a minimum
        ' date. The due date below follows the same rule.
        If infoReq.CondicaoPagtoFaturamento.DataEntrega <> Nothing Then
          .DtPrevisaoEnt_ReqComp = infoReq.CondicaoPagtoFaturamento.DataEntrega
        Else
          .SetColumnNull("DtPrevisaoEnt_ReqComp")
        End If
        .ControlaEst_ReqComp = infoReq.ControlaEstoque
        .AcompEnt_ReqComp = infoReq.AcompanhaEntrega

        If infoReq.DataVencimento <> Nothing Then
          .DtVencimento_ReqComp = infoReq.DataVencimento
        Else
          .SetColumnNull("DtVencimento_ReqComp")
        End If

      End With

      InserirRequisicaoCompra(infoReqComp) 'o infoReqComp é preenchido com o numero e toda a info após o Insert

      infoReq.AtualizouReq = True
      infoReq.NumRequisicaoGerada = infoReqComp.Num_ReqComp

      With infoReq.CondicaoPagtoFaturamento.Justificativa
        ' Only when a standard justification number was chosen are the justification and the
        ' comment written; otherwise neither exists for this requisition.
        If .NumJusPadrao_jrfd <> Nothing Then
          InserirJustificativaReqFatDireto(infoReq.Pedido.Empresa_ped,
                                           infoReq.Pedido.Obra_ped,
                                           .NumJusPadrao_jrfd,
                                           .TipoJus_jrfd,
                                           .Justificativa_jrfd,
                                           iNewNumPed,
                                           infoReqComp.Num_ReqComp,
                                           infoReq.Pedido.Quem_ped)


          ' The comment puts the configured minimum payment days (default "0") beside the days
          ' typed in for the billing, so reviewers can compare them.
          Dim PrazoMinimoPagamento As String = objConfig.ConsultarConfigGerais("ConfGeral", "WFatDiretoPrazoMinimoPagamentoNF", "0")
          Dim Comentarios As String = $"Dias de pagamento definidos no sistema: {PrazoMinimoPagamento}" & vbCrLf
          Comentarios += $"Dias informados no faturamento direto: {infoReq.CondicaoPagtoFaturamento.DiasEmissao}"

          ' The reference "PEDIDO <order>-<work>" is the same format the alteration method uses
          ' for its history, so both sets of comments attach to the same key.
          Dim ReferenciaComentario = $"PEDIDO {infoReqComp.NumPed_ReqComp}-{ infoReq.Pedido.Obra_ped}"

          objComentarios.InserirComentario(GerAnexo.TipoComentario.Interna, ReferenciaComentario, Comentarios, Now, usuarioSis, infoReq.Pedido.Empresa_ped, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
          objComentarios.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, ReferenciaComentario, infoReq.Pedido.Empresa_ped, True)
        End If
      End With

      ' The user's last department and job title are recorded with each automatic approval. When
      ' the user has no assignment row, both stay as empty strings.
      infoUsrLot = objUsuarios.ConsultarUltimaLotacaoCadastroUsuario(usuarioSis)
      If infoUsrLot.RowCount > 0 Then
        strDepto = infoUsrLot.Depto_ul
        strCargo = infoUsrLot.Cargo_ul
      End If


      For Each itemReqMat In infoReq.ListaItemReqMat
        With itemReqMat
          ' Null IPI percentage and value are forced to 0 before saving, and an empty Capins is
          ' turned into a real null.
          If .ItensCotTemp.IsColumnNull("PorcIPI_temp") Then .ItensCotTemp.PorcIPI_temp = 0
          If .ItensCotTemp.IsColumnNull("ValorIPI_temp") Then .ItensCotTemp.ValorIPI_temp = 0

          If .ItensCotTemp.Capins_temp = "" Then .ItensCotTemp.SetColumnNull("Capins_temp")

          .ItensCotTemp.NumPedido_temp = iNewNumPed 'Num Pedido

          ' Items are numbered 1, 2, 3… in list order within the new order; ItemPed_Temp is later
          ' copied onto the linked ItemPedSI rows.
          proximoItem += 1
          .ItensCotTemp.ItemPed_Temp = proximoItem

          ' Only sets the flag to 1; an item that already arrives with Confirmado_temp = 1 stays
          ' confirmed even without automatic approval.
          If aprovacaoAutomatica Then
            .ItensCotTemp.Confirmado_temp = 1
          End If

          objResult = objItensPedidos.GravarItemPedido(.ItensCotTemp)

          ' The first item that fails to save stops the loop and returns the save result itself,
          ' so later items are not processed.
          If objResult.Sucesso = False Then
            Return objResult
          End If

          ' Comparative prices are written only when their company is filled in, and they take the
          ' new order number first.
          If .InfoPrecosComparativos.Empresa_CompTemp <> Nothing Then
            .InfoPrecosComparativos.NumPed_CompTemp = iNewNumPed
            InserirItensCotComparativosTemp(.InfoPrecosComparativos)
          End If

          ' An approval row is written for every confirmed item, but only when there is a
          ' logged-in user name to record as approver.
          If .ItensCotTemp.Confirmado_temp = 1 And usuarioSis <> "" Then


            objCot.InserirAprovacaoPedMat(.ItensCotTemp.Empresa_temp,
                                                           .ItensCotTemp.Obra_temp,
                                                           .ItensCotTemp.Insumo_temp,
                                                           .ItensCotTemp.NumPedido_temp,
                                                           .ItensCotTemp.ItemPed_Temp,
                                                           usuarioSis,
                                                           Now,
                                                           strDepto,
                                                           strCargo,
                                                           0)
          End If

      ' Links are filtered per item on company, work and linked input (InsVinc_pedsi) equal to
      ' this item's input. With two items of different inputs, each one gets only its own links.
      If infoReq.ListaVinculos.Count > 0 Then
            Dim infoVinculosItem As New List(Of ItemPedSIInfo)
            infoVinculosItem = infoReq.ListaVinculos

            infoVinculosItem = (From item In infoVinculosItem Where _
                  item.Empresa_pedsi = .ItensCotTemp.Empresa_temp And
                  item.Obra_pedsi = .ItensCotTemp.Obra_temp And
                  item.InsVinc_pedsi = .ItensCotTemp.Insumo_temp Select item).ToList

            ' Each link reads the input's group flag and unit, plus the unit of the matching item
            ' in the new order. A link whose item row is not found is skipped without error.
            For Each infoItemPedSi In infoVinculosItem
              Dim objInsumos As New Insumos
              Dim objItensCotTemp As New ItensCot_temp
              Dim objItemPedSi As New ItemPedSI

              With objInsumos.Where
                .Empresa_ins.Value = infoItemPedSi.Empresa_pedsi
                .Obra_ins.Value = infoItemPedSi.Obra_pedsi
                .Cod_ins.Value = infoItemPedSi.InsVinc_pedsi
              End With

              objInsumos.Query.AddResultColumn("G1G2_ins")
              objInsumos.Query.AddResultColumn("Unid_ins")
              objInsumos.Query.Load("AND")


              With objItensCotTemp.Where
                .Empresa_temp.Value = infoItemPedSi.Empresa_pedsi
                .Obra_temp.Value = infoItemPedSi.Obra_pedsi
                .Insumo_temp.Value = infoItemPedSi.Insumo_pedsi
                .NumPedido_temp.Value = iNewNumPed
              End With
              objItensCotTemp.Query.AddResultColumn("Unid_temp")
              objItensCotTemp.Query.Load("AND")

              If objItensCotTemp.RowCount > 0 Then

                'precisa converter a unid do pedsi para unid do ItensCot_temp
                If objInsumos.RowCount > 0 Then
                  ' Conversion and the pending-plan check run only for group-1 inputs. For other
                  ' inputs, or when the input row is missing, the link is saved without these
                  ' checks.
                  If ValC(objInsumos.DefaultView.Fields("G1G2_ins").Value) = 1 Then 'se for G1

                    Dim Conversao As New GerConversaoUnid
                    Dim Planejamento As New GerPlanejamento

                    ' On success dblQtdeConvertida holds the link quantity in the converted unit,
                    ' rounded with the order's quantity decimal places. That converted value, not
                    ' Qtde_pedsi, is what the planning check receives.
                    If Not Conversao.Converter(0, infoItemPedSi.Qtde_pedsi, dblQtdeConvertida,
                                               objItensCotTemp.Unid_temp,
                                               objInsumos.Unid_ins,
                                               infoReq.Pedido.CasaDecQtde_Ped,
                                               False, True, strComentarioValidacao, "") Then

                      ' A failed conversion or planning check carries its message in
                      ' strComentarioValidacao. The method jumps to Saida and returns it with
                      ' Sucesso False.
                      objResult.Mensagem = strComentarioValidacao
                      objResult.Sucesso = False

                      GoTo Saida
                    End If

                    If Not Planejamento.VerificarPlPendente(infoItemPedSi.Empresa_pedsi,
                                                            infoItemPedSi.Obra_pedsi,
                                                            infoItemPedSi.PlMes_pedsi,
                                                            infoItemPedSi.Servico_pedsi,
                                                            infoItemPedSi.InsVinc_pedsi,
                                                            infoItemPedSi.Item_pedsi,
                                                            infoItemPedSi.Contrato_pedsi,
                                                            infoItemPedSi.Produto_pedsi,
                                                            dblQtdeConvertida, strComentarioValidacao,
                                                            False, Nothing, 0, False, 0) Then

                      objResult.Mensagem = strComentarioValidacao
                      objResult.Sucesso = False

                      GoTo Saida
                    End If
                  End If
                End If

                'gravar o item do pedido no itempedsi
                infoItemPedSi.NumPedido_pedsi = iNewNumPed
                infoItemPedSi.ItemPed_pedsi = .ItensCotTemp.ItemPed_Temp

                ' Every link gets its own control number from the ITEMPEDSI sequence before it is
                ' inserted under the order item.
                infoItemPedSi.Num_PedSi = objIncrementoPedidos.GeraNumControl("ITEMPEDSI", 0)

                objItensPedidos.InserirItemPedSiNoItemDoPedido(infoItemPedSi)
              End If

            Next
          End If
        End With
      Next

      ' Both caller lists are emptied once all items are processed, so passing the same
      ' DadosRequisicaoCompra again carries no items or links.
      infoReq.ListaItemReqMat.Clear()
      infoReq.ListaVinculos.Clear()

      ' A final check runs on the order as stored. When it fails, the message names the
      ' requisition, company and work, and the method leaves through Saida with Sucesso False.
      Dim pedidoValido = objCot.ValidaPedidoGerado(infoReq.Pedido.Empresa_ped, infoReq.Pedido.Obra_ped, infoReqComp.NumPed_ReqComp)
      If Not pedidoValido Then
        objResult.Mensagem = $"A requisicao {infoReqComp.Num_ReqComp} da empresa {infoReq.Pedido.Empresa_ped} e obra {infoReq.Pedido.Obra_ped}," +
                             $" não pôde ser gerada corretamente. Existe item sem vínculo ao planejamento. " + vbCrLf +
                             "Tente novamente, e caso persista entre em contato com o suporte!"
        objResult.Sucesso = False

        GoTo Saida
      End If

      objResult.Sucesso = True

      Return objResult
    Catch ex As Exception
      ' Rethrows with the original stack; no result object is returned on exceptions.
      Throw
    End Try

' Reached only through GoTo, so objResult here always has Sucesso False and the message of the
' failed step.
Saida:
    Return objResult

  End Function

  ''' <summary>
  ''' msgValidacao is ByRef and accumulates: validation messages are appended to whatever the caller
  ''' passed in, and the item routines at the end receive it too.
  ''' </summary>
  Public Sub AlterarRequisicaoCompraFaturamento(infoReq As DadosRequisicaoCompra, localAltReq As String, ByRef msgValidacao As String)
    Dim objIncrementoPedidos As New GerNumControl
    Dim objPedidos As New GerPedidos
    Dim objItensPedidos As New GerItensPedidos
    Dim objItensCotacao As New GerItensCotacao
    Dim objResult As New ResultadoExecucao

    Dim objReq As New RequisicaoCompra
    Dim infoReqComp As RequisicaoCompraInfo

    Dim usuarioSis = Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU


    Dim objComentarios As New GerAnexo

    Dim objConfig As New GerConfiguracoesUAU

    Dim historico As String = ""
    Dim referenciaHist As String
    Dim objPed As New Pedidos
    Dim infoPed As PedidosInfo

    Dim EnumeradorDeAlteracoesReq = New List(Of EnumAlteracaoRequisicao)
    Dim objJutificativaReqFat As New JustificativaReqCompFatDireto

    Try
      Dim objCot = New GerCotacao

      objReq = ConsultarDadosRequisicaoCompra(infoReq.Pedido.Empresa_ped,
                                                    infoReq.Pedido.Obra_ped,
                                                    infoReq.NumRequisicaoGerada)

      ' infoReqComp is edited in place as differences are found, so by the end it holds the merged
      ' values that objReq.Alter saves.
      infoReqComp = objReq.GetInfoData

      With infoReqComp

        ' The due date is only taken when it differs and something else also changed (days or
        ' delivery date) or origin is 4. Example: stored days 30, incoming 45, new due date →
        ' recorded. Same days and same delivery date on an origin-3 requisition → a new due date
        ' is ignored.
        If ((Not (.DiasPgtoAposEmissaoNF_ReqComp = infoReq.CondicaoPagtoFaturamento.DiasEmissao)) Or
          (Not (.DtPrevisaoEnt_ReqComp = infoReq.CondicaoPagtoFaturamento.DataEntrega)) Or
          .Origem_ReqComp = 4) AndAlso Not (.DtVencimento_ReqComp = infoReq.DataVencimento) Then

          historico += MontarComentarioAlteracaoRequisicao(EnumAlteracaoRequisicao.DtVencimento,
                           .DtVencimento_ReqComp, infoReq.DataVencimento, localAltReq) & vbCrLf & vbCrLf
          .DtVencimento_ReqComp = infoReq.DataVencimento
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.DtVencimento)
        End If


        ' This comparison must stay after the due-date test, because that test reads the stored
        ' days before this block overwrites them.
        If Not (.DiasPgtoAposEmissaoNF_ReqComp = infoReq.CondicaoPagtoFaturamento.DiasEmissao) Then
          historico += MontarComentarioAlteracaoRequisicao(EnumAlteracaoRequisicao.DiasPgtoAposEmissaoNF,
                           .DiasPgtoAposEmissaoNF_ReqComp, infoReq.CondicaoPagtoFaturamento.DiasEmissao, localAltReq) & vbCrLf

          Dim PrazoMinimoPagamento As Object = objConfig.ConsultarConfigGerais("ConfGeral", "WFatDiretoPrazoMinimoPagamentoNF", "0")
          historico += $"Dias de pagamento definidos no sistema: {PrazoMinimoPagamento}" & vbCrLf & vbCrLf

          .DiasPgtoAposEmissaoNF_ReqComp = infoReq.CondicaoPagtoFaturamento.DiasEmissao
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.DiasPgtoAposEmissaoNF)
        End If

        ' A cleared delivery date (Nothing) is never recorded as a change; only a new non-empty
        ' date replaces the stored one.
        If Not (.DtPrevisaoEnt_ReqComp = infoReq.CondicaoPagtoFaturamento.DataEntrega) And
           infoReq.CondicaoPagtoFaturamento.DataEntrega <> Nothing Then

          historico += MontarComentarioAlteracaoRequisicao(EnumAlteracaoRequisicao.DtPrevisaoEnt,
                           .DtPrevisaoEnt_ReqComp, infoReq.CondicaoPagtoFaturamento.DataEntrega, localAltReq) & vbCrLf & vbCrLf
          .DtPrevisaoEnt_ReqComp = infoReq.CondicaoPagtoFaturamento.DataEntrega
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.DtPrevisaoEnt)
        End If

        If Not (.ControlaEst_ReqComp = infoReq.ControlaEstoque) Then
          historico += MontarComentarioAlteracaoRequisicao(EnumAlteracaoRequisicao.ControlaEst,
                                                           .ControlaEst_ReqComp,
                                                           infoReq.ControlaEstoque, localAltReq) & vbCrLf & vbCrLf
          .ControlaEst_ReqComp = infoReq.ControlaEstoque
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.ControlaEst)
        End If
        If Not (.AcompEnt_ReqComp = infoReq.AcompanhaEntrega) Then
          historico += MontarComentarioAlteracaoRequisicao(EnumAlteracaoRequisicao.AcompEnt,
                                                           .AcompEnt_ReqComp,
                                                           infoReq.AcompanhaEntrega, localAltReq) & vbCrLf & vbCrLf
          .AcompEnt_ReqComp = infoReq.AcompanhaEntrega
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.AcompEnt)
        End If

        If Not (.CodForn_ReqComp = infoReq.fornecedorRequisicaoCompra) Then
          historico += MontarComentarioAlteracaoRequisicao(EnumAlteracaoRequisicao.Fornecedor,
                                                           .CodForn_ReqComp,
                                                           infoReq.fornecedorRequisicaoCompra, localAltReq) & vbCrLf & vbCrLf
          .CodForn_ReqComp = infoReq.fornecedorRequisicaoCompra
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.Fornecedor)
        End If

      End With


      ' The stored order is loaded by number, company and work taken from the requisition, not
      ' from the incoming Pedido.
      With objPed
        .LoadByPrimaryKey(objReq.NumPed_ReqComp,
                             objReq.Empresa_ReqComp,
                             objReq.Obra_ReqComp)

        'Set info do pedido obtido pelo banco
        infoPed = objPed.GetInfoData

        'Set info do pedido preenchido pela tela
        infoReq.Pedido.Cod_ped = infoPed.Cod_ped
        ' Code and decimal places are copied from the stored order into infoReq. The item
        ' alteration called at the end therefore works with the database values, not the screen's.
        infoReq.Pedido.CasaDecQtde_Ped = infoPed.CasaDecQtde_Ped
        infoReq.Pedido.CasaDecPreco_Ped = infoPed.CasaDecPreco_Ped
        If infoPed.ObsPedido_ped <> infoReq.Pedido.ObsPedido_ped Then
          historico += MontarComentarioAlteracaoRequisicao(EnumAlteracaoRequisicao.Observacao,
                         infoPed.ObsPedido_ped,
                         infoReq.Pedido.ObsPedido_ped, localAltReq) & vbCrLf

          'atualiza a info obtida do DB com a nova observacao inserida pelo usuario
          infoPed.ObsPedido_ped = infoReq.Pedido.ObsPedido_ped
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.Observacao)
        End If

      End With

      objJutificativaReqFat = ConsultarJustificativaReqCompFatDireto(infoReqComp.Empresa_ReqComp, infoReqComp.Obra_ReqComp, infoReqComp.Num_ReqComp)
      ' With no stored justification, choosing a standard one counts as a change. With one stored,
      ' a different standard number or a different text counts as a change.
      If objJutificativaReqFat.RowCount = 0 Then
        If infoReq.CondicaoPagtoFaturamento.Justificativa.NumJusPadrao_jrfd <> Nothing Then
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.Justificativa)
        End If
      Else
        If objJutificativaReqFat.NumJusPadrao_jrfd <> infoReq.CondicaoPagtoFaturamento.Justificativa.NumJusPadrao_jrfd Or
           objJutificativaReqFat.Justificativa_jrfd <> infoReq.CondicaoPagtoFaturamento.Justificativa.Justificativa_jrfd Then
          EnumeradorDeAlteracoesReq.Add(EnumAlteracaoRequisicao.Justificativa)
        End If
      End If

      ' Validation runs only when there is at least one change. On failure its message is appended
      ' and the method exits before anything is saved or the items are touched.
      If EnumeradorDeAlteracoesReq.Count <> 0 Then
        objResult = ValidarAlteracaoRequisicaoCompra(EnumeradorDeAlteracoesReq, infoReqComp)
        If Not objResult.Sucesso Then
          msgValidacao = msgValidacao & objResult.Mensagem & vbCrLf & vbCrLf
          Exit Sub
        End If
      End If

      ' If msgValidacao already held text from the caller, all header changes are dropped. Nothing
      ' is saved, commented or re-justified, but the item alteration below still runs.
      If msgValidacao <> "" Then
        EnumeradorDeAlteracoesReq.Clear()
      End If
      ' Any change other than the observation, a justification-only change included, saves the
      ' requisition. The observation alone saves only the order, through objPed.
      If EnumeradorDeAlteracoesReq.Where(Function(x) x <> EnumAlteracaoRequisicao.Observacao).Count <> 0 Then
        objReq.Alter(infoReqComp)
        infoReq.AtualizouReq = True
      End If

      If EnumeradorDeAlteracoesReq.Where(Function(x) x = EnumAlteracaoRequisicao.Observacao).Count <> 0 Then
        objPed.Alter(infoPed)
        infoReq.AtualizouReq = True
      End If


      If EnumeradorDeAlteracoesReq.Count <> 0 Then
        ' When only the justification changed, historico is still empty, and the comment is
        ' inserted with empty text.
        referenciaHist = $"PEDIDO {infoReqComp.NumPed_ReqComp}-{ infoReq.Pedido.Obra_ped}"
        objComentarios.InserirComentario(GerAnexo.TipoComentario.Interna, referenciaHist, historico, Now, usuarioSis, infoReqComp.Empresa_ReqComp, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
        objComentarios.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, referenciaHist, infoReqComp.Empresa_ReqComp, True)
      End If

      If EnumeradorDeAlteracoesReq.Where(Function(x) x = EnumAlteracaoRequisicao.Justificativa).Count <> 0 Then
        ' RowCount compared with Nothing means compared with 0. The stored justification is
        ' deleted first, so clearing the standard number removes it without inserting a
        ' replacement.
        If objJutificativaReqFat.RowCount <> Nothing Then ExcluirJustificativaReqFatDireto(infoReq.Pedido.Empresa_ped,
                                                                                            infoReq.Pedido.Obra_ped,
                                                                                            infoReqComp.Num_ReqComp)
        With infoReq.CondicaoPagtoFaturamento.Justificativa
          If .NumJusPadrao_jrfd <> Nothing Then
            ' The new justification is tied to the order number from the stored requisition, not
            ' to the incoming Pedido.
            InserirJustificativaReqFatDireto(infoReq.Pedido.Empresa_ped,
                                             infoReq.Pedido.Obra_ped,
                                             .NumJusPadrao_jrfd,
                                             .TipoJus_jrfd,
                                             .Justificativa_jrfd,
                                             objReq.NumPed_ReqComp,
                                             infoReqComp.Num_ReqComp,
                                             infoReq.Pedido.Quem_ped)
          End If
        End With

      End If

      ' Type 1 is material, the value the insert method sets. Every other type is handled by the
      ' service item routine.
      If objReq.Tipo_ReqComp = 1 Then
        AlterarItensRequisicaoCompraMaterialFaturamento(infoReq, localAltReq, msgValidacao)
      Else
        AlterarItensRequisicaoCompraServFaturamento(infoReq, localAltReq, msgValidacao)
      End If


    Catch ex As Exception
      Throw
    End Try

  End Sub
End Class
