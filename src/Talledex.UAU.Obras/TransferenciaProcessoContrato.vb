' Moves the contract cost links of one planning product from an origin obra and planning keys to
' their destination keys. MontarListaContratos loads the contracts tied to the origin planning
' keys, along with their planning, measurement, item, advance, process and order links, into the
' instance lists. ValidarListasContratosTransferenciaCusto then drops every contract whose links
' are not all covered by the origin-to-destination map. It also removes that contract's processes,
' requisitions and orders from the caller's lists. ProcessarTransferenciaContratos turns the
' remaining links into one SQL batch that rewrites them under the destination keys and deletes the
' origin rows. The "TransferidosDestino" lists remember destination keys already written, so a
' repeated key becomes an UPDATE that adds values.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Comp
Imports System.Text
Imports Talledex.UAU.DAL
''' <summary>
''' ComClass exposes the class to COM callers. The parameterless constructor that COM needs leaves
''' the planning keys and the origin-to-destination map as Nothing.
''' </summary>
<ComClass()>
Public Class TransferenciaProcessoContrato

    ''' <summary>
    ''' Contracts found for the origin planning keys. Their Cod_cont values, joined with commas, are
    ''' the filter for every other query in MontarListaContratos.
    ''' </summary>
    Private _listaContratosTransf As New List(Of ContratosInfo)
    ''' <summary>
    ''' Links between contracts and planning product/contract/item/service/insumo. Validation prunes
    ''' whole contracts from it, and ProcessarTransferenciaContratos groups what remains by
    ''' contract; an empty list means there is nothing to write.
    ''' </summary>
    Private _listaContratoPl As New List(Of ContratoPlInfo)
    ''' <summary>
    ''' Measurement amounts per contract and planning key. ValidarVinculosContratos prunes them
    ''' together with _listaContratoPl, and MontarInsertMedicaoPL reads them.
    ''' </summary>
    Private _listaMedicaoPL As New List(Of MedicaoPLInfo)
    ''' <summary>
    ''' These source lists stay Nothing until MontarListaContratos fills them or InitializeLists
    ''' resets them. When no contract is found, MontarListaContratos exits before assigning them.
    ''' </summary>
    Private _listaItensContSi As List(Of ItensContSiInfo)
    Private _listaAdiantamentoContrato As List(Of AdiantamentoContratoInfo)
    Private _listaAdContSiContrato As List(Of AdContSiInfo)
    Private _listaAdContSiMedContrato As List(Of AdContSiMedInfo)
    Private _listaMedicoesContrato As List(Of MedicoesInfo)
    Private _listaProcessosPagamentoMedTransf As List(Of Dados_ProcInfo)
    Private _listaItemPedSiProcessosCotacao As List(Of ItemPedSIInfo)
    Private _listaItensCotTempContrato As List(Of ItensCot_tempInfo)
    Private _listaItensCotServTempContrato As List(Of ItensCotServ_tempInfo)
    ''' <summary>
    ''' Holds one comma list at a time: first the measurement payment processes, then it is
    ''' overwritten with the advance processes before the second link query.
    ''' </summary>
    Private _processosPagamentoListados As String
    Private _contratosListados As String
    ''' <summary>
    ''' Item links of the advance processes. ValidarVinculosProcAdiantamentoContrato checks them
    ''' against the map, one distinct planning key at a time.
    ''' </summary>
    Private _listaItemProcSiProcAdiant As List(Of ItemProcSIInfo)
    Private _listaPedidosContrato As List(Of PedidosInfo)
    Private _listaItemProcSIProcessos As List(Of ItemProcSIInfo)
    ''' <summary>
    ''' Passed unchanged to ConsultarContratosPorPlanejamento as the planning-key filter for the
    ''' contract search.
    ''' </summary>
    Public _chavesPlanejamentoOrig As String
    ''' <summary>
    ''' The destination-key trackers start empty with the instance and are only ever added to.
    ''' Within one instance, once a destination key is recorded, every later row with the same key
    ''' produces an UPDATE that adds its value instead of an INSERT.
    ''' </summary>
    Private _listaContratoPlTransferidosDestino As New List(Of ContratoPlInfo)
    Private _listaMedicaoPLTransferidosDestino As New List(Of MedicaoPLInfo)
    Private _listaItensContSiTransferidosDestino As New List(Of ItensContSiInfo)
    Private _listaAdContSiContratoTransferidosDestino As New List(Of AdContSiInfo)
    Private _listaAdContSiMedContratoTransferidosDestino As New List(Of AdContSiMedInfo)
    ''' <summary>
    ''' Insumo-month rows of the destination obra. Validation rejects a contract whose destination
    ''' insumo appears here with Tpagto_insm other than 1.
    ''' </summary>
    Private _listaInsumoMesDestino As List(Of InsumoMesDestino)
    ''' <summary>
    ''' Origin-to-destination map of planning keys. Empresa, ObraOrigem, ObraDestino and
    ''' ProdutoOrigem for the contract updates, deletions and result message are read only from its
    ''' first entry.
    ''' </summary>
    Private _listaPlanTransfCusto As List(Of PlanejamentoOrigemDestino)
    ''' <summary>
    ''' Maps an origin process number to its new number. Only advances, AdContSi rows and deletions
    ''' whose process is a key here are moved; an empty map skips the AdContSi and AdContSiMed
    ''' deletes.
    ''' </summary>
    Private _deParaProcessos As New Dictionary(Of Integer, Integer)
    Private gerContratos As New GerContratos
    Private cmd As New SqlClientEntity
    ''' <summary>
    ''' A new instance is created at the start of each ProcessarTransferenciaContratos call.
    ''' </summary>
    Private cmdSQL As ComandosSQLNoQuery
    Private dataSetConverter As New DataSetConverter

#Region "Propriedades"

    ''' <summary>
    ''' Must be set before ProcessarTransferenciaContratos. MontarUpdateAdiantamentoContrato,
    ''' MontarInsertAdContSI and MontarDeleteContratos all read it while building the script.
    ''' </summary>
    Public WriteOnly Property DeParaProcessos As Dictionary(Of Integer, Integer)
        Set(value As Dictionary(Of Integer, Integer))
            _deParaProcessos = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before ValidarListasContratosTransferenciaCusto, whose insumo filter calls Any
    ''' on this list for each contract.
    ''' </summary>
    Public WriteOnly Property ListaInsumoMesDestino As List(Of InsumoMesDestino)
        Set(value As List(Of InsumoMesDestino))
            _listaInsumoMesDestino = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing this list changes which contracts the validation loop visits. The setter leaves
    ''' the other link lists untouched.
    ''' </summary>
    Public Property ListaContratosTransf As List(Of ContratosInfo)
        Get
            Return _listaContratosTransf
        End Get
        Set(value As List(Of ContratosInfo))
            _listaContratosTransf = value
        End Set
    End Property

    Public Property ListaContratPL As List(Of ContratoPlInfo)
        Get
            Return _listaContratoPl
        End Get
        Set(value As List(Of ContratoPlInfo))
            _listaContratoPl = value
        End Set
    End Property

    Public Property ListaMedicaoPL As List(Of MedicaoPLInfo)
        Get
            Return _listaMedicaoPL
        End Get
        Set(value As List(Of MedicaoPLInfo))
            _listaMedicaoPL = value
        End Set
    End Property

    Public Property EventosAcoesValue As ObrasEventos

#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores the planning-key filter used by MontarListaContratos and the map that the validation
    ''' and script builders match against.
    ''' </summary>
    Public Sub New(chavesPlanejamentoOrig As String, listaPlanTransfCusto As List(Of PlanejamentoOrigemDestino))
        _chavesPlanejamentoOrig = chavesPlanejamentoOrig
        _listaPlanTransfCusto = listaPlanTransfCusto
    End Sub
#End Region

#Region "Método Monta Listas"

    ''' <summary>
    ''' Resets every source list to an empty list. It does not touch the destination-key trackers,
    ''' _deParaProcessos or the two comma-list strings.
    ''' </summary>
    Public Sub InitializeLists()
        Try
            _listaContratosTransf = New List(Of ContratosInfo)
            _listaContratoPl = New List(Of ContratoPlInfo)
            _listaMedicaoPL = New List(Of MedicaoPLInfo)
            _listaItensContSi = New List(Of ItensContSiInfo)
            _listaAdiantamentoContrato = New List(Of AdiantamentoContratoInfo)
            _listaAdContSiContrato = New List(Of AdContSiInfo)
            _listaAdContSiMedContrato = New List(Of AdContSiMedInfo)
            _listaMedicoesContrato = New List(Of MedicoesInfo)
            _listaProcessosPagamentoMedTransf = New List(Of Dados_ProcInfo)
            _listaItemPedSiProcessosCotacao = New List(Of ItemPedSIInfo)
            _listaItensCotTempContrato = New List(Of ItensCot_tempInfo)
            _listaItensCotServTempContrato = New List(Of ItensCotServ_tempInfo)
            _listaItemProcSiProcAdiant = New List(Of ItemProcSIInfo)
            _listaPedidosContrato = New List(Of PedidosInfo)
            _listaItemProcSIProcessos = New List(Of ItemProcSIInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads all source lists in a fixed order. The contract list must come first because its keys
    ''' filter every later query. The advance list must be loaded before its processes are joined.
    ''' Both order item lists must be loaded before MontarListaPedidosContrato merges their order
    ''' numbers.
    ''' </summary>
    Public Sub MontarListaContratos(empresa As Integer, obraOrigem As String)
        Try
            _listaContratosTransf = dataSetConverter.DataTableToList(Of ContratosInfo)(gerContratos.ConsultarContratosPorPlanejamento(empresa, obraOrigem, _chavesPlanejamentoOrig).GetDataTable(""))

            ' With no contracts, the call returns before any dependent query, and the remaining
            ' lists keep whatever they held before.
            If _listaContratosTransf.Count = 0 Then Exit Sub

            ' For example, contracts 12 and 15 give "12,15". The string is passed straight into
            ' the dependent queries.
            _contratosListados = String.Join(",", _listaContratosTransf.Select(Function(contrat) contrat.Cod_cont).ToArray)

            MontarListaContratoPLContratos(empresa, obraOrigem, _contratosListados)

            MontarListaMedicaoPLContratos(empresa, obraOrigem, _contratosListados)

            MontarListaVinculosContratos(empresa, obraOrigem, _contratosListados)

            MontarListaAdiantamentosContratos(empresa, obraOrigem, _contratosListados)

            MontarListaVinculosAdiantamentosPorContratos(empresa, obraOrigem, _contratosListados)

            MontarListaMedicoesPorAdiantamento(empresa, obraOrigem, _contratosListados)

            MontarListaMedicoesContratos(empresa, _contratosListados)

            _listaProcessosPagamentoMedTransf = gerContratos.ConsultarProcessosPagamentoPorPlanejamento(empresa, obraOrigem, _contratosListados).GetToList(Of Dados_ProcInfo)

            ' Process links are queried only when processes exist. The empty-string guard in the
            ' called method also covers an empty join.
            If Not _listaProcessosPagamentoMedTransf.Count = 0 Then
                _processosPagamentoListados = String.Join(",", (From dados In _listaProcessosPagamentoMedTransf
                                                                Select dados.Num_Proc).ToArray)

                MontarListaVinculosProcessosPagamentoMedicoes(empresa, obraOrigem, _processosPagamentoListados)
            End If

            ' Reuses _processosPagamentoListados, so the measurement process list built above no
            ' longer exists after this point.
            If Not _listaAdiantamentoContrato.Count = 0 Then
                _processosPagamentoListados = String.Join(",", (From dados In _listaAdiantamentoContrato
                                                                Select dados.NumProc_AdCont).ToArray)

                MontarListaVinculosProcessosPagamentoAdiantamento(empresa, obraOrigem, _processosPagamentoListados)
            End If
            ' These two queries must run before MontarListaPedidosContrato, which reads both
            ' result lists.
            MontarListaInsumosPedidosContrato(empresa, obraOrigem, _contratosListados)

            MontarListaServicosPedidosContrato(empresa, obraOrigem, _contratosListados)

            MontarListaPedidosContrato(empresa, obraOrigem)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' An empty process list yields an empty link list without querying, so later Where calls never
    ''' see Nothing.
    ''' </summary>
    Private Sub MontarListaVinculosProcessosPagamentoMedicoes(empresa As Integer, obraOrigem As String, processos As String)
        Try
            If processos = "" Then
                _listaItemProcSIProcessos = New List(Of ItemProcSIInfo)
                Exit Sub
            End If
            _listaItemProcSIProcessos = dataSetConverter.DataTableToList(Of ItemProcSIInfo)(gerContratos.ConsultarVinculosProcessosPagamento(empresa, obraOrigem, processos).GetDataTable(""))
        Catch
            Throw
        End Try
    End Sub

    Private Sub MontarListaVinculosProcessosPagamentoAdiantamento(empresa As Integer, obraOrigem As String, processos As String)
        Try
            If processos = "" Then
                _listaItemProcSiProcAdiant = New List(Of ItemProcSIInfo)
                Exit Sub
            End If

            _listaItemProcSiProcAdiant = dataSetConverter.DataTableToList(Of ItemProcSIInfo)(gerContratos.ConsultarVinculosProcessosPagamento(empresa, obraOrigem, processos).GetDataTable(""))

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other link queries, this one filters by company and contracts only, without the
    ''' origin obra.
    ''' </summary>
    Private Sub MontarListaMedicoesContratos(empresa As Integer, contratos As String)
        Try
            _listaMedicoesContrato = gerContratos.ConsultarMedicoesContratos(empresa, contratos).GetToList(Of MedicoesInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub MontarListaMedicoesPorAdiantamento(empresa As Integer, obraOrigem As String, contratos As String)
        Try
            _listaAdContSiMedContrato = gerContratos.ConsultarVinculosAdiantamentosMedicaoPorContratos(empresa, obraOrigem, contratos).GetToList(Of AdContSiMedInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub MontarListaVinculosAdiantamentosPorContratos(empresa As Integer, obraOrigem As String, contratos As String)
        Try
            _listaAdContSiContrato = gerContratos.ConsultarVinculosAdiantamentosPorContratos(empresa, obraOrigem, contratos).GetToList(Of AdContSiInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub MontarListaAdiantamentosContratos(empresa As Integer, obraOrigem As String, contratos As String)
        Try
            _listaAdiantamentoContrato = gerContratos.ConsultarAdiantamentosPorContratos(empresa, obraOrigem, contratos).GetToList(Of AdiantamentoContratoInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub MontarListaVinculosContratos(empresa As Integer, obraOrigem As String, contratos As String)
        Try
            _listaItensContSi = gerContratos.ConsultarVinculosPorContratos(empresa, obraOrigem, contratos).GetToList(Of ItensContSiInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub MontarListaContratoPLContratos(empresa As Integer, obraOrigem As String, contratos As String)
        Try
            _listaContratoPl = gerContratos.ConsultarContratoPLPorContratos(empresa, obraOrigem, contratos).GetToList(Of ContratoPlInfo)
        Catch
            Throw
        End Try
    End Sub


    Private Sub MontarListaMedicaoPLContratos(empresa As Integer, obraOrigem As String, contratos As String)
        Try
            _listaMedicaoPL = gerContratos.ConsultarMedicaoPLPorContratos(empresa, obraOrigem, contratos).GetToList(Of MedicaoPLInfo)
        Catch
            Throw
        End Try
    End Sub

    Private Sub MontarListaInsumosPedidosContrato(empresa As Integer, obraOrigem As String, contratos As String)
        Dim gerItensPedidos As New GerItensPedidos
        Try
            _listaItensCotTempContrato = gerItensPedidos.ConsultarInsumosPedidosContratoPorContratos(empresa, obraOrigem, contratos).GetToList(Of ItensCot_tempInfo)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Uses a local converter that shadows the class field; the result is the same
    ''' DataTable-to-list conversion.
    ''' </summary>
    Private Sub MontarListaServicosPedidosContrato(empresa As Integer, obraOrigem As String, contratos As String)
        Dim gerItensPedidos As New GerItensPedidos
        Dim dataSetConverter As New DataSetConverter
        Try
            _listaItensCotServTempContrato = dataSetConverter.DataTableToList(Of ItensCotServ_tempInfo)(gerItensPedidos.ConsultarServicosPedidosContratoPorContratos(empresa, obraOrigem, contratos).GetDataTable(""))
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Joins service order numbers and insumo order numbers into one list. For example, services
    ''' "9" and insumos "7,8" give "9,7,8". The comma is added only when the service part is
    ''' non-empty, and duplicates are kept. When both are empty, an empty list is assigned without a
    ''' query.
    ''' </summary>
    Private Sub MontarListaPedidosContrato(empresa As Integer, obraOrigem As String)
        Dim gerPedidos As New GerPedidos
        Try
            Dim pedidosInsumos = String.Join(",", _listaItensCotTempContrato.Select(Function(y) y.NumPedido_temp).ToArray)
            Dim pedidosServico = String.Join(",", _listaItensCotServTempContrato.Select(Function(y) y.NumPedido_ServTemp).ToArray)

            If Not pedidosInsumos = "" Then
                pedidosServico = pedidosServico & If(Not pedidosServico = "", ",", "") & pedidosInsumos
            End If

            If Not pedidosServico = "" Then
                _listaPedidosContrato = gerPedidos.ConsultarPedidosPorPedidos(empresa, obraOrigem, pedidosServico).GetToList(Of PedidosInfo)
            Else
                _listaPedidosContrato = New List(Of PedidosInfo)
            End If

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends one DadosInsumoPL per loaded measurement row to the caller's list, copying company,
    ''' obra, product, contract, item, service, insumo and month. The caller owns the list, and
    ''' existing entries are kept.
    ''' </summary>
    Public Sub AdicionarVinculosTransfMedicaoPL(listaInsumosPlanOrigemTransf As List(Of DadosInsumoPL))
        Try
            If _listaMedicaoPL.Count = 0 Then Exit Sub

            For Each info In _listaMedicaoPL
                listaInsumosPlanOrigemTransf.Add(New DadosInsumoPL With {
                    .Empresa = info.Empresa_medpl,
                    .Obra = info.Obra_medpl,
                    .Produto = info.Produto_medpl,
                    .Contrato = info.Contrato_medpl,
                    .Item = info.Item_medpl,
                    .Servico = info.Serv_medpl,
                    .Insumo = info.Ins_medpl,
                    .Mes = info.Mes_medpl
                })
            Next
        Catch
            Throw
        End Try
    End Sub

