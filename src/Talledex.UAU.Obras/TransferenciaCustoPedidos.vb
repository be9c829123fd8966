' Collects, for one company, source construction site and planning key, the purchase-order records
' a cost transfer needs, keeping each result in its own list field. MontarListaPedidos is the
' entry point. It loads the orders tied to the planning plus freight orders from requisitions
' without a planning link, and joins their codes into _pedidosListados, which drives the item,
' link and approval queries. From the loaded material and service items it builds
' _cotacoesPedidos, which drives the quotation simulation, installment, approval and transport
' queries; when that string is empty, each of these yields an empty list instead. The call order
' matters because each step reads fields set by earlier ones.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.Eventos
Imports System.Runtime.InteropServices

<ComClass()>
Partial Public Class TransferenciaCustoPedidos

#Region "Declarações"

    Private _EventosAcoesValue As ObrasEventos
    ''' <summary>
    ''' Planning origin/destination entries handed to MontarListaPedidos;
    ''' MontarListaVinculosTransporteCot drops transport links that match one of them on quotation,
    ''' planning input and value.
    ''' </summary>
    Private _listaPlanTransfCusto As List(Of PlanejamentoOrigemDestino)
    Private _listaPedidosTransf As List(Of PedidosInfo)
    Private _listaRequisicoesPedidosFreteValidacao As List(Of RequisicaoCompraInfo)
    Private _listaPedidosTransfValidados As List(Of PedidosInfo)
    Private _listaItensCotTemp As List(Of ItensCot_tempInfo)
    Private _listaItensCotServTemp As List(Of ItensCotServ_tempInfo)
    Private _listaItemPedSi As List(Of ItemPedSIInfo)
    Private _listaItemPedSiReqPedFreteValidacao As List(Of ItemPedSIInfo)
    Private _listaAprovacoesPedMat As List(Of AprovacaoPedMatInfo)
    Private _listaAprovacoesPedServ As List(Of AprovacaoPedServInfo)
    Private _listaSimulacoesConf As List(Of SimulacoesConfInfo)
    Private _listaParcCotConf As List(Of ParcCotConfInfo)
    Private _listaItensSimuladosConf As List(Of ItensSimuladosConfInfo)
    Private _listaItensSimuladosConfServ As List(Of ItensSimuladosConfServInfo)
    Private _listaItensPedidosMatMesmaCotacao As List(Of ItensCot_tempInfo)
    Private _listaItensPedidosServMesmaCotacao As List(Of ItensCotServ_tempInfo)
    Private _listaItemPedSiPedidosMesmaCotacao As List(Of ItemPedSIInfo)
    Private _listaAprovacoesSimulacaoConf As List(Of AprovacaoSimulacaoConfInfo)
    Private _listaTransporteConf As List(Of TransporteConfInfo)
    ''' <summary>
    ''' Created at construction; MontarListaVinculosTransporteCot recreates it before adding the
    ''' links it keeps.
    ''' </summary>
    Private _listaTranspSI As New List(Of TranspSiInfo)
    Private _listaDadosProcCotValidacao As List(Of Dados_ProcInfo)
    Private _listaItemProcSiCotValidacao As List(Of ItemProcSIInfo)
    Private _listaDadosProcRequisicaoPedFreteValidacao As List(Of Dados_ProcInfo)
    Private _listaItemProcSiRequisicaoPedFreteValidacao As List(Of ItemProcSIInfo)
    Private _listaCotacoesPedidosValidados As List(Of String)
    Private cmdSQL As ComandosSQLNoQuery

    ''' <summary>
    ''' Exposes the order list itself, so the setter swaps the reference this object holds; the next
    ''' MontarListaPedidos call replaces it again.
    ''' </summary>
    Public Property ListaPedidosTransf() As List(Of PedidosInfo)
        Get
            Return _listaPedidosTransf
        End Get
        Set(ByVal value As List(Of PedidosInfo))
            _listaPedidosTransf = value
        End Set
    End Property

    Public Property ListaPedidosTransfValidados() As List(Of PedidosInfo)
        Get
            Return _listaPedidosTransfValidados
        End Get
        Set(ByVal value As List(Of PedidosInfo))
            _listaPedidosTransfValidados = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by _listaItensCotTemp, the material items MontarListaPedidos loads for the listed
    ''' orders and later scans for quotation numbers.
    ''' </summary>
    Public Property ListaItensPedTransf() As List(Of ItensCot_tempInfo)
        Get
            Return _listaItensCotTemp
        End Get
        Set(ByVal value As List(Of ItensCot_tempInfo))
            _listaItensCotTemp = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by _listaItensCotServTemp, the service items whose quotation numbers also go into
    ''' _cotacoesPedidos.
    ''' </summary>
    Public Property ListaItensPedServTransf() As List(Of ItensCotServ_tempInfo)
        Get
            Return _listaItensCotServTemp
        End Get
        Set(ByVal value As List(Of ItensCotServ_tempInfo))
            _listaItensCotServTemp = value
        End Set
    End Property


    Public Property EventosAcoesValue As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
        Set(value As ObrasEventos)
            _EventosAcoesValue = value
        End Set
    End Property

#End Region

#Region "Métodos"

    Private _deParaPedidos As New Dictionary(Of Integer, Integer)

#Region "Pedidos"

    ''' <summary>
    ''' Comma-separated order codes and quotation numbers, passed as text to the query methods; both
    ''' are rebuilt on each MontarListaPedidos call.
    ''' </summary>
    Private _cotacoesPedidos, _pedidosListados As String

    ''' <summary>
    ''' Keeps this method off the COM interface that ComClass generates, so only .NET callers can
    ''' reach it.
    ''' </summary>
    <ComVisible(False)>
    Public Sub MontarListaPedidos(ByVal empresa As Integer, ByVal obraOrigem As String, ByVal chavePlanejamento As String, ByVal listaPlanejamentoTransf As List(Of PlanejamentoOrigemDestino))
        Dim gerPedido As New GerPedidos

        Try
            ' Kept for the comparison in MontarListaVinculosTransporteCot, which runs near the end
            ' of this method.
            _listaPlanTransfCusto = listaPlanejamentoTransf
            _pedidosListados = ""
            ' The reset is required because MontarCotacoesItensPedidos appends to this string;
            ' without it, a second call would carry over the quotations of the previous run.
            _cotacoesPedidos = ""
            _listaPedidosTransf = gerPedido.ConsultarPedidosPorPlanejamento(empresa, obraOrigem, chavePlanejamento).GetToList(Of PedidosInfo)()
            ' Appends to the list loaded on the line above, so it must come after that assignment.
            AdicionarPedidosFreteRequisicaoSemVinculoPl(empresa, obraOrigem, chavePlanejamento)

            ' Count converts to Boolean, so any nonzero count is True. On zero the method returns
            ' with both strings empty, and the lists built below keep whatever they held before.
            If _listaPedidosTransf.Count Then
                ' Orders 101 and 205 give "101,205", the filter the next queries receive.
                _pedidosListados = String.Join(",", _listaPedidosTransf.Select(Function(ped) ped.Cod_ped).ToArray())
            Else
                Exit Sub
            End If

            ' Both loads read _pedidosListados, so they must follow its assignment above.
            _listaItemPedSi = MontarListaVinculosPedidos(empresa, obraOrigem)
            _listaItensCotTemp = MontarListaInsumosPedidos(empresa, obraOrigem)

            MontarListaServicosPedidos(empresa, obraOrigem, _pedidosListados)

            ' Needs both the material and the service item lists loaded just above.
            MontarCotacoesItensPedidos()

            _listaAprovacoesPedMat = MontarListaAprovacoesInsumosPedidos(empresa, obraOrigem)
            MontarListaAprovacoesServicosPedidos(empresa, obraOrigem)

            ' These quotation-based loads read _cotacoesPedidos, so they must come after
            ' MontarCotacoesItensPedidos.
            MontarListaParcelasSimulacoesConf(empresa, obraOrigem)
            MontarListaSimulacoesConf(empresa, obraOrigem)
            MontarListaInsumosSimulacoesConf(empresa, obraOrigem)
            MontarListaServicosSimulacoesConf(empresa, obraOrigem)
            MontarListaInsumosPedidosMesmaCotacao(empresa, obraOrigem)
            MontarListaServicosPedidosMesmaCotacao(empresa, obraOrigem)
            ' Joins order numbers from _listaItensPedidosMatMesmaCotacao and
            ' _listaItensPedidosServMesmaCotacao, so it runs after the two loads before it; a
            ' Nothing list there would throw.
            MontarListaVinculosPedidosMesmaCotacao(empresa, obraOrigem)
            MontarListaAprovacoesSimulacoesConf(empresa, obraOrigem)
            MontarListaTransporteSimulacoesConf(empresa, obraOrigem)

            ' Needs both _listaPlanTransfCusto and the finished _cotacoesPedidos.
            MontarListaVinculosTransporteCot(empresa, obraOrigem)
            MontarListaDadosProcCot(empresa, obraOrigem)
            MontarListaItemProSiCot(empresa, obraOrigem)
            MontarListaRequisicoesPedidoFrete(empresa, obraOrigem)
        Catch ex As Exception
            ' Rethrows with the stack intact; fields assigned before the failure keep their new
            ' values.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Points four fields at new empty lists, dropping the references they held.
    ''' </summary>
    Private Sub InicializarListas()
        Try
            _listaPedidosTransf = New List(Of PedidosInfo)
            _listaItensCotTemp = New List(Of ItensCot_tempInfo)
            _listaItemPedSi = New List(Of ItemPedSIInfo)
            _listaItensCotServTemp = New List(Of ItensCotServ_tempInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' empresa is Short here while the caller passes Integer, so a company code outside Short range
    ''' raises OverflowException at the call.
    ''' </summary>
    Private Sub AdicionarPedidosFreteRequisicaoSemVinculoPl(empresa As Short, obra As String, chavePlanejamento As String)
        Dim gerPedido As New GerPedidos
        Dim listaPedidos As List(Of PedidosInfo)

        Try
            listaPedidos = gerPedido.ConsultarPedidosFreteRequisicaoSemVinculo(empresa, obra, chavePlanejamento).GetToList(Of PedidosInfo)()

            If listaPedidos.Count Then
                ' Adds to _listaPedidosTransf in place, so that list must already exist.
                _listaPedidosTransf.AddRange(listaPedidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MontarCotacoesItensPedidos()
        Dim cotacoesPedido As String
        Try
            ' Material items with quotation 0 are skipped; quotations 0 and 30 give "30".
            ' Duplicates are kept.
            cotacoesPedido = String.Join(",", _listaItensCotTemp.Where(Function(x) x.Cotacao_temp <> 0).[Select](Function(y) y.Cotacao_temp).ToArray())

            For Each item In _listaItensCotServTemp
                ' Only a null quotation is skipped for services, so a zero service quotation would
                ' still be appended.
                If Not item.IsColumnNull("Cotacao_ServTemp") Then
                    _cotacoesPedidos &= If(_cotacoesPedidos <> "", ",", "") & item.Cotacao_ServTemp
                End If
            Next

            ' Service quotations come first, then materials: services 12 and 15 with materials
            ' "30" give "12,15,30".
            If cotacoesPedido <> "" Then
                _cotacoesPedidos &= If(_cotacoesPedidos <> "", ",", "") & cotacoesPedido
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Vinculos Pedidos"

    Private Function MontarListaVinculosPedidos(empresa As Integer, obraOrigem As String) As List(Of ItemPedSIInfo)
        Dim gerItensPedido As New GerPedidos
        Dim listaItensPed As List(Of ItemPedSIInfo)

        Try
            ' Uses _pedidosListados, which is never empty here because the caller returns early
            ' when there are no orders.
            listaItensPed = gerItensPedido.ConsultarVinculosPorPedidos(empresa, obraOrigem, _pedidosListados).GetToList(Of ItemPedSIInfo)()
        Catch ex As Exception
            Throw
        End Try

        Return listaItensPed
    End Function

    Private Sub MontarListaVinculosPedidosMesmaCotacao(empresa As Integer, obraOrigem As String)
        Dim gerItensPedido As New GerPedidos
        Dim pedidosMat, pedidosServ As String

        Try
            ' Order numbers are joined without removing duplicates; this list and the service list
            ' must not be Nothing.
            pedidosMat = String.Join(",", _listaItensPedidosMatMesmaCotacao.Select(Function(y) y.NumPedido_temp).ToArray())

            pedidosServ = String.Join(",", _listaItensPedidosServMesmaCotacao.Select(Function(y) y.NumPedido_ServTemp).ToArray())

            If pedidosMat <> "" Then
                ' Service orders come first: services [7] and materials [7, 9] give "7,7,9".
                pedidosServ &= If(pedidosServ <> "", ",", "") & pedidosMat
            End If

            ' With no order numbers at all, no query runs and the field gets an empty list.
            If pedidosServ <> "" Then
                _listaItemPedSiPedidosMesmaCotacao = gerItensPedido.ConsultarVinculosPorPedidos(empresa, obraOrigem, pedidosServ).GetToList(Of ItemPedSIInfo)()
            Else
                _listaItemPedSiPedidosMesmaCotacao = New List(Of ItemPedSIInfo)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Insumos Pedidos"

    Private Function MontarListaInsumosPedidos(empresa As Integer, obraOrigem As String) As List(Of ItensCot_tempInfo)
        Dim gerItensPedido As New GerItensPedidos
        Dim listaItensPed As List(Of ItensCot_tempInfo)

        Try
            ' No empty check is needed, since the caller returns before this when no orders were
            ' found.
            listaItensPed = gerItensPedido.ConsultarInsumosPorPedidos(empresa, obraOrigem, _pedidosListados).GetToList(Of ItensCot_tempInfo)()
        Catch ex As Exception
            Throw
        End Try

        Return listaItensPed
    End Function

#End Region

#Region "Serviços Pedidos"

    Private Sub MontarListaServicosPedidos(empresa As Integer, obraOrigem As String, pedidos As String)
        Dim gerItensPedido As New GerItensPedidos

        Try
            ' Takes its order filter as a parameter; the caller passes _pedidosListados.
            _listaItensCotServTemp = gerItensPedido.ConsultarServicosPorPedidos(empresa, obraOrigem, pedidos).GetToList(Of ItensCotServ_tempInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Aprovacoes Pedidos"

    Private Function MontarListaAprovacoesInsumosPedidos(empresa As Integer, obraOrigem As String) As List(Of AprovacaoPedMatInfo)
        Dim gerItensPedido As New GerItensPedidos
        Dim listaAprovacoes As List(Of AprovacaoPedMatInfo)

        Try
            ' Filters by _pedidosListados like the other order-level loads.
            listaAprovacoes = gerItensPedido.ConsultarAprovacoesInsumosPorPedidos(empresa, obraOrigem, _pedidosListados).GetToList(Of AprovacaoPedMatInfo)()
        Catch ex As Exception
            Throw
        End Try

        Return listaAprovacoes
    End Function

    Private Sub MontarListaAprovacoesServicosPedidos(empresa As Integer, obraOrigem As String)
        Dim gerItensPedido As New GerItensPedidos

        Try
            ' Assigns the field directly, while the material approvals go back to the caller as a
            ' return value.
            _listaAprovacoesPedServ = gerItensPedido.ConsultarAprovacoesServicosPorPedidos(empresa, obraOrigem, _pedidosListados).GetToList(Of AprovacaoPedServInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Simulações Conf Cotações Pedidos"

    Private Sub MontarListaSimulacoesConf(empresa As Integer, obraOrigem As String)
        Dim gerSimulacao As New GerSimulacao

        Try
            ' An empty quotation string skips the query and leaves an empty list, so later readers
            ' never see Nothing from this method.
            If _cotacoesPedidos <> "" Then
                _listaSimulacoesConf = gerSimulacao.ConsultarSimulacoesConfPorCotacoes(empresa, obraOrigem, _cotacoesPedidos).GetToList(Of SimulacoesConfInfo)()
            Else
                _listaSimulacoesConf = New List(Of SimulacoesConfInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MontarListaParcelasSimulacoesConf(empresa As Integer, obraOrigem As String)
        Dim gerSimulacao As New GerSimulacao

        Try
            ' Same empty-string rule as the simulation load.
            If _cotacoesPedidos <> "" Then
                _listaParcCotConf = gerSimulacao.ConsultarParcCotConfPorCotacoes(empresa, obraOrigem, _cotacoesPedidos).GetToList(Of ParcCotConfInfo)()
            Else
                _listaParcCotConf = New List(Of ParcCotConfInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MontarListaAprovacoesSimulacoesConf(empresa As Integer, obraOrigem As String)
        Dim gerSimulacao As New GerSimulacao

        Try
            ' Same empty-string rule as the simulation load.
            If _cotacoesPedidos <> "" Then
                _listaAprovacoesSimulacaoConf = gerSimulacao.ConsultarAprovacoesSimulacoessConfPorCotacoes(empresa, obraOrigem, _cotacoesPedidos).GetToList(Of AprovacaoSimulacaoConfInfo)()
            Else
                _listaAprovacoesSimulacaoConf = New List(Of AprovacaoSimulacaoConfInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MontarListaTransporteSimulacoesConf(empresa As Integer, obraOrigem As String)
        Dim gerSimulacao As New GerSimulacao

        Try
            ' Same empty-string rule as the simulation load.
            If _cotacoesPedidos <> "" Then
                _listaTransporteConf = gerSimulacao.ConsultarTransportesCotacaoConfPorCotacoes(empresa, obraOrigem, _cotacoesPedidos).GetToList(Of TransporteConfInfo)()
            Else
                _listaTransporteConf = New List(Of TransporteConfInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds _listaTranspSI from the transport links of the listed quotations. It keeps only
    ''' links that have no planning entry in _listaPlanTransfCusto with the same quotation, planning
    ''' input and value.
    ''' </summary>
    Private Sub MontarListaVinculosTransporteCot(empresa As Integer, obraOrigem As String)
        Dim gerSimulacao As New GerSimulacao
        Dim cot As List(Of String)
        Dim listaVinculosTransp As New List(Of TranspSiInfo)

        Try
            If _cotacoesPedidos <> "" Then

                ' One query fetches links for every quotation; the loop below then groups them by
                ' quotation.
                listaVinculosTransp = gerSimulacao.ConsultarVinculosTransportesCotacaoConfPorCotacoes(empresa, obraOrigem, _cotacoesPedidos).GetToList(Of TranspSiInfo)()

                cot = Split(_cotacoesPedidos, ",").ToList
                ' Distinct matters because _cotacoesPedidos can repeat a quotation; "12,15,12"
                ' becomes {"12","15"}, so each quotation's links are added once.
                cot = cot.Distinct.ToList

                ' A fresh list, so links from an earlier call do not remain.
                _listaTranspSI = New List(Of TranspSiInfo)
                For Each i In cot
                    ' Compares the link's quotation with the text split from _cotacoesPedidos.
                    For Each v In listaVinculosTransp.Where(Function(x) x.Numcot_TransSi = i).ToList
                        ' And evaluates all three tests. For example, a link for quotation 12,
                        ' input A, value 100 is dropped if the plan has an entry with Cotacao 12,
                        ' InsumoPlanejamento A and Valor 100.
                        If _listaPlanTransfCusto.Where(Function(x) x.Cotacao = v.Numcot_TransSi And x.InsumoPlanejamento = v.InsPl_TransSi And x.Valor = v.Valor_TransSi).Count = 0 Then
                            ' Copies the link into a new object, replacing null contract service
                            ' and contract item numbers with 0.
                            _listaTranspSI.Add(New TranspSiInfo With {
                                               .Empresa_TransSi = v.Empresa_TransSi,
                                               .Numcot_TransSi = v.Numcot_TransSi,
                                               .CodIns_TransSi = v.CodIns_TransSi,
                                               .CondPag_TransSi = v.CondPag_TransSi,
                                               .CodForn_TransSi = v.CodForn_TransSi,
                                               .CapIns_TransSi = v.CapIns_TransSi,
                                               .Obra_TransSi = v.Obra_TransSi,
                                               .Item_TransSi = v.Item_TransSi,
                                               .Serv_TransSi = v.Serv_TransSi,
                                               .Prod_TransSi = v.Prod_TransSi,
                                               .Contrato_TransSi = v.Contrato_TransSi,
                                               .Mes_TransSi = v.Mes_TransSi,
                                               .InsPl_TransSi = v.InsPl_TransSi,
                                               .Valor_TransSi = v.Valor_TransSi,
                                               .Num_TransSi = v.Num_TransSi,
                                               .NumContServico_TransSi = If(v.IsColumnNull("NumContServico_TransSi"), 0, v.NumContServico_TransSi),
                                               .ItemItensContrato_TransSi = If(Not v.IsColumnNull("ItemItensContrato_TransSi"), v.ItemItensContrato_TransSi, 0)
                                               })
                        Else
                            Continue For
                        End If
                    Next
                Next
            Else
                ' With no quotations, no query runs and the field becomes empty.
                _listaTranspSI = New List(Of TranspSiInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region

#End Region

End Class
