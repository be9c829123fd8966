' Transfers the cost of validated purchase orders from an origin construction site to a
' destination one, after checking that every payment-process link tied to the orders' quotes is
' covered by the transfer plan. All of it works on lists the class already holds: the temporary
' quote items, the validated orders, the plan rows, the confirmed simulations and the
' origin-to-destination order map. These lists must be loaded before any method here runs.
' GerarTransferencia records the destination data and adds many statements to the shared cmdSQL
' batch, then runs the whole batch once. The set of quotes taken from the validated orders decides
' which transport, simulation and approval rows are copied or removed.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.TeldeLin

Partial Public Class TransferenciaCustoPedidos


#Region "Atributos"


#End Region

#Region "Validações"
    ''' <summary>
    ''' Método responsável por validar os vinculos de processos de cotações
    ''' do pedido.
    ''' </summary>
    ''' <param name="pedido">Pedido da obra de origem</param>
    ''' <returns>Resultado de execução com a verificação</returns>
    Private Function ValidarVinculosProcessosCotacoesDoPedido(pedido As Int32) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao

        Dim msgVinculos As String
        ' Despite its name, this collects the links that have no matching plan row, and any text
        ' here makes the validation fail; vinculosVinculados collects the links the plan does
        ' cover.
        Dim vinculosInformados As String = ""
        Dim vinculosVinculados As String = ""
        Dim listaCotacoes As List(Of String)
        Dim listaCotacoesVerificadas As List(Of String)
        Dim cotacoesInsumos As String
        Dim cotacoesPedido As String = ""
        ' Holds the PSI items already reported, so an item reached through several quotes or
        ' processes appears only once in the messages.
        Dim listPsi As New List(Of ItemProcSIInfo)


        Try
            resultado.Sucesso = True

            'recupera as cotações dos insumos
            cotacoesInsumos = String.Join(",", _listaItensCotTemp.Where(Function(f) f.NumPedido_temp = pedido).Select(Function(z) z.Cotacao_temp).ToArray)

            'recupera as cotações dos serviços
            cotacoesPedido = String.Join(",", _listaItensCotServTemp.Where(Function(f) f.NumPedido_ServTemp = pedido).Select(Function(z) z.Cotacao_ServTemp).ToArray)

            ' Joins service and input quotes into one series. Example: services "10,12" and inputs
            ' "12" give "10,12,12", and Distinct later reduces this to 10 and 12.
            If cotacoesInsumos <> "" Then
                cotacoesPedido &= If(cotacoesPedido <> "", ",", "") & cotacoesInsumos
            End If

            ' With no quotes for the order, the loops are skipped and the result stays successful
            ' with no messages.
            If cotacoesPedido <> "" Then

                listaCotacoes = Split(cotacoesPedido, ",").ToList()

                listaCotacoesVerificadas = listaCotacoes.Distinct().ToList()

                For Each Cot In listaCotacoesVerificadas

                    ' Walks from each quote to its processes through NumCot_Proc, then from each
                    ' process to its PSI items through Processo_itsi.
                    For Each Dado In _listaDadosProcCotValidacao.Where(Function(z) z.NumCot_Proc = Cot).ToList()

                        For Each Item In _listaItemProcSiCotValidacao.Where(Function(z) z.Processo_itsi = Dado.Num_Proc).ToList()

                            ' An item counts as new only when all eight fields (company, site,
                            ' product, contract, item, service, PL input and compatibility item)
                            ' differ from every item already reported.
                            If listPsi.FindIndex(Function(f) f.Empresa_itsi = Item.Empresa_itsi AndAlso f.Obra_itsi = Item.Obra_itsi AndAlso f.Prod_itsi = Item.Prod_itsi AndAlso f.Contrato_itsi = Item.Contrato_itsi AndAlso f.Item_itsi = Item.Item_itsi AndAlso f.Comp_itsi = Item.Comp_itsi AndAlso f.InsumoPL_itsi = Item.InsumoPL_itsi AndAlso f.ItemProjCompat_itsi = Item.ItemProjCompat_itsi) = -1 Then

                                msgVinculos = "Empresa: " & Item.Empresa_itsi & vbCrLf & _
                                                   "Obra origem: " & Item.Obra_itsi & vbCrLf & _
                                                   "Processo: " & Dado.Num_Proc & vbCrLf & _
                                                   "Cotação: " & Cot & vbCrLf & _
                                                   "Produto origem: " & Item.Prod_itsi & vbCrLf & _
                                                   "Contrato origem: " & Item.Contrato_itsi & vbCrLf & _
                                                   "Item origem: " & Item.Item_itsi & vbCrLf & _
                                                   "Serviço origem: " & Item.Comp_itsi & vbCrLf & _
                                                   "Insumo PL origem: " & Item.InsumoPL_itsi & vbCrLf & vbCrLf


                                ' Builds the item's origin code as
                                ' "Prod.Contrato.Item.Comp.InsumoPL", parses it, and looks for a
                                ' plan row whose origin code matches; with no such row the link
                                ' counts as not given for transfer.
                                If _listaPlanTransfCusto.Where(Function(z) z.CodigoItemPSIOrigem = CodigoItemPSI.Parse(Item.Prod_itsi & "." & Item.Contrato_itsi & "." & Item.Item_itsi & "." & Item.Comp_itsi & "." & Item.InsumoPL_itsi)).Count() = 0 Then
                                    'vinculo não informado para transferencia
                                    vinculosInformados = vinculosInformados & msgVinculos
                                Else
                                    vinculosVinculados = vinculosVinculados & msgVinculos
                                End If

                                ' The item is recorded whether or not the plan covers it, so it is
                                ' never judged twice.
                                listPsi.Add(Item)
                            End If
                        Next
                    Next
                Next

                ' Failure depends only on uncovered links; covered links are printed only as
                ' context under an existing failure and never cause failure alone.
                resultado.Sucesso = True

                If vinculosInformados <> "" Then

                    resultado.Sucesso = False

                    resultado.AddMensagem(String.Format("A transferência de custo do pedido {0} não foi realizada, pois o pedido está vinculado em uma ou mais cotações, com processos de pagamentos gerados, e que alguns vínculos dos processos não foram informados para transferência.", pedido))

                    resultado.AddMensagem("Vínculos de processos que não foram informados para transferência: ")

                    ' Each link block ends with a blank line, so several links in one message stay
                    ' visually separate.
                    resultado.AddMensagem(vinculosInformados)
                    If vinculosVinculados <> "" Then
                        resultado.AddMensagem("Vínculos de processos que foram informados para transferência: ")
                        resultado.AddMensagem(vinculosVinculados)
                    End If
                End If


            End If


            Return resultado
        Catch ex As Exception
            ' Rethrows the original exception unchanged, keeping its stack trace for the caller.
            Throw
        End Try

    End Function