#End Region

#Region "Método Valida Listas"

#Region "Valida Listas de Contratos para Transferência de Custo"

    ''' <summary>
    ''' Checks every loaded contract in three steps: all of its ContratoPl links are mapped, all of
    ''' its advance-process links are mapped, and its destination insumos are of measurement type. A
    ''' failed contract loses its rows in _listaContratoPl, and its processes, requisitions and
    ''' orders are removed from the caller's lists. Messages from all contracts are gathered in one
    ''' builder, and passed contracts remain ready for ProcessarTransferenciaContratos.
    ''' </summary>
    Public Function ValidarListasContratosTransferenciaCusto(listaProcessosTransf As List(Of Dados_ProcInfo), listaVinculosProcTransf As List(Of ItemProcSIInfo), listaAdiantContrato As List(Of AdiantamentoContratoInfo), listaPedidosTransf As List(Of PedidosInfo), listaItensPedidosTransf As List(Of ItensCot_tempInfo), listaRequisicoes As List(Of RequisicaoCompraInfo), listaItensrequisicaoTransf As List(Of ItensCot_tempInfo), listaItensPedidosServTransf As List(Of ItensCotServ_tempInfo)) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim builder As New StringBuilder
        Dim listaPlanFiltrada As List(Of PlanejamentoOrigemDestino)
        Dim processos As String = ""
        Dim pedidos As String = ""
        Dim requisicoes As String = ""

        Try

            ' With no contracts, the link list is emptied so that ProcessarTransferenciaContratos
            ' returns early, and success is reported.
            If _listaContratosTransf.Count = 0 Then
                Me._listaContratoPl = New List(Of ContratoPlInfo)
                objResultado.Sucesso = True
                Return objResultado
            End If

            For Each contrat In _listaContratosTransf
                'PODE OCORRER DO NÃO TRANSFERIR TODOS OS VÍNCULOS DO CONTRATO 
                objResultado = ValidarVinculosContratos(contrat.Cod_cont)
                ' ValidarVinculosContratos adds a message only when it fails.
                If Not objResultado.Mensagem = "" Then
                    builder.AppendLine(objResultado.Mensagem)
                    builder.AppendLine(" ")
                End If

                ' The advance check runs only when the first check passed, because a failure there
                ' has already removed the contract's ContratoPl rows.
                If objResultado.Sucesso Then
                    'POSSUI ADIANTAMENTO - TODOS DEVEM SER INFORMADOS PARA TRANSFERÊNCIA
                    objResultado = ValidarVinculosProcAdiantamentoContrato(contrat.Cod_cont)
                    If Not objResultado.Mensagem = "" Then
                        builder.AppendLine(objResultado.Mensagem)
                        builder.AppendLine(" ")
                    End If
                End If

                ' Only the text is cleared. Sucesso from the checks above is kept and decides
                ' whether the contract's processes, requisitions and orders are removed.
                objResultado.LimparMensagem()

                'PODE OCORRER DE A OBRA DE ORIGEM NÃO POSSUIR TODOS OS INSUMOS QUE POSSUEM VÍNCULOS COM CONTRATOS 
                listaPlanFiltrada = _listaPlanTransfCusto.FindAll(Function(transf) Me._listaContratoPl.Any(Function(vinc) vinc.Empresa_ContPl = transf.Empresa And
                                                                                                               vinc.Obra_ContPl = transf.ObraOrigem And
                                                                                                               vinc.CodCont_ContPl = contrat.Cod_cont And
                                                                                                               vinc.Ins_ContPl = transf.InsumoOrigem)) _
                                            .FindAll(Function(y) _listaInsumoMesDestino.Any(Function(w) w.Empresa_insm = y.Empresa And
                                        w.Obra_insm = y.ObraDestino And
                                        w.CodIns_insm = y.InsumoDestino And
                                        Not w.Tpagto_insm = 1))

                ' The filter keeps map entries whose origin insumo is still linked to this
                ' contract in _listaContratoPl and whose destination insumo has a destination
                ' insumo-month row with Tpagto_insm not equal to 1. For a contract already
                ' rejected above, its links are gone, so this list comes out empty.
                If Not listaPlanFiltrada.Count = 0 Then
                    objResultado.Sucesso = False
                    objResultado.AddMensagem(String.Format("A transferência de custo do contrato {0} não foi realizada.", contrat.Cod_cont))
                    objResultado.AddMensagem("Os códigos de insumos da obra de destino não podem ser atualizados para vínculos de contrato, pois o tipo de utilização destes não está configurado como 1 - Medição")
                    objResultado.AddMensagem(" ")
                    ' Keeps each destination insumo once for the message. For example, entries
                    ' with destinations A, A and B print "A,B".
                    listaPlanFiltrada = listaPlanFiltrada.GroupBy(Function(x) x.InsumoDestino).Select(Function(y) New PlanejamentoOrigemDestino With {.InsumoDestino = y.Key}).ToList
                    objResultado.AddMensagem(String.Format("Insumos de destino: {0}", String.Join(",", listaPlanFiltrada.Select(Function(x) x.InsumoDestino).ToArray)))
                    builder.AppendLine(objResultado.Mensagem)
                    builder.AppendLine(" ")
                    objResultado.LimparMensagem()
                    ' Removes the contract's links so ProcessarTransferenciaContratos writes
                    ' nothing for it. Its MedicaoPL rows remain but are only read through those
                    ' links.
                    _listaContratoPl.RemoveAll(Function(x) x.CodCont_ContPl = contrat.Cod_cont)
                End If

                'CASO OCORRA NÃO TRANSFERIR TODOS OS 3 CÓDIGOS 
                If Not objResultado.Sucesso Then
                    ' Each helper removes entries from the caller's lists and returns the numbers
                    ' it removed, so the caller will not transfer costs tied to a rejected
                    ' contract.
                    processos = Me.RemoverProcessosContrato(contrat.Cod_cont, listaProcessosTransf, listaVinculosProcTransf, listaAdiantContrato)

                    requisicoes = Me.RemoverRequisicoesContrato(contrat.Cod_cont, listaRequisicoes, listaItensrequisicaoTransf)

                    pedidos = Me.RemoverPedidosContrato(contrat.Cod_cont, listaPedidosTransf, listaItensPedidosTransf, listaItensPedidosServTransf)

                    ' The extra note is added only when at least one linked process, requisition
                    ' or order was actually removed.
                    If Not processos = "" Or Not requisicoes = "" Or Not pedidos = "" Then
                        objResultado.AddMensagem("Também não serão transferidos os custos dos processos, requisições de compra e pedidos vinculados ao contrato.")
                        If Not processos = "" Then objResultado.AddMensagem(String.Format("Processos de pagamento vinculados ao contrato: {0}", processos))
                        If Not requisicoes = "" Then objResultado.AddMensagem(String.Format("Requisições de compra vinculadas ao contrato: {0}", requisicoes))
                        If Not pedidos = "" Then objResultado.AddMensagem(String.Format("Pedidos de compra vinculados ao contrato: {0}", pedidos))
                        builder.AppendLine(objResultado.Mensagem)
                        builder.AppendLine(" ")
                    End If

                    objResultado.LimparMensagem()
                End If

            Next

            ' Sucesso ends True only when no contract wrote a message. Contracts that passed keep
            ' their links either way.
            objResultado.Mensagem = builder.ToString
            objResultado.Sucesso = objResultado.Mensagem.Trim = ""

            Return objResultado

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loops over a copy so that entries can be removed from listaProcessosTransf during the loop.
    ''' A process counts as this contract's when its Contrato_Proc column matches. When Dbl of that
    ''' column gives 0, the process is looked up as an advance of this contract. For example,
    ''' process 40 with no Contrato_Proc and advance row (40, contract 12) is removed, along with
    ''' its item links, when contract 12 fails.
    ''' </summary>
    Private Function RemoverProcessosContrato(contrato As Integer, listaProcessosTransf As List(Of Dados_ProcInfo), listaVinculosProcTransf As List(Of ItemProcSIInfo), listaAdiantContrato As List(Of AdiantamentoContratoInfo)) As String
        Dim processosNaoTransf As String = ""
        Dim contratoProc As String = ""
        Dim listaProcAux As List(Of Dados_ProcInfo)

        Try
            listaProcAux = listaProcessosTransf.ToList

            For Each info In listaProcAux
                contratoProc = listaProcessosTransf.Where(Function(x) x.Num_Proc = info.Num_Proc).Select(Function(x) x.GetValueColumn("Contrato_Proc") & "").FirstOrDefault

                'SE PROCESSO DE ADIANTAMENTO DE CONTRATO - DEVE VERIFICAR SE CONTRATO É O CONTRATO DA TRANSFERÊNCIA
                If Dbl(contratoProc) = 0 Then
                    contratoProc = listaAdiantContrato.Where(Function(x) x.NumProc_AdCont = info.Num_Proc And
                                                                         x.Contrato_AdCont = contrato).Select(Function(x) x.Contrato_AdCont).FirstOrDefault
                End If

                If Dbl(contratoProc) = contrato Then
                    listaProcessosTransf.Remove(info)
                    listaVinculosProcTransf.RemoveAll(Function(x) x.NumProc_itsi = info.Num_Proc)
                    processosNaoTransf = processosNaoTransf & If(Not processosNaoTransf = "", ", ", "") & info.Num_Proc
                End If
            Next

            Return processosNaoTransf
        Catch
            Throw
        End Try

    End Function


    ''' <summary>
    ''' An order is removed when its first insumo item that carries a service contract number points
    ''' to this contract. Otherwise, it is removed when its first service item that carries a
    ''' contract points to this contract. The returned text lists the removed orders, separated by
    ''' ", ".
    ''' </summary>
    Private Function RemoverPedidosContrato(contrato As Integer, listaPedidos As List(Of PedidosInfo), listaItensPed As List(Of ItensCot_tempInfo), listaItensServPed As List(Of ItensCotServ_tempInfo)) As String
        Dim pedidosNaoTransf As String = ""
        Dim listaPedIAux As List(Of PedidosInfo)

        Try
            listaPedIAux = listaPedidos.ToList
            For Each info In listaPedIAux
                'ITENS
                If listaItensPed.Where(Function(x) x.GetValueColumn("NumContServico_temp") & "" <> "" And
                                           x.NumPedido_temp = info.Cod_ped).Select(Function(y) y.NumContServico_temp).FirstOrDefault = contrato Then
                    listaPedidos.Remove(info)
                    pedidosNaoTransf = pedidosNaoTransf & If(Not pedidosNaoTransf = "", ", ", "") & info.Cod_ped
                Else
                    'SERVIÇOS
                    If listaItensServPed.Where(Function(x) x.GetValueColumn("Contrato_ServTemp") & "" <> "" And
                                           x.NumPedido_ServTemp = info.Cod_ped).Select(Function(y) y.Contrato_ServTemp).FirstOrDefault = contrato Then
                        listaPedidos.Remove(info)
                        pedidosNaoTransf = pedidosNaoTransf & If(Not pedidosNaoTransf = "", ", ", "") & info.Cod_ped
                    End If

                End If

            Next
            Return pedidosNaoTransf
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A requisition is matched through its NumPed_ReqComp against the order number of the
    ''' requisition items, using the first item that carries a service contract. The text lists the
    ''' removed Num_ReqComp values.
    ''' </summary>
    Private Function RemoverRequisicoesContrato(contrato As Integer, listaRequisicoes As List(Of RequisicaoCompraInfo), listaItensReq As List(Of ItensCot_tempInfo)) As String
        Dim requisicoesNaoTransf As String = ""
        Dim listaReqAux As List(Of RequisicaoCompraInfo)

        Try
            listaReqAux = listaRequisicoes.ToList

            For Each info In listaReqAux
                If listaItensReq.Where(Function(x) x.GetValueColumn("NumContServico_temp") & "" <> "" And
                                           x.NumPedido_temp = info.NumPed_ReqComp).Select(Function(y) y.NumContServico_temp).FirstOrDefault = contrato Then

                    listaRequisicoes.Remove(info)
                    requisicoesNaoTransf = requisicoesNaoTransf & If(Not requisicoesNaoTransf = "", ", ", "") & info.Num_ReqComp
                End If

            Next
            Return requisicoesNaoTransf
        Catch
            Throw
        End Try

    End Function


#Region "Valida Vinculos Contratos"
    ''' <summary>
    ''' All-or-nothing check: every ContratoPl link of the contract must have a map entry with the
    ''' same origin product, contract, item, service and insumo, with service and insumo compared
    ''' case-insensitively. If any link is missing, the contract fails, and both its ContratoPl and
    ''' MedicaoPL rows are removed, so no partial transfer can be written.
    ''' </summary>
    Private Function ValidarVinculosContratos(contrato As Integer) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim msg As String
        Dim vinculosPossui As String = ""
        Dim vinculosNaoPossui As String = ""
        Dim listaAux As List(Of ContratoPlInfo)
        Try
            objResultado.Sucesso = True
            ' Works on a copy because the same list may be pruned at the end of this method.
            listaAux = _listaContratoPl.Where(Function(x) x.CodCont_ContPl = contrato).ToList

            For Each info In listaAux
                'PODE OCORRER DO NÃO TRANSFERIR TODOS OS VÍNCULOS DO CONTRATO         
                msg = "Empresa: " & info.Empresa_ContPl & vbCrLf &
                        "Obra origem: " & info.Obra_ContPl & vbCrLf &
                        "Produto origem: " & info.Produto_ContPl & vbCrLf &
                        "Contrato origem: " & info.Contrato_ContPl & vbCrLf &
                        "Item origem: " & info.Item_ContPl & vbCrLf &
                        "Serviço origem: " & info.Serv_ContPl & vbCrLf &
                        "Insumo PL origem: " & info.Ins_ContPl & vbCrLf & vbCrLf

                If _listaPlanTransfCusto.Where(Function(x) x.ProdutoOrigem = info.Produto_ContPl And
                                                    x.ContratoOrigem = info.Contrato_ContPl And
                                                    x.ServicoOrigem.ToUpper = info.Serv_ContPl.ToUpper And
                                                    x.ItemOrigem = info.Item_ContPl And
                                                    x.InsumoOrigem.ToUpper = info.Ins_ContPl.ToUpper).Count = 0 Then
                    vinculosNaoPossui = vinculosNaoPossui & msg
                Else
                    vinculosPossui = vinculosPossui & msg
                End If
            Next

            ' The mapped links are listed only as context for a failure, so a full match produces
            ' no message.
            If Not vinculosNaoPossui = "" Then
                objResultado.Sucesso = False
                objResultado.AddMensagem(String.Format("A transferência de custo do contrato {0} não foi realizada, pois foi informado apenas alguns dos seus vínculos para transferência, e a transferência deve ser feita total.", contrato))
                objResultado.AddMensagem("Vínculos que não foram informados para transferência: ")
                objResultado.AddMensagem(vinculosNaoPossui)
                If Not vinculosPossui = "" Then
                    objResultado.AddMensagem(" ")
                    objResultado.AddMensagem("Vínculos que foram informados para transferência: ")
                    objResultado.AddMensagem(vinculosPossui)
                End If
                _listaContratoPl.RemoveAll(Function(x) x.CodCont_ContPl = contrato)
                _listaMedicaoPL.RemoveAll(Function(x) x.CodCont_medpl = contrato)
            End If
            Return objResultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the item links of every advance process of the contract against the map, in the same
    ''' way as ValidarVinculosContratos. listaItensProc keeps each
    ''' product/contract/item/service/insumo combination once, so a key shared by several processes
    ''' is reported once. On failure, only the ContratoPl rows are removed.
    ''' </summary>
    Private Function ValidarVinculosProcAdiantamentoContrato(contrato As Integer) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim msg As String
        Dim vinculosPossui As String = ""
        Dim vinculosNaoPossui As String = ""
        Dim listaItensProc As New List(Of ItemProcSIInfo)
        Try
            objResultado.Sucesso = True

            For Each infoAdiantamento In _listaAdiantamentoContrato.Where(Function(x) x.Contrato_AdCont = contrato).ToList
                For Each infoVinc In _listaItemProcSiProcAdiant.Where(Function(x) x.NumProc_itsi = infoAdiantamento.NumProc_AdCont).ToList
                    ' FindIndex returns -1 when the combination has not been seen yet, and only
                    ' then is the link checked and recorded.
                    If listaItensProc.FindIndex(Function(x) x.Prod_itsi = infoVinc.Prod_itsi And
                                                            x.Contrato_itsi = infoVinc.Contrato_itsi And
                                                            x.Item_itsi = infoVinc.Item_itsi And
                                                            x.Comp_itsi = infoVinc.Comp_itsi And
                                                            x.InsumoPL_itsi = infoVinc.InsumoPL_itsi) = -1 Then

                        'PODE OCORRER DO NÃO TRANSFERIR TODOS OS VÍNCULOS DO CONTRATO         
                        msg = "Empresa: " & infoVinc.Empresa_itsi & vbCrLf &
                                "Obra origem: " & infoVinc.Obra_itsi & vbCrLf &
                                "Processo adiantamento: " & infoVinc.NumProc_itsi & vbCrLf &
                                "Produto origem: " & infoVinc.Prod_itsi & vbCrLf &
                                "Contrato origem: " & infoVinc.Contrato_itsi & vbCrLf &
                                "Item origem: " & infoVinc.Item_itsi & vbCrLf &
                                "Serviço origem: " & infoVinc.Comp_itsi & vbCrLf &
                                "Insumo PL origem: " & infoVinc.InsumoPL_itsi & vbCrLf & vbCrLf


                        'NÃO VALIDA ELEMENTO FIXO POIS TODOS OS PROCESSOS DE ADIANTAMENTO FORAM VALIDADOS AO GERAR A PLANILHA
                        'E NÃO PODERÁ OCORRER DE "DEPOIS" FOREM ADICIONADOS NOVOS VÍNCULOS QUE NÃO FORAM GERADOS PARA DE/PARA
                        If _listaPlanTransfCusto.Where(Function(x) x.ProdutoOrigem = infoVinc.Prod_itsi And
                                                    x.ContratoOrigem = infoVinc.Contrato_itsi And
                                                    x.ServicoOrigem.ToUpper = infoVinc.Comp_itsi.ToUpper And
                                                    x.ItemOrigem = infoVinc.Item_itsi And
                                                    x.InsumoOrigem.ToUpper = infoVinc.InsumoPL_itsi.ToUpper).Count = 0 Then
                            vinculosNaoPossui = vinculosNaoPossui & msg
                        Else
                            vinculosPossui = vinculosPossui & msg
                        End If

                        ' Recorded whether mapped or not, so a repeat of the same key under
                        ' another process is skipped.
                        listaItensProc.Add(infoVinc)
                    End If
                Next
            Next

            If Not vinculosNaoPossui = "" Then
                objResultado.Sucesso = False
                objResultado.AddMensagem(String.Format("A transferência de custo do contrato {0} não foi realizada, pois possui processos de adiantamento de contrato, onde apenas alguns dos seus vínculos foram informados para transferência.", contrato))
                objResultado.AddMensagem("Vínculos que não foram informados para transferência: ")
                objResultado.AddMensagem(vinculosNaoPossui)
                If Not vinculosPossui = "" Then
                    objResultado.AddMensagem(" ")
                    objResultado.AddMensagem("Vínculos que foram informados para transferência: ")
                    objResultado.AddMensagem(vinculosPossui)
                End If
                _listaContratoPl.RemoveAll(Function(x) x.CodCont_ContPl = contrato)
            End If
            Return objResultado
        Catch
            Throw
        End Try
    End Function


#End Region
#End Region

#Region "Valida Processos de Pagamento de Medições"


    ''' <summary>
    ''' Runs the order-link check only when there are order links and returns its message. Sucesso
    ''' comes from the inner call, and only the text is reassigned.
    ''' </summary>
    Private Function ValidarListasTransferenciaProcessosPagamento() As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim vinculosPossui As String = ""

        Try

            If Not _listaItemPedSiProcessosCotacao.Count = 0 Then
                objResultado = ValidarVinculosContratos(_listaItemPedSiProcessosCotacao)
                If Not objResultado.Mensagem = "" Then
                    vinculosPossui = vinculosPossui & objResultado.Mensagem
                End If
            End If

            objResultado.Mensagem = vinculosPossui
            Return objResultado

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Groups order item links by order number and checks each link against the destination side of
    ''' the map, not the origin. Service and insumo are compared case-insensitively. A message is
    ''' written for an order when the unmatched text is non-empty, and Sucesso is True only if no
    ''' message was produced.
    ''' </summary>
    Private Function ValidarVinculosContratos(vinculos As List(Of ItemPedSIInfo)) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim msg As String
        Dim vinculosPossui As String = ""
        Dim vinculosNaoPossui As String = ""

        Try

            For Each cotacao In vinculos.GroupBy(Function(vinc) vinc.NumPedido_pedsi).ToList
                'PODE OCORRER DO NÃO TRANSFERIR TODOS OS VÍNCULOS DO CONTRATO  
                For Each info In cotacao.ToList
                    msg = "Empresa: " & info.Empresa_pedsi & vbCrLf &
                               "Obra origem: " & info.Obra_pedsi & vbCrLf &
                               "Produto origem: " & info.Produto_pedsi & vbCrLf &
                               "Contrato origem: " & info.Contrato_pedsi & vbCrLf &
                               "Item origem: " & info.Item_pedsi & vbCrLf &
                               "Serviço origem: " & info.Servico_pedsi & vbCrLf &
                               "Insumo PL origem: " & info.Insumo_pedsi & vbCrLf & vbCrLf

                    If _listaPlanTransfCusto.Where(Function(x) x.ProdutoDestino = info.Produto_pedsi And
                                                            x.ContratoDestino = info.Contrato_pedsi And
                                                            x.ServicoDestino.ToUpper = info.Servico_pedsi.ToUpper And
                                                            x.ItemDestino = info.Item_pedsi And
                                                            x.InsumoDestino.ToUpper = info.Insumo_pedsi.ToUpper).Count = 0 Then

                        vinculosNaoPossui = vinculosNaoPossui & msg
                    Else
                        vinculosPossui = vinculosPossui & msg
                    End If
                Next
                If Not vinculosNaoPossui = "" Then
                    objResultado.AddMensagem(String.Format("A transferência de custo do processo {0} não foi realizada, pois foi informado apenas alguns dos seus vínculos para transferência, e a transferência deve ser feita total.", cotacao.Key))
                    objResultado.AddMensagem("Vínculos que não foram informados para transferência: ")
                    objResultado.AddMensagem(vinculosNaoPossui)
                    If Not vinculosPossui = "" Then
                        objResultado.AddMensagem("")
                        objResultado.AddMensagem("Vínculos que foram informados para transferência: ")
                        objResultado.AddMensagem(vinculosPossui)
                    End If
                End If
            Next
            objResultado.Sucesso = objResultado.Mensagem.Trim = ""

            Return objResultado
        Catch
            Throw
        End Try
    End Function

#End Region
#End Region

#Region "Método de Monta Scripts Transfência de Custo"

    ''' <summary>
    ''' Builds one SQL batch from the links that survived validation, grouped by contract, and runs
    ''' it with a single call. Across obras, contract, history and advance rows move to the
    ''' destination obra, new planning links are inserted, and the origin links are deleted. Within
    ''' the same obra, only the planning links are deleted and re-inserted. Flags
    ''' VerificarVincContrato on matching entries of listaCompInsDest.
    ''' </summary>
    Public Function ProcessarTransferenciaContratos(usuario As String, listaCompInsDest As List(Of DadosCompIns), transfMesmaObra As Boolean) As ResultadoExecucao
        Dim objResultado As New ResultadoExecucao
        Dim listaContratos As List(Of IGrouping(Of Integer, ContratoPlInfo))

        ' Nothing survived validation or nothing was loaded, so no batch is built and no message
        ' is returned.
        If _listaContratoPl.Count = 0 Then
            objResultado.Sucesso = True
            Return objResultado
        End If

        listaContratos = _listaContratoPl.GroupBy(Function(vinc) vinc.CodCont_ContPl).ToList

        Dim builder As New StringBuilder
        Dim proc As New Dados_Proc
        Dim gerNumControl As New GerNumControl

        cmdSQL = New ComandosSQLNoQuery(100000)

        Try

            For Each contratos In listaContratos

                ' Inserts are queued before the delete. The delete is limited to the origin obra,
                ' so it does not reach the new rows in the destination obra.
                If Not transfMesmaObra Then
                    '========== ALTERAR DADOS DO CONTRATO PARA OBRA DE DESTINO =========================

                    cmdSQL.AdicionarComando(MontarUpdateObraContratos(_listaPlanTransfCusto.First.Empresa, contratos.Key, _listaPlanTransfCusto.First.ObraDestino))

                    cmdSQL.AdicionarComando(MontarUpdateObraContratosHist(_listaPlanTransfCusto.First.Empresa, contratos.Key, _listaPlanTransfCusto.First.ObraDestino))

                    cmdSQL.AdicionarComando(MontarUpdateAdiantamentoContrato(_listaPlanTransfCusto.First.Empresa, contratos.Key, _listaPlanTransfCusto.First.ObraDestino))

                    cmdSQL.AdicionarComando(MontarInsertContratoPL(contratos.ToList, listaCompInsDest))

                    '============== INFORMAÇÕES DE CONTRATO, MEDIÇÃO, VINCULOS DE CONTRATOS ===========================

                    cmdSQL.AdicionarComando(MontarInsertMedicaoPL(contratos.Key))

                    cmdSQL.AdicionarComando(MontarDeleteContratos(_listaPlanTransfCusto.First.Empresa, contratos.First.CodCont_ContPl, _listaPlanTransfCusto.First.ObraOrigem, _listaPlanTransfCusto.First.ProdutoOrigem))
                Else

                    ' In the same obra the delete goes first. Its filter on origin obra, origin
                    ' product and contract could otherwise also catch destination rows just
                    ' inserted with the same obra and product.
                    cmdSQL.AdicionarComando(MontarDeleteContratos(_listaPlanTransfCusto.First.Empresa, contratos.First.CodCont_ContPl, _listaPlanTransfCusto.First.ObraOrigem, _listaPlanTransfCusto.First.ProdutoOrigem))

                    cmdSQL.AdicionarComando(MontarInsertContratoPL(contratos.ToList, listaCompInsDest))

                    cmdSQL.AdicionarComando(MontarInsertMedicaoPL(contratos.Key))
                End If
            Next

            ' Every statement for every contract runs in this single call, after all script text
            ' has been built.
            cmdSQL.ExecutarComandos("Transferência de contratos", True, True)

            objResultado.Sucesso = True

            ' The message lists the contract keys that were scripted, for example "12,15".
            objResultado.Mensagem = RetornaMensagemContratosTransferidos(String.Join(",", listaContratos.Select(Function(x) x.Key).ToArray))

            Return objResultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when no contracts are given. Otherwise it names the company and the
    ''' origin and destination obras from the first map entry, cutting each obra description to its
    ''' first 100 characters.
    ''' </summary>
    Private Function RetornaMensagemContratosTransferidos(contratos As String) As String
        Dim mensagem As String = ""
        Dim gerObras As New GerObras
        Dim gerEmpresas As New GerEmpresas
        Try
            If Not contratos = "" Then
                mensagem = "A transferência de custo foi realizada para os seguintes contratos. " & vbCrLf &
                        "Empresa: " & _listaPlanTransfCusto.First().Empresa & " - " & gerEmpresas.ConsultarDescricaoEmpresa(_listaPlanTransfCusto.First().Empresa) & vbCrLf &
                        "Obra de origem / destino: " & _listaPlanTransfCusto.First().ObraOrigem & " - " & Mid(gerObras.ConsultarDescricaoObra(_listaPlanTransfCusto.First().Empresa, _listaPlanTransfCusto.First().ObraOrigem), 1, 100) &
                        " / " & _listaPlanTransfCusto.First().ObraDestino & " - " & Mid(gerObras.ConsultarDescricaoObra(_listaPlanTransfCusto.First().Empresa, _listaPlanTransfCusto.First().ObraDestino), 1, 100) & vbCrLf &
                        "Contratos: " & contratos & vbCrLf & vbCrLf
            End If
            Return mensagem
        Catch
            Throw
        End Try
    End Function

#End Region

#Region "Métodos de Carácter Privado"

#Region "Transferência de Dados Adiantamento"
    ''' <summary>
    ''' Moves the contract header to the destination obra. The obra code is passed through Quotes,
    ''' while company and contract are formatted as numbers.
    ''' </summary>
    Private Function MontarUpdateObraContratos(empresa As Short, contrato As Integer, obraDestino As String) As String
        Try
            Return String.Format("UPDATE Contratos SET Obra_cont = {0} WHERE Empresa_cont = {1} AND Cod_cont = {2}",
                                   obraDestino.Quotes, empresa, contrato)
        Catch
            Throw
        End Try
    End Function

    Private Function MontarUpdateObraContratosHist(empresa As Short, contrato As Integer, obraDestino As String) As String
        Try
            Return String.Format("UPDATE ContratosHist SET Obra_contHist = {0} WHERE Empresa_contHist = {1} AND Cod_contHist = {2}",
                                   obraDestino.Quotes, empresa, contrato)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one UPDATE per advance of the contract whose process is a key of _deParaProcessos,
    ''' setting the destination obra and the new process number. For example, an advance on process
    ''' 40, mapped to 95, is rewritten with 95. Advances whose process is not mapped produce no
    ''' statement, and the result is empty when none qualify.
    ''' </summary>
    Private Function MontarUpdateAdiantamentoContrato(empresa As Short, contrato As Integer, obraDestino As String) As String
        Dim msg As String = ""
        Try
            For Each info In _listaAdiantamentoContrato.FindAll(Function(x) x.Contrato_AdCont = contrato)
                'SE NÃO FIZER A TRANSFERÊNCIA DELE É ADD AO EXCLUIR CONTRATOS
                If (_deParaProcessos.ContainsKey(info.NumProc_AdCont)) Then
                    msg = msg & String.Format("UPDATE AdiantamentoContrato SET Obra_AdCont = {0}, NumProc_AdCont = {1} WHERE Empresa_AdCont = {2} AND Contrato_AdCont = {3} AND Num_AdCont = {4};{5}", obraDestino.Quotes, _deParaProcessos(info.NumProc_AdCont), empresa, contrato, info.Num_AdCont, vbCrLf)
                End If
            Next
            Return msg
        Catch
            Throw
        End Try
    End Function
#End Region

#Region "Métodos de Montar Scripts de Contrato"

#Region "Transferência de Custo"
    ''' <summary>
    ''' Builds a single INSERT with the destination planning keys from plan and the contract code
    ''' and amounts from contPL.
    ''' </summary>
    Private Function MontarInsertContratoPL(plan As PlanejamentoOrigemDestino, contPL As ContratoPlInfo) As String
        Try
            Return String.Format("INSERT INTO ContratoPl
                    (
	                    Empresa_ContPl,
	                    CodCont_ContPl,
	                    Obra_ContPl,
	                    Ins_ContPl,
	                    Serv_ContPl,
	                    Item_ContPl,
	                    Produto_ContPl,
	                    Contrato_ContPl,
	                    ValorVinc_ContPl,
	                    ValorAprov_ContPl
                    )
                    VALUES
                    (
	                    {0},
	                    {1},
	                    {2},
	                    {3},
	                    {4},
	                    {5},
	                    {6},
	                    {7},
	                    {8},
	                    {9}
                    )", plan.Empresa, contPL.CodCont_ContPl, plan.ObraDestino.Quotes,
                    plan.InsumoDestino.Quotes, plan.ServicoDestino.Quotes, plan.ItemDestino.Quotes, plan.ProdutoDestino,
                    plan.ContratoDestino, Str(contPL.ValorVinc_ContPl), Str(contPL.ValorAprov_ContPl))
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each link, finds the first map entry whose origin keys match, comparing service and
    ''' insumo case-insensitively; links without one are skipped. Matching destination entries in
    ''' listaCompInsDestino get VerificarVincContrato set to True. The link is then written as an
    ''' INSERT, or as an UPDATE when its destination key was already written, followed by its
    ''' ItensContSi and advance links.
    ''' </summary>
    Private Function MontarInsertContratoPL(vinculos As List(Of ContratoPlInfo), listaCompInsDestino As List(Of DadosCompIns)) As String
        Dim indicePlan As Integer
        Dim builder As New StringBuilder
        Try
            For Each contVinculoPL In vinculos
                indicePlan = _listaPlanTransfCusto.FindIndex(Function(x) x.ProdutoOrigem = contVinculoPL.Produto_ContPl And
                                                                      x.ContratoOrigem = contVinculoPL.Contrato_ContPl And
                                                                      x.ServicoOrigem.ToUpper = contVinculoPL.Serv_ContPl.ToUpper And
                                                                      x.ItemOrigem = contVinculoPL.Item_ContPl And
                                                                      x.InsumoOrigem.ToUpper = contVinculoPL.Ins_ContPl.ToUpper)
                If indicePlan <> -1 Then

                    For Each compIns In listaCompInsDestino.Where(Function(cins) cins.Empresa_cins = _listaPlanTransfCusto(indicePlan).Empresa And
                          cins.Obra_cins.ToUpper = _listaPlanTransfCusto(indicePlan).ObraDestino.ToUpper And
                          cins.Prod_cins = _listaPlanTransfCusto(indicePlan).ProdutoDestino And
                          cins.Contrato_cins = _listaPlanTransfCusto(indicePlan).ContratoDestino And
                          cins.Item_cins = _listaPlanTransfCusto(indicePlan).ItemDestino And
                          cins.Comp_cins.ToUpper = _listaPlanTransfCusto(indicePlan).ServicoDestino.ToUpper And
                          cins.Ins_cins.ToUpper = _listaPlanTransfCusto(indicePlan).InsumoDestino.ToUpper).ToList

                        compIns.VerificarVincContrato = True
                    Next

                    ' For example, origin insumos 3 and 4 of contract 12 both map to destination
                    ' insumo 1 with values 100 and 50. The first produces an INSERT and is
                    ' recorded; the second produces an UPDATE that adds 50, leaving 150.
                    If VinculoContratoPLJaUtilizado(_listaPlanTransfCusto(indicePlan), contVinculoPL) Then
                        'SO FAZ O UPDATE PARA NAO GERAR CHAVE DUPLICADA 
                        'EX: TRANSFERINDO AS INSUMO 3 E 4 PARA ISNUMO 1 E 2 E JÁ EXISTIR VINULOS DE 1 E 2 ONDE TAMBEM POSSUIM VINCULO COM 5 E 6, POR ISSO NAO PODE SER INSERT
                        builder.AppendLine(String.Format("UPDATE ContratoPL
                                        SET ValorVinc_ContPl = ValorVinc_ContPl + {0},
	                                        ValorAprov_ContPl = ValorAprov_ContPl + {1}
                                        WHERE Empresa_ContPl = {2} 
                                        AND Obra_ContPl = {3} 
                                        AND Produto_ContPl = {4} 
                                        AND Contrato_ContPl = {5} 
                                        AND Item_ContPl = {6} 
                                        AND Serv_ContPl = {7} 
                                        AND Item_ContPl = {8} 
                                        AND Ins_ContPl = {9} 
                                        AND CodCont_ContPl = {10};", Str(contVinculoPL.ValorVinc_ContPl),
                                         Str(If(contVinculoPL.IsColumnNull("ValorAprov_ContPl"), 0, contVinculoPL.ValorAprov_ContPl)),
                                         _listaPlanTransfCusto(indicePlan).Empresa, _listaPlanTransfCusto(indicePlan).ObraDestino.Quotes,
                                         _listaPlanTransfCusto(indicePlan).ProdutoDestino, _listaPlanTransfCusto(indicePlan).ContratoDestino,
                                         _listaPlanTransfCusto(indicePlan).ItemDestino.Quotes, _listaPlanTransfCusto(indicePlan).ServicoDestino.Quotes,
                                         _listaPlanTransfCusto(indicePlan).ItemDestino.Quotes, _listaPlanTransfCusto(indicePlan).InsumoDestino.Quotes, contVinculoPL.CodCont_ContPl))
                    Else
                        ' The key is recorded before the INSERT text is appended, so the next link
                        ' with the same destination key in this run becomes an UPDATE.
                        AddVinculosPLTransferidosDestino(_listaPlanTransfCusto(indicePlan), contVinculoPL)
                        builder.AppendLine(String.Format("INSERT INTO ContratoPl
                                (
	                                Empresa_ContPl,
	                                CodCont_ContPl,
	                                Obra_ContPl,
	                                Ins_ContPl,
	                                Serv_ContPl,
	                                Item_ContPl,
	                                Produto_ContPl,
	                                Contrato_ContPl,
	                                ValorVinc_ContPl,
	                                ValorAprov_ContPl
                                )
                                VALUES
                                (
	                                {0},
	                                {1},
	                                {2},
	                                {3},
	                                {4},
	                                {5},
	                                {6},
	                                {7},
	                                {8},
	                                {9}
                                )", _listaPlanTransfCusto(indicePlan).Empresa, contVinculoPL.CodCont_ContPl, _listaPlanTransfCusto(indicePlan).ObraDestino.Quotes,
                                _listaPlanTransfCusto(indicePlan).InsumoDestino.Quotes, _listaPlanTransfCusto(indicePlan).ServicoDestino.Quotes,
                                _listaPlanTransfCusto(indicePlan).ItemDestino.Quotes, _listaPlanTransfCusto(indicePlan).ProdutoDestino, _listaPlanTransfCusto(indicePlan).ContratoDestino,
                                Str(contVinculoPL.ValorVinc_ContPl), Str(If(contVinculoPL.IsColumnNull("ValorAprov_ContPl"), 0, contVinculoPL.ValorAprov_ContPl))))
                    End If

                    ' Item links are written for every mapped link, whether the planning link was
                    ' inserted or updated.
                    builder.AppendLine(MontarInsertItensContSI(_listaPlanTransfCusto(indicePlan), contVinculoPL.CodCont_ContPl))

                End If
            Next
            Return builder.ToString

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks only at destination rows this instance has recorded, not at the database, and does not
    ''' compare Empresa. The key is obra, product, contract, item, service and insumo from the map,
    ''' plus the contract code.
    ''' </summary>
    Private Function VinculoContratoPLJaUtilizado(info As PlanejamentoOrigemDestino, vinculo As ContratoPlInfo) As Boolean
        Try
            Return Not _listaContratoPlTransferidosDestino.FindIndex(Function(x) x.Obra_ContPl = info.ObraDestino And
                                                                      x.Produto_ContPl = info.ProdutoDestino And
                                                                      x.Contrato_ContPl = info.ContratoDestino And
                                                                      x.Item_ContPl = info.ItemDestino And
                                                                      x.Serv_ContPl = info.ServicoDestino And
                                                                      x.Ins_ContPl = info.InsumoDestino And
                                                                      x.CodCont_ContPl = vinculo.CodCont_ContPl) = -1

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same tracker lookup for measurements. The key also includes month, contract code and
    ''' measurement number, so different measurements on one destination key are still inserted
    ''' separately.
    ''' </summary>
    Private Function VinculoMedicaoPLJaUtilizado(info As PlanejamentoOrigemDestino, vinculo As MedicaoPLInfo) As Boolean
        Try
            Return Not _listaMedicaoPLTransferidosDestino.FindIndex(Function(x) x.Obra_medpl = info.ObraDestino And
                                                                       x.Produto_medpl = info.ProdutoDestino And
                                                                       x.Contrato_medpl = info.ContratoDestino And
                                                                       x.Item_medpl = info.ItemDestino And
                                                                       x.Serv_medpl = info.ServicoDestino And
                                                                       x.Ins_medpl = info.InsumoDestino And
                                                                       x.Mes_medpl = vinculo.Mes_medpl And
                                                                       x.CodCont_medpl = vinculo.CodCont_medpl And
                                                                       x.NumMed_medpl = vinculo.NumMed_medpl) = -1
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records the destination key and amounts, with a null approved value stored as 0. It returns
    ''' the new entry, which callers here do not use.
    ''' </summary>
    Private Function AddVinculosPLTransferidosDestino(info As PlanejamentoOrigemDestino, vinculo As ContratoPlInfo) As ContratoPlInfo
        Try
            _listaContratoPlTransferidosDestino.Add(New ContratoPlInfo With {
                .Empresa_ContPl = info.Empresa,
                .Obra_ContPl = info.ObraDestino,
                .Produto_ContPl = info.ProdutoDestino,
                .Contrato_ContPl = info.ContratoDestino,
                .Item_ContPl = info.ItemDestino,
                .Serv_ContPl = info.ServicoDestino,
                .Ins_ContPl = info.InsumoDestino,
                .ValorVinc_ContPl = vinculo.ValorVinc_ContPl,
                .ValorAprov_ContPl = If(vinculo.IsColumnNull("ValorAprov_ContPl"), 0, vinculo.ValorAprov_ContPl),
                .CodCont_ContPl = vinculo.CodCont_ContPl
            })

            Return _listaContratoPlTransferidosDestino.LastOrDefault
        Catch
            Throw
        End Try
    End Function


    Private Function AddVinculosPLTransferidosDestino(info As PlanejamentoOrigemDestino, vinculo As MedicaoPLInfo) As MedicaoPLInfo
        Try
            _listaMedicaoPLTransferidosDestino.Add(New MedicaoPLInfo With {
                                                .Empresa_medpl = info.Empresa,
                                                .Obra_medpl = info.ObraDestino,
                                                .Produto_medpl = info.ProdutoDestino,
                                                .Contrato_medpl = info.ContratoDestino,
                                                .Item_medpl = info.ItemDestino,
                                                .Serv_medpl = info.ServicoDestino,
                                                .Ins_medpl = info.InsumoDestino,
                                                .Mes_medpl = vinculo.Mes_medpl,
                                                .CodCont_medpl = vinculo.CodCont_medpl,
                                                .NumMed_medpl = vinculo.NumMed_medpl,
                                                .Valor_medpl = vinculo.Valor_medpl
            })

            Return _listaMedicaoPLTransferidosDestino.LastOrDefault
        Catch
            Throw
        End Try
    End Function

    Private Function AddAdContSITransferidosDestino(info As PlanejamentoOrigemDestino, vinculo As AdContSiInfo) As AdContSiInfo
        Try
            _listaAdContSiContratoTransferidosDestino.Add(New AdContSiInfo With {
                                                   .Empresa_AdSi = info.Empresa,
                                                   .Obra_AdSi = info.ObraDestino,
                                                   .Prod_AdSi = info.ProdutoDestino,
                                                   .Contrato_AdSi = info.ContratoDestino,
                                                   .Item_AdSi = info.ItemDestino,
                                                   .Comp_AdSi = info.ServicoDestino,
                                                   .InsumoPL_AdSi = info.InsumoDestino,
                                                   .InsumoProc_AdSi = vinculo.InsumoProc_AdSi,
                                                   .PLMes_AdSi = vinculo.PLMes_AdSi,
                                                   .NumContrato_AdSi = vinculo.NumContrato_AdSi,
                                                   .NumAd_AdSi = vinculo.NumAd_AdSi,
                                                   .ItemCont_AdSi = vinculo.ItemCont_AdSi,
                                                   .NumProc_AdSi = vinculo.NumProc_AdSi
            })
            Return _listaAdContSiContratoTransferidosDestino.LastOrDefault
        Catch
            Throw
        End Try
    End Function

