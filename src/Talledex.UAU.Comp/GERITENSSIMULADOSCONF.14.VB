Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Imports AppContracts = Talledex.UAU.Comp.Suprimentos
Imports ContractInfo = Talledex.UAU.Repositorio
Imports DalContracts = Talledex.UAU.Comp.Suprimentos
Imports Talledex.UAU.DAL

Partial Public Class GerItensSimuladosConf


#Region " Talledex.UAU.Suprimentos.GER.Business.ItensSimuladosConf "

    Public Function ReaproveitarQuantidadePedidoNaoCotada(ByVal codigoEmpresa As Integer, _
                                                          ByVal codigoObra As String, _
                                                          ByVal numeroCotacao As Integer, _
                                                          ByVal numeroSimulacao As Integer, _
                                                          ByVal codigoFornecedor As Integer, _
                                                          ByVal condicaoPag As Integer, _
                                                          ByVal loginUsuario As String, _
                                                          Optional ByVal numeroPedido As Integer = 0) As ResultadoExecucao
        Dim tmgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim PedidosNaoCotados As New AppContracts.ListaPedidoNaoCotado.PedidosNaoCotados

            Dim infoPed As GerPedidos.InfoPedido
            Dim Msg As String = String.Empty
            Dim codigoPedido As Integer = 0
            Dim gerCotacao As New GerCotacao
            Dim infoItenscotTemp As GerItensCotacao.InfoItensCot_temp
            Dim itenspedSiList As List(Of ContractInfo.ItemPedSIInfo)
            Dim vincItemCompraReja As List(Of ContractInfo.ItensReaproveitamentoCompraInfo)

            Dim simuladosConf As New ContractInfo.ItensSimuladosConf
            Dim itensCotTempList As List(Of ContractInfo.ItensCot_tempInfo)

            Dim msgPed As String = ""
            Dim msgCom As String = ""

            Dim controleAnexo As New GerAnexo

            Dim controleEmpresa As New GerEmpresas
            Dim controleObra As New GerObras
            Dim descEmpresaObra As String = ""

            Dim result As New ResultadoExecucao

            resultadoExecucao.Sucesso = False
            result.Sucesso = False
            '
            'BUSCA DE FORNECEDOR
            '
            result = ConsultarQtdeFornecedorPorItemCotacao(codigoEmpresa, numeroCotacao)

            If Not result.Sucesso Then
                If Not String.IsNullOrEmpty(result.Mensagem) Then
                    resultadoExecucao.Mensagem = Trim(result.Mensagem)
                End If
                resultadoExecucao.Sucesso = Trim(result.Mensagem).Equals("")
                Return resultadoExecucao
            End If

            PedidosNaoCotados = Me.CalcularQuantidadeNaoCotadaPorCompra(codigoEmpresa, codigoObra, numeroCotacao, numeroSimulacao, codigoFornecedor, condicaoPag, numeroPedido)

            If PedidosNaoCotados.listItensPedidos.Count > 0 Then
                tmgr.BeginTransaction()
                AtualizarQuantidadePedidoOrigemPorReaproveitamento(PedidosNaoCotados, loginUsuario)
                For Each eqq As ContractInfo.PedidosInfo In PedidosNaoCotados.listPedidos
                    infoPed = New GerPedidos.InfoPedido
                    infoPed.Pedido = eqq
                    infoPed.tipoPedidoSelecionado = eqq.Tipo_ped

                    vincItemCompraReja = New List(Of ContractInfo.ItensReaproveitamentoCompraInfo)
                    For Each ag In From v In PedidosNaoCotados.listItensPedidos Where v.Empresa_Temp = eqq.Empresa_Ped _
                                                                                  AndAlso v.Obra_Temp = eqq.Obra_Ped

                        infoItenscotTemp = New GerItensCotacao.InfoItensCot_temp
                        infoItenscotTemp.ItensCotTemp = ag
                        infoItenscotTemp.ItensCotTemp.SetColumnNull("Anexos_temp")
                        infoItenscotTemp.tipoPedido = eqq.Tipo_ped

                        gerCotacao.AdicionarListaItemPed(infoItenscotTemp)
                        'vincular simulação
                        simuladosConf = Me.ConsultarInsumosSimuladosConfirmadosPorInsumo(ag.Empresa_Temp, ag.Obra_Temp, numeroCotacao, ag.Insumo_Temp)

                        If simuladosConf.RowCount > 0 Then
                            itensCotTempList = New List(Of ContractInfo.ItensCot_tempInfo)
                            itensCotTempList.Add(ag)
                            vincItemCompraReja.AddRange(MontarListaItensCompraReaproveitados(itensCotTempList, _
                                                                                            simuladosConf.NumSimu_Simc, _
                                                                                            simuladosConf.CodForn_Simc, _
                                                                                            simuladosConf.Condicao_Simc, _
                                                                                            numeroCotacao))
                        End If
                    Next

                    'PEDIDOS SI
                    itenspedSiList = New List(Of ContractInfo.ItemPedSIInfo)
                    itenspedSiList.AddRange(From listSi In PedidosNaoCotados.listSiItemPed Where listSi.empresa_PedSI = eqq.Empresa_Ped _
                                                                    AndAlso listSi.Obra_PedSI = eqq.Obra_Ped Select listSi)
                    gerCotacao.adicionarListaItemVinculosRange(itenspedSiList)

                    codigoPedido = gerCotacao.InserirPedidoDeCompra(infoPed, Msg, loginUsuario, False, Nothing)
                    If codigoPedido = 0 Then
                        tmgr.RollbackTransaction()
                        resultadoExecucao.AddMensagem(Msg)
                        Return resultadoExecucao
                    End If
                    GravarListaVinculoItensCompraReaproveitados(vincItemCompraReja, codigoPedido, Enumeradores.TipoPedido.Material)

                    descEmpresaObra = "Empresa : " & eqq.Empresa_Ped & " - " & controleEmpresa.ConsultarEmpresaChave(eqq.Empresa_Ped).Desc_emp & vbNewLine
                    descEmpresaObra = descEmpresaObra & "Obra    : " & eqq.Obra_Ped & " - " & controleObra.ConsultarObraPorChave(eqq.Empresa_Ped, eqq.Obra_Ped).Descr_obr & vbNewLine

                    msgCom = "Pedido gerado a partir do reaproveitamento de itens pedidos e não cotados." & vbNewLine & _
                          descEmpresaObra & "Cotação : " & numeroCotacao

                    controleAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PEDIDO " & codigoPedido & "-" & eqq.Obra_Ped), msgCom, Date.Now, loginUsuario, eqq.Empresa_Ped, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    controleAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PEDIDO " & codigoPedido & "-" & eqq.Obra_Ped), CStr(eqq.Empresa_Ped), True)

                    msgPed = msgPed & descEmpresaObra & "Pedido  : " & codigoPedido & vbNewLine & vbNewLine
                Next

                If Trim(msgPed) <> "" Then
                    resultadoExecucao.AddMensagem(msgPed)
                End If

                tmgr.CommitTransaction()
            End If

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao

        Catch ex As Exception
            tmgr.RollbackTransaction()
            Throw
        End Try
    End Function


    Public Function ReaproveitarQuantidadePedidoDescartadaENaoCotada() As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim _ListQtdeItemPedidoReaprovNaoCotadoDescartadoAgrupada As New List(Of ContractInfo.ItensCot_tempInfo)

        Dim msgerro As String = String.Empty
        Dim msgInfo As String = String.Empty

        Try
            _ListQtdeItemPedidoReaprovNaoCotadoDescartado = (From e In _ListQtdeItemPedidoReaprovNaoCotadoDescartado Order By e.Empresa_temp, e.Obra_temp,
                                                             e.NumPedido_temp, e.NumAditivo_Temp).ToList

            _ListQtdeItemPedidoReaprovNaoCotadoDescartadoAgrupada = _ListQtdeItemPedidoReaprovNaoCotadoDescartado.GroupBy(Function(e) New With {Key .empresa_temp = e.Empresa_temp, Key .obra_temp = e.Obra_temp, Key .numPedido_temp = e.NumPedido_temp,
                                                    Key .cotacao_temp = e.Cotacao_temp, Key .numAditivo_temp = e.NumAditivo_Temp, Key .QuemAlt_temp = e.QuemAlt_temp}) _
                                                .Select(Function(x) New ContractInfo.ItensCot_tempInfo With {.Empresa_temp = x.Key.empresa_temp, .Obra_temp = x.Key.obra_temp, .NumPedido_temp = x.Key.numPedido_temp, .Cotacao_temp = x.Key.cotacao_temp,
                                                    .NumAditivo_Temp = x.Key.numAditivo_temp, .QuemAlt_temp = x.Key.QuemAlt_temp}).ToList


            For Each x In _ListQtdeItemPedidoReaprovNaoCotadoDescartadoAgrupada

                _ListQtdeItemPedidoReaprov = New List(Of ContractInfo.ItensCot_tempInfo)
                _ListQtdeItemPedidoReaprov.AddRange(From list In _ListQtdeItemPedidoReaprovNaoCotadoDescartado Where list.Empresa_temp = x.Empresa_temp AndAlso list.Obra_temp = x.Obra_temp AndAlso list.NumPedido_temp = x.NumPedido_temp AndAlso
                                                                                                                     list.Cotacao_temp = x.Cotacao_temp Select list)
                If _ListQtdeItemPedidoReaprov.Count > 0 Then
                    resultado = Me.ReaproveitarQuantidadePedidoNaoCotada(x.Empresa_temp, x.Obra_temp, x.Cotacao_temp, 0, 0, 0, x.QuemAlt_temp, x.NumPedido_temp)
                    _ListQtdeItemPedidoReaprovNaoCotadoDescartado.RemoveAll(Function(x_Sub) _ListQtdeItemPedidoReaprov.Any(Function(list) list.Empresa_temp = x_Sub.Empresa_temp AndAlso list.Obra_temp = x_Sub.Obra_temp AndAlso
                                                                                                                     list.NumPedido_temp = x_Sub.NumPedido_temp AndAlso list.Cotacao_temp = x_Sub.Cotacao_temp))
                    If resultado.Mensagem <> "" Then
                        If resultado.Sucesso = False Then
                            msgerro = msgerro & resultado.Mensagem & vbNewLine
                        Else
                            msgInfo = msgInfo & resultado.Mensagem & vbNewLine
                        End If
                    End If
                End If


                _ListQtdeItemPedidoDescartadoReaprov = New List(Of ContractInfo.ItensCot_tempInfo)
                _ListQtdeItemPedidoDescartadoReaprov.AddRange(From list In _ListQtdeItemPedidoReaprovNaoCotadoDescartado Where list.Empresa_temp = x.Empresa_temp AndAlso list.Obra_temp = x.Obra_temp AndAlso list.NumPedido_temp = x.NumPedido_temp AndAlso
                                                                                                                     list.Cotacao_temp = x.Cotacao_temp Select list)
                If _ListQtdeItemPedidoDescartadoReaprov.Count > 0 Then
                    resultado = Me.ReaproveitarQuantidadePedidoDescartada(x.Empresa_temp, x.Obra_temp, x.Cotacao_temp, x.NumAditivo_Temp, x.QuemAlt_temp, x.NumPedido_temp)
                    _ListQtdeItemPedidoReaprovNaoCotadoDescartado.RemoveAll(Function(x_Sub) _ListQtdeItemPedidoDescartadoReaprov.Any(Function(list) list.Empresa_temp = x_Sub.Empresa_temp AndAlso list.Obra_temp = x_Sub.Obra_temp AndAlso
                                                                                                                     list.NumPedido_temp = x_Sub.NumPedido_temp AndAlso list.Cotacao_temp = x_Sub.Cotacao_temp))
                    If resultado.Mensagem <> "" Then
                        If resultado.Sucesso = False Then
                            msgerro = msgerro & resultado.Mensagem & vbNewLine
                        Else
                            msgInfo = msgInfo & resultado.Mensagem & vbNewLine
                        End If
                    End If
                End If

            Next

            If Trim(msgerro) <> Nothing Then
                msgerro = "Não foi possível gerar os pedidos de reaproveitamento da cotação a seguir:" & vbNewLine & msgerro
            End If

            If Trim(msgInfo) <> Nothing Then
                msgInfo = "Foram gerados os seguintes pedidos de reaproveitamento:" & vbNewLine & msgInfo
            ElseIf Trim(msgerro) = Nothing Then
                msgerro = "Não foi gerado nenhum pedido de reaproveitamento."
            End If

            resultado.LimparMensagem()

            resultado.Mensagem = msgerro & vbNewLine & vbNewLine & msgInfo

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region


End Class
