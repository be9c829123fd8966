' Loads the payment processes of a source work that match a set of planning keys, along with their
' related records, into private lists that the rest of the class and its callers use. A caller
' builds the object with the planning keys and the origin/destination planning list, then calls
' MontarListaProcessosPagamento. That method queries the processes first and resets the working
' lists through InitializeLists. It then passes comma-joined process numbers to a chain of
' Montar... loaders and repository queries. Results leave the class through the read-only
' properties, which hand out the list instances themselves, so callers see later changes to them.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.Eventos

<ComClass()>
Partial Public Class TransferenciaProcessoPagamento

    Private _EventosAcoesValue As ObrasEventos
    Private _listaContratosDadosProcTransf As List(Of Dados_ProcInfo)
    Private _listaProcessosTransf As List(Of Dados_ProcInfo)
    Private _listaDadosProcParamProcessos As List(Of DadosProcParamInfo)
    Private _listaItensProcProcessos As List(Of Itens_ProcInfo)
    Private _listaParcProcProcessos As List(Of Parc_ProcInfo)
    Private _listaContasPagasProcessos As List(Of ContasPagasInfo)
    Private _listaOrdemCompraProcessos As List(Of OrdemCompraInfo)
    Private _listaItensOrdemCompraProcessos As List(Of ItensOrdemCompraInfo)
    Private _listaHistoricoEntregaProcessos As List(Of HistoricoEntregaInfo)
    Private _listaFEstoqueProcessos As List(Of FEstoqueInfo)
    Private _listaEntradaProcessos As List(Of EntradaInfo)
    Private _listaSaidaProcessos As List(Of SaidaInfo)
    Private _listaSiSaidaProcessos As List(Of SiSaidaInfo)
    Private _listaAcrescDescProcProcessos As List(Of AcrescDesc_ProcInfo)
    Private _listaRelAdmObraProcProcessos As List(Of RelAdmObraProcInfo)
    Private _listaRelAdmObraProcVincProcessos As List(Of RelAdmObraProcVincInfo)
    Private _listaItemProcSIProcessos As List(Of ItemProcSIInfo)
    Private _listaAdiantContrato As List(Of AdiantamentoContratoInfo)
    Private _listaProcessosVinculados As List(Of Dados_ProcInfo)
    Private _listaProcVinc As List(Of ProcVincInfo)
    Private _listaAcresDescProcVinculados As List(Of AcrescDesc_ProcInfo)
    ''' <summary>
    ''' Created with the object and never reset by InitializeLists, so anything it holds survives
    ''' repeated calls to MontarListaProcessosPagamento.
    ''' </summary>
    Private _listaItemProcSIProcessosDestino As New List(Of ItemProcSIInfo)
    Private _listaAdContSI As List(Of ItemProcSIInfo)
    Private _listaItemPedSiProcessosCotacao As List(Of ItemPedSIInfo)
    Private _listaNotfiscProcProcessos As List(Of Notfisc_ProcInfo)
    Private _listaPlanTransfCusto As List(Of PlanejamentoOrigemDestino)
    ''' <summary>
    ''' Like the list above, this starts empty at construction and is outside InitializeLists;
    ''' MontarListaProcessosPagamento replaces it only when at least one process is found.
    ''' </summary>
    Private _listaConversaoUnid As New List(Of ConversaoUnidInfo)
    Private _listaInsumos As List(Of InsumosInfo)
    Private _listaPreAcompEntregaProcessos As List(Of PreAcompEntregaInfo)
    ''' <summary>
    ''' Holds comma-joined process numbers, e.g. processes 101 and 102 give "101,102". It is
    ''' overwritten inside the quotation loop and again before the final loader, so its value after
    ''' a run depends on where the run returned.
    ''' </summary>
    Private _processosListados As String
    Private _processosOrdemCompraListados As String
    Private _processosNumCotProcListados As String
    ''' <summary>
    ''' Planning keys sent to ConsultarProcessosPorPlanejamento; only the two-argument constructor
    ''' sets it.
    ''' </summary>
    Public _chavesPlanejamentoOrig As String
    Private gerContratos As New GerContratos
    ''' <summary>
    ''' Integer-to-integer map exposed by DeParaProcessos; the code shown here only creates it and
    ''' returns it.
    ''' </summary>
    Private _deParaProcessos As New Dictionary(Of Integer, Integer)
    Private cmd As New SqlClientEntity
    Private cmdSQL As ComandosSQLNoQuery
    Private dataSetConverter As New DataSetConverter

    Public ReadOnly Property DeParaProcessos As Dictionary(Of Integer, Integer)
        Get
            Return _deParaProcessos
        End Get
    End Property

    Public ReadOnly Property ListaAdiantContrato() As List(Of AdiantamentoContratoInfo)
        Get
            Return _listaAdiantContrato
        End Get
    End Property

    Public ReadOnly Property ListaProcessosTransf() As List(Of Dados_ProcInfo)
        Get
            Return _listaProcessosTransf
        End Get
    End Property

    Public ReadOnly Property listaPreAcompEntregaProcessos() As List(Of PreAcompEntregaInfo)
        Get
            Return _listaPreAcompEntregaProcessos
        End Get
    End Property

    Public WriteOnly Property ListaInsumos() As List(Of InsumosInfo)
        Set(value As List(Of InsumosInfo))
            _listaInsumos = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same list that InitializeLists replaces, so a reference taken before a new run
    ''' keeps the previous run's rows.
    ''' </summary>
    Public ReadOnly Property ListaVinculosProcessos() As List(Of ItemProcSIInfo)
        Get
            Return _listaItemProcSIProcessos
        End Get
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' MontarListaProcessosPagamento reads both values, and it groups the planning list once any
    ''' process is found, so this constructor (not the empty one) is the one that run needs.
    ''' </summary>
    Public Sub New(ByVal chavesPlanejamentoOrig As String, ByVal listaPlanTransfCusto As List(Of PlanejamentoOrigemDestino))
        _chavesPlanejamentoOrig = chavesPlanejamentoOrig
        _listaPlanTransfCusto = listaPlanTransfCusto
    End Sub

    ''' <summary>
    ''' Swaps each working list for a new empty one. It does not touch _listaProcessosTransf,
    ''' _listaConversaoUnid, _listaItemProcSIProcessosDestino, _listaAdContSI, _listaPlanTransfCusto
    ''' or _listaInsumos.
    ''' </summary>
    Public Sub InitializeLists()
        Try
            _listaContratosDadosProcTransf = New List(Of Dados_ProcInfo)
            _listaDadosProcParamProcessos = New List(Of DadosProcParamInfo)
            _listaItensProcProcessos = New List(Of Itens_ProcInfo)
            _listaParcProcProcessos = New List(Of Parc_ProcInfo)
            _listaContasPagasProcessos = New List(Of ContasPagasInfo)
            _listaOrdemCompraProcessos = New List(Of OrdemCompraInfo)
            _listaItensOrdemCompraProcessos = New List(Of ItensOrdemCompraInfo)
            _listaHistoricoEntregaProcessos = New List(Of HistoricoEntregaInfo)
            _listaFEstoqueProcessos = New List(Of FEstoqueInfo)
            _listaEntradaProcessos = New List(Of EntradaInfo)
            _listaSaidaProcessos = New List(Of SaidaInfo)
            _listaSiSaidaProcessos = New List(Of SiSaidaInfo)
            _listaAcrescDescProcProcessos = New List(Of AcrescDesc_ProcInfo)
            _listaRelAdmObraProcProcessos = New List(Of RelAdmObraProcInfo)
            _listaRelAdmObraProcVincProcessos = New List(Of RelAdmObraProcVincInfo)
            _listaItemProcSIProcessos = New List(Of ItemProcSIInfo)
            _listaNotfiscProcProcessos = New List(Of Notfisc_ProcInfo)
            _listaItemPedSiProcessosCotacao = New List(Of ItemPedSIInfo)
            _listaAdiantContrato = New List(Of AdiantamentoContratoInfo)
            _listaProcessosVinculados = New List(Of Dados_ProcInfo)
            _listaProcVinc = New List(Of ProcVincInfo)
            _listaAcresDescProcVinculados = New List(Of AcrescDesc_ProcInfo)
            _listaPreAcompEntregaProcessos = New List(Of PreAcompEntregaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Property EventosAcoesValue() As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
        Set(ByVal value As ObrasEventos)
            _EventosAcoesValue = value
        End Set
    End Property

    Public Sub MontarListaProcessosPagamento(empresa As Integer, obraOrigem As String)
        Dim gerProcPagamento As GerProcessoPagamento = New GerProcessoPagamento
        Dim gerConversaoUnid As GerConversaoUnid = New GerConversaoUnid
        Dim daoConversaoUnid As ConversaoUnid = New ConversaoUnid

        Try

            ' The process query runs before InitializeLists, so the reset that follows clears the
            ' related lists but keeps this result.
            _listaProcessosTransf = dataSetConverter.DataTableToList(Of Dados_ProcInfo)(gerProcPagamento.ConsultarProcessosPorPlanejamento(CShort(empresa), obraOrigem, _chavesPlanejamentoOrig).GetDataTable(""))

            InitializeLists()

            ' With no processes, the method returns with every related list empty and no
            ' unit-conversion query made.
            If _listaProcessosTransf.Count = 0 Then Return

            ' GroupBy on the unit then Select of the key yields each distinct unit once, in
            ' first-seen order; origin units KG, KG, M give "KG,M". The destination units are
            ' built the same way.
            Dim unidadesOrigem As Object = String.Join(",", (_listaPlanTransfCusto.GroupBy(Function(x) x.UnidInsumoOrigem)).Select(Function(w) w.Key).ToArray())

            Dim unidadesDestino As Object = String.Join(",", (_listaPlanTransfCusto.GroupBy(Function(x) x.UnidInsumoDestino)).Select(Function(w) w.Key).ToArray())

            daoConversaoUnid = gerConversaoUnid.ConsultarConversaoUnidadesPorListaDeOrigemEDestino(CStr(unidadesOrigem), CStr(unidadesDestino))

            _listaConversaoUnid = dataSetConverter.DataTableToList(Of ConversaoUnidInfo)(daoConversaoUnid.GetDataTable(""))

            ' This same string feeds every loader below, so each one filters on exactly the
            ' processes found for the planning keys.
            _processosListados = String.Join(Of Integer)(",", _listaProcessosTransf.Select(Function(process) process.Num_Proc).ToArray())

            Me.MontarListaParametrosProcessos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaPreAcompEntregaProcessos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaItensProcessos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaParcelasProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaContasPagasProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaVinculosProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaNotasFiscaisProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaProcessosVinculados(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaProcVinc(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaAdiantamentosContProcessos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaDescontosVinculadosParcela(CShort(empresa), obraOrigem, _processosListados)

            ' Linked processes get their invoices by calling the same invoice loader a second time
            ' with their own numbers; whether that adds to or replaces the first call's rows
            ' depends on that loader.
            If _listaProcessosVinculados.Count <> 0 Then
                Dim processosVinculadosListados = String.Join(Of Integer)(",", _listaProcessosVinculados.Select(Function(process) process.Num_Proc).ToArray())
                Me.MontarListaNotasFiscaisProcessosPagamentos(CShort(empresa), obraOrigem, processosVinculadosListados)
            End If

            ' Purchase orders are queried directly, and their items are requested only when at
            ' least one order came back.
            _listaOrdemCompraProcessos = dataSetConverter.DataTableToList(Of OrdemCompraInfo)(gerProcPagamento.ConsultarOrdensCompraProcessosPagamento(CShort(empresa), obraOrigem, _processosListados).GetDataTable(""))

            If _listaOrdemCompraProcessos.Count <> 0 Then

                ' Order numbers are joined without removing duplicates, so an order linked to two
                ' processes appears twice in the string.
                _processosOrdemCompraListados = String.Join(Of Integer)(",", _listaOrdemCompraProcessos.Select(Function(ordem) ordem.NumeroOC_Ocp).ToArray())
                Me.MontarListaItensOrdensCompraProcessosPagamentos(CShort(empresa), obraOrigem, _processosOrdemCompraListados)

            End If

            Me.MontarListaHistóricosEntregaProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaEntradaProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaSaidaProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaFEstoqueProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaAcrescimoDescontosProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaRelatorioAdmObraProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            Me.MontarListaRelatorioAdmObraVinculadoProcessosPagamentos(CShort(empresa), obraOrigem, _processosListados)

            ' Only processes tied to a quotation reach the steps below; when there are none, the
            ' method stops here and leaves the quotation lists empty.
            _listaContratosDadosProcTransf = dataSetConverter.DataTableToList(Of Dados_ProcInfo)(gerContratos.ConsultarProcessosPagamentoCotacao(CShort(empresa), obraOrigem, _processosListados).GetDataTable(""))

            If _listaContratosDadosProcTransf.Count = 0 Then Return

            ' Joined without grouping, so a quotation shared by several processes repeats in the
            ' string passed to MontarListaVinculoCotacoes.
            _processosNumCotProcListados = String.Join(Of Integer)(",", _listaContratosDadosProcTransf.Select(Function(dados) dados.NumCot_Proc).ToArray())
            Me.MontarListaVinculoCotacoes(empresa, obraOrigem, _processosNumCotProcListados)

            ' One query runs per quotation, carrying that quotation's key and only its own process
            ' numbers. Processes 5 and 7 on quotation 3 plus process 9 on quotation 4 lead to two
            ' calls, (3, "5,7") and (4, "9"), and the rows of both are accumulated in
            ' listaProcessos.
            Dim contratosProcessosAgrupados = _listaContratosDadosProcTransf.GroupBy(Function(x) x.NumCot_Proc).ToList()
            Dim listaProcessos As New List(Of Dados_ProcInfo)

            For Each Contrato In contratosProcessosAgrupados

                _processosListados = String.Join(Of Integer)(",", Contrato.Select(Function(dados) dados.Num_Proc).ToArray())
                listaProcessos.AddRange(dataSetConverter.DataTableToList(Of Dados_ProcInfo)(gerContratos.ConsultarProcessosPagamentoPorCotacoes(CShort(empresa), obraOrigem, Contrato.Key, _processosListados).GetDataTable("")))
            Next

            If listaProcessos.Count = 0 Then Return

            ' The process numbers returned by the per-quotation queries replace the earlier string
            ' before being handed to the last loader.
            _processosListados = String.Join(Of Integer)(",", listaProcessos.Select(Function(process) process.Num_Proc).ToArray())
            Me.MontarListaProcessosPagamentoOutrosProcessos(empresa, obraOrigem, _processosListados)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the quotation-link list with the rows for the given comma-separated quotation
    ''' numbers. The company is narrowed with CShort, which throws an OverflowException for values
    ''' outside the Short range.
    ''' </summary>
    Private Sub MontarListaVinculoCotacoes(empresa As Integer, obraOrigem As String, cotacoes As String)
        Try
            _listaItemPedSiProcessosCotacao = dataSetConverter.DataTableToList(Of ItemPedSIInfo)(gerContratos.ConsultarVinculoCotacoes(CShort(empresa), obraOrigem, cotacoes).GetDataTable(""))
        Catch
            Throw
        End Try
    End Sub

End Class