#Region "Verifica se Vinculo de Itens Contrato SI já foi vinculado na Obra de Destino"
    Private Function AddItensContSITransferidosDestino(info As PlanejamentoOrigemDestino, vinculo As ItensContSiInfo) As ItensContSiInfo
        Try
            _listaItensContSiTransferidosDestino.Add(New ItensContSiInfo With {
                .Empresa_ItSi = info.Empresa,
                .Obra_ItSi = info.ObraDestino,
                .Produto_ItSi = info.ProdutoDestino,
                .ContratoPl_ItSi = info.ContratoDestino,
                .ItemPl_ItSi = info.ItemDestino,
                .Serv_ItSi = info.ServicoDestino,
                .Ins_ItSi = info.InsumoDestino,
                .Contrato_ItSi = vinculo.Contrato_ItSi,
                .Item_ItSi = vinculo.Item_ItSi
            })
            Return _listaItensContSiTransferidosDestino.LastOrDefault
        Catch
            Throw
        End Try
    End Function

    Private Function AddAdContSIMedTransferidosDestino(info As PlanejamentoOrigemDestino, vinculo As AdContSiMedInfo) As AdContSiMedInfo
        Try
            _listaAdContSiMedContratoTransferidosDestino.Add(New AdContSiMedInfo With {
                                                   .Empresa_AdSiMed = info.Empresa,
                                                   .Obra_AdSiMed = info.ObraDestino,
                                                   .Prod_AdSiMed = info.ProdutoDestino,
                                                   .ContratoPl_AdSiMed = info.ContratoDestino,
                                                   .ItemPl_AdSiMed = info.ItemDestino,
                                                   .Comp_AdSiMed = info.ServicoDestino,
                                                   .InsumoPl_AdSiMed = info.InsumoDestino,
                                                   .Contrato_AdSiMed = vinculo.Contrato_AdSiMed,
                                                   .CodMed_AdSiMed = vinculo.CodMed_AdSiMed,
                                                   .InsMed__AdSiMed = vinculo.InsMed__AdSiMed,
                                                   .NumAdiantVinc_AdSiMed = vinculo.NumAdiantVinc_AdSiMed,
                                                   .ItemContrato_AdSiMed = vinculo.ItemContrato_AdSiMed
            })
            Return _listaAdContSiMedContratoTransferidosDestino.LastOrDefault
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when this instance already recorded the destination planning key for the same contract
    ''' and contract item.
    ''' </summary>
    Private Function VinculoItensContSIJaUtilizado(info As PlanejamentoOrigemDestino, vinculo As ItensContSiInfo) As Boolean

        Try

            Return Not _listaItensContSiTransferidosDestino.FindIndex(Function(x) x.Obra_ItSi = info.ObraDestino And
                                                                     x.Produto_ItSi = info.ProdutoDestino And
                                                                        x.ContratoPl_ItSi = info.ContratoDestino And
                                                                        x.ItemPl_ItSi = info.ItemDestino And
                                                                        x.Serv_ItSi = info.ServicoDestino And
                                                                        x.Ins_ItSi = info.InsumoDestino And
                                                                        x.Contrato_ItSi = vinculo.Contrato_ItSi And
                                                                        x.Item_ItSi = vinculo.Item_ItSi) = -1

        Catch
            Throw
        End Try
    End Function

