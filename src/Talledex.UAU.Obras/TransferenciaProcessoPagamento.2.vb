Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.Dados_ProcInfo
Partial Public Class TransferenciaProcessoPagamento


#Region "Variáveis"
    '*Processo Principal*
    'Referências para manipulação de registros de Processos.

    'Processos de Ordem de Compra listados separados por ','.

#End Region

    ''' <summary>
    ''' Carrega na memória listas com os dados das tabelas relacionadas com o processo.
    ''' </summary>
    Private Sub MontarListaProcessosPagamentoOutrosProcessos(ByVal empresa As Integer, ByVal obraOrigem As String, ByVal processosListados As String)
        ' The purchase-order list below is replaced by assignment, while every other list is
        ' appended to by its own loader. Calling this method again discards earlier orders but
        ' keeps earlier records everywhere else.
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche lista de Parametros Processos processos selecionados.
            MontarListaParametrosProcessos(empresa, obraOrigem, processosListados)

            'Preenche lista de Pré Acompanhamentos de Entrega selecionados.
            MontarListaPreAcompEntregaProcessos(empresa, obraOrigem, processosListados)

            'Preenche lista de itens os processos.
            MontarListaItensProcessos(empresa, obraOrigem, processosListados)

            'Preenche lista de parcelas.
            MontarListaParcelasProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de contas pagas.
            MontarListaContasPagasProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de itens de processos vinculados com Solicitacao de Item.
            MontarListaVinculosProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de ordem de compras.
            _listaOrdemCompraProcessos = dataSetConverter.DataTableToList(Of OrdemCompraInfo)(CType(objProcessoPagamento.ConsultarOrdensCompraProcessosPagamento(empresa, obraOrigem, processosListados), BusinessEntity).GetDataTable(""))

            ' The order string is set only when at least one order came back. With no orders the
            ' field keeps whatever value it already held, and that value is what the order-item
            ' query below receives. Example: orders 15 and 27 give "15,27".
            If _listaOrdemCompraProcessos.Count <> 0 Then
                'Conversão das ordens de compra para uma só string de processos (Neste caso, ordens).
                _processosOrdemCompraListados = String.Join(",", _listaOrdemCompraProcessos.Select(Function(ordem) ordem.NumeroOC_Ocp).ToArray)
            End If

            'Preenche lista de itens da ordens de compra.
            MontarListaItensOrdensCompraProcessosPagamentos(empresa, obraOrigem, _processosOrdemCompraListados)

            'Preenche lista de historicos de entrega.
            MontarListaHistóricosEntregaProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de entradas.
            MontarListaEntradaProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de saidas
            MontarListaSaidaProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de entradas/saidas
            MontarListaFEstoqueProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de AcrescimoDesconto
            MontarListaAcrescimoDescontosProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de Relatório ADM Obra
            MontarListaRelatorioAdmObraProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de Relatório ADM Obra Vinculado
            MontarListaRelatorioAdmObraVinculadoProcessosPagamentos(empresa, obraOrigem, processosListados)

            'Preenche lista de Notas Fiscais
            MontarListaNotasFiscaisProcessosPagamentos(empresa, obraOrigem, processosListados)

        Catch ex As Exception
            ' The exception is rethrown with its stack intact. Loading stops at the first failing
            ' query, and every list filled before it keeps its records, so the lists can be partly
            ' loaded.
            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Carrega a lista de Notas Fiscais
    ''' </summary>
    Private Sub MontarListaNotasFiscaisProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        ' This loader converts through dataSetConverter and GetDataTable, while the others use
        ' GetToList, so it also depends on dataSetConverter being assigned.
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche notas_fiscais de processo a serem transferidos
            _listaNotfiscProcProcessos.AddRange(dataSetConverter.DataTableToList(Of Notfisc_ProcInfo)(CType(objProcessoPagamento.ConsultaraNotasFiscaisProcessosPagamentos(empresa, obraOrigem, processos), BusinessEntity).GetDataTable("")))
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Carrega a lista de Processo Pagamento Relatório Adm Obra Vinculado.
    ''' </summary>
    Private Sub MontarListaRelatorioAdmObraVinculadoProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento de relatorio_adm_obra Vinculados a serem transferidos
            _listaRelAdmObraProcVincProcessos.AddRange(CType(objProcessoPagamento.ConsultarRelatorioAdmObraVinculadoProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of RelAdmObraProcVincInfo))
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Carrega a lista de Processo Pagamento Relatório Adm Obra.
    ''' </summary>
    Private Sub MontarListaRelatorioAdmObraProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento de relatorio_adm_obra a serem transferidos
            _listaRelAdmObraProcProcessos.AddRange(CType(objProcessoPagamento.ConsultarRelatorioAdmObraProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of RelAdmObraProcInfo))
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Carrega a lista de Processo Pagamento AcrescimoDesconto.
    ''' </summary>
    Private Sub MontarListaAcrescimoDescontosProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento de acrescimo_desconto a serem transferidos
            _listaAcrescDescProcProcessos.AddRange(CType(objProcessoPagamento.ConsultarAcrescimoDescontosProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of AcrescDesc_ProcInfo))
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Carrega a lista de Processo Pagamento Entradas/Saidas - FEstoque.
    ''' </summary>
    Private Sub MontarListaFEstoqueProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento de entradas/saidas a serem transferidos
            _listaFEstoqueProcessos.AddRange(CType(objProcessoPagamento.ConsultarFEstoqueProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of FEstoqueInfo))
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Carrega a lista de Processo Pagamento Saida.
    ''' </summary>
    Private Sub MontarListaSaidaProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento de saida a serem transferidos
            _listaSaidaProcessos.AddRange(CType(objProcessoPagamento.ConsultarSaidaProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of SaidaInfo))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega a lista de Processo Pagamento Entrada.
    ''' </summary>
    Private Sub MontarListaEntradaProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento de entrada a serem transferidos
            _listaEntradaProcessos.AddRange(CType(objProcessoPagamento.ConsultarEntradaProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of EntradaInfo))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega a lista de Processo Pagamento Histórico entrega.
    ''' </summary>
    Private Sub MontarListaHistóricosEntregaProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento de historicos de entrega a serem transferidos
            _listaHistoricoEntregaProcessos.AddRange(CType(objProcessoPagamento.ConsultarHistóricosEntregaProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of HistoricoEntregaInfo))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega a lista de Processo Pagamento Itens da Ordens de Compra.
    ''' </summary>
    Private Sub MontarListaItensOrdensCompraProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal ordens As String)
        ' ordens holds purchase-order numbers built from _processosOrdemCompraListados, not
        ' process numbers like the other loaders receive.
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento itens de ordens de compra a serem transferidos.
            _listaItensOrdemCompraProcessos.AddRange(CType(objProcessoPagamento.ConsultarItensOrdensCompraProcessosPagamento(empresa, obraOrigem, ordens), BusinessEntity).GetToList(Of ItensOrdemCompraInfo))

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Carrega na memória a lista de Itens Proc Solic Item para os processos de Pagamento já preenchidos.
    ''' </summary>
    Private Sub MontarListaVinculosProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        ' This list is the only input that ValidarListasProcessosPagamentoTransferenciaCusto
        ' inspects. An empty result here makes that validation report success.
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento itens proc solic item a serem transferidos.
            _listaItemProcSIProcessos.AddRange(CType(objProcessoPagamento.ConsultarVinculosProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of ItemProcSIInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Carrega na memória a lista de Contas Pagas para os processos de Pagamento já preenchidos.
    ''' </summary>
    Private Sub MontarListaContasPagasProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento de contas_pagas a serem transferidos.
            _listaContasPagasProcessos.AddRange(CType(objProcessoPagamento.ConsultarContasPagasProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of ContasPagasInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega na memória a lista de ParcProc para os processos de Pagamento já preenchidos.
    ''' </summary>
    Private Sub MontarListaParcelasProcessosPagamentos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento parcelas a serem transferidos.
            _listaParcProcProcessos.AddRange(CType(objProcessoPagamento.ConsultarParcelasProcessosPagamento(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of Parc_ProcInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega na memória a lista de Itens para os processos de Pagamento já preenchidos.
    ''' </summary>
    Private Sub MontarListaItensProcessos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcessoPagamento As New GerProcessoPagamento
        Try
            'Preenche processos de pagamento itens proc a serem transferidos.
            _listaItensProcProcessos.AddRange(CType(objProcessoPagamento.ConsultarItensPorProcessos(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of Itens_ProcInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Carrega na memória a lista de Adiantamentos de Contrato para os processos de Pagamento já preenchidos.
    ''' </summary>
    Private Sub MontarListaAdiantamentosContProcessos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        ' Adiantamentos come from GerContratos, not from GerProcessoPagamento like the rest. The
        ' same comma-separated process string is passed to it.
        Dim objContratos As New GerContratos
        Try
            'Preenche adiantamentos de contrato dos processos a serem transferidos.
            _listaAdiantContrato.AddRange(CType(objContratos.ConsultarAdiantamentosContratoPorProcessos(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of AdiantamentoContratoInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Carrega a memória a lista de processos vinculados a outros processos.
    ''' </summary>
    Private Sub MontarListaProcessosVinculados(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        ' Fills the list that MontarListaDescontosVinculadosParcela appends to its process string.
        ' It has to run first for linked discounts to be found.
        Dim objProcesso As New GerProcessoPagamento
        Try
            'Buscando processos que são vinculados aos processos já lidos.
            _listaProcessosVinculados.AddRange(CType(objProcesso.ConsultarProcessosVinculadosPorProcessosPai(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of Dados_ProcInfo))
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Carrega a memória a lista de Acrescimos/Descontos vinculados a outros processos.
    ''' </summary>
    Private Sub MontarListaDescontosVinculadosParcela(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        ' Must run after MontarListaProcessosVinculados. If it runs earlier,
        ' _listaProcessosVinculados is still empty and only the parent processes are searched.
        Dim objProcesso As New GerProcessoPagamento
        Try
            'Alguns processos podem ter parcelas vinculadas à outros processos.

            'Buscando Acres_Desc_Proc relacionados a processso que estão levando parcelas vinculadas exteriores.
            If _listaProcessosVinculados.Count <> 0 Then
                ' processos is passed ByVal, so only this local copy grows. Example: parents
                ' "10,11" with linked processes 20 and 21 become "10,11,20,21", and the caller's
                ' string stays "10,11".
                processos += "," & String.Join(",", _listaProcessosVinculados.Select(Function(x) x.Num_Proc).ToArray)
            End If

            ' A process number that is both a parent and a linked process appears twice in the
            ' string. Whether that duplicates rows depends on the query.
            _listaAcresDescProcVinculados.AddRange(CType(objProcesso.ConsultarDescontosPorProcessosPai(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of AcrescDesc_ProcInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Carrega a memória a lista de ProcVinc vinculados a outras obras.
    ''' </summary>
    Private Sub MontarListaProcVinc(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcesso As New GerProcessoPagamento
        Try
            'Buscando ProcVinc.
            _listaProcVinc.AddRange(CType(objProcesso.ConsultarProcVincPorProcessosPai(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of ProcVincInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' empresa arrives as Integer from the main loader and is narrowed to Short here and in the
    ''' other loaders. A value outside -32768 to 32767 raises OverflowException at the call, before
    ''' any query runs.
    ''' </summary>
    Private Sub MontarListaParametrosProcessos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcesso As New GerProcessoPagamento
        Try
            'Buscando parâmetros relacionados aos processos.
            _listaDadosProcParamProcessos.AddRange(CType(objProcesso.ConsultarParametrosPorProcessos(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of DadosProcParamInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Records are appended, so a second call for the same processes adds them again.
    ''' </summary>
    Private Sub MontarListaPreAcompEntregaProcessos(ByVal empresa As Short, ByVal obraOrigem As String, ByVal processos As String)
        Dim objProcesso As New GerProcessoPagamento
        Try
            'Buscando Pré Acompanhamentos de Entrega relacionados aos processos.
            _listaPreAcompEntregaProcessos.AddRange(CType(objProcesso.ConsultarPreAcompEntregaPorProcessos(empresa, obraOrigem, processos), BusinessEntity).GetToList(Of PreAcompEntregaInfo))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This result is only meaningful after MontarListaVinculosProcessosPagamentos has filled
    ''' _listaItemProcSIProcessos. If the list is empty because loading never ran, the check returns
    ''' success without validating anything.
    ''' </summary>
    Public Function ValidarListasProcessosPagamentoTransferenciaCusto(ByVal listaContratosTransf As List(Of ContratosInfo), ByVal listaContratoPl As List(Of ContratoPlInfo), ByVal listaPedidosTransf As List(Of PedidosInfo),
                                                                      ByVal listaItensPedidosTransf As List(Of ItensCot_tempInfo), ByVal listaRequisicoes As List(Of RequisicaoCompraInfo),
                                                                      ByVal listaItensRequisicaoTransf As List(Of ItensCot_tempInfo), ByVal listaMedicaoPl As List(Of MedicaoPLInfo)) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        ' Created up front so the early return for already-released processes has a result object
        ' to mark as successful.
        resultado = New ResultadoExecucao
        Try
            'Em Itens Proc, processos de pagamento listados, deve-se fazer as verificações dos itens vinculados com SolicitacaoItem.
            'São as únicas variáveis que possuem ligação com outros processos "Contrato e Pedidos"

            'Parametro: Ignorar quando todos processos já estiverem liberados.
            If _listaItemProcSIProcessos.Count = 0 Then
                'Significa que os processos já estão liberados
                resultado.Sucesso = True
                Return resultado
            End If

            'Para cada registro de item tem-se algumas regras:
            resultado = ValidarVinculosProcessos(_listaItemProcSIProcessos, listaContratosTransf, listaContratoPl, listaPedidosTransf, listaItensPedidosTransf,
                                         listaRequisicoes, listaItensRequisicaoTransf, listaMedicaoPl)

        Catch ex As Exception
            Throw
        End Try
        ' When links exist, the outcome of ValidarVinculosProcessos is returned as is, including
        ' its Sucesso flag.
        Return resultado
    End Function
End Class
