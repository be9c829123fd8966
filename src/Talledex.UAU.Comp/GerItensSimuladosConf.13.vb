Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Suprimentos

Partial Public Class GerItensSimuladosConf
    Inherits _GerItensSimuladosConf

    ''' <summary>
    ''' Metodo que ira Calcular as Compras de Serviço
    ''' que ainda não foram atendidas pelas Compra,
    ''' podendo ainda quantitativo a ser atendido.
    ''' </summary>
    ''' <param name="codigoEmpresa">Codigo da Empresa das compras</param>
    ''' <param name="codigoObra">Codigo da Obra das compras</param>
    ''' <param name="numeroCotacao">Codigo do Número da cotação</param>
    ''' <param name="numeroSimulacao">Codigo do Simulação</param>
    ''' <param name="codigoFornecedor">Codigo do Fornecedor</param>
    ''' <param name="numeroPedido">Codigo do Número do pedido - parametro opcional</param>
    ''' <returns>Retornara item so serviço não atendido pelas compras enviadas</returns>
    Public Function CalcularQuantidadeNaoCotadaDeServicoPorCompra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroCotacao As Integer,
                                                                  ByVal numeroSimulacao As Integer, ByVal codigoFornecedor As Integer, Optional ByVal numeroPedido As Integer = 0) As ListaPedidoNaoCotado.PedidoDeServicoNaoCotado
        Try
            Dim dto As New ListaPedidoNaoCotado.PedidoDeServicoNaoCotado
            Dim repItensCotPedido As New ItensSimuladosConfServ
            Dim rep_itenscottemp As New ItensCotServ_temp
            Dim rep_itemPedSi As New ItemPedSI
            Dim rep_pedidos As New PedidosInfo
            Dim repCotacao As New GerCotacao
            Dim repItensPedidos As New GerItensPedidos
            Dim reps_pedidos As List(Of PedidosInfo)
            Dim reps_itenscottemp As List(Of ItensCotServ_tempInfo)
            Dim reps_itemPedSi As List(Of ItemPedSIInfo)
            Dim rep_infoItenscottemp As ItensCotServ_tempInfo
            Dim mascara As String = String.Empty
            Dim qtdeCotada As Double = 0.0
            Dim qtdeItemPed As Double = 0.0
            Dim qtdeCalculada As Double = 0.0
            Dim qtdeReComputada As Double = 0.0
            Dim qtdeResiduo As Double = 0.0
            Dim fatorDivisao As Decimal = 0
            Dim itensPedidosDeServicosReaproveitador As String = String.Empty
            Dim qtdeRecalculada As Double = 0

            dto.listPedidos = New List(Of PedidosInfo)
            dto.listItensPedidosDeServico = New List(Of ItensCotServ_tempInfo)
            dto.listSiItemPed = New List(Of ItemPedSIInfo)

            ' With no reused items the filter argument stays empty.
            If _ListQtdeItemPedidoDeServicoReaprov.Count > 0 Then

                ' Joining with "','" and wrapping in quotes turns codes S1 and S2 into 'S1','S2'.
                ' A code reused on several orders appears once per entry.
                Dim itens = String.Join("','", _ListQtdeItemPedidoDeServicoReaprov.Select(Function(x) x.Serv_ServTemp).ToList.ToArray)
                itensPedidosDeServicosReaproveitador = String.Concat("'", itens, "'")

            End If

            repItensCotPedido = ConsultarItensCompraDeServicoNaoCotadosPorCompra(codigoEmpresa, codigoObra, numeroCotacao, numeroSimulacao, codigoFornecedor, itensPedidosDeServicosReaproveitador, numeroPedido)

            ' With no rows the result still holds three empty lists, never Nothing.
            If repItensCotPedido.RowCount > 0 Then
                While Not repItensCotPedido.DefaultView.EOF
                    ' Deve ser calculado item a item

                    qtdeCotada = repItensCotPedido.GetColumn("QtdeCotada")
                    qtdeItemPed = repItensCotPedido.GetColumn("QtdeItemPed")
                    ' One service row can map to several order items through the NumerosPedidos
                    ' column. The inner loop walks them all.
                    rep_itenscottemp = repItensPedidos.ConsultarItensPedidoDeServicoNaCotacaoPorNumeroPed(codigoEmpresa, repItensCotPedido.Obra_SimcServ, numeroCotacao, repItensCotPedido.Serv_SimcServ, repItensCotPedido.GetColumn("NumerosPedidos"))
                    ' Atenção se existir mais de um item de pedido já atendido pela compra 
                    ' Então deve ser avaliadoQue o item de pedido de compra pode ter mais de um 
                    ' item de pedido de Materiais debitado

                    reps_pedidos = New List(Of PedidosInfo)
                    reps_itenscottemp = New List(Of ItensCotServ_tempInfo)
                    reps_itemPedSi = New List(Of ItemPedSIInfo)

                    While Not rep_itenscottemp.DefaultView.EOF
                        ' Consultando o nomero de casas decimais do pedido a ser usado no item i
                        rep_pedidos = repCotacao.ConsultarPedidoPorChave(codigoEmpresa, repItensCotPedido.Obra_SimcServ, rep_itenscottemp.NumPedido_ServTemp).GetInfoData

                        ' Example: CasaDecQtde_Ped 3 gives "N3", which rounds to three decimals
                        ' and adds group separators.
                        mascara = "N" + rep_pedidos.CasaDecQtde_Ped.ToString

                        ' Conforme ultima implementação de 13/01/2010...
                        ' Calculo baseado de acordo com o que foi cotado com os models de todos os pedidos que já foram comprados
                        ' Date: 13/01/2010
                        ' Observação: O que falta recalcular é o que já foi comprado

                        ' Alteração dia 17/03/2010
                        ' o calculo somente funciona se quantidade de compra for Homogênea, por exeemplo:
                        ' Compra A =>  Item de Pedido = 1, Pedido Origem = 10, Quantidade da Compra = 200, Model = 1
                        ' Compra B =>  Item de Pedido = 1, Pedido Origem = 20, Quantidade da Compra = 400, Model = 2

                        ' O calculo não leva em conta o quanto que foi Reaproveitado para a Compra A e Compra B
                        ' Consulta gerada abaixo ira buscar o Model das compras que ainda possuem saldo e renegociação do model
                        ' Model => 1 ser renegociado o saldo disponível para compra de serviço para Model => 1
                        ' Model => 2 ser renegociado o saldo disponível para compra de serviço para Model => 2

                        fatorDivisao = rep_itenscottemp.QtdeCot_ServTemp / qtdeItemPed
                        ' fatorDivisao is this order item's share of the purchased quantity.
                        ' Example: QtdeCot_ServTemp 300 over QtdeItemPed 600 gives 0.5. A zero
                        ' QtdeItemPed makes the ratio infinite or NaN, which cannot convert to
                        ' Decimal and throws OverflowException.
                        If _ListQtdeItemPedidoDeServicoReaprov.Count > 0 Then
                            ' Consultando a soma do Reaproveitamento disponibilizado
                            qtdeRecalculada = _ListQtdeItemPedidoDeServicoReaprov.Where(Function(list) list.Serv_ServTemp = repItensCotPedido.Serv_SimcServ).Select(Function(list) list).Sum(Function(x) x.QtdeCot_ServTemp)

                            If qtdeRecalculada = 0 Then
                                ' This equals the formula at 110, because qtdeItemPed times the
                                ' factor is the order item's quoted quantity. Example: 300 - 200 *
                                ' 0.5 = 200.
                                qtdeCalculada = rep_itenscottemp.QtdeCot_ServTemp - qtdeCotada * fatorDivisao
                            Else
                                ' The reused sum is filtered by service only, not by order. So
                                ' every order item of this service gets the full reused total as
                                ' its remainder.
                                qtdeCalculada = qtdeRecalculada
                            End If
                        Else
                            ' Example: (600 - 200) * 0.5 = 200 still to quote for this order item.
                            qtdeCalculada = (qtdeItemPed - qtdeCotada) * fatorDivisao
                        End If

                        ' A zero or negative remainder adds nothing: no order, no item and no SI
                        ' entries for this order item.
                        If qtdeCalculada > 0 Then
                            ' Tenho que inserir apenas um pedido poir item de pedido
                            ' Pois posterioirmente ao se dividr o fator em partes o
                            ' Campo Pedido na configuração de pedidos tem que gerar um repartição
                            ' por cada pedido informado e então tem que gerar o numero de
                            ' Itens de pedidos correspondentes.
                            ' Exemplo: Numero de Pedido no Item de Pedido por Pedido = 2;10;12
                            ' Fator do controle de Smples = 2,5 

                            ' Então faço uma inclusao de controle paralelo na lista de itens não cotados
                            ' Fazendo com que o grid apresente o pedido citado acima 3 itens de pedidos relacionados
                            ' a esse pedido do ItemPedido "Pai" principal
                            If Not dto.listPedidos.Any(Function(a) a.Cod_Ped = rep_pedidos.Cod_Ped) AndAlso Not reps_pedidos.Any(Function(a) a.Cod_Ped = rep_pedidos.Cod_Ped) Then
                                ' An order is added once, the first time one of its items yields
                                ' a positive remainder, whether it is already in dto.listPedidos
                                ' or in this row's list. The order info returned
                                ' also gets its date replaced by the current time.
                                rep_pedidos.DtPedido_ped = DateTime.Now
                                reps_pedidos.Add(rep_pedidos)
                            End If

                            ' Formatting with the "N" mask rounds to the order's decimal places,
                            ' and the implicit conversion parses the text back under the current
                            ' culture. Example: 3.33333 with "N2" gives 3.33.
                            qtdeReComputada = qtdeCalculada.ToString(mascara)
                            ' Example: 3.33333 - 3.33 leaves a residue of 0.00333. On the last
                            ' record of the order item set, this residue, rounded with the same
                            ' mask, is added back.
                            qtdeResiduo = qtdeCalculada - qtdeReComputada

                            ' Verifica se é a ultima alteração pois tem de acertar residuos
                            ' Se caso ainda está no ESTADO EDIÇÃO
                            ' Então acerta residuo caso exista
                            If rep_itenscottemp.DefaultView.AbsolutePosition = rep_itenscottemp.DefaultView.RecordCount Then
                                ' Acerta Residuo do Mapeamento de Forma Automatica para Evitar Valores Quebrados
                                qtdeReComputada += qtdeResiduo.ToString(mascara)
                            End If

                            ' Montando informações de Itens Cot temp
                            rep_infoItenscottemp = New ItensCotServ_tempInfo
                            rep_infoItenscottemp = rep_itenscottemp.GetInfoData()
                            ' Both the quantity and the quoted quantity carry the rounded
                            ' remainder, so the simulated item shows only what is still open.
                            rep_infoItenscottemp.Qtde_ServTemp = qtdeReComputada
                            rep_infoItenscottemp.QtdeCot_ServTemp = qtdeReComputada

                            ' Todos os itens desses simulados são estágios 0
                            ' Para que exista alterações com a TB_CadItensPed é aceitida somente
                            ' Itens de Estágio = 0
                            rep_infoItenscottemp.Estagio_ServTemp = 0
                            ' Todos os itens desses simulados não possuem cotação gerada 
                            ' Para que exista alterações com a TB_CadItensPed é aceitida somente
                            ' Itens de Estágio = 0 e cotação = 0
                            rep_infoItenscottemp.Cotacao_ServTemp = 0
                            reps_itenscottemp.Add(rep_infoItenscottemp)

                            ' Informações do PEDIDO RELACIONADO retornando o que já foi comprado por requisição
                            ' Pois a informação para iden

                            rep_itemPedSi = ConsultarSiDoItemDePedidoPorCompra(rep_infoItenscottemp.Empresa_ServTemp, rep_infoItenscottemp.Obra_ServTemp, _
                                                                               rep_infoItenscottemp.Serv_ServTemp, rep_infoItenscottemp.NumPedido_ServTemp)

                            ' Receives the order item's original quoted quantity together with the
                            ' rounded remainder and the item number.
                            reps_itemPedSi.AddRange(MontarListaDeSiItemCompraParaSerInserido(rep_itemPedSi, rep_itenscottemp.QtdeCot_ServTemp, qtdeReComputada, rep_infoItenscottemp.ItemPed_ServTemp))

                        End If

                        ' Não será analisado a quantidade para repartição em itens de pedidos
                        ' O Calculo serve apenas para saber o esse item de pedido a ser cotado
                        ' Possui quantidades disponíveis para compra


                        rep_itenscottemp.MoveNext()
                    End While

                    ' The per-row lists are appended only here, after all order items of the
                    ' service row are processed.
                    dto.listPedidos.AddRange(reps_pedidos)
                    dto.listItensPedidosDeServico.AddRange(reps_itenscottemp)
                    dto.listSiItemPed.AddRange(reps_itemPedSi)

                    repItensCotPedido.MoveNext()
                End While

            End If

            Return dto

        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace; this block adds no
            ' handling.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que atualiza a quantidade dos itens com base nos pedidos reaproveitados.
    ''' Quando a quantidade é alterada, é gerada uma "carta" informando a quantidade anterior,
    ''' a nova quantidade e o usuário que fez a operação.
    ''' </summary>
    ''' <param name="repPedidosReap">Classe com todas as informações necessárias:
    ''' Lista de pedidos, lista de itens de pedido, lista de requisições e lista de S.I.s</param>
    ''' <param name="loginUsuario">Login do usuário.</param>
    Public Sub AtualizarQuantidadePedidoOrigemPorReaproveitamento(ByVal repPedidosReap As ListaPedidoNaoCotado.PedidosNaoCotados, ByVal loginUsuario As String)

        Dim repItensPedidos As New GerItensPedidos
        Dim repItensCot_temp As New Repositorio.ItensCot_temp
        Dim qtdeAnterior As Double = 0
        Dim repItensCot_tempInfo As Repositorio.ItensCot_tempInfo
        Dim repItemPedSI As New Repositorio.ItemPedSI
        Dim repItemPedSIInfo As Repositorio.ItemPedSIInfo
        Dim mascara As String = String.Empty
        Dim casasDecimais As Integer = 0
        Dim comentarioHistorico As String = ""
        Dim rep_anexo As New GerAnexo
        Dim rep_empresas As New GerEmpresas
        Dim rep_obras As New GerObras

        Try

            For Each rep As Repositorio.ItensCot_tempInfo In repPedidosReap.listItensPedidos

                ' Localizando o Numero de Casas Decimais a partir do Numero do Pedido em que esta preenchido
                ' Problemas a serem avaliados - Compradores
                casasDecimais = (From listPed In repPedidosReap.listPedidos Where listPed.Cod_Ped = rep.NumPedido_temp Select listPed.CasaDecQtde_Ped).Max
                ' The Max above throws InvalidOperationException when listPedidos holds no order
                ' whose Cod_Ped matches this item. So every item's order must be in the list. If
                ' several orders match, the largest decimal count is used.
                mascara = "N" + casasDecimais.ToString

                ' Atualizando Itens de Pedidos

                repItensCot_temp = repItensPedidos.ConsultarItemPedidoPorChave(rep.Empresa_temp, rep.Insumo_temp, rep.ItemPed_Temp, rep.NumPedido_temp, rep.Obra_temp)

                ' An item that is not found gets no update and no comment. Its SI entries below
                ' are still processed.
                If repItensCot_temp.RowCount > 0 Then

                    repItensCot_tempInfo = New ItensCot_tempInfo
                    repItensCot_tempInfo = repItensCot_temp.GetInfoData()
                    qtdeAnterior = repItensCot_tempInfo.QtdeCot_temp
                    ' The reused quantity is rounded to the order's decimals before subtraction.
                    ' Example: stored 500, reused 120.456 with "N2" gives 120.46, leaving 379.54.
                    repItensCot_tempInfo.QtdeCot_temp = repItensCot_tempInfo.QtdeCot_temp - CDbl(rep.QtdeCot_temp.ToString(mascara))
                    repItensCot_temp.Alter(repItensCot_tempInfo)

                    ' Inserindo a Carta - Inicio
                    comentarioHistorico = "Alteração da Quantidade " & vbNewLine &
                                       "Local da alteração  : Reaproveitamento da Compra " & vbNewLine &
                                       "Quantidade Anterior : " & qtdeAnterior.ToString(mascara) & vbNewLine &
                                       "Nova Quantidade     : " & repItensCot_tempInfo.QtdeCot_temp.ToString(mascara) & vbNewLine


                    ' The key is the uppercased "ITEMPEDIDOMAT" text followed by site, input,
                    ' order and item, joined by hyphens. The next call must build exactly the same
                    ' key to link this comment.
                    rep_anexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("ITEMPEDIDOMAT " + repItensCot_tempInfo.Obra_temp + "-" + repItensCot_tempInfo.Insumo_temp + "-" + repItensCot_tempInfo.NumPedido_temp.ToString + "-" + repItensCot_tempInfo.ItemPed_Temp.ToString), comentarioHistorico, Date.Now, loginUsuario, repItensCot_tempInfo.Empresa_temp, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    rep_anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("ITEMPEDIDOMAT " + repItensCot_tempInfo.Obra_temp + "-" + repItensCot_tempInfo.Insumo_temp + "-" + repItensCot_tempInfo.NumPedido_temp.ToString + "-" + repItensCot_tempInfo.ItemPed_Temp.ToString), repItensCot_tempInfo.Empresa_temp, True)

                End If

                ' Atualizando Itens de Pedidos Request
                For Each r As Repositorio.ItemPedSIInfo In repPedidosReap.listSiItemPed.Where(Function(a) a.ItemPed_pedsi = rep.ItemPed_Temp _
                                                                                                  And a.Insumo_pedsi = rep.Insumo_temp _
                                                                                                  And a.Obra_pedsi = rep.Obra_temp _
                                                                                                  And a.NumPedido_PedSi = rep.NumPedido_temp)

                    ' Each SI is fetched by its own number. Entries that no longer exist are
                    ' skipped without error.
                    repItemPedSI = repItensPedidos.ConsultarItemPedSiPorChave(r.Num_PedSi)

                    If repItemPedSI.RowCount > 0 Then
                        repItemPedSIInfo = New ItemPedSIInfo
                        repItemPedSIInfo = repItemPedSI.GetInfoData()
                        ' The SI quantity uses the same mask as its order item, so both are
                        ' reduced by equally rounded amounts.
                        repItemPedSIInfo.Qtde_pedsi = repItemPedSIInfo.Qtde_pedsi - CDbl(r.Qtde_pedsi.ToString(mascara))
                        repItemPedSI.Alter(repItemPedSIInfo)
                    End If
                Next
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Método que atualiza a quantidade dos itens com base nos pedidos reaproveitados.
    ''' Quando a quantidade é alterada, é gerada uma "carta" informando a quantidade anterior,
    ''' a nova quantidade e o usuário que fez a operação.
    ''' </summary>
    ''' <param name="repPedidosReap">Classe com todas as informações necessárias:
    ''' Lista de pedidos, lista de itens de pedido, lista de requisições e lista de S.I.s</param>
    ''' <param name="loginUsuario">Login do usuário.</param>
    Public Sub AtualizarQuantidadePedidoOrigemPorReaproveitamento(ByVal repPedidosReap As ListaPedidoNaoCotado.PedidoDeServicoNaoCotado, ByVal loginUsuario As String)

        Dim repItensPedidos As New GerItensPedidos
        Dim repItensCot_temp As New Repositorio.ItensCotServ_temp
        Dim qtdeAnterior As Double = 0
        Dim repItensCot_tempInfo As Repositorio.ItensCotServ_tempInfo
        Dim repItemPedSI As New Repositorio.ItemPedSI
        Dim repItemPedSIInfo As Repositorio.ItemPedSIInfo
        Dim mascara As String = String.Empty
        Dim casasDecimais As Integer = 0
        Dim comentarioHistorico As String = ""
        Dim rep_anexo As New GerAnexo
        Dim rep_empresas As New GerEmpresas
        Dim rep_obras As New GerObras

        Try

            For Each rep As Repositorio.ItensCotServ_tempInfo In repPedidosReap.listItensPedidosDeServico

                ' Localizando o Numero de Casas Decimais a partir do Numero do Pedido em que esta preenchido
                ' Problemas a serem avaliados - Compradores
                casasDecimais = (From listPed In repPedidosReap.listPedidos Where listPed.Cod_Ped = rep.NumPedido_ServTemp Select listPed.CasaDecQtde_Ped).Max
                ' Same rule as the materials overload: the item's order must be present in
                ' listPedidos, or the Max above throws.
                mascara = "N" + casasDecimais.ToString

                ' Atualizando Itens de Pedidos

                repItensCot_temp = repItensPedidos.ConsultarItemPedidoPorChave(rep.Empresa_ServTemp, rep.Serv_ServTemp, rep.NumPedido_ServTemp, rep.Obra_ServTemp)

                ' The key and comment text are built as in the materials overload, including the
                ' "ITEMPEDIDOMAT" prefix.
                If repItensCot_temp.RowCount > 0 Then

                    repItensCot_tempInfo = New ItensCotServ_tempInfo
                    repItensCot_tempInfo = repItensCot_temp.GetInfoData()
                    qtdeAnterior = repItensCot_tempInfo.QtdeCot_ServTemp
                    ' Same rounding as the materials overload. The reused quantity is rounded to
                    ' the order's decimals and then subtracted from the stored quoted quantity.
                    repItensCot_tempInfo.QtdeCot_ServTemp = repItensCot_tempInfo.QtdeCot_ServTemp - CDbl(rep.QtdeCot_ServTemp.ToString(mascara))
                    repItensCot_temp.Alter(repItensCot_tempInfo)

                    ' Inserindo a Carta - Inicio
                    comentarioHistorico = "Alteração da Quantidade " & vbNewLine &
                                       "Local da alteração  : Reaproveitamento da Compra " & vbNewLine &
                                       "Quantidade Anterior : " & qtdeAnterior.ToString(mascara) & vbNewLine &
                                       "Nova Quantidade     : " & repItensCot_tempInfo.QtdeCot_ServTemp.ToString(mascara) & vbNewLine


                    rep_anexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("ITEMPEDIDOMAT " + repItensCot_tempInfo.Obra_ServTemp + "-" + repItensCot_tempInfo.Serv_ServTemp + "-" + repItensCot_tempInfo.NumPedido_ServTemp.ToString + "-" + repItensCot_tempInfo.ItemPed_ServTemp.ToString), comentarioHistorico, Date.Now, loginUsuario, repItensCot_tempInfo.Empresa_ServTemp, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                    rep_anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("ITEMPEDIDOMAT " + repItensCot_tempInfo.Obra_ServTemp + "-" + repItensCot_tempInfo.Serv_ServTemp + "-" + repItensCot_tempInfo.NumPedido_ServTemp.ToString + "-" + repItensCot_tempInfo.ItemPed_ServTemp.ToString), repItensCot_tempInfo.Empresa_ServTemp, True)

                End If

                ' Atualizando Itens de Pedidos Request
                For Each r As Repositorio.ItemPedSIInfo In repPedidosReap.listSiItemPed.Where(Function(a) a.ItemPed_pedsi = rep.ItemPed_ServTemp _
                                                                                                  And a.Insumo_pedsi = rep.Serv_ServTemp _
                                                                                                  And a.Obra_pedsi = rep.Obra_ServTemp _
                                                                                                  And a.NumPedido_PedSi = rep.NumPedido_ServTemp)

                    repItemPedSI = repItensPedidos.ConsultarItemPedSiPorChave(r.Num_PedSi)

                    If repItemPedSI.RowCount > 0 Then
                        repItemPedSIInfo = New ItemPedSIInfo
                        repItemPedSIInfo = repItemPedSI.GetInfoData()
                        repItemPedSIInfo.Qtde_pedsi = repItemPedSIInfo.Qtde_pedsi - CDbl(r.Qtde_pedsi.ToString(mascara))
                        repItemPedSI.Alter(repItemPedSIInfo)
                    End If
                Next
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub


End Class