#End Region

#Region "Monta Insert de Vínculos"
    ''' <summary>
    ''' Picks the item links of this contract whose origin planning keys equal the map entry's
    ''' origin keys, using plain equality. Each one is inserted under the destination keys, or its
    ''' total is added to the existing row when already written. The advance links of that contract
    ''' item follow.
    ''' </summary>
    Private Function MontarInsertItensContSI(plan As PlanejamentoOrigemDestino, contrato As Integer) As String
        Dim listaVinculos As List(Of ItensContSiInfo)
        Dim builder As New StringBuilder
        Try
            listaVinculos = _listaItensContSi.FindAll(Function(x) x.Contrato_ItSi = contrato And
                                                              x.Produto_ItSi = plan.ProdutoOrigem And
                                                              x.ContratoPl_ItSi = plan.ContratoOrigem And
                                                              x.ItemPl_ItSi = plan.ItemOrigem And
                                                              x.Serv_ItSi = plan.ServicoOrigem And
                                                              x.Ins_ItSi = plan.InsumoOrigem)

            For Each vinculo In listaVinculos
                'SE JÁ FIZERAM A MESMA TRANSFERÊNCIA DE INSUMO E ATUALIZOU O CÓDIGO PARA ESTE, ENTÃO JÁ POSSUI CÓDIGO DE DESTINO COM VINCULO DO CONTRATO
                'DEVE APENAS SOMAR O VALOR
                If VinculoItensContSIJaUtilizado(plan, vinculo) Then
                    builder.AppendLine(String.Format("UPDATE itenscontsi
                                         SET Total_ItSi = Total_ItSi + {0}
                                         WHERE Empresa_ItSi = {1}  
                                         AND Obra_ItSi = {2} 
                                         AND Produto_ItSi = {3} 
                                         AND ContratoPl_ItSi = {4}
                                         AND ItemPl_ItSi = {5} 
                                         AND Serv_ItSi = {6}
                                         AND Ins_ItSi = {7} 
                                         AND Contrato_ItSi = {8} 
                                         AND Item_ItSi = {9};", Str(vinculo.Total_ItSi), plan.Empresa, plan.ObraDestino.Quotes,
                                            plan.ProdutoDestino, plan.ContratoDestino, plan.ItemDestino.Quotes, plan.ServicoDestino.Quotes,
                                            plan.InsumoDestino.Quotes, vinculo.Contrato_ItSi, vinculo.Item_ItSi))
                Else
                    AddItensContSITransferidosDestino(plan, vinculo)
                    builder.AppendLine(String.Format("INSERT INTO ItensContSi
                                (
	                                Empresa_ItSi,
	                                Contrato_ItSi,
	                                Item_ItSi,
	                                Obra_ItSi,
	                                Ins_ItSi,
	                                Serv_ItSi,
	                                ItemPl_ItSi,
	                                Produto_ItSi,
	                                ContratoPl_ItSi,
	                                Porc_ItSi,
	                                Total_ItSi
                                )
                                VALUES
                                (
	                                {0},
	                                {1},
	                                {2},
	                                {3},
	                                {4},
	                                {5},
	                                {6},
	                                {7},
	                                {8},
	                                {9},
	                                {10}
                                );", plan.Empresa, vinculo.Contrato_ItSi, vinculo.Item_ItSi, plan.ObraDestino.Quotes,
                                  plan.InsumoDestino.Quotes, plan.ServicoDestino.Quotes, plan.ItemDestino.Quotes, plan.ProdutoDestino,
                                  plan.ContratoDestino, Str(vinculo.Porc_ItSi), Str(vinculo.Total_ItSi)))
                End If

                ' Advance links are narrowed by the contract item of this ItensContSi row.
                builder.AppendLine(MontarInsertAdContSI(plan, contrato, vinculo.Item_ItSi))
            Next
            Return builder.ToString

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each measurement row of the contract, finds the first map entry with matching origin
    ''' keys, comparing service and insumo case-insensitively; rows without one are skipped. Each
    ''' mapped row is then inserted under the destination keys, or added into the row already
    ''' written for the same destination key, month and measurement.
    ''' </summary>
    Private Function MontarInsertMedicaoPL(contrato As Integer) As String
        Dim builder As New StringBuilder
        Dim indicePlan As Integer

        Try

            For Each medPL In _listaMedicaoPL.FindAll(Function(x) x.CodCont_medpl = contrato).ToList
                indicePlan = _listaPlanTransfCusto.FindIndex(Function(x) x.ProdutoOrigem = medPL.Produto_medpl And
                                                                      x.ContratoOrigem = medPL.Contrato_medpl And
                                                                      x.ServicoOrigem.ToUpper = medPL.Serv_medpl.ToUpper And
                                                                      x.ItemOrigem = medPL.Item_medpl And
                                                                      x.InsumoOrigem.ToUpper = medPL.Ins_medpl.ToUpper)
                If indicePlan <> -1 Then

                    If VinculoMedicaoPLJaUtilizado(_listaPlanTransfCusto(indicePlan), medPL) Then
                        'SO FAZ O UPDATE PARA NAO GERAR CHAVE DUPLICADA 
                        'EX: TRANSFERINDO AS INSUMO 3 E 4 PARA ISNUMO 1 E 2 E JÁ EXISTIR VINULOS DE 1 E 2 ONDE TAMBEM POSSUIM VINCULO COM 5 E 6, POR ISSO NAO PODE SER INSERT
                        builder.AppendLine(String.Format("UPDATE MedicaoPL
                                        SET Valor_medpl = Valor_medpl + {0}
                                        WHERE Empresa_medpl = {1}
                                        AND Obra_medpl = {2}
                                        AND Produto_medpl = {3} 
                                        AND Contrato_medpl = {4}
                                        AND Item_medpl = {5}
                                        AND Serv_medpl = {6}
                                        AND Ins_medpl = {7} 
                                        AND Mes_medpl = {8}
                                        AND CodCont_medpl = {9}
                                        AND NumMed_medpl = {10};", Str(medPL.Valor_medpl), _listaPlanTransfCusto(indicePlan).Empresa,
                                                           _listaPlanTransfCusto(indicePlan).ObraDestino.Quotes, _listaPlanTransfCusto(indicePlan).ProdutoDestino, _listaPlanTransfCusto(indicePlan).ContratoDestino,
                                                           _listaPlanTransfCusto(indicePlan).ItemDestino.Quotes, _listaPlanTransfCusto(indicePlan).ServicoDestino.Quotes, _listaPlanTransfCusto(indicePlan).InsumoDestino.Quotes,
                                                           medPL.Mes_medpl.ToString("MM/dd/yyyy").Quotes, medPL.CodCont_medpl, medPL.NumMed_medpl))
                    Else
                        AddVinculosPLTransferidosDestino(_listaPlanTransfCusto(indicePlan), medPL)
                        builder.AppendLine(MontarInsertMedicaoPL(_listaPlanTransfCusto(indicePlan), medPL))
                    End If
                End If

            Next

            Return builder.ToString
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps the origin company, contract code, measurement number, month and value, and swaps in
    ''' the destination obra, product, contract, item, service and insumo.
    ''' </summary>
    Private Function MontarInsertMedicaoPL(plan As PlanejamentoOrigemDestino, medPL As MedicaoPLInfo) As String
        Try
            Return String.Format("INSERT INTO MedicaoPL
                    (
	                    Empresa_medpl,
	                    Obra_medpl,
	                    CodCont_medpl,
	                    NumMed_medpl,
	                    Ins_medpl,
	                    Serv_medpl,
	                    Item_medpl,
	                    Produto_medpl,
	                    Contrato_medpl,
	                    Mes_medpl,
	                    Valor_medpl
                    )
                    VALUES
                    (
	                    {0},
	                    {1},
	                    {2},
	                    {3},
	                    {4},
	                    {5},
	                    {6},
	                    {7},
	                    {8},
	                    {9},
	                    {10}
                    );", medPL.Empresa_medpl, plan.ObraDestino.Quotes, medPL.CodCont_medpl, medPL.NumMed_medpl, plan.InsumoDestino.Quotes,
                            plan.ServicoDestino.Quotes, plan.ItemDestino.Quotes, plan.ProdutoDestino, plan.ContratoDestino,
                            medPL.Mes_medpl.ToString("MM/dd/yyyy").Quotes, Str(medPL.Valor_medpl))
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Picks the advance links of the contract whose origin keys match the map entry, where the
    ''' contract item is null or equals itemContrato. Only links whose process is in
    ''' _deParaProcessos are written. Each one is inserted or added to under the destination keys,
    ''' followed by its measurement links. The matched rows in _listaAdContSiContrato are changed in
    ''' place.
    ''' </summary>
    Private Function MontarInsertAdContSI(plan As PlanejamentoOrigemDestino, contrato As Integer, itemContrato As Integer) As String
        Dim listaAdiantContSI As New List(Of AdContSiInfo)
        Dim builder As New StringBuilder
        Dim subSelectAdSIMed As String
        Try

            listaAdiantContSI = _listaAdContSiContrato.FindAll(Function(x) x.NumContrato_AdSi = contrato And
                                                                 x.Prod_AdSi = plan.ProdutoOrigem And
                                                                 x.Contrato_AdSi = plan.ContratoOrigem And
                                                                 x.Item_AdSi = plan.ItemOrigem And
                                                                 x.Comp_AdSi = plan.ServicoOrigem And
                                                                 x.InsumoPL_AdSi = plan.InsumoOrigem And
                                                                 (x.IsColumnNull("ItemCont_AdSi") OrElse x.ItemCont_AdSi = itemContrato))
            For Each adContSi In listaAdiantContSI
                'SE PROCESSO NÃO FOI TRANSFERIDO NÃO ADD VÍNCULO NA NOVA OBRA
                If _deParaProcessos.ContainsKey(adContSi.NumProc_AdSi) Then

                    ' The row now holds the new process number, so the tracker, the INSERT and the
                    ' sub-select all use the destination process.
                    adContSi.NumProc_AdSi = _deParaProcessos(adContSi.NumProc_AdSi)

                    ' 0 stands in for a null contract item. The INSERT writes NULL for 0, and the
                    ' UPDATE and sub-select compare ISNULL(ItemCont_AdSi, 0).
                    If adContSi.IsColumnNull("ItemCont_AdSi") Then
                        adContSi.ItemCont_AdSi = 0
                    End If

                    'SE JÁ FIZERAM A MESMA TRANSFERÊNCIA DE INSUMO E ATUALIZOU O CÓDIGO PARA ESTE, ENTÃO JÁ POSSUI CÓDIGO DE DESTINO COM VINCULO DO CONTRATO
                    'DEVE APENAS SOMAR O VALOR
                    If VinculoAdContSIJaUtilizado(plan, adContSi) Then
                        builder.AppendLine(String.Format("UPDATE AdContSI
                                         SET Preco_AdSi = Preco_AdSi + {0}
                                         WHERE Empresa_AdSi = {1}
                                         AND Obra_AdSi = {2}
                                         AND Prod_AdSi = {3}
                                         AND Contrato_AdSi = {4}
                                         AND Item_AdSi = {5} 
                                         AND Comp_AdSi = {6}
                                         AND InsumoPL_AdSi = {7}
                                         AND PLMes_AdSi = {8}
                                         AND ISNULL(ItemCont_AdSi, 0) = {9} 
                                         AND NumProc_AdSi = {10} 
                                         AND NumAd_AdSi = {11};", Str(adContSi.Preco_AdSi), adContSi.Empresa_AdSi, plan.ObraDestino.Quotes,
                                            plan.ProdutoDestino, plan.ContratoDestino, plan.ItemDestino.Quotes, plan.ServicoDestino.Quotes, plan.InsumoDestino.Quotes,
                                            adContSi.PLMes_AdSi.ToString("MM/dd/yyyy").Quotes, adContSi.ItemCont_AdSi, adContSi.NumProc_AdSi, adContSi.NumAd_AdSi))
                    Else
                        AddAdContSITransferidosDestino(plan, adContSi)

                        builder.AppendLine(String.Format("INSERT INTO AdContSi
                                (
	                                Empresa_AdSi,
	                                Obra_AdSi,
	                                NumProc_AdSi,
	                                InsumoProc_AdSi,
	                                Item_AdSi,
	                                Prod_AdSi,
	                                Contrato_AdSi,
	                                Comp_AdSi,
	                                InsumoPL_AdSi,
	                                PLMes_AdSi,
	                                NumContrato_AdSi,
	                                NumAd_AdSi,
	                                Preco_AdSi,
	                                ItemCont_AdSi
                                )
                                VALUES
                                (
	                                {0},
	                                {1},
	                                {2},
	                                {3},
	                                {4},
	                                {5},
	                                {6},
	                                {7},
	                                {8},
	                                {9},
	                                {10},
	                                {11},
	                                {12},
	                                {13}
                                );", adContSi.Empresa_AdSi, plan.ObraDestino.Quotes, adContSi.NumProc_AdSi, adContSi.InsumoProc_AdSi.Trim.Quotes,
                                    plan.ItemDestino.Quotes, plan.ProdutoDestino, plan.ContratoDestino, plan.ServicoDestino.Quotes, plan.InsumoDestino.Quotes,
                                    adContSi.PLMes_AdSi.ToString("MM/dd/yyyy").Quotes, adContSi.NumContrato_AdSi, adContSi.NumAd_AdSi, Str(adContSi.Preco_AdSi),
                                    If(adContSi.ItemCont_AdSi = 0, "NULL", adContSi.ItemCont_AdSi)))
                    End If

                    ' The INSERT does not give Num_AdSi, so the destination row's number is not
                    ' known while the script is built. The measurement statements find that row
                    ' with this sub-select, which uses the same values the INSERT or UPDATE
                    ' writes.
                    subSelectAdSIMed = String.Format("(SELECT Num_AdSi FROM AdContSi 
                                                    WHERE Empresa_AdSi = {0}
                                                    AND Obra_AdSi = {1}
                                                    AND NumProc_AdSi = {2}
                                                    AND InsumoProc_AdSi = {3}
                                                    AND Item_AdSi = {4}
                                                    AND Prod_AdSi = {5}
                                                    AND Contrato_AdSi = {6}
                                                    AND Comp_AdSi = {7}
                                                    AND InsumoPL_AdSi = {8}
                                                    AND PLMes_AdSi = {9}
                                                    AND NumContrato_AdSi = {10}
                                                    AND NumAd_AdSi = {11}
                                                    AND ISNULL(ItemCont_AdSi, 0) = {12}) ", adContSi.Empresa_AdSi, plan.ObraDestino.Quotes,
                                                   adContSi.NumProc_AdSi, adContSi.InsumoProc_AdSi.Trim.Quotes, plan.ItemDestino.Quotes, plan.ProdutoDestino,
                                                   plan.ContratoDestino, plan.ServicoDestino.Quotes, plan.InsumoDestino.Quotes,
                                                   adContSi.PLMes_AdSi.ToString("MM/dd/yyyy").Quotes, adContSi.NumContrato_AdSi, adContSi.NumAd_AdSi, adContSi.ItemCont_AdSi)

                    ' The origin Num_AdSi selects the child measurement rows, and the sub-select
                    ' points them at the destination parent.
                    builder.AppendLine(MontarInsertAdContSIMed(plan, adContSi.Num_AdSi, subSelectAdSIMed))

                End If
            Next

            Return builder.ToString

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The key includes the trimmed process insumo, contract, contract item, new process number and
    ''' advance number on top of the destination planning keys.
    ''' </summary>
    Private Function VinculoAdContSIJaUtilizado(info As PlanejamentoOrigemDestino, vinculo As AdContSiInfo) As Boolean
        Try
            Return Not _listaAdContSiContratoTransferidosDestino.FindIndex(Function(x) x.Obra_AdSi = info.ObraDestino And
                                                                    x.Prod_AdSi = info.ProdutoDestino And
                                                                   x.Contrato_AdSi = info.ContratoDestino And
                                                                   x.Item_AdSi = info.ItemDestino And
                                                                   x.Comp_AdSi = info.ServicoDestino And
                                                                   x.InsumoPL_AdSi = info.InsumoDestino And
                                                                   x.InsumoProc_AdSi.Trim() = vinculo.InsumoProc_AdSi.Trim() And
                                                                   x.NumContrato_AdSi = vinculo.NumContrato_AdSi And
                                                                   x.ItemCont_AdSi = vinculo.ItemCont_AdSi And
                                                                   x.NumProc_AdSi = vinculo.NumProc_AdSi And
                                                                   x.NumAd_AdSi = vinculo.NumAd_AdSi) = -1
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies each measurement row linked to the origin advance row idAdContSI under the
    ''' destination planning keys, with its parent given by the sub-select. An already written
    ''' destination key adds value and excess instead, treating a null existing excess as 0.
    ''' </summary>
    Private Function MontarInsertAdContSIMed(plan As PlanejamentoOrigemDestino, idAdContSI As Integer, subSelectAdContSi As String) As String
        Dim listaAdiantContSIMed As New List(Of AdContSiMedInfo)
        Dim builder As New StringBuilder
        Try

            listaAdiantContSIMed = _listaAdContSiMedContrato.FindAll(Function(x) x.NumAdContSi_AdSiMed = idAdContSI)

            For Each adContSiMed In listaAdiantContSIMed
                'SE JÁ FIZERAM A MESMA TRANSFERÊNCIA DE INSUMO E ATUALIZOU O CÓDIGO PARA ESTE, ENTÃO JÁ POSSUI CÓDIGO DE DESTINO COM VINCULO DO CONTRATO
                'DEVE APENAS SOMAR O VALOR
                If VinculoAdContSIMedJaUtilizado(plan, adContSiMed) Then
                    ' The excess added is Dbl of the raw column, so a null excess is treated as 0
                    ' and the existing excess is also read through ISNULL.
                    builder.AppendLine(String.Format(" UPDATE AdContSIMed
                                     SET Valor_AdSiMed = Valor_AdSiMed + {0},
	                                     ValorExcedente_AdSiMed = ISNULL(ValorExcedente_AdSiMed, 0) + {1}
                                     WHERE NumAdContSi_AdSiMed = {2}
                                     AND Contrato_AdSiMed = {3}
                                     AND CodMed_AdSiMed = {4}
                                     AND InsMed__AdSiMed = {5}
                                     AND NumAdiantVinc_AdSiMed = {6};", Str(adContSiMed.Valor_AdSiMed), Str(Dbl(adContSiMed.GetValueColumn("ValorExcedente_AdSiMed"))),
                                        subSelectAdContSi, adContSiMed.Contrato_AdSiMed, adContSiMed.CodMed_AdSiMed,
                                        adContSiMed.InsMed__AdSiMed.Quotes, adContSiMed.NumAdiantVinc_AdSiMed))
                Else
                    ' Stores the value rounded to two decimals away from zero, for example 10.125
                    ' becomes 10.13. An empty user, a Date.MinValue date and a null excess are
                    ' each written as NULL.
                    AddAdContSIMedTransferidosDestino(plan, adContSiMed)
                    builder.AppendLine(String.Format("INSERT INTO AdContSiMed
                                (
	                                Empresa_AdSiMed,
	                                Obra_AdSiMed,
	                                Contrato_AdSiMed,
	                                CodMed_AdSiMed,
	                                InsMed__AdSiMed,
	                                Prod_AdSiMed,
	                                ContratoPl_AdSiMed,
	                                ItemPl_AdSiMed,
	                                Comp_AdSiMed,
	                                InsumoPl_AdSiMed,
	                                ItemContrato_AdSiMed,
	                                Valor_AdSiMed,
	                                UsrAlt_AdSiMed,
	                                DataAlt_AdSiMed,
	                                NumAdContSi_AdSiMed,
	                                NumAdiantVinc_AdSiMed,
	                                ValorExcedente_AdSiMed
                                )
                                VALUES
                                (
	                                {0},
	                                {1},
	                                {2},
	                                {3},
	                                {4},
	                                {5},
	                                {6},
	                                {7},
	                                {8},
	                                {9},
	                                {10},
	                                {11},
	                                {12},
	                                {13},
	                                {14},
	                                {15},
	                                {16}
                                );", plan.Empresa, plan.ObraDestino.Quotes, adContSiMed.Contrato_AdSiMed, adContSiMed.CodMed_AdSiMed,
                                    adContSiMed.InsMed__AdSiMed.Quotes, plan.ProdutoDestino, plan.ContratoDestino, plan.ItemDestino.Quotes,
                                    plan.ServicoDestino.Quotes, plan.InsumoDestino.Quotes, adContSiMed.ItemContrato_AdSiMed,
                                    Str(Round(adContSiMed.Valor_AdSiMed, 2, MidpointRounding.AwayFromZero)),
                                    If(String.IsNullOrEmpty(adContSiMed.UsrAlt_AdSiMed), "NULL", adContSiMed.UsrAlt_AdSiMed.Quotes),
                                    If(adContSiMed.DataAlt_AdSiMed.Equals(Date.MinValue), "NULL", adContSiMed.DataAlt_AdSiMed.ToString("MM/dd/yyyy").Quotes),
                                   subSelectAdContSi, adContSiMed.NumAdiantVinc_AdSiMed,
                                   If(adContSiMed.IsColumnNull("ValorExcedente_AdSiMed"), "NULL", Str(adContSiMed.ValorExcedente_AdSiMed))))
                End If
            Next
            Return builder.ToString

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when this instance already wrote the destination planning key for the same measurement
    ''' insumo, contract, measurement code and linked advance.
    ''' </summary>
    Private Function VinculoAdContSIMedJaUtilizado(info As PlanejamentoOrigemDestino, vinculo As AdContSiMedInfo) As Boolean
        Try

            Return Not _listaAdContSiMedContratoTransferidosDestino.FindIndex(Function(x) x.Obra_AdSiMed = info.ObraDestino And
                                                                        x.Prod_AdSiMed = info.ProdutoDestino And
                                                                        x.ContratoPl_AdSiMed = info.ContratoDestino And
                                                                        x.ItemPl_AdSiMed = info.ItemDestino And
                                                                        x.Comp_AdSiMed = info.ServicoDestino And
                                                                        x.InsumoPl_AdSiMed = info.InsumoDestino And
                                                                        x.InsMed__AdSiMed = vinculo.InsMed__AdSiMed And
                                                                        x.Contrato_AdSiMed = vinculo.Contrato_AdSiMed And
                                                                        x.CodMed_AdSiMed = vinculo.CodMed_AdSiMed And
                                                                        x.NumAdiantVinc_AdSiMed = vinculo.NumAdiantVinc_AdSiMed) = -1

        Catch
            Throw
        End Try
    End Function