#End Region

#Region "Consultas"
    ''' <summary>
    ''' Consulta os itens de insumos das cotações informadas que pertencem
    ''' a outros pedidos da obra.
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="cotacoes">Série de cotações</param>
    ''' <param name="pedidosExclusao">Série de pedidos que não serão considerados</param>
    ''' <returns>Itens de cotação temporários</returns>
    Public Function ConsultarInsumosPedidosMesmaCotacao(empresa As Short, obra As String, cotacoes As String, pedidosExclusao As String) As ItensCot_temp

        Dim itensCot As New ItensCot_temp

        Try

            ' Every filter value is built into the SQL text. The site has its single quotes
            ' doubled, and both series pass through MontarSerieNumerica, so an empty or
            ' non-numeric series throws before the query is built.
            itensCot.loadDefaultView(String.Format(" SELECT *
                                       FROM ItensCot_temp AS ict
                                      WHERE ict.Empresa_temp = {0}
                                        AND ict.Obra_temp = '{1}'
                                        AND ict.Cotacao_temp IN ({2})
                                        AND ict.NumPedido_temp NOT IN({3})", empresa, Replace(obra, "'", "''"), MontarSerieNumerica(cotacoes), MontarSerieNumerica(pedidosExclusao)))

            ' The result holds the input items of the same quotes that belong to orders outside
            ' the exclusion series.
            Return itensCot

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Consulta os itens de serviços das cotações informadas que pertencem
    ''' a outros pedidos da obra.
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="cotacoes">Série de cotações</param>
    ''' <param name="pedidosExclusao">Série de pedidos que não serão considerados</param>
    ''' <returns>Itens de cotação de serviços temporários</returns>
    Public Function ConsultarServicosPedidosMesmaCotacao(empresa As Short, obra As String, cotacoes As String, pedidosExclusao As String) As ItensCotServ_temp

        Dim itensCotServ As New ItensCotServ_temp

        Try

            ' Same filter as the input query, run against the service table, with the result
            ' loaded by CarregarConsulta.
            itensCotServ.CarregarConsulta(String.Format(" SELECT * 
                                        FROM ItensCotServ_temp AS icst
                                       WHERE icst.Empresa_ServTemp = {0}
                                         AND icst.Obra_ServTemp = '{1}'
                                         AND icst.Cotacao_ServTemp IN ({2})
                                         AND icst.NumPedido_ServTemp NOT IN ({3})", empresa, Replace(obra, "'", "''"), MontarSerieNumerica(cotacoes), MontarSerieNumerica(pedidosExclusao)))

            Return itensCotServ

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Monta uma série numérica separada por vírgulas a partir da série informada.
    ''' </summary>
    ''' <param name="serie">Série de valores separados por vírgula</param>
    ''' <returns>Série de valores numéricos</returns>
    Private Shared Function MontarSerieNumerica(serie As String) As String

        ' Turns a comma-separated series into canonical integers. Example: " 12, -3,007" becomes
        ' "12,-3,7", while "12;3" throws.
        Dim valores As New List(Of String)

        ' Splitting an empty string gives one empty element, which fails TryParse, so an empty
        ' series is rejected here and never gives an empty IN list.
        For Each parte In Split(serie, ",")
            Dim valor As Long
            ' AllowLeadingSign accepts only a sign, with no surrounding spaces and no group
            ' separators; that is why each part is trimmed first.
            If Not Long.TryParse(parte.Trim(), System.Globalization.NumberStyles.AllowLeadingSign, System.Globalization.CultureInfo.InvariantCulture, valor) Then
                Throw New ArgumentException("Série de valores inválida: " & serie)
            End If
            valores.Add(valor.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", valores)

    End Function
#End Region

#Region "Processamento"
    ''' <summary>
    ''' Método responsável por transferir os custos dos pedidos da obra origem para
    ''' a obra destino
    ''' </summary>
    ''' <param name="listaCompInsDest">Lista de componentes de insumos da obra destino</param>
    ''' <param name="listaSiPendDest">Lista de SIPend da obra destino.</param>
    ''' <param name="usuario">Usuário logado.</param>
    ''' <param name="listaReqCompraAtualizar">Lista de objetos para atualização de requisições</param>
    ''' <param name="transfMesmaObra">Transferência da mesma obra</param>
    <ComVisible(False)>
    Public Function GerarTransferencia(listaCompInsDest As List(Of DadosCompIns), listaSiPendDest As List(Of SiPendInfo),
                                       usuario As String, listaReqCompraAtualizar As List(Of DadosRequisicoesCompraAtualizar),
                                       transfMesmaObra As Boolean) As ResultadoExecucao


        ' Success is set at the start, so an empty run returns success with no message.
        Dim resultado As New ResultadoExecucao
        Dim pedidoDest As Int32
        Dim obraDest As String

        ' Each call replaces the class-level batch, so statements queued by an earlier call are
        ' dropped before this run begins.
        cmdSQL = New ComandosSQLNoQuery

        Try
            resultado.Sucesso = True

            ' With no validated orders, nothing is written or executed and the successful result
            ' returns through the Retorno label.
            If _listaPedidosTransfValidados.Count = 0 Then
                GoTo Retorno
            End If


            ' The destination site comes from the first plan row only; every order in this run
            ' goes to that one site.
            obraDest = _listaPlanTransfCusto.First.ObraDestino


            'Processa a gravação dos dados 
            For Each Pedido In _listaPedidosTransfValidados

                ' For a different site, a new destination order is created and its number feeds
                ' every later step for that order. For the same site, only the PSI items are
                ' rewritten, against the existing order number.
                If Not transfMesmaObra Then

                    'grava o pedido de destino
                    pedidoDest = gravarPedidoDestino(Pedido, obraDest)

                    'grava itens do pedido destino
                    gravarItensPedidoDestino(Pedido.Cod_ped, pedidoDest, obraDest)

                    'grava itens psi do pedido destino
                    gravarItemPedSiPedidoDestino(Pedido, pedidoDest, obraDest, listaCompInsDest, listaSiPendDest)

                Else

                    gravarItemPedSiPedidoDestino(Pedido, Pedido.Cod_ped, obraDest, listaCompInsDest, listaSiPendDest)
                End If


                ' This whole block runs only between different sites. For a same-site transfer, no
                ' approval, comment or attachment is moved, no origin item is cancelled, and the
                ' order map stays empty.
                If Not transfMesmaObra Then

                    'Atualizar AprovacaoPedidosMateriais 
                    cmdSQL.AdicionarComando(MontaUpdateAprovacaoPedMatObraDestino(Pedido, obraDest, pedidoDest))

                    'Atualizar AprovacaoPedidosServicos 
                    cmdSQL.AdicionarComando(MontaUpdateAprovacaoPedServObraDestino(Pedido, obraDest, pedidoDest))


                    'Cancela itens do pedido origem
                    MontaCancelamentoItensPedidoOrigem(Pedido.Cod_ped, usuario, cmdSQL)

                    'Atualizar justificativa
                    MontaUpdateJustificativaItensCotObraDestino(Pedido, obraDest, pedidoDest, cmdSQL)


                    'Atualizar comentario  
                    MontaInsertComentarioPedidoDestino(Pedido, obraDest, pedidoDest, cmdSQL)

                    'Atualizar arquivos anexos  
                    MontaInsertArquivoVinculadoPedidoDestino(Pedido, obraDest, pedidoDest, cmdSQL)


                    'Atualizar comentario itens pedidos
                    MontaInsertComentarioItensPedidoDestino(Pedido.Cod_ped, obraDest, pedidoDest, cmdSQL)


                    'Atualizar arquivo anexo itens pedidos
                    MontaInsertArquivoVinculadoItensPedidoDestino(Pedido.Cod_ped, obraDest, pedidoDest, cmdSQL)

                    'Atualiza requisições se existir
                    If listaReqCompraAtualizar.Count <> 0 Then
                        ' Only the first request whose freight order equals the origin order gets
                        ' the new order number.
                        Dim index As Integer = listaReqCompraAtualizar.FindIndex(Function(f) f.PedidoFrete = Pedido.Cod_ped)
                        If index <> -1 Then
                            listaReqCompraAtualizar(index).PedidoFreteNovo = pedidoDest
                        End If
                    End If

                    'Salva para retornar
                    _deParaPedidos.Add(Pedido.Cod_ped, pedidoDest)

                End If

            Next

            'Retorna lista de cotações
            _listaCotacoesPedidosValidados = RetornaListaCotacoesPedidos()
            'Atualizar Transporte x SI 
            MontaInsertTranspSIObraDestino(_listaCotacoesPedidosValidados, obraDest, cmdSQL)


            ' Queued after the transport-SI insert for the destination, so when the batch runs in
            ' queue order the copy reads the origin rows before they are deleted.
            MontaDeleteTranspSIObraOrigem(_listaCotacoesPedidosValidados, cmdSQL)


            ' Confirmed simulations, parcels, transports and approvals move only between different
            ' sites; each destination update or insert is queued before the matching origin
            ' delete.
            If Not transfMesmaObra Then

                'Atualizar simulações
                cmdSQL.AdicionarComando(MontaInsertSimulacoesConfObraDestino(obraDest))

                MontaUpdateItensSimulacoesConfObraDestino(_listaCotacoesPedidosValidados, obraDest, cmdSQL)

                'Atualizar itens simulados 
                MontaUpdateItensSimuladosConfServObraDestino(_listaCotacoesPedidosValidados, obraDest, cmdSQL)

                'Atualizar parcelas confirmadas 
                MontaUpdateParcCotConfObraDestino(_listaCotacoesPedidosValidados, obraDest, cmdSQL)

                'Atualizar transportes confirmados 
                MontaUpdateTransporteConfObraDestino(_listaCotacoesPedidosValidados, obraDest, cmdSQL)

                'Atualizar aprovações finaceiras confirmadas 
                MontaUpdateAprovacoesSimulacaoConfObraDestino(obraDest, cmdSQL)


                'Delete simulação origem
                MontaDeleteTransporteConfObraDestino(_listaCotacoesPedidosValidados, cmdSQL)

                'Delete simulação origem
                MontaDeleteItensSimulacoesConfObraOrigem(_listaCotacoesPedidosValidados, cmdSQL)

                'Delete simulação origem
                MontaDeleteItensSimuladosConfServObraOrigem(_listaCotacoesPedidosValidados, cmdSQL)

                'Delete simulação origem
                MontaDeleteParcCotConfObraOrigem(_listaCotacoesPedidosValidados, cmdSQL)


                'Delete simulação origem
                MontaDeleteSimulacoesConfObraOrigem(_listaCotacoesPedidosValidados, cmdSQL)

            End If

            ' Runs every queued statement in one call, so nothing queued above reaches the
            ' database before this line.
            cmdSQL.ExecutarComandos("Pedidos", True)

            ' Clears any earlier messages and replaces them with the summary of the orders
            ' processed.
            resultado.LimparMensagem()
            resultado.Mensagem = RetornaMensagemPedidosProcessados()

' Jump target for an empty run, so the batch is never executed.
Retorno:
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Builds the success summary from the first validated order's company and site and the first
    ''' plan row's destination. The pairs come from _deParaPedidos, so a same-site transfer lists no
    ''' order pairs.
    ''' </summary>
    Private Function RetornaMensagemPedidosProcessados() As String

        Dim mensagem As String = ""

        Try

            If _listaPedidosTransfValidados.Count <> 0 Then

                Dim compObra As New GerObras
                Dim compEmp As New GerEmpresas

                ' Site descriptions are cut to their first 100 characters by Mid; each order pair
                ' is printed as "origin / destination".
                mensagem = "A transferência de custo foi realizada para os seguintes pedidos. " & vbCrLf &
                            "Empresa: " & _listaPedidosTransfValidados.First.Empresa_ped & " - " & compEmp.ConsultarDescricaoEmpresa(_listaPedidosTransfValidados.First.Empresa_ped) & vbCrLf &
                            "Obra de origem / destino: " & _listaPedidosTransfValidados.First.Obra_ped & " - " & Mid(compObra.ConsultarDescricaoObra(_listaPedidosTransfValidados.First.Empresa_ped, _listaPedidosTransfValidados.First.Obra_ped), 1, 100) & " / " & _listaPlanTransfCusto.First.ObraDestino & " - " & Mid(compObra.ConsultarDescricaoObra(_listaPedidosTransfValidados.First.Empresa_ped, _listaPlanTransfCusto.First.ObraDestino), 1, 100) & vbCrLf &
                            "Pedidos de origem / destino: " & String.Join(", ", _deParaPedidos.Select(Function(x) x.Key & " / " & _deParaPedidos(x.Key)).ToArray) & vbCrLf & vbCrLf

            End If

            Return mensagem

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Retorna as cotações vinculadas aos pedidos da obra de
    ''' origem para serem transferidos.
    ''' </summary>
    ''' <returns>Série de cotações</returns>
    Private Function RetornaCotacoesPedidos() As String

        Dim cotacoesInsumos As String
        Dim cotacoesPedido As String = ""
        Dim listaCotacoesPedidos As New List(Of String)

        Try

            ' For each validated order, gathers its service and input quotes, removes repeats
            ' inside that order, and adds them to the overall list.
            For Each Pedido In _listaPedidosTransfValidados

                'recupera as cotações dos insumos
                cotacoesInsumos = String.Join(",", _listaItensCotTemp.Where(Function(f) f.NumPedido_temp = Pedido.Cod_ped).Select(Function(z) z.Cotacao_temp).ToArray)

                'recupera as cotações dos serviços
                cotacoesPedido = String.Join(",", _listaItensCotServTemp.Where(Function(f) f.NumPedido_ServTemp = Pedido.Cod_ped).Select(Function(z) z.Cotacao_ServTemp).ToArray)


                If cotacoesInsumos <> "" Then
                    cotacoesPedido &= If(cotacoesPedido <> "", ",", "") & cotacoesInsumos
                End If

                If cotacoesPedido <> "" Then
                    Dim lstAux As List(Of String) = Split(cotacoesPedido, ",").ToList()
                    lstAux = lstAux.Distinct().ToList
                    listaCotacoesPedidos.AddRange(lstAux)
                End If

            Next

            If listaCotacoesPedidos.Count <> 0 Then
                ' A second Distinct removes quotes shared by different orders.
                listaCotacoesPedidos = listaCotacoesPedidos.Distinct().ToList
                ' Joined with ", ", so the result can go straight into an SQL IN list.
                Return String.Join(", ", listaCotacoesPedidos.Select(Function(x) x).ToArray)
            Else
                Return ""
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Retorna as cotações vinculadas aos pedidos da obra de
    ''' origem para serem transferidos.
    ''' </summary>
    ''' <returns>Lista das cotações</returns>
    Private Function RetornaListaCotacoesPedidos() As List(Of String)

        Dim cotacoes As String = ""
        Dim listaCotacoesPedidos As New List(Of String)

        Try

            cotacoes = RetornaCotacoesPedidos()

            If cotacoes <> "" Then
                ' Splitting on "," alone keeps the space after each comma. Example: "10, 12" gives
                ' the elements "10" and " 12".
                listaCotacoesPedidos = Split(cotacoes, ",").ToList()
            End If

            Return listaCotacoesPedidos

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns the SQL that copies confirmed purchase-closing approvals and confirmed simulations
    ''' of the orders' quotes to the destination site. The text is empty when no confirmed
    ''' simulation exists or when the orders have no quotes.
    ''' </summary>
    Private Function MontaInsertSimulacoesConfObraDestino(obraDestino As String) As String

        Dim cmdSql As String = ""
        Dim cotacoes As String = Nothing

        Try

            ' With no confirmed simulations, there is no origin company or site to read from the
            ' first one, so it returns early.
            If _listaSimulacoesConf.Count = 0 Then
                Return ""
            End If

            ' The quote series goes into both IN lists as it is, without MontarSerieNumerica.
            cotacoes = RetornaCotacoesPedidos()

            If cotacoes <> "" Then

                ' Copies the origin approval rows with the destination site in place of the origin
                ' site. The OUTER APPLY count keeps only quotes that have no approval at the
                ' destination yet, so running it again adds no duplicates.
                cmdSql = String.Format("INSERT INTO AprovacaoFechamentoCompra
                            SELECT afc.[Empresa_apFC]
                                       ,'{1}'
                                       ,afc.[NumeroSim_apFC]
                                       ,afc.[NumCot_apFC]
                                       ,afc.[UsrAprov_apFC]
                                       ,afc.[DataAprov_apFC]
                                       ,afc.[CodCargo_apFC]
                                       ,afc.[CodDep_apFC]
                                       ,afc.[NumJusAprov_apFC]
                            FROM AprovacaoFechamentoCompra afc
                            OUTER APPLY(SELECT COUNT(1) AS qtdeReg 
				                            FROM AprovacaoFechamentoCompra AS afc2
  		                                    WHERE afc2.Empresa_apFC = {0}
  		                                    AND afc2.[Obra_apFC] = '{1}'
  		                                    AND afc2.[NumCot_apFC] = afc.[NumCot_apFC] ) AS Tabela
                            WHERE afc.[Empresa_apFC] = {2}
                            AND afc.[Obra_apFC] = '{3}'
                            AND afc.[NumCot_apFC] IN({4})
                            AND Tabela.qtdeReg = 0;",
                    _listaSimulacoesConf.First.Empresa_Smlc, Replace(obraDestino, "'", "''"), _listaSimulacoesConf.First.Empresa_Smlc, Replace(_listaSimulacoesConf.First.ObraCot_Smlc, "'", "''"), cotacoes)

                ' Appended to the same text after the semicolon that ends the first INSERT, so the
                ' caller receives both statements as one command. The same zero-count guard skips
                ' quotes already simulated at the destination.
                cmdSql = cmdSql & String.Format("INSERT INTO simulacoesconf
  	                    SELECT
  		                    sc.Empresa_Smlc,
  		                    '{0}',
  		                    sc.Numero_Smlc,
  		                    sc.Numcot_Smlc,
  		                    sc.ValorTot_Smlc,
  		                    sc.Data_Smlc,
  		                    sc.Usr_Smlc,
  		                    sc.IpiTotal_Smlc,
  		                    sc.Aprovada_Smlc,
  		                    sc.Frete_Smlc,
  		                    sc.DataConf_Smlc,
  		                    sc.UsrConf_Smlc,
  		                    sc.Anexos_smlc,
                          sc.FechamentoAprovado_Smlc
  	                    FROM
  		                    SimulacoesConf AS sc
  		                    OUTER APPLY(SELECT COUNT(1) AS qtdeReg FROM SimulacoesConf AS sc2
  		                                WHERE sc2.Empresa_Smlc = {1}
  		                                 AND sc2.ObraCot_Smlc = '{2}'
  		                                 AND sc2.Numcot_Smlc = sc.Numcot_Smlc ) AS Tabela
  	                    WHERE sc.Empresa_Smlc = {3}
  	                      AND sc.ObraCot_Smlc = '{4}'
  	                      AND sc.Numcot_Smlc IN({5})
  	                      AND qtdeReg = 0",
                    Replace(obraDestino, "'", "''"), _listaSimulacoesConf.First.Empresa_Smlc, Replace(obraDestino, "'", "''"), _listaSimulacoesConf.First.Empresa_Smlc, Replace(_listaSimulacoesConf.First.ObraCot_Smlc, "'", "''"), cotacoes)

            End If

            ' An empty string is returned when there are no quotes, and the caller queues whatever
            ' text it receives.
            Return cmdSql

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region


End Class
