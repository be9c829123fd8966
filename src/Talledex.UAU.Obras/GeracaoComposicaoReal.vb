' Generates the real cost composition of planned service items for a company, site and month from
' the approvals recorded for them. Each public entry point resets the shared accumulators, loads
' lookup lists through one of the IniciarListas variants, then walks the approvals. Each row goes
' either to the Folha-based differentiation or to a differentiation against its planned-input
' record. SQL writes are queued in the shared cmdSQL batch and run together after the loop.
' Altered planned items are then written to history through GerPlanejamento, and the Folha
' composition is generated.
Imports Talledex.UAU.CalculoParcelas.Services
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Tabelas
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Fiscal.Classes

<ComClass()>
Partial Public Class GeracaoComposicaoReal

    ''' <summary>
    ''' Raises progress notifications. The inactive-input run calls onExecutarAcao once per
    ''' planned-input record.
    ''' </summary>
    Public Property EventosAcoesValue As ObrasEventos = New ObrasEventos()

    ''' <summary>
    ''' Quantity applied so far for the current planned item. The entry points zero it, along with
    ''' _totalAPagar and _qtdeTotalEstoque, whenever the approval key changes. Values therefore
    ''' build up only across consecutive rows of the same item.
    ''' </summary>
    Private _qtdeAplicadaAcumulada As Double
    Private _totalAPagar As Double
    Private _qtdeTotalEstoque As Double
    Private cmd As SqlClientEntity = New SqlClientEntity()
    ''' <summary>
    ''' Batch of non-query commands shared by every step. IniciarPropriedades replaces it, the list
    ''' loaders queue an initial update into it, and the entry points run it with ExecutarComandos
    ''' after their loops.
    ''' </summary>
    Private cmdSQL As ComandosSQLNoQuery
    ''' <summary>
    ''' Cleared with the accumulators when a new planned item starts, whereas _processosVinculados
    ''' is cleared before every approval row.
    ''' </summary>
    Private _processosComEstoque As New List(Of Integer)
    Private _processosVinculados As New List(Of String)
    ''' <summary>
    ''' Planned-input records loaded by the IniciarListas variants. Each approval is looked up here
    ''' by company, site, product, contract, item, service and input.
    ''' </summary>
    Private _listaDadosInsumo As New List(Of DadosInsumo)
    Private _listaAcompanhamentos As New List(Of AcServicoInfo)
    Private _listaProcessos As New List(Of DadosProcesso)
    Private _listaVincProcVinculados As New List(Of DadosValorVinculoProcessoVinculado)
    Private _listaAcrescDescProcesso As New List(Of DadosAcrescDesconto)
    Private _listaSaidaInsumoPlanejado As New List(Of SaidaParaInsumoPlanejado)
    Private _listaServicos As New List(Of PlanServInfo)
    Private _listaPedidos As New List(Of ItemPedSIInfo)
    Private _listaContratosInat As New List(Of ContratoPlInfo)

    Private _GerandoMesAberto As Boolean


    ''' <summary>
    ''' Resets the numeric accumulators and the two process lists, and starts an empty command
    ''' batch. It must run before any list loader, because those add commands to cmdSQL. The cached
    ''' lists are not cleared by this method.
    ''' </summary>
    Public Sub IniciarPropriedades()
        Try
            _qtdeAplicadaAcumulada = 0
            _totalAPagar = 0
            _qtdeTotalEstoque = 0
            _processosVinculados.Clear()
            _processosComEstoque.Clear()
            cmdSQL = New ComandosSQLNoQuery

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the caches for the normal run. The service list is loaded only when the plan names a
    ''' service. The initial Compins update is queued last here, which puts it ahead of every
    ''' command added during the approval loop.
    ''' </summary>
    Private Sub IniciarListas(ByVal plan As Planejamento)
        Try

            MontarListaProcessos(plan.Empresa, plan.Obra)
            MontarListaValoresVinculoProcessosVinculados(plan.Empresa, plan.Obra, plan.MesDate)
            MontarListaAcrescDescontoProcesso(plan.Empresa, plan.Obra, plan.MesDate)
            MontarListaSaidaParaInsumoPlanejado(plan.Empresa, plan.Obra, plan.MesDate)
            MontarListaCompins(plan)
            MontarListaAcompServico(plan.Empresa, plan.Obra, plan.MesDate)

            If Not String.IsNullOrEmpty(plan.Servico) Then
                MontarListaServicos(plan)
            End If

            cmdSQL.AdicionarComando(MontarQueryUpdateInicialCompins(plan))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loader set for the inactive-input run. Processes are filtered by product, contract, item,
    ''' service and input taken from the plan, and contracts and orders are loaded too. It ends by
    ''' queuing the initial update for inactive Compins.
    ''' </summary>
    Private Sub IniciarListasInsumoInativo(ByVal plan As Planejamento)
        Try
            MontarListaProcessosInsumos(plan.Empresa, plan.Obra, plan.Produto, plan.Contrato, plan.Item, plan.Servico, plan.Insumo)
            MontarListaValoresVinculoProcessosVinculadosInsumo(plan)
            MontarListaCompinsInsumosInativos(plan)
            MontarListaServicosPraInativacao(plan)
            MontarListaContratos(plan)
            MontarListaPedidos(plan)
            cmdSQL.AdicionarComando(MontarQueryUpdateInicialCompInsInativos(plan))
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same loading as IniciarListas with three differences: the service list always comes from
    ''' MontarListaServicosTransfCusto, no service-tracking list is built, and the process-related
    ''' lists load in a different order.
    ''' </summary>
    Private Sub IniciarListasTransfCusto(ByVal plan As Planejamento)
        Try
            MontarListaProcessos(plan.Empresa, plan.Obra)
            MontarListaAcrescDescontoProcesso(plan.Empresa, plan.Obra, plan.MesDate)
            MontarListaValoresVinculoProcessosVinculados(plan.Empresa, plan.Obra, plan.MesDate)
            MontarListaSaidaParaInsumoPlanejado(plan.Empresa, plan.Obra, plan.MesDate)
            MontarListaCompins(plan)

            MontarListaServicosTransfCusto(plan)

            cmdSQL.AdicionarComando(MontarQueryUpdateInicialCompins(plan))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Generates the real composition for the plan's company, site and month, optionally restricted
    ''' to one item. Returns a ResultadoExecucao whose Mensagem is set from the differentiation
    ''' calls. Exceptions are rethrown unchanged.
    ''' </summary>
    Public Function GerarComposicaoReal(ByVal plan As Planejamento) As ResultadoExecucao
        Dim resultadoExec As New ResultadoExecucao

        Dim listaAprovacaoRealizada As List(Of AprovacaoRealizada)
        Dim dadoInsumo As DadosInsumo
        Dim ultimoPlanVisto As String = String.Empty
        Dim gerPlan As New GerPlanejamento

        Try

            IniciarPropriedades()
            IniciarListas(plan)

            listaAprovacaoRealizada = MontarListaAprovacoesRealizadas(plan.Empresa, plan.Obra, plan.MesDate)

            'se tiver definido Item na entrada, que do contrário vem em branco ,  gerar o real somente daquele item
            If Not IsNothing(plan.Item) AndAlso plan.Item <> "" Then
                listaAprovacaoRealizada = listaAprovacaoRealizada.FindAll(Function(p) p.Item = plan.Item)
            End If

            ' Approvals are processed in list order, and the key check below compares only with
            ' the previous row. Rows of one planned item must therefore come consecutively for
            ' their accumulated quantities and totals to carry across them.
            For Each itemAprovado In listaAprovacaoRealizada

                _processosVinculados.Clear()

                ' The key joins product, contract, service, input and item with no separator, and
                ' the comparison ignores case. For example, two rows with Servico "abc" and "ABC"
                ' and otherwise equal fields count as one planned item, so the accumulators are
                ' not reset between them.
                If String.Format("{0}{1}{2}{3}{4}", itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Servico, itemAprovado.InsumoPL, itemAprovado.Item).ToLower <> ultimoPlanVisto.ToLower Then

                    ultimoPlanVisto = String.Format("{0}{1}{2}{3}{4}", itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Servico, itemAprovado.InsumoPL, itemAprovado.Item)

                    _qtdeAplicadaAcumulada = 0
                    _totalAPagar = 0
                    _qtdeTotalEstoque = 0
                    _processosComEstoque.Clear()

                    ' Each planned item is registered when its key first appears, using the plan
                    ' month and the approval's price. The history write after the loop then covers
                    ' every item touched.
                    gerPlan.AddListaPLAlterado(plan.Empresa, plan.Obra, itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Item, itemAprovado.Servico, itemAprovado.InsumoPL, plan.MesDate, itemAprovado.PrecoItsi, EnumTipoAlteracaoPlanejamento.AlterarCustoSI_CFU)

                End If

                UAULogger.LogInformation($"Gerando composição real da SI: {ultimoPlanVisto}")

                ' VB's And evaluates both operands, and both are plain property reads here. Rows
                ' of input type 1 that are not Encargo take the Folha path with no planned-input
                ' lookup. All other rows use a record from _listaDadosInsumo.
                If itemAprovado.TipoInsumo = 1 And Not itemAprovado.Encargo Then
                    ' Assigning Mensagem adds the call's message, so the final Sucesso reflects
                    ' every call made in the loop.
                    resultadoExec.Mensagem = DiferenciacaoPorFolha(itemAprovado, plan.MesDate, False).Mensagem
                Else
                    ' Find returns Nothing when no record matches, and that Nothing is passed on
                    ' to DiferenciacaoNormal. Any exception from the lookup or the calculation is
                    ' rewrapped with the planned-item key, so the failing row can be identified.
                    Try
                        'obtem DadosInsumoPlanejado do Insumo PL  
                        dadoInsumo = _listaDadosInsumo.Find(Function(x) x.Compins.Empresa_cins = itemAprovado.Empresa AndAlso
                                                                            x.Compins.Obra_cins = itemAprovado.Obra AndAlso
                                                                            x.Compins.Prod_cins = itemAprovado.Produto AndAlso
                                                                            x.Compins.Contrato_cins = itemAprovado.Contrato AndAlso
                                                                            x.Compins.Item_cins = itemAprovado.Item AndAlso
                                                                            x.Compins.Comp_cins = itemAprovado.Servico AndAlso
                                                                            x.Compins.Ins_cins = itemAprovado.InsumoPL)

                        resultadoExec.Mensagem = DiferenciacaoNormal(itemAprovado, dadoInsumo, plan.MesDate).Mensagem

                    Catch ex As Exception
                        Throw New Exception("GerarComposicaoReal- Dados do insumo PL não encontrado: " & ultimoPlanVisto & vbNewLine & ex.Message, ex)
                    End Try

                End If

            Next

            ' Commands queued during loading and during the loop run together here, after every
            ' row has been calculated.
            cmdSQL.ExecutarComandos("Geração da composição real", True, Nothing)

            ' History is written from the items collected by AddListaPLAlterado and tagged with
            ' the approval origin.
            gerPlan.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.ItemAprovacao, 0)

            ' The Folha composition runs only after the batch has been executed.
            GerarComposicaoRealFolha(plan)

            ' Success only when no calculation left a message.
            resultadoExec.Sucesso = resultadoExec.Mensagem.Trim = ""

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cost-transfer variant of GerarComposicaoReal, with the same grouping and routing. Non-Folha
    ''' rows go to DiferenciacaoNormalParaAplicacaoDireta, whose result is not assigned to Mensagem,
    ''' so Sucesso here depends only on the Folha calls.
    ''' </summary>
    Public Function GerarComposicaoRealTransfCusto(ByVal plan As Planejamento) As ResultadoExecucao
        Dim resultadoExec As New ResultadoExecucao

        Dim listaAprovacaoRealizada As List(Of AprovacaoRealizada)
        Dim dadoInsumo As DadosInsumo
        Dim ultimoPlanVisto As String = String.Empty
        Dim gerPlan As New GerPlanejamento

        Try

            IniciarPropriedades()
            IniciarListasTransfCusto(plan)

            listaAprovacaoRealizada = MontarListaAprovacoesRealizadas(plan.Empresa, plan.Obra, plan.MesDate)

            'se tiver definido Item na entrada, que do contrário vem em branco ,  gerar o real somente daquele item
            If Not IsNothing(plan.Item) AndAlso plan.Item <> "" Then
                listaAprovacaoRealizada = listaAprovacaoRealizada.FindAll(Function(p) p.Item = plan.Item)
            End If

            For Each itemAprovado In listaAprovacaoRealizada

                _processosVinculados.Clear()

                If String.Format("{0}{1}{2}{3}{4}", itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Servico, itemAprovado.InsumoPL, itemAprovado.Item).ToLower <> ultimoPlanVisto.ToLower Then

                    ultimoPlanVisto = String.Format("{0}{1}{2}{3}{4}", itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Servico, itemAprovado.InsumoPL, itemAprovado.Item)

                    _qtdeAplicadaAcumulada = 0
                    _totalAPagar = 0
                    _qtdeTotalEstoque = 0
                    _processosComEstoque.Clear()

                    gerPlan.AddListaPLAlterado(plan.Empresa, plan.Obra, itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Item, itemAprovado.Servico, itemAprovado.InsumoPL, plan.MesDate, itemAprovado.PrecoItsi, EnumTipoAlteracaoPlanejamento.AlterarCustoSI_CFU)

                End If

                If itemAprovado.TipoInsumo = 1 And Not itemAprovado.Encargo Then

                    resultadoExec.Mensagem = DiferenciacaoPorFolha(itemAprovado, plan.MesDate, False).Mensagem

                Else
                    ' The lookup is not wrapped in an error handler here. A missing record passes
                    ' Nothing to DiferenciacaoNormalParaAplicacaoDireta, which is called with the
                    ' flags False and True.
                    dadoInsumo = _listaDadosInsumo.Find(Function(x) x.Compins.Empresa_cins = itemAprovado.Empresa AndAlso
                                                        x.Compins.Obra_cins = itemAprovado.Obra AndAlso
                                                        x.Compins.Prod_cins = itemAprovado.Produto AndAlso
                                                        x.Compins.Contrato_cins = itemAprovado.Contrato AndAlso
                                                        x.Compins.Item_cins = itemAprovado.Item AndAlso
                                                        x.Compins.Comp_cins = itemAprovado.Servico AndAlso
                                                        x.Compins.Ins_cins = itemAprovado.InsumoPL)
                    'Faz alteração para Transfrencia de Custo
                    DiferenciacaoNormalParaAplicacaoDireta(itemAprovado, dadoInsumo, False, True)

                End If
            Next

            'Atualizar os insumos da Contrato Material quando for de Material G1G2=1
            For Each dadoIns In _listaDadosInsumo.Where(Function(x) x.G1G2 = 1).ToList
                ' After the loop, each planned input with G1G2 = 1 updates the linked material
                ' order values. It is then registered as a contract alteration using its Compins
                ' month and price. ToList materializes the filter before the iteration starts.
                AtualizarValorSiVinculadaEmPedidosMaterial(dadoIns.Compins, dadoIns.G1G2)
                gerPlan.AddListaPLAlterado(dadoIns.Compins.Empresa_cins, dadoIns.Compins.Obra_cins, dadoIns.Compins.Prod_cins, dadoIns.Compins.Contrato_cins, dadoIns.Compins.Item_cins, dadoIns.Compins.Comp_cins, dadoIns.Compins.Ins_cins, dadoIns.Compins.Mes_cins, dadoIns.Compins.Preco_cins, EnumTipoAlteracaoPlanejamento.AlterarContratoGM)
            Next

            ' Runs the loading commands and the commands queued by both loops, before the history
            ' write and before the Folha cost-transfer generation.
            cmdSQL.ExecutarComandos("Geração da composição real", True, Nothing)

            gerPlan.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.GeracaoCompRealTransfCustoMassa, 0)

            GerarComposicaoRealFolhaTransfCusto(plan)

            resultadoExec.Sucesso = resultadoExec.Mensagem.Trim = ""

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Month-wide entry point. It builds a basic plan from company, site and month, then delegates
    ''' the whole run to GerarComposicaoReal.
    ''' </summary>
    Public Function GerarComposicaoRealPorMes(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date) As ResultadoExecucao
        Dim plan As New Planejamento
        Dim resultadoExec As New ResultadoExecucao

        Try
            plan.IniciarPlanInsumoBasico(empresa, obra, mes)

            Return GerarComposicaoReal(plan)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recomputes the real composition for an inactivated input across every planned record loaded
    ''' for it, possibly in several months. It works per DadosInsumo rather than per approval and
    ''' raises a progress event for each record. A second batch then updates material-contract
    ''' amounts.
    ''' </summary>
    Public Function GerarComposicaoRealInsumoInativo(ByVal plan As Planejamento) As ResultadoExecucao
        Dim resultadoExec As New ResultadoExecucao

        Dim listaAprovacaoRealizada,
            listaFolhasInativa,
            listaItensPorServico As List(Of AprovacaoRealizada)

        Dim ultimoPlanVisto As String = String.Empty

        Dim gerPlan As New GerPlanejamento

        Try

            IniciarPropriedades()
            IniciarListasInsumoInativo(plan)
            plan.AddCompins()

            ' Both approval lists are filtered only by the input code. Matching against each
            ' planned record happens inside the loop.
            listaAprovacaoRealizada = MontarListaAprovacoesRealizadasInsumosInativos(plan.InsumoPL.Insumo)
            listaFolhasInativa = MontarListaAprovacoesRealizadaFolhaInativa(plan.InsumoPL.Insumo)

            Dim count As Integer

            For Each dadosInsumo As DadosInsumo In _listaDadosInsumo

                count += 1

                ' Progress reports the 1-based position and the total; for example, the third of
                ' ten records reports 3 and 10.
                EventosAcoesValue.onExecutarAcao($"Atualizando o custo do item {dadosInsumo.Compins.Ins_cins} no mês {dadosInsumo.Compins.Mes_cins.ToString("d")}. {count} de {_listaDadosInsumo.Count}.", count, _listaDadosInsumo.Count)

                ' The match uses the same seven fields as the lookups in the other entry points,
                ' with no month. Every approval of a record's item is therefore reprocessed for
                ' each of that item's monthly records.
                listaItensPorServico = listaAprovacaoRealizada.FindAll(Function(x) x.Empresa = dadosInsumo.Compins.Empresa_cins AndAlso
                                                                    x.Obra = dadosInsumo.Compins.Obra_cins AndAlso
                                                                    x.Produto = dadosInsumo.Compins.Prod_cins AndAlso
                                                                    x.Contrato = dadosInsumo.Compins.Contrato_cins AndAlso
                                                                    x.Item = dadosInsumo.Compins.Item_cins AndAlso
                                                                    x.Servico = dadosInsumo.Compins.Comp_cins AndAlso
                                                                    x.InsumoPL = dadosInsumo.Compins.Ins_cins)


                For Each itemAprovado In listaItensPorServico

                    _processosVinculados.Clear()

                    ' The key adds the Compins month to the usual five fields. The same item seen
                    ' for two months counts as two planned items, and the accumulators reset
                    ' between them. The month is formatted with the current culture's default Date
                    ' format.
                    If String.Format("{0}{1}{2}{3}{4}{5}", itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Servico, itemAprovado.InsumoPL, itemAprovado.Item, dadosInsumo.Compins.Mes_cins).ToLower <> ultimoPlanVisto.ToLower Then

                        ultimoPlanVisto = String.Format("{0}{1}{2}{3}{4}{5}", itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Servico, itemAprovado.InsumoPL, itemAprovado.Item, dadosInsumo.Compins.Mes_cins)

                        _qtdeAplicadaAcumulada = 0
                        _totalAPagar = 0
                        _qtdeTotalEstoque = 0
                        _processosComEstoque.Clear()

                        ' Registered with the approval's own month MesPL rather than the plan
                        ' month.
                        gerPlan.AddListaPLAlterado(plan.Empresa, plan.Obra, itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Item, itemAprovado.Servico, itemAprovado.InsumoPL, itemAprovado.MesPL, itemAprovado.PrecoItsi, EnumTipoAlteracaoPlanejamento.AlterarCustoSI_CFU)

                    End If

                    If itemAprovado.TipoInsumo = 1 And Not itemAprovado.Encargo Then
                        resultadoExec.Mensagem = DiferenciacaoPorFolha(itemAprovado, dadosInsumo.Compins.Mes_cins, False).Mensagem
                    Else
                        ' Called with the flags True and False, the reverse of the cost-transfer
                        ' run, and its result is not added to Mensagem.
                        DiferenciacaoNormalParaAplicacaoDireta(itemAprovado, dadosInsumo, True, False)
                    End If

                Next

                'Atualizar os insumos da Contrato Material, caso de material G1G2 = 1
                If dadosInsumo.G1G2 = 1 Then
                    ' Runs for each planned-input record with G1G2 = 1, after all its approvals
                    ' are processed.
                    AtualizarValorSiVinculadaEmPedidosMaterial(dadosInsumo.Compins, dadosInsumo.G1G2)
                End If

                Dim listaAprovFolhasPorInsumo = listaFolhasInativa.FindAll(Function(x) x.Empresa = dadosInsumo.Compins.Empresa_cins AndAlso
                                                                                    x.Obra = dadosInsumo.Compins.Obra_cins AndAlso
                                                                                    x.Produto = dadosInsumo.Compins.Prod_cins AndAlso
                                                                                    x.Contrato = dadosInsumo.Compins.Contrato_cins AndAlso
                                                                                    x.Item = dadosInsumo.Compins.Item_cins AndAlso
                                                                                    x.Servico = dadosInsumo.Compins.Comp_cins AndAlso
                                                                                    x.InsumoPL = dadosInsumo.Compins.Ins_cins)
                ' The Folha approvals of the same planned record are processed right after its
                ' other rows, with True.
                GerarComposicaoRealFolhaInativa(listaAprovFolhasPorInsumo, True)
            Next

            ' Every Folha approval of the input is registered as a contract alteration with its
            ' own month and price.
            For Each itemAprovado In listaFolhasInativa
                gerPlan.AddListaPLAlterado(plan.Empresa, plan.Obra, itemAprovado.Produto, itemAprovado.Contrato, itemAprovado.Item, itemAprovado.Servico, itemAprovado.InsumoPL, itemAprovado.MesPL, itemAprovado.PrecoItsi, EnumTipoAlteracaoPlanejamento.AlterarContratoGM)
            Next

            ' The first batch runs here. The material-contract step below queues into a fresh
            ' batch.
            cmdSQL.ExecutarComandos("Geração da composição real", True, Nothing)

            ' Groups by the seven Compins key fields, leaving out the month, and keeps the first
            ' record of each group. For example, records for the same item in two months collapse
            ' to one, carrying the first one's Compins and G1G2.
            Dim listaCompinsVinculados = _listaDadosInsumo.GroupBy(Function(x) (x.Compins.Empresa_cins,
                                                       x.Compins.Obra_cins,
                                                       x.Compins.Prod_cins,
                                                       x.Compins.Contrato_cins,
                                                       x.Compins.Item_cins,
                                                       x.Compins.Comp_cins,
                                                       x.Compins.Ins_cins)) _
                                              .Select(Function(y) New DadosInsumo() With {
                                                .Compins = y.First.Compins,
                                                .G1G2 = y.First.G1G2
                                                }
                                       ).ToList

            ' A new batch replaces the executed one, so the next ExecutarComandos runs only what
            ' is queued from here on.
            cmdSQL = New ComandosSQLNoQuery
            Dim valorCI As Double
            Dim dataPlano As Date
            For Each dadoCompins In listaCompinsVinculados
                ' dataPlano is declared once before the loop and passed to every call. A plan
                ' alteration is recorded only when the returned value is positive and dataPlano
                ' differs from the default Date.
                valorCI = AtualizarValorSiVinculadaEmContratoDeMaterial(dadoCompins.Compins, dadoCompins.G1G2, 0, Nothing, dataPlano)

                If valorCI > 0 And dataPlano <> Nothing Then
                    gerPlan.AddListaPLAlterado(dadoCompins.Compins.Empresa_cins, dadoCompins.Compins.Obra_cins, dadoCompins.Compins.Prod_cins, dadoCompins.Compins.Contrato_cins, dadoCompins.Compins.Item_cins, dadoCompins.Compins.Comp_cins, dadoCompins.Compins.Ins_cins, dataPlano, valorCI, EnumTipoAlteracaoPlanejamento.AlterarCustoSI_CFU)
                End If

            Next
            cmdSQL.ExecutarComandos("Verba em contrato", True, Nothing)

            gerPlan.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.GeracaoCompRealInsumoInativo, 0)

            ' Runs as the last step, after history has been written.
            AtualizarSolicitacaoAprovacaoPlanejamentoComItensInativos()

            resultadoExec.Sucesso = resultadoExec.Mensagem.Trim = ""

            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