#End Region

#Region "Monta Delete das Informações que foram Excluídas"

    ''' <summary>
    ''' Deletes the contract's origin rows for the given obra and product, with child tables before
    ''' the tables they reference: measurements, then advance measurement links through their
    ''' AdContSi parent, then AdContSi, then item links, and ContratoPl last.
    ''' </summary>
    Private Function MontarDeleteContratos(empresa As Short, contrato As Integer, obraOrigem As String, produtoOrigem As Integer) As String
        Dim builder As New StringBuilder
        Try

            builder.AppendLine(String.Format("DELETE FROM MedicaoPl WHERE Empresa_MedPl = {0} AND CodCont_MedPl = {1} AND Obra_MedPl = {2} AND Produto_medpl = {3};", empresa, contrato, obraOrigem.Quotes, produtoOrigem))
            ' Advance links are deleted only for moved processes. For example, map keys 40 and 41
            ' give "IN (40,41)", and advances on other processes stay in the origin obra.
            If _deParaProcessos.Count <> 0 Then
                'SO EXCLUI ADIANTAMENTOS DOS PROCESSOS EM QUE A TRANSFERENCIA OCORREU
                builder.AppendLine(String.Format("DELETE adsim
                                FROM AdContSiMed adsim
                                INNER JOIN AdContSi AS acs ON acs.Num_AdSi = adsim.NumAdContSi_AdSiMed
                                WHERE Empresa_AdSi = {0} AND  NumContrato_AdSi = {1} AND Obra_AdSi = {2} AND Prod_AdSi = {3} AND NumProc_AdSi IN ({4});", empresa, contrato, obraOrigem.Quotes, produtoOrigem, String.Join(",", _deParaProcessos.Keys.ToArray)))
                builder.AppendLine(String.Format("DELETE FROM AdContSi WHERE Empresa_AdSi = {0} AND  NumContrato_AdSi = {1} AND Obra_AdSi = {2} AND Prod_AdSi = {3} AND NumProc_AdSi IN ({4});", empresa, contrato, obraOrigem.Quotes, produtoOrigem, String.Join(",", _deParaProcessos.Keys.ToArray)))
            End If
            builder.AppendLine(String.Format("DELETE FROM ItensContSi WHERE Empresa_ItSi = {0} AND Contrato_ItSi = {1} AND Obra_ItSi = {2} AND Produto_ItSi = {3};", empresa, contrato, obraOrigem.Quotes, produtoOrigem))
            builder.AppendLine(String.Format("DELETE FROM ContratoPl WHERE Empresa_ContPl = {0} AND CodCont_ContPl = {1} AND Obra_ContPl = {2} AND Produto_ContPl = {3};", empresa, contrato, obraOrigem.Quotes, produtoOrigem))

            Return builder.ToString
        Catch
            Throw
        End Try
    End Function

#End Region

#End Region

#End Region

#End Region

End Class
