' Exports a budget's spreadsheet lines into planning tables and, when synchronization is on,
' reconciles the budget with the existing planning. ExportarOrcamento groups _listaPlanilha by
' Custo_pla and handles each group in turn: it filters the lines not yet synchronized, loads the
' work, the next PlanTotal number and the closed months, and fills DataTables line by line. It
' then persists those tables, computes prices and charges, validates import parameters and, when
' syncing, runs the synchronization steps and the two helper subs at the end. All steps share
' class fields (filtered lists, DataTables, counters, flags), so InicializarDTs must precede the
' row building and PersistirDTs must precede CalcularPrecoEncargo.
Imports System.Data.SqlTypes
Imports Talledex.UAU.Comp
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json

Partial Public Class ExportacaoOrcamento

    Implements IDisposable

    ''' <summary>
    ''' Returns a ResultadoExecucao whose message joins every processed group's message, but any
    ''' failing validation or synchronization returns early with only that group's result.
    ''' </summary>
    Public Function ExportarOrcamento() As ResultadoExecucao

        ' Reused for every step; later assignments replace the whole object, so earlier messages
        ' survive only through msgPendenciasSincronizacao.
        Dim resultadoExecucaoTemp As New ResultadoExecucao

        Dim QtdRegistro As Integer
        Dim cinsOrcaExportacao As New List(Of CInsOrcaExportacao)
        Dim conta As Integer = 1
        Dim indice As Integer
        Dim _itensPlanejados As Integer
        Dim _gerOrcamento As New GerOrcamento
        Dim msgPendenciasSincronizacao As String = ""
        Dim listPlanServSincronizacao As List(Of Classes.Planilha)
        Dim grupoPlanilha As IGrouping(Of String, Classes.Planilha)

        Try
            LimparListaAprovacao()

            _ContadorServ = 0
            _ContadorIns = 0

            ' validar itens inativos
            Dim resultadoValidarProd As ResultadoExecucao = ValidarProdutosInativos()
            ' The inactive-product and inactive-item checks only contribute messages; neither
            ' result's Sucesso stops the export.
            resultadoExecucaoTemp.Mensagem = resultadoValidarProd.Mensagem

            Dim resultadoValidarItens As ResultadoExecucao = ValidarItensInativos()
            resultadoExecucaoTemp.Mensagem = resultadoValidarItens.Mensagem


            ' With no spreadsheet lines the validation message is returned and nothing is
            ' exported.
            If _listaPlanilha.Count = 0 Then
                Return resultadoExecucaoTemp
            End If

            ' One pass per distinct Custo_pla value; every key used below (company, work, budget,
            ' product, contract) is read from the group's first line, so the group is treated as
            ' sharing those keys.
            For Each grupoPlanilha In _listaPlanilha.GroupBy(Function(x) x.Custo_pla)


                If _sincronizarOrcPlan Then
                    ' Only the "D" group also removes the budget's link to another product's
                    ' planning before the same-product cleanup below.
                    If (grupoPlanilha.First().Custo_pla = "D") Then
                        Dim planilhaRemoverVinculoProduto = grupoPlanilha.First()

                        Dim resultadoRemoverProduto As ResultadoExecucao = New GerOrcamento().RemoverVinculoOrcamentoComOutroProdutoPlanejamento(planilhaRemoverVinculoProduto.Empresa_pla, planilhaRemoverVinculoProduto.Obra_pla, planilhaRemoverVinculoProduto.NumOrca_pla, planilhaRemoverVinculoProduto.Produto, planilhaRemoverVinculoProduto.Contrato)
                    End If
                    Dim planilhaRemoverVinculoProdutoIgual = grupoPlanilha.First()
                    Dim resultadoRemoverVinculoProduto As ResultadoExecucao = New GerOrcamento().RemoverVinculoProdutoPlanejamentoDiferenteOrcamentoAtual(planilhaRemoverVinculoProdutoIgual.Empresa_pla, planilhaRemoverVinculoProdutoIgual.Obra_pla, planilhaRemoverVinculoProdutoIgual.NumOrca_pla, planilhaRemoverVinculoProdutoIgual.Produto, planilhaRemoverVinculoProdutoIgual.Contrato)

                    ' Runs before the filter below, which keeps only lines whose
                    ' SincronizadoComPlanejamento is still False.
                    MarcarServicosJaSincronizadosComPlanejamento(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, grupoPlanilha.First().NumOrca_pla, grupoPlanilha.First().Produto, grupoPlanilha.First().Contrato)
                End If

                listPlanServSincronizacao = (From item In grupoPlanilha
                                                Where item.SincronizadoComPlanejamento = False).ToList

                ' Checked per group; a failure returns at once, discarding messages gathered for
                ' earlier groups.
                resultadoExecucaoTemp = ValidarItensEServicosCodigosIguais()
                If Not resultadoExecucaoTemp.Sucesso Then
                    Return resultadoExecucaoTemp
                End If

                ' Prepares the DataTables that the row builders fill and PersistirDTs writes at
                ' the end of this group.
                InicializarDTs()

                DispararLogEvento("Preparando registros para exportação.")

                'Apagando os registros da lista antes de cada Pedido;
                If _listCompinsInsercao.Count > 0 Then
                    ' The insertion list is rebuilt for each group, so the CompIns and PlanInsumo
                    ' rows below hold only this group's data.
                    _listCompinsInsercao.Clear()
                End If

                ' Builds the lookup lists the loop reads (_listPlanTotal, _listCompins,
                ' _listPlanServ, _listOrcaPlan) for this group's company, work and budget.
                gerarListasExportacaoPlanejamento(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, grupoPlanilha.First().NumOrca_pla)

                Using gerObras As New GerObras
                    _infoObras = DirectCast(gerObras.ConsultarObraChave(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla), _Obras).GetInfoData()
                End Using

                Using gerPlanTotal As New GerPlanTotal
                    ' The last PlanTotal number of the work is kept in a field for use by the row
                    ' builders of this group.
                    _proximoNumPlanTotal = gerPlanTotal.ConsultarUltimoNumeroPlantotal(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla)
                End Using

                Using gerVolta As New GerVolta
                    ' Closed months of the work, read after the export loop when closed-month
                    ' CompIns values are zeroed.
                    _listaMesesFechadosObra = DirectCast(gerVolta.ConsultarVolta(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, ""), BusinessEntity).GetToList(Of VoltaInfo)()
                End Using

                'A cada lançado com sucesso... podemos controlar o incremento, já que não iremos deletar os mesmos;
                QtdRegistro = listPlanServSincronizacao.Count

                'Variável _itensPlanejados é utilizada para efeito de processamento, ao exibir em tela a quantidade de itens já processado, qual item está sendo processado;
                _itensPlanejados = QtdRegistro / 10

                'Loop principal de planilhas;
                _ContadorServ = 0
                ' Progress counters restart for each group.
                conta = 1

                For Each infoPlanilha In listPlanServSincronizacao
                    _ContadorServ += 1

                    ' _itensPlanejados is QtdRegistro / 10 rounded to Integer (banker's rounding):
                    ' 25 lines give 2, logging at services 2, 4 … 24; 15 lines give 2; 5 or fewer
                    ' give 0, and since the counter starts at 1 no progress is logged.
                    If (_ContadorServ = (conta * _itensPlanejados)) Then
                        DispararLogEvento("Executando a exportação do orçamento para o planejamento: Serviço " & _ContadorServ & " de " & QtdRegistro, _ContadorServ, QtdRegistro)
                        conta = conta + 1
                    End If

                    ' -1 means the line has no PlanTotal record yet for its company, work, budget
                    ' and Num_pla.
                    indice = _listPlanTotal.FindIndex(Function(planTotal) planTotal.Empresa_plt = infoPlanilha.Empresa_pla AndAlso
                                                                          planTotal.Obra_plt = infoPlanilha.Obra_pla AndAlso
                                                                          planTotal.NumOrca_plt = infoPlanilha.NumOrca_pla AndAlso
                                                                          planTotal.Num_plt = infoPlanilha.Num_pla)

                    ' New lines are always exported; when synchronizing, lines that already have a
                    ' PlanTotal record are processed too.
                    If indice = -1 OrElse _sincronizarOrcPlan Then

                        ' montar lista de CompIns e PlanServ correspondentes ao item atual
                        _listCompinsFiltrado = (From item In _listCompins
                                               Where item.Num_pla_cins = infoPlanilha.Num_pla AndAlso
                                                     item.Empresa_cins = infoPlanilha.Empresa_pla AndAlso
                                                     item.Obra_cins = infoPlanilha.Obra_pla AndAlso
                                                     item.NumOrca_cins = infoPlanilha.NumOrca_pla AndAlso
                                                     item.Prod_cins = infoPlanilha.Produto AndAlso
                                                     item.Contrato_cins = infoPlanilha.Contrato).ToList()

                        ' These filtered lists are fields overwritten on each line, so the calls
                        ' later in this iteration see only the current line's CompIns and PlanServ
                        ' entries.
                        _listPlanServFiltrado = (From item In _listPlanServ
                                               Where item.Num_plo = infoPlanilha.Num_pla AndAlso
                                                     item.Empresa_plo = infoPlanilha.Empresa_pla AndAlso
                                                     item.Obra_plo = infoPlanilha.Obra_pla AndAlso
                                                     item.NumOrca_plo = infoPlanilha.NumOrca_pla AndAlso
                                                     item.Prod_plo = infoPlanilha.Produto AndAlso
                                                     item.Contrato_plo = infoPlanilha.Contrato).ToList()

                        ' Itemizador lines are headings: they skip date validation here and the
                        ' insumo export below.
                        If infoPlanilha.Serv_pla <> Itemizador Then
                            ValidarDatasServico(infoPlanilha)
                        End If


                        'Cada insumo é um Registro;
                        If indice = -1 Then
                            ' The PlanTotal row is added only for lines without one, so
                            ' synchronizing an existing line does not duplicate it.
                            _dtPlanTotal.Rows.Add(MontarDataRowPlanTotal(_dtPlanTotal, infoPlanilha))
                        End If

                        ' validar se o orçamento já está incluso no PlanOrca para o produto do orçamento
                        If _sincronizarOrcPlan Then
                            ' Adds the OrcaPlan link only once per product, contract and Num_pla;
                            ' the product and contract written come from the first unsynchronized
                            ' line of the group.
                            If Not _listOrcaPlan.Any(Function(orcaPlan) orcaPlan.Prod_op = infoPlanilha.Produto AndAlso
                                                                      orcaPlan.Contrato_op = infoPlanilha.Contrato AndAlso
                                                                      orcaPlan.NumPla_op = infoPlanilha.Num_pla) Then
                                _dtOrcaPlan.Rows.Add(MontarDataRowOrcaPlan(_dtOrcaPlan, infoPlanilha.Num_pla, listPlanServSincronizacao.First.Produto, listPlanServSincronizacao.First.Contrato))
                            End If

                            ' Locates the current line inside the group by its full key so its
                            ' flag can be set on the group's element.
                            Dim indexPlanilha = grupoPlanilha.ToList().FindIndex(Function(x) x.Empresa_pla = infoPlanilha.Empresa_pla AndAlso
                                                                                             x.Obra_pla = infoPlanilha.Obra_pla AndAlso
                                                                                             x.NumOrca_pla = infoPlanilha.NumOrca_pla AndAlso
                                                                                             x.Produto = infoPlanilha.Produto AndAlso
                                                                                             x.Contrato = infoPlanilha.Contrato AndAlso
                                                                                             x.Serv_pla = infoPlanilha.Serv_pla AndAlso
                                                                                             x.Item_pla = infoPlanilha.Item_pla AndAlso
                                                                                             x.Num_pla = infoPlanilha.Num_pla)


                            ' marcar planilha orcamento linha sincronizada
                            If indexPlanilha <> -1 Then
                                ' The index comes from a list built from the same group in the
                                ' same order, so it addresses the same element.
                                grupoPlanilha(indexPlanilha).SincronizadoComPlanejamento = True
                            End If
                        End If

                        If infoPlanilha.Serv_pla <> Itemizador Then
                            ' Each entry is one insumo or auxiliary composition of the service; an
                            ' empty list means nothing is exported for the line.
                            cinsOrcaExportacao = infoPlanilha.listCInsOrcaExportacao
                            If cinsOrcaExportacao.Count <> 0 Then

                                For Each infoCinsOrca2 In cinsOrcaExportacao
                                    ' ExportarInsumos receives only the spreadsheet line, so the
                                    ' current insumo is handed over through this field and must be
                                    ' set before each call.
                                    Me.infoCinsOrca = infoCinsOrca2
                                    If infoCinsOrca.CInsOrca.TIns_cio = EnTipoInsumoOrcamento.ComposicaoAuxiliar Then
                                        ' An auxiliary composition is expanded with its own code
                                        ' and coefficient rather than exported as a plain insumo.
                                        ExportarComposicaoAuxiliar(infoPlanilha, infoCinsOrca.CInsOrca.Ins_cio, infoCinsOrca.CInsOrca.Coef_cio)
                                    Else
                                        ExportarInsumos(infoPlanilha)
                                    End If
                                    ' Counts across all groups; it is reset only at the start of
                                    ' ExportarOrcamento.
                                    _ContadorIns += 1
                                Next

                                ' Runs after every insumo of the line has been added, since the
                                ' month-by-month split works on the totals.
                                If DistribuirMeses Then
                                    'Neste momento, já po de temos todos os insumos concatenados no registro de Orçamento, e podemos então calcularb Mês a Mês;
                                    For Each mesAMes As KeyValuePair(Of DateTime, Double) In DistribuirMesesOrcados(infoPlanilha)
                                        AdicionarPlanejamentoModelo(mesAMes.Key, mesAMes.Value, infoPlanilha)
                                    Next

                                End If
                                If ExportarEstrutura Then
                                    ' Exports the service structure only when ExportarEstrutura is
                                    ' set and the line has insumos.
                                    ExportarEstruturaParaServicoPL(infoPlanilha)
                                End If


                            End If

                        End If

                    End If

                Next


                ' Runs after every line of the group and before the insertion list becomes rows,
                ' so anything it changes reaches the persisted data.
                ZerarCompInsMesFechado()


                ' Every accumulated entry becomes a CompIns row, duplicates included.
                For Each local In _listCompinsInsercao
                    _dtCompins.Rows.Add(MontarDataRowCompIns(local))
                Next

                ' PlanInsumo needs one row per company, work, product, contract, item, composition
                ' and insumo; entries sharing that tuple, for example the same insumo under two
                ' Num_pla, yield one row from the first entry.
                For Each local In _listCompinsInsercao.GroupBy(Function(x) (x.Empresa_cins, x.Obra_cins, x.Prod_cins, x.Contrato_cins, x.Item_cins, x.Comp_cins, x.Ins_cins)).Select(Function(item) item.First()).ToList()

                    _dtPlanInsumo.Rows.Add(MontarDataRowPlanInsumo(local))
                Next

                ' Writes all tables built for this group; the price and charge calculation comes
                ' after so it works on persisted data.
                PersistirDTs()

                CalcularPrecoEncargo()

                If (_sincronizarOrcPlan) Then

                    ' An empty OrcaPlan list means the budget had no planning link yet, so the
                    ' plan insumos and totals are inserted from scratch.
                    If _listOrcaPlan.Count = 0 Then
                        AtualizarPlanInsumoSincronizacao()

                        InserirOrcaPlanInsumo(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, grupoPlanilha.First().NumOrca_pla, grupoPlanilha.First().Produto, grupoPlanilha.First().Contrato)
                        InserirOrcaPlanTotal(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, grupoPlanilha.First().NumOrca_pla, grupoPlanilha.First().Produto, grupoPlanilha.First().Contrato)

                    End If

                    ' Montar dados da cslasse DadosPlanejamentoComCritica


                    MontarListaDadosValidarSimulacaoSinc(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, grupoPlanilha.First().NumOrca_pla)


                End If

                Using validacoesPlanejamentos As New ValidacoesPlanejamento
                    resultadoExecucaoTemp.Mensagem = validacoesPlanejamentos.ValidarFaltaParametrosImportacaoPlanInsumos(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, grupoPlanilha.First().Produto, grupoPlanilha.First().Contrato)

                    ' Success here is derived solely from the message: any non-blank text marks
                    ' the parameter check as failed.
                    resultadoExecucaoTemp.Sucesso = resultadoExecucaoTemp.Mensagem.Trim() = ""

                    If (Not resultadoExecucaoTemp.Sucesso) Then

                        ' Criticized items are collected so the simulation can report them.
                        _listDadosPlanejamentoComCritica.AddRange(validacoesPlanejamentos.ListaDadosPlanComCritica)

                        ' In a simulation the run continues to gather problems for every group; a
                        ' real run stops here.
                        If Not _simularSincronizacao Then
                            Return resultadoExecucaoTemp
                        End If

                    End If
                End Using

                If (_sincronizarOrcPlan) Then

                    ' Receives every line of the group, synchronized or not.
                    resultadoExecucaoTemp = SincronizarOrcamentoPlanejamento(grupoPlanilha.ToList())

                    If Not resultadoExecucaoTemp.Sucesso Then
                        Return resultadoExecucaoTemp
                    End If

                    ' The steps below change data permanently, so they run only outside
                    ' simulation.
                    If Not _simularSincronizacao Then
                        AtualizarPredecessorasPlanejamento(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, grupoPlanilha.First().NumOrca_pla)

                        '  atualizar insumos 
                        AtualizarInsumosVincPlanParaSincronizado()

                        ' Comma-joined numbers of all the group's lines, for example "10,11,12".
                        Dim numerosOrcamentos As String = String.Join(",", grupoPlanilha.Select(Function(x) x.Num_pla))

                        _gerOrcamento.AtualizarStatusVincOrcaPlan(numerosOrcamentos)

                        InserirHistoricoSincronizacaoOrcaPlan(grupoPlanilha.First().Empresa_pla, grupoPlanilha.First().Obra_pla, grupoPlanilha.First().NumOrca_pla, String.Join(",", grupoPlanilha.Select(Function(x) x.Num_pla)))

                        ' A completed real synchronization clears the pending simulation records.
                        DeletarPendenciaSimulacaoSinc()

                    End If
                End If

                ' Each group's message is appended followed by two line breaks, so groups with
                ' empty messages still add blank lines.
                msgPendenciasSincronizacao = CStr(msgPendenciasSincronizacao & resultadoExecucaoTemp.Mensagem & Environment.NewLine & Environment.NewLine)

            Next

            ' The result keeps the Sucesso left by the last group while its message is replaced by
            ' the accumulated text.
            resultadoExecucaoTemp.LimparMensagem()
            resultadoExecucaoTemp.AddMensagem(msgPendenciasSincronizacao)

            Return resultadoExecucaoTemp

        Catch ex As Exception
            ' Rethrows with the original stack trace; nothing is handled here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the delete statement built by MontarDeletePendenciaSimulacaoSinc and propagates any
    ''' error to ExportarOrcamento.
    ''' </summary>
    Private Sub DeletarPendenciaSimulacaoSinc()
        Dim _sqlEntity As New SqlClientEntity
        Try
            _sqlEntity.ExecuteSql(MontarDeletePendenciaSimulacaoSinc())
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the work's planning predecessors, then inserts them again from the budget; the
    ''' delete must run first so the inserted set replaces the old one, and it covers the whole work
    ''' while the insert is scoped to the given budget.
    ''' </summary>
    Private Sub AtualizarPredecessorasPlanejamento(empresa As Short,
                                                   obra As String,
                                                   orcamento As Integer)

        Dim localPredPlanServOrca As New PredPlanServOrca
        Try
            localPredPlanServOrca.ExecuteSql(DeletarPredecessorasPlanejamento(empresa, obra))
            localPredPlanServOrca.ExecuteSql(InserirPredecessorasPlanejamento(empresa, obra, orcamento))
        Catch
            Throw
        End Try
    End Sub

End Class
