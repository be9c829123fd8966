' Turns quotation data into purchase orders and keeps the approval and freight records tied to
' quotations. InserirPedidoDeCompraDeServico works inside the thread's transaction: it inserts the
' order header, writes each service item from ListaItemPedServ, records approvals and attaches
' planning links, then validates the order and commits, rolling back on any failure. The instance
' lists ListaItemPedServ, ListaVinculos and ListaInfoVinculosItem must be filled before that call.
' The freight routine builds a one-item service order for a corporate agreement's freight service.
' The smaller routines insert or delete approval, transport and transport-link rows, or clear the
' freight flag with direct SQL.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.SiPendente
Imports UAUADODB

Partial Public Class GerCotacao

    ''' <summary>
    ''' Returns the new order number as text, or 0 when a step fails; on those failures strMsgRet
    ''' may carry the reason. Approval rows are written only when usuarioConf is not blank.
    ''' </summary>
    Public Function InserirPedidoDeCompraDeServico(InfoPed As GerPedidos.InfoPedido, Optional ByRef strMsgRet As String = "", Optional usuarioConf As String = "") As String
        Dim objNumControl As New GerNumControl
        Dim objItensPedidos As New GerItensPedidos
        Dim resultExec As New ResultadoExecucao
        Dim strRetorno As String
        Dim i As Integer = 0
        Dim transMgr As TransactionMgr
        Dim totalQtdeConvertida As Double
        Dim objUsuario As New GerUsuarios
        Dim ultLotacao As New UsrLot
        Dim cargo As String = ""
        Dim codDepto As String = ""

        ' Begin, rollback and commit all go through this one manager, so every write below,
        ' including nested helper calls, is meant to share one unit of work.
        transMgr = TransactionMgr.ThreadTransactionMgr()
        Try

            transMgr.BeginTransaction()

            Dim objPedido As New PedidosInfo
            Dim strLstPed As String
            Dim intNumPedido As Integer
            Dim listaItensPedServ As New List(Of ITensCotServ_tempInfo)
            Dim lstVinculos As New List(Of ItemPedSIInfo)

            listaItensPedServ = Me.ListaItemPedServ
            lstVinculos = Me.ListaVinculos
            strLstPed = ""

            objPedido = InfoPed.Pedido
            ' Any order type that PedidoServico does not accept is forced to type 2 before the
            ' header is inserted.
            If Not (New GerPedidos).PedidoServico(objPedido.Tipo_ped) Then
                objPedido.Tipo_ped = CByte(2)
            End If

            ' Inclui no BD todos os itens válidos do pedido
            intNumPedido = Me.InserirPedido(objPedido)

            ' strLstPed starts empty, so this yields just the number (for example "1234"); the
            ' later validation loop splits this same text on commas.
            strLstPed += If(strLstPed = "", CStr(intNumPedido), ", " & intNumPedido)

            ' Inserido itens de serviço vinculados ao pedido
            For Each itemServ As ITensCotServ_tempInfo In Me.ListaItemPedServ
                ' Verifica dados do usuario que está confirmando o PC para gravar justificativa
                ultLotacao = objUsuario.ConsultarUltimaLotacaoCadastroUsuario(usuarioConf)
                If ultLotacao.RowCount > 0 Then
                    codDepto = ultLotacao.Depto_ul
                    cargo = ultLotacao.Cargo_ul
                End If

                ' Stamps the new header number on the item so that both the item row and the link
                ' filters below use it.
                itemServ.NumPedido_ServTemp = intNumPedido

                ' Gerar itens no Pedido de Compra
                Dim result As ResultadoExecucao = objItensPedidos.GravarItemPedidoDeServico(itemServ)

                ' The approval is written before result.Sucesso is checked, and only for items
                ' already flagged as confirmed.
                If itemServ.Confirmado_ServTemp = 1 Then
                    If usuarioConf <> "" Then 'se usario é informado, cria aprovacao
                        ' No justification number is passed, so the default 0 leaves NumJusAprov
                        ' unset.
                        InserirAprovacaoPedServicos(itemServ.Empresa_ServTemp, itemServ.Obra_ServTemp, itemServ.Serv_ServTemp, itemServ.NumPedido_ServTemp, usuarioConf, Date.Now, codDepto, cargo)
                    End If
                End If

                If Not result.Sucesso Then
                    transMgr.RollbackTransaction()
                    Return 0
                End If

                ' Atualizar itens de PSI no item do pedido
                If lstVinculos.Count <> 0 Or Me.ListaInfoVinculosItem.Count <> 0 Then
                    Dim listaVinculosServTemp As New List(Of ItemPedSIInfo)
                    'tratamento para o momento em que o item é sugerido de vários ITI e vários PI (Vinculos por Itens Sugeridos)
                    If Me.ListaInfoVinculosItem.Count > 0 Then
                        ' A link is kept only when company, site, service, order number and item
                        ' all match this item. For example, an item with company 1, site "A01",
                        ' service "S10" and item 2 keeps only links carrying those values and the
                        ' new order number.
                        listaVinculosServTemp = (From item As GerItensCotacao.InfoVinculoItensCot_temp In Me.ListaInfoVinculosItem
                                                 Where item.Empresa = itemServ.Empresa_ServTemp And item.Obra = itemServ.Obra_ServTemp And item.Servico = itemServ.Serv_ServTemp And item.NumPedido = intNumPedido And item.ItemPed = itemServ.ItemPed_ServTemp
                                                 Select item.InfoItemPedSI).ToList

                        'tratamento normal para vinculação de Itens de Cotação de Serviço ao Planejamento (Vinculo por Obra)
                    Else
                        listaVinculosServTemp = lstVinculos
                        ' The match on NumPedido_pedsi means the links in ListaVinculos must
                        ' already carry the number that InserirPedido returns, or none of them
                        ' survive this filter.
                        listaVinculosServTemp = (From item As ItemPedSIInfo In listaVinculosServTemp
                                                 Where item.Empresa_pedsi = itemServ.Empresa_ServTemp And item.Obra_pedsi = itemServ.Obra_ServTemp And item.Insumo_pedsi = itemServ.Serv_ServTemp And item.NumPedido_pedsi = intNumPedido And item.ItemPed_pedsi = itemServ.ItemPed_ServTemp
                                                 Select item).ToList
                    End If

                    ' Each link is checked against the linked input and against the service item
                    ' just written before it is inserted.
                    For Each itemVinc As ItemPedSIInfo In listaVinculosServTemp
                        Dim objIns As New Repositorio.Insumos
                        Dim objServ As New ItensCotServ_temp
                        Dim objPedidoSI As New ItemPedSI

                        ' Only G1G2_ins and Unid_ins are loaded, and they decide whether a
                        ' conversion and a planning check are needed.
                        objIns.Where.Empresa_ins.Value = itemVinc.Empresa_pedsi
                        objIns.Where.Obra_ins.Value = itemVinc.Obra_pedsi
                        objIns.Where.Cod_ins.Value = itemVinc.InsVinc_pedsi
                        objIns.Query.AddResultColumn("G1G2_ins")
                        objIns.Query.AddResultColumn("Unid_ins")
                        objIns.Query.Load()

                        ' Re-reads the service item row written above to get its stored unit for
                        ' the conversion.
                        objServ.Where.Empresa_ServTemp.Value = itemVinc.Empresa_pedsi
                        objServ.Where.Obra_ServTemp.Value = itemVinc.Obra_pedsi
                        objServ.Where.Serv_ServTemp.Value = itemVinc.Insumo_pedsi
                        objServ.Where.NumPedido_ServTemp.Value = intNumPedido
                        objServ.Where.ItemPed_ServTemp.Value = itemVinc.ItemPed_pedsi
                        objServ.Query.AddResultColumn("Unid_ServTemp")
                        objServ.Query.Load()

                        ' When the service row is not found, the link is skipped without an error.
                        If objServ.RowCount <> 0 Then
                            ' The conversion and the pending-planning check run only when the
                            ' input exists and G1G2_ins equals 1. Otherwise the link is inserted
                            ' without either check.
                            If Not (objIns.RowCount = 0 OrElse ValC(objIns.DefaultView.Fields("G1G2_ins").Value) <> 1) Then
                                Dim objGerConversaoUnid As New GerConversaoUnid
                                Dim objPlanej As New GerPlanejamento

                                ' Converts the link quantity from the service unit to the input's
                                ' unit into totalQtdeConvertida, using the order's quantity
                                ' decimals. A false return rolls everything back.
                                If Not objGerConversaoUnid.Converter(0, itemVinc.Qtde_pedsi, totalQtdeConvertida, objServ.Unid_ServTemp, objIns.Unid_ins, InfoPed.Pedido.CasaDecQtde_Ped, False, True, strMsgRet) Then
                                    transMgr.RollbackTransaction()
                                    Return 0
                                End If

                                ' Checks the planning entry identified by the link's month,
                                ' service, input, item, contract and product against the converted
                                ' quantity.
                                If Not objPlanej.VerificarPlPendente(itemVinc.Empresa_pedsi, itemVinc.Obra_pedsi, itemVinc.PlMes_pedsi, itemVinc.Servico_pedsi, itemVinc.InsVinc_pedsi, itemVinc.Item_pedsi, itemVinc.Contrato_pedsi, itemVinc.Produto_pedsi, totalQtdeConvertida, strMsgRet) Then
                                    transMgr.RollbackTransaction()
                                    Return 0
                                End If

                            End If
                            ' The link gets the new order number and a sequential number drawn
                            ' from the "ITEMPEDSI" control counter.
                            itemVinc.NumPedido_pedsi = intNumPedido
                            itemVinc.Num_PedSi = objNumControl.GeraNumControl("ITEMPEDSI", 0)

                            Call objItensPedidos.InserirItemPedSiNoItemDoPedido(itemVinc)
                        End If
                    Next
                End If
            Next

            ' Clearing happens only on this success path; ListaInfoVinculosItem is not cleared
            ' here. If these lists were left filled, a later call on the same instance would
            ' insert their items again.
            Me.ListaItemPedServ.Clear()
            Me.ListaVinculos.Clear()

            ' Verificação de TODOS os pedidos, assim que são salvos
            If strLstPed <> "" Then
                ' Entries after the first carry a leading space, which CInt accepts. Since only
                ' one order is inserted, this normally holds a single number.
                Dim infoListaPed() As String = Split(strLstPed, ",")

                For i = 0 To UBound(infoListaPed)
                    ' Rejects the whole transaction when ValidaPedidoDeServicoGerado finds an item
                    ' with no planning link.
                    If Not Me.ValidaPedidoDeServicoGerado(InfoPed.Pedido.Empresa_ped, InfoPed.Pedido.Obra_ped, CInt(infoListaPed(i))) Then
                        strMsgRet = "O pedido " & CStr(infoListaPed(i)) & " da empresa " & InfoPed.Pedido.Empresa_ped & " e obra " & InfoPed.Pedido.Obra_ped & ", não pôde ser gerado corretamente. Existe no pedido, item sem vínculo ao planejamento. " & vbCrLf & "Tente novamente, e caso persista entre em contato com o suporte!"
                        transMgr.RollbackTransaction()
                        Return 0
                    End If
                Next
            End If

            transMgr.CommitTransaction()

            strRetorno = strLstPed
        Catch ex As Exception
            transMgr.RollbackTransaction()
            Throw
        End Try

        ' strRetorno is set only after the commit; every early exit returns 0 instead.
        Return strRetorno
    End Function

    ''' <summary>
    ''' Returns the new order code, or 0 when the agreement is missing or has no freight service
    ''' code. This method opens no transaction of its own.
    ''' </summary>
    Public Function InserirPedidoDeServicoParaFreteAcordoCorporativo(numAcordo As Integer, numRequisicao As Integer, empresa As Integer, obra As String, usuario As String, casasDecQtde As Byte, cadasDecPreco As Byte, dataInicioServico As Date) As Integer
        Dim objPedido As New PedidosInfo
        Dim objServico As New ItensCotServ_tempInfo
        Dim objAcordoCorporativo As New AcordoCorporativo
        Dim objComposicoes As New Composicoes
        Dim objGerComposicoes As New GerComposicoes
        Dim objGerAprovacao As New GerAprovacao
        Dim objItensPedido As New GerItensPedidos
        Dim ultLotacao As New UsrLot
        Dim gerUsuario As New GerUsuarios

        ' Declared as Object and converted with CStr when passed on, so they take whatever types
        ' Depto_ul and Cargo_ul return.
        Dim codigoDepartamento As Object = String.Empty
        Dim codigoCargo As Object = String.Empty
        Try
            ' Obtém os dados do acordo corporativo
            objAcordoCorporativo.ConsultarPorChave(numAcordo)
            If objAcordoCorporativo.RowCount > 0 Then
                If String.IsNullOrEmpty(objAcordoCorporativo.CodServFrete_ac) Then
                    Return 0
                End If
            Else
                Return 0
            End If

            ' Dados para inserir o pedido de serviço
            objPedido.Empresa_ped = empresa
            objPedido.Obra_ped = obra
            objPedido.DtPedido_ped = Date.Now
            objPedido.Quem_ped = usuario
            objPedido.Anexos_ped = 0
            objPedido.CasaDecQtde_Ped = casasDecQtde
            objPedido.CasaDecPreco_Ped = cadasDecPreco
            objPedido.ObsPedido_ped = "Pedido referente ao frete da requisição de compra <" & numRequisicao & "> gerada a partir do acordo corporativo <" & numAcordo & ">"
            objPedido.Tipo_ped = 2 'Serviço

            ' Insere o pedido de serviço
            objPedido.Cod_ped = Me.InserirPedido(objPedido)

            ' Obtém a unidade de medida do frete
            objComposicoes = objGerComposicoes.ConsultarComposicoesPorChave(objAcordoCorporativo.CodServFrete_ac)

            ' Dados para inserir o item de serviço
            objServico.Empresa_ServTemp = empresa
            objServico.Obra_ServTemp = obra
            objServico.NumPedido_ServTemp = objPedido.Cod_ped
            objServico.Serv_ServTemp = objAcordoCorporativo.CodServFrete_ac
            objServico.Unid_ServTemp = objComposicoes.Unid_comp
            objServico.Qtde_ServTemp = 1
            objServico.QtdeCot_ServTemp = 1
            objServico.Estagio_ServTemp = 0
            ' The item is auto-confirmed only when the company and site have no order-approval
            ' setup. For example, a count of 0 gives Confirmado 1, which triggers the approval
            ' insert below.
            objServico.Confirmado_ServTemp = If(objGerAprovacao.ConsultarNumeroDeAprovacaoPedidoCadEmpresaObra(empresa, obra, False) = 0, 1, 0)
            objServico.PrecoOrc_ServTemp = 0
            objServico.Cotada_ServTemp = 0
            objServico.Origem_ServTemp = 0
            objServico.ItemPed_ServTemp = 1
            objServico.Excluido_Servtemp = 0
            objServico.Cap_ServTemp = objComposicoes.Cap_Comp
            objServico.DtInicioOrig_ServTemp = dataInicioServico
            objServico.DtInicio_ServTemp = dataInicioServico
            objServico.Obs_ServTemp = "Serviço referente ao frete da requisição de compra <" & numRequisicao & "> gerada a partir do acordo corporativo <" & numAcordo & ">"
            objServico.NumOrca_ServTemp = 0
            objServico.CategMovFin_ServTemp = objComposicoes.CategMovFin_comp

            ' Insere o item de serviço
            objItensPedido.GravarItemPedidoDeServico(objServico)
            If objServico.Confirmado_ServTemp = 1 Then
                ' Verifica dados do usuario que está confirmando o PC para gravar justificativa
                ultLotacao = gerUsuario.ConsultarUltimaLotacaoCadastroUsuario(usuario)
                If ultLotacao.RowCount > 0 Then
                    codigoDepartamento = ultLotacao.Depto_ul
                    codigoCargo = ultLotacao.Cargo_ul
                End If

                ' Aprova o item de serviço
                Me.InserirAprovacaoPedServicos(empresa, obra, objServico.Serv_ServTemp, objServico.NumPedido_ServTemp, usuario, Date.Now, CStr(codigoDepartamento), CStr(codigoCargo), 0)
            End If


            ' Retorna o código do pedido de serviço (pronto pra solicitar o frete)
            Return objPedido.Cod_ped

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts one approval row for a material order item. Department and role are set only when
    ''' they are not blank, and the justification only when it is positive; otherwise those fields
    ''' keep their defaults.
    ''' </summary>
    Public Sub InserirAprovacaoPedMat(codigoEmpresa As Short, codigoObra As String, codigoInsumo As String, numeroPedido As Integer, itemPedido As Short, usuarioAprovacao As String, dataAprovacao As Date, departamento As String, cargo As String, Optional numJustificativaAprov As Integer = 0)
        Try
            Dim objAprov As New AprovacaoPedMat
            Dim ObjAprovacaoPedMatInfo As New AprovacaoPedMatInfo
            ObjAprovacaoPedMatInfo.Empresa_ApPedM = codigoEmpresa
            ObjAprovacaoPedMatInfo.Obra_ApPedM = codigoObra
            ObjAprovacaoPedMatInfo.Insumo_ApPedM = codigoInsumo
            ObjAprovacaoPedMatInfo.NumPedido_ApPedM = numeroPedido
            ObjAprovacaoPedMatInfo.ItemPed_ApPedM = itemPedido
            ObjAprovacaoPedMatInfo.UsrAprov_ApPedM = usuarioAprovacao
            ObjAprovacaoPedMatInfo.DataAprov_ApPedM = dataAprovacao
            If Trim(departamento) <> "" Then ObjAprovacaoPedMatInfo.CodDep_ApPedM = departamento
            If Trim(cargo) <> "" Then ObjAprovacaoPedMatInfo.CodCargo_ApPedM = cargo
            If numJustificativaAprov > 0 Then ObjAprovacaoPedMatInfo.NumJusAprov_ApPedM = numJustificativaAprov
            objAprov.Insert(ObjAprovacaoPedMatInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the material approval, but the row has no item number, so it is keyed by
    ''' company, site, service and order.
    ''' </summary>
    Public Sub InserirAprovacaoPedServicos(codigoEmpresa As Short, codigoObra As String, codigoInsumo As String, numeroPedido As Integer, usuarioAprovacao As String, dataAprovacao As Date, departamento As String, cargo As String, Optional numJustificativaAprov As Integer = 0)
        Try
            Dim objAprov As New AprovacaoPedServ
            Dim objAprovInfo As New AprovacaoPedServInfo

            objAprovInfo.Empresa_ApPedS = codigoEmpresa
            objAprovInfo.Obra_ApPedS = codigoObra
            objAprovInfo.Serv_ApPedS = codigoInsumo
            objAprovInfo.NumPedido_ApPedS = numeroPedido
            objAprovInfo.UsrAprov_ApPedS = usuarioAprovacao
            objAprovInfo.DataAprov_ApPedS = dataAprovacao
            If Trim(departamento) <> "" Then objAprovInfo.CodDep_ApPedS = departamento
            If Trim(cargo) <> "" Then objAprovInfo.CodCargo_ApPedS = cargo
            If numJustificativaAprov > 0 Then objAprovInfo.NumJusAprov_ApPedS = numJustificativaAprov
            objAprov.Insert(objAprovInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every approval row for the item. When usuarioAprovacao is blank, the rows of all
    ''' approving users are deleted.
    ''' </summary>
    Public Sub ExcluirAprovacaoPedMat(codigoEmpresa As Short, codigoObra As String, codigoInsumo As String, numeroPedido As Integer, itemPedido As Short, Optional usuarioAprovacao As String = "")
        Try
            Dim objAprov As New AprovacaoPedMat

            objAprov.Where.Empresa_ApPedM.Value = codigoEmpresa
            objAprov.Where.Obra_ApPedM.Value = codigoObra
            objAprov.Where.Insumo_ApPedM.Value = codigoInsumo
            objAprov.Where.NumPedido_ApPedM.Value = numeroPedido
            objAprov.Where.ItemPed_ApPedM.Value = itemPedido
            If Not String.IsNullOrEmpty(usuarioAprovacao) Then objAprov.Where.UsrAprov_ApPedM.Value = usuarioAprovacao
            objAprov.Query.DeleteFromQuery()
            objAprov = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Walks each transport row of the quotation, deleting first the transport links for its
    ''' company, supplier, quotation and payment terms, then the transport row itself. Success is
    ''' always reported, and errors propagate.
    ''' </summary>
    Public Function ExcluirTransportePorFornCotacao(empresa As Short, fornecedor As Integer, numCotacao As Integer, cotacaoGeral As Integer, condPagamento As String) As ResultadoExecucao
        Dim objTransporte As New Transporte
        Dim resultado As ResultadoExecucao = New ResultadoExecucao

        Try
            objTransporte = Me.ConsultarTransporteCotacao(empresa, fornecedor, numCotacao, cotacaoGeral, condPagamento)

            While Not objTransporte.DefaultView.EOF
                ' The link delete does not depend on the input, so after the first row it finds
                ' nothing more to delete for the same key.
                Me.ExcluirTranspSICotacao(objTransporte.Empresa_Trans, objTransporte.CodForn_trans, objTransporte.Numcot_trans, objTransporte.CondPag_trans)
                Me.ExcluirTransporteCotacao(objTransporte.Empresa_Trans, objTransporte.CodForn_trans, objTransporte.Numcot_trans, objTransporte.CondPag_trans, objTransporte.CodIns_trans, objTransporte.CapIns_Trans)
                objTransporte.MoveNext()
            End While

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes by the full key including input and capacity, so at most the matching transport
    ''' entries of one input are removed.
    ''' </summary>
    Public Function ExcluirTransporteCotacao(empresa As Short, fornecedor As Integer, numCotacao As Integer, condPagamento As String, insumo As String, cap As String) As ResultadoExecucao
        Dim objTransporte As New Transporte
        Dim resultado As New ResultadoExecucao
        Try
            With objTransporte
                .Where.Numcot_trans.Value = numCotacao
                .Where.Empresa_Trans.Value = empresa
                .Where.CodForn_trans.Value = fornecedor
                .Where.CondPag_trans.Value = condPagamento
                .Where.CodIns_trans.Value = insumo
                .Where.CapIns_Trans.Value = cap
                .Query.DeleteFromQuery()
            End With
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' When fornecedor is 0 or less, the supplier and payment filters are skipped and every
    ''' transport link of that quotation in the company is deleted.
    ''' </summary>
    Public Function ExcluirTranspSICotacao(empresa As Short, fornecedor As Integer, numCotacao As Integer, condPagamento As String) As ResultadoExecucao
        Dim objTransp As New TranspSi
        Dim resultado As New ResultadoExecucao
        Try
            With objTransp
                .Where.Numcot_TransSi.Value = numCotacao
                .Where.Empresa_TransSi.Value = empresa
                If fornecedor > 0 Then
                    .Where.CodForn_TransSi.Value = fornecedor
                    .Where.CondPag_TransSi.Value = condPagamento
                End If
                .Query.DeleteFromQuery()

            End With
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Clears the freight flag of matching supplier quotation comments; condPagamento must parse as
    ''' an integer or an ArgumentException is thrown.
    ''' </summary>
    Public Function AlterarTipoFreteCIFParaFOBPorFornCot(empresa As Short, fornecedor As Integer, numCotacao As Integer, cotacaoGeral As Integer, condPagamento As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim sqlBuff As New Text.StringBuilder
        Dim objComentarioFornCot As New ComentFornCot


        Try
            Dim numCondPgto As Integer
            If Not Integer.TryParse(condPagamento, numCondPgto) Then
                Throw New ArgumentException("Condição de pagamento inválida.", "condPagamento")
            End If

            With sqlBuff
                .AppendLine("UPDATE ComentFornCot Set TemFrete_cfc = 0 ")
                .AppendLine("  FROM ComentFornCot ")
                .AppendLine("INNER JOIN Cotacao ")
                .AppendLine("   On Cotacao.Empresa_cot = ComentFornCot.Empresa_cfc ")
                .AppendLine("  And Cotacao.Num_cot     = ComentFornCot.NumCot_cfc ")
                .AppendLine(String.Format("WHERE CodForn_cfc     = {0} ", fornecedor))
                .AppendLine(String.Format("  And NumCondPgto_cfc = {0} ", numCondPgto))
                .AppendLine("   And TemFrete_cfc    = 1 ")

                ' With a general quotation the filter uses NumCotG_cot and leaves out the company;
                ' otherwise it uses the single quotation and the company. For example, supplier
                ' 15, terms "3", general 0, quotation 40 and company 1 give WHERE CodForn_cfc = 15
                ' And NumCondPgto_cfc = 3 And TemFrete_cfc = 1 And NumCot_cfc = 40 And Empresa_cfc
                ' = 1.
                If cotacaoGeral > 0 Then
                    .AppendLine(String.Format("  And NumCotG_cot = {0} ", cotacaoGeral))
                Else
                    .AppendLine(String.Format("  And NumCot_cfc  = {0} ", numCotacao))
                    .AppendLine(String.Format("  And Empresa_cfc = {0} ", empresa))
                End If

            End With

            ' Every value formatted into the statement is numeric, so numCondPgto uses the parsed
            ' integer rather than the raw text.
            objComentarioFornCot.ExecuteSql(sqlBuff.ToString)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
