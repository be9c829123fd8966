' Moves planned costs in bulk from one construction work's planning positions (product, contract,
' item, service, input) to another's, following a list of origin-to-destination mappings. The main
' entry checks that both works are of the same type, then loads the documents to move through four
' helper objects: purchase requisitions, purchase orders, payment processes and material/service
' contracts. It also loads the destination planning rows and cross-validates the helpers' lists
' against each other. Inside one thread transaction it creates any missing destination planning
' rows, moves each document kind in a fixed order, deletes the origin payment processes and
' rebuilds the real composition. After the commit it regenerates SI rows for both sides.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp

<ComClass()>
Public Class GeracaoTransferenciaCusto

    ''' <summary>
    ''' Progress sink: each stage reports a status text through onExecutarAcao. The same instance is
    ''' handed to the payment-process helper and to each ProjecaoSI, so callers see one stream of
    ''' messages.
    ''' </summary>
    Private _EventosAcoesValue As New Eventos.ObrasEventos
    ''' <summary>
    ''' Origin-to-destination mappings that drive everything else. The keys, the insumo code list
    ''' and the destination queries are all derived from it. The first entry alone supplies the
    ''' company and the origin and destination works used for work-level checks and updates.
    ''' </summary>
    Private _listaPlanTransfCusto As New List(Of PlanejamentoOrigemDestino)
    Private _usuarioAlteracao As String
    ''' <summary>
    ''' Comma-separated list of single-quoted origin keys (company, work, product, contract, item,
    ''' service, input, concatenated without separators). MontarChavesPlanejamento fills it, and the
    ''' helpers receive it to select origin documents in SQL IN clauses.
    ''' </summary>
    Private _chavesPlanejamentoOrig As String
    ''' <summary>
    ''' Destination key down to the input, used by the CompIns and SiPend queries.
    ''' </summary>
    Private _chavesPlanejamentoInsDest As String
    ''' <summary>
    ''' Destination key down to the service (no input), used by the PlanTotal and PlanServ queries
    ''' and by AtualizarQtdePlanTotal.
    ''' </summary>
    Private _chavesPlanejamentoServDest As String
    ''' <summary>
    ''' Destination key of company, work and input only, used to load InsumoMes and InsumoMesDesc
    ''' rows of every month for those inputs.
    ''' </summary>
    Private _chavesPlanInsumoMesDestino As String

    'Parâmetros recebidos (BKP)
    Private _empresa As Short
    ''' <summary>
    ''' Copied from the first mapping in MontarListas and passed to every helper as the origin of
    ''' the documents to move.
    ''' </summary>
    Private _obraOrigem As String

    'Classes de objetos para execução da transferencia
    Private _transferenciaCustoPedidos As New TransferenciaCustoPedidos
    ''' <summary>
    ''' Helper objects for each document kind. The payment-process and contract helpers are replaced
    ''' by new instances in MontarListas, built with the origin keys and the mapping list.
    ''' </summary>
    Private _transferenciaCustoRequisicoes As New TransferenciaCustoRequisicoes
    Private _transferenciaProcessoPagamento As New TransferenciaProcessoPagamento
    Private _transferenciaProcessoContrato As New TransferenciaProcessoContrato
    ''' <summary>
    ''' Destination planning lists, loaded from the database in MontarListas and then extended in
    ''' memory. Entries flagged Inserir, AtualizarQtde or AtualizarPeriodo are later turned into SQL
    ''' commands, and the helpers receive these same list objects.
    ''' </summary>
    Private _listaCompInsDestino As List(Of DadosCompIns)
    Private _listaSiPendDestino As List(Of UAU.Repositorio.SiPendInfo)
    Private _listaPlanTotalDestino As List(Of PlanTotalDestino)
    Private _listaPlanServDestino As List(Of DadosPlanServ)
    Private _listaInsumoMesDestino As List(Of InsumoMesDestino)
    Private _listaInsumoMesDescDestino As List(Of InsumoMesDescDestino)
    Private _listaInsumos As List(Of UAU.Repositorio.InsumosInfo)
    ''' <summary>
    ''' Starts empty in MontarListas and is shared by the requisition, order and payment-process
    ''' transfers. AtualizaVinculosReqComPedidoFreteOrdemCompra reads it once all three have run.
    ''' </summary>
    Private _listaRequisicaoCompraAtualizar As List(Of DadosRequisicoesCompraAtualizar)

    'Classes de comandos SQL
    Private _pedidosEncontrados As Boolean
    Private _requisicoesEncontradas As Boolean
    Private _contratosEncontrados As Boolean
    Private _processosEncontrados As Boolean
    ''' <summary>
    ''' True when the first mapping's destination work equals its origin work. It switches the
    ''' helpers, and the payment-process deletion below, to their same-work paths.
    ''' </summary>
    Private _transfMesmaObra As Boolean
    Private cmd As New DAL.SqlClientEntity
    ''' <summary>
    ''' Batch of non-query commands. It is recreated before each planning update so that commands
    ''' from an earlier batch are not executed twice.
    ''' </summary>
    Private cmdSQL As ComandosSQLNoQuery
    ''' <summary>
    ''' Builds the INSERT statements for InsumoMes, InsumoMesDesc and CompIns rows flagged for
    ''' insertion.
    ''' </summary>
    Private gerPlan As New UAU.Comp.GerPlanejamento

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes a ready mapping list and an origin key string. MontarListas rebuilds the key string
    ''' from the list before any query runs.
    ''' </summary>
    Public Sub New(chavesPlanejamentoOrig As String, listaPlanTransfCusto As List(Of PlanejamentoOrigemDestino))
        _chavesPlanejamentoOrig = chavesPlanejamentoOrig
        _listaPlanTransfCusto = listaPlanTransfCusto
    End Sub

    Public Property EventosAcoesValue As Eventos.ObrasEventos
        Get
            Return Me._EventosAcoesValue
        End Get
        Set(value As Eventos.ObrasEventos)
            Me._EventosAcoesValue = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from COM because a generic List cannot be marshalled. COM callers add mappings
    ''' through AdicionarPlanTransfCusto instead.
    ''' </summary>
    <ComVisible(False)>
    Public Property ListaPlanTransfCusto As List(Of PlanejamentoOrigemDestino)
        Get
            Return _listaPlanTransfCusto
        End Get
        Set(ByVal value As List(Of PlanejamentoOrigemDestino))
            _listaPlanTransfCusto = value
        End Set
    End Property

    ''' <summary>
    ''' Remains Nothing until MontarListas has run, and then also holds any month rows added by
    ''' AtualizarListaPlanDestinoTransf.
    ''' </summary>
    Public ReadOnly Property ListaInsumoMesDestino As List(Of InsumoMesDestino)
        Get
            Return Me._listaInsumoMesDestino
        End Get
    End Property

    Public ReadOnly Property ListaInsumos As List(Of UAU.Repositorio.InsumosInfo)
        Get
            Return Me._listaInsumos
        End Get
    End Property

    Public Property UsuarioAlteracao As String
        Get
            Return _usuarioAlteracao
        End Get
        Set(ByVal value As String)
            _usuarioAlteracao = value
        End Set
    End Property

    ''' <summary>
    ''' Appends one mapping built field by field, for callers (such as COM clients) that cannot
    ''' construct a PlanejamentoOrigemDestino themselves. No validation or duplicate check is done
    ''' here.
    ''' </summary>
    Public Sub AdicionarPlanTransfCusto(ByVal empresa As Integer, ByVal obraOrig As String,
                                                      ByVal produtoOrig As Integer, ByVal contratoOrig As Integer,
                                                      ByVal itemOrig As String, ByVal servicoOrig As String,
                                                      ByVal insumoOrig As String, ByVal unidOrig As String,
                                                      ByVal G1G2Origem As Byte,
                                                      ByVal insumoDest As String, ByVal servicoDest As String,
                                                      ByVal itemDest As String, ByVal contratoDest As Integer, ByVal produtoDest As Integer, ByVal obraDest As String, ByVal unidDest As String, ByVal G1G2Dest As Byte)
        Try
            Me.ListaPlanTransfCusto.Add(New PlanejamentoOrigemDestino With {.Empresa = empresa,
                                                        .ObraOrigem = obraOrig,
                                                        .ProdutoOrigem = produtoOrig,
                                                        .ContratoOrigem = contratoOrig,
                                                        .ItemOrigem = itemOrig,
                                                        .ServicoOrigem = servicoOrig,
                                                        .InsumoOrigem = insumoOrig,
                                                        .UnidInsumoOrigem = unidOrig,
                                                        .G1G2InsumoOrigem = G1G2Origem,
                                                        .InsumoDestino = insumoDest,
                                                        .ServicoDestino = servicoDest,
                                                        .ItemDestino = itemDest,
                                                        .ContratoDestino = contratoDest,
                                                        .ProdutoDestino = produtoDest,
                                                        .ObraDestino = obraDest,
                                                        .UnidInsumoDestino = unidDest,
                                                        .G1G2InsumoDestino = G1G2Dest
                                                        })
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AdicionarPlanTransfCusto(ByVal infoTransf As PlanejamentoOrigemDestino)
        Try
            Me.ListaPlanTransfCusto.Add(infoTransf)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lets callers check how many mappings are queued before starting the transfer.
    ''' </summary>
    Public Function CountPlanTransfCusto() As Integer
        Try
            Return _listaPlanTransfCusto.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the four IN-list strings from the mappings. Each value is concatenated, embedded
    ''' single quotes are doubled and the result is wrapped in quotes. For example, company 1, work
    ''' OB1, product 2, contract 3, item 01, service S1 and input I1 give the origin key
    ''' '1OB12301S1I1'. Duplicate mappings produce duplicate list entries, which the IN clause
    ''' tolerates.
    ''' </summary>
    Private Sub MontarChavesPlanejamento()
        Try
            ' The SQL queries rebuild the same concatenation with CAST(... AS VARCHAR), so the
            ' numeric parts must render identically on both sides for rows to match.
            Me._chavesPlanejamentoOrig = String.Join(", ", (From plan In Me._listaPlanTransfCusto
                                                        Select "'" & Replace(plan.Empresa & plan.ObraOrigem & plan.ProdutoOrigem & plan.ContratoOrigem & plan.ItemOrigem & plan.ServicoOrigem & plan.InsumoOrigem, "'", "''") & "'").ToArray())

            ' Same fields as the origin key, but taken from the destination side of each mapping.
            Me._chavesPlanejamentoInsDest = String.Join(", ", (From plan In Me._listaPlanTransfCusto
                                                        Select "'" & Replace(plan.Empresa & plan.ObraDestino & plan.ProdutoDestino & plan.ContratoDestino & plan.ItemDestino & plan.ServicoDestino & plan.InsumoDestino, "'", "''") & "'").ToArray())

            ' Stops at the service, so it matches every input planned under that destination
            ' service.
            Me._chavesPlanejamentoServDest = String.Join(", ", (From plan In Me._listaPlanTransfCusto
                                                        Select "'" & Replace(plan.Empresa & plan.ObraDestino & plan.ProdutoDestino & plan.ContratoDestino & plan.ItemDestino & plan.ServicoDestino, "'", "''") & "'").ToArray())

            ' Company, destination work and destination input only. Month rows for the input are
            ' loaded for all months and filtered in memory later.
            Me._chavesPlanInsumoMesDestino = String.Join(", ", (From plan In Me._listaPlanTransfCusto
                                                        Select "'" & Replace(plan.Empresa & plan.ObraDestino & plan.InsumoDestino, "'", "''") & "'").ToArray())
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Main entry. It validates the works, loads all lists, cross-validates them and runs the
    ''' transfer, building one text report from every step's message. Only a work-type mismatch
    ''' returns early. Validation messages are reported, but TransferirCusto still runs afterwards,
    ''' and exceptions propagate after TransferirCusto's own rollback.
    ''' </summary>
    Public Function gerarTransferenciaCustoMassa(ByVal usuario As String) As Comp.ResultadoExecucao
        Dim mensagemGeral As String = ""

        Try
            Me._EventosAcoesValue.onExecutarAcao("Executando validações dos dados das obras...")

            'Valida os dados principais das obras (Se existe, se são obras do mesmo tipo, etc)
            Dim resultadoValidacoesObras = Me.ValidacoesObras()

            ' Returns the type-mismatch result as is, before any list is loaded or anything is
            ' written.
            If resultadoValidacoesObras.Sucesso = False Then
                Return resultadoValidacoesObras
            End If

            ' MontarListas must run before ValidarListas and TransferirCusto, which read the
            ' helpers' lists and the destination lists it fills.
            Me._EventosAcoesValue.onExecutarAcao("Executando consultas para carregamento dos dados...")

            'Monta todas as listas que serão usadas na execução da transferencia de custo
            Me.MontarListas()

            'Passando a lista com as info do destino para as parecelas de contratos
            Me._transferenciaProcessoContrato.ListaInsumoMesDestino = Me.ListaInsumoMesDestino

            ' Each missing document kind adds a warning block separated by blank lines. The run
            ' continues so the other kinds can still be moved.
            If Me._requisicoesEncontradas = False Then
                mensagemGeral = "Não foi encontrada nenhuma requisição de compra para transferência de custos." & vbCrLf & vbCrLf
            End If

            If Me._pedidosEncontrados = False Then
                mensagemGeral = mensagemGeral & "Não foi encontrado nenhum pedido de compra para transferência de custos." & vbCrLf & vbCrLf
            End If

            If Me._processosEncontrados = False Then
                mensagemGeral = mensagemGeral & "Não foi encontrado nenhum processo de pagamento para transferência de custos." & vbCrLf & vbCrLf
            End If

            If Me._contratosEncontrados = False Then
                mensagemGeral = mensagemGeral & "Não foi encontrado nenhum contrato de materiais/serviços para transferência de custos." & vbCrLf & vbCrLf
            End If

            Me._EventosAcoesValue.onExecutarAcao("Executando validações dos dados de planejamento informados...")

            'Valida as listas 
            Dim resultadoValidacao = Me.ValidarListas()

            ' Only the validation text is kept. Its Sucesso value is not checked before
            ' TransferirCusto runs.
            If resultadoValidacao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoValidacao.Mensagem & vbCrLf & vbCrLf
            End If

            'Executa a transferencia
            resultadoValidacao = Me.TransferirCusto(usuario)

            If resultadoValidacao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoValidacao.Mensagem & vbCrLf & vbCrLf
            End If

            ' The event is recorded only when the combined report contains the success phrase (see
            ' InserirEventos).
            Me.InserirEventos(usuario, mensagemGeral)

            ' The returned object carries TransferirCusto's Sucesso value, with its message
            ' replaced by the full report built here.
            resultadoValidacao.LimparMensagem()

            resultadoValidacao.Mensagem = mensagemGeral

            Return resultadoValidacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Compares the type of the origin and destination works of the first mapping only. An empty
    ''' mapping list counts as success. On a mismatch, Sucesso is cleared and the message lists both
    ''' works with their type descriptions.
    ''' </summary>
    Private Function ValidacoesObras() As Comp.ResultadoExecucao
        Try
            Dim resultadoExecucao As New Comp.ResultadoExecucao
            Dim obraOrigem As New Repositorio.Obras()
            Dim obraDestino As New Repositorio.Obras()
            Dim gerObras As New GerObras()

            resultadoExecucao.Sucesso = True

            If Me.ListaPlanTransfCusto.Count = 0 Then
                Return resultadoExecucao
            End If

            'Retornando as Infos da obra de origem e destino
            obraOrigem = gerObras.ConsultarObraPorChave(Me.ListaPlanTransfCusto.First.Empresa, Me.ListaPlanTransfCusto.First.ObraOrigem)
            ' Both lookups use the first mapping's company, so origin and destination are assumed
            ' to belong to the same company.
            obraDestino = gerObras.ConsultarObraPorChave(Me.ListaPlanTransfCusto.First.Empresa, Me.ListaPlanTransfCusto.First.ObraDestino)

            'Valida os tipos das obras de origem e destino
            If obraOrigem.TipoObra_obr <> obraDestino.TipoObra_obr Then
                ' The message lines give the code, description and type of each work, so the user
                ' can see which one differs.
                resultadoExecucao.Sucesso = False
                resultadoExecucao.AddMensagem("A obra de origem e destino devem ser do mesmo tipo.")
                resultadoExecucao.AddMensagem(String.Format("Obra de origem: {0}", obraOrigem.Cod_obr & " - " & obraOrigem.Descr_obr))
                resultadoExecucao.AddMensagem(String.Format("Tipo da obra de origem: {0}", gerObras.RetornaDescricaoTipoObra(obraOrigem.TipoObra_obr)))
                resultadoExecucao.AddMensagem(String.Format("Obra de destino: {0}", obraDestino.Cod_obr & " - " & obraDestino.Descr_obr))
                resultadoExecucao.AddMensagem(String.Format("Tipo da obra de destino: {0}", gerObras.RetornaDescricaoTipoObra(obraDestino.TipoObra_obr)))
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads everything the transfer needs: keys, origin documents from each helper, destination
    ''' planning rows and origin input records. It expects at least one mapping, because the company
    ''' and origin work come from the first one.
    ''' </summary>
    Private Sub MontarListas()
        Dim dataSetConverter As New DataSetConverter

        Try
            'Monta as chaves de outro
            Me.MontarChavesPlanejamento()

            'Retornando as listas dos itens do contrato origem
            'E Agrupando as listas dos contratos de origem para obter as listas dos documentos que vao ser movidos 
            'E a maioria das consultas é para obter os dados do destino
            Me._empresa = Me.ListaPlanTransfCusto.FirstOrDefault.Empresa
            ' Every helper selects documents of this single origin work, so all mappings are
            ' expected to share it.
            Me._obraOrigem = Me.ListaPlanTransfCusto.FirstOrDefault.ObraOrigem

            'Retornando as listas dos itens do contrato origem
            Me._transferenciaCustoPedidos.MontarListaPedidos(Me._empresa, Me._obraOrigem, Me._chavesPlanejamentoOrig, Me._listaPlanTransfCusto)
            ' Each "found" flag is read right after its helper has filled its list.
            Me._pedidosEncontrados = Me._transferenciaCustoPedidos.ListaPedidosTransf.Count <> 0

            Me._transferenciaCustoRequisicoes.MontarListaRequisicoes(Me._empresa, Me._obraOrigem, Me._chavesPlanejamentoOrig, Me._listaPlanTransfCusto)
            Me._requisicoesEncontradas = Me._transferenciaCustoRequisicoes.ListaRequisicoesTransf.Count <> 0

            ' A fresh list per run, so link updates from an earlier run on the same object are not
            ' reapplied.
            Me._listaRequisicaoCompraAtualizar = New List(Of DadosRequisicoesCompraAtualizar)

            ' A new instance replaces the previous one so that it carries the current keys and
            ' mappings. The payment-process and contract helpers take these in their constructors
            ' rather than in their MontarLista calls.
            Me._transferenciaProcessoPagamento = New TransferenciaProcessoPagamento(Me._chavesPlanejamentoOrig, Me._listaPlanTransfCusto)
            Me._transferenciaProcessoPagamento.MontarListaProcessosPagamento(Me._empresa, Me._obraOrigem)
            Me._processosEncontrados = Me._transferenciaProcessoPagamento.ListaProcessosTransf.Count <> 0

            Me._transferenciaProcessoContrato = New TransferenciaProcessoContrato(Me._chavesPlanejamentoOrig, Me._listaPlanTransfCusto)
            Me._transferenciaProcessoContrato.MontarListaContratos(Me._empresa, Me._obraOrigem)
            Me._contratosEncontrados = Me._transferenciaProcessoContrato.ListaContratosTransf.Count <> 0

            ' PlanTotal and PlanServ are selected with the service-level destination key, while
            ' CompIns and SiPend use the input-level key. Each DataTable is mapped to typed
            ' objects by DataSetConverter.
            Me._listaPlanTotalDestino = dataSetConverter.DataTableToList(Of PlanTotalDestino)(ConsultarPlanTotalObraDestino(Me._chavesPlanejamentoServDest).GetDataTable)
            Me._listaPlanServDestino = dataSetConverter.DataTableToList(Of DadosPlanServ)(ConsultarPlanServObraDestino(Me._chavesPlanejamentoServDest).GetDataTable)
            Me._listaCompInsDestino = dataSetConverter.DataTableToList(Of DadosCompIns)(ConsultarCompInsObraDestino(Me._chavesPlanejamentoInsDest).GetDataTable)
            Me._listaSiPendDestino = dataSetConverter.DataTableToList(Of Repositorio.SiPendInfo)(ConsultarSiPendObraDestino(Me._chavesPlanejamentoInsDest).GetDataTable)

            'Variável com os códigos dos insumos do Destino, para consultar os insumos mes
            Me._listaInsumoMesDestino = dataSetConverter.DataTableToList(Of InsumoMesDestino)(ConsultarInsumoMesObraDestino(Me._chavesPlanInsumoMesDestino).GetDataTable)
            ' InsumoMes and InsumoMesDesc rows are loaded for every month of the destination
            ' inputs. AtualizarListaPlanDestinoTransf copies an existing month when the needed one
            ' is absent.
            Me._listaInsumoMesDescDestino = dataSetConverter.DataTableToList(Of InsumoMesDescDestino)(ConsultarInsumoMesDescObraDestino(Me._chavesPlanInsumoMesDestino).GetDataTable)

            'Variável com os codigos dos insumos do de origem
            Dim codInsumosOrig = String.Join(",", (From x In Me._listaPlanTransfCusto
                                                   Group x By x.InsumoOrigem
                                                      Into tp = Group
                                                   Select InsumoOrigem).ToList())

            ' The distinct origin input codes are joined with commas but without quotes, so the
            ' query splits them with Fn_SplitForTable instead of using an IN list. The
            ' payment-process helper receives this list before its transfer.
            Me._listaInsumos = dataSetConverter.DataTableToList(Of UAU.Repositorio.InsumosInfo)(ConsultarInsumosPorListaDeCodigos(Me._empresa, Me._obraOrigem, codInsumosOrig).GetDataTable)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs every write inside one thread transaction, in this order: destination planning,
    ''' requisitions, orders, payment processes, requisition links, contracts, deletion of origin
    ''' processes, real composition, PlanTotal quantities and value limit. Any step returning
    ''' Sucesso False rolls back and returns that step's result. Any exception also rolls back and
    ''' is rethrown.
    ''' </summary>
    Private Function TransferirCusto(ByVal usuario As String) As Comp.ResultadoExecucao
        Dim gerProcessosPagamento As New Comp.GerProcessoPagamento
        ' Taken from the current thread, so only work joined to this thread's transaction is
        ' covered by the rollback.
        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Dim mensagemGeral As String = ""

        Try
            transactionMgr.BeginTransaction()

            ' Planning rows go first so that the destination CompIns and PlanServ positions exist
            ' before documents are pointed at them.
            Me._EventosAcoesValue.onExecutarAcao("Atualizando planejamento da obra de destino...")

            'Atualiza a lista PlanTotal, PlanServ, CompIns, SIPend e InsumoMes
            Me.AtualizarPlanejamentoObraDestino()

            'monta valores de transfMesmaobra
            Me._transfMesmaObra = False
            ' Only the first mapping is compared, so all mappings are assumed to share one origin
            ' and one destination work.
            If Me._listaPlanTransfCusto.First.ObraDestino = Me._listaPlanTransfCusto.First.ObraOrigem Then
                Me._transfMesmaObra = True
            End If

            Me._EventosAcoesValue.onExecutarAcao("Transferindo as requisições...")
            ' Requisitions and orders get the same destination CompIns and SiPend lists and add to
            ' the shared link list, so the two steps see each other's changes.
            Dim resultadoExecucao = Me._transferenciaCustoRequisicoes.GerarTransferencia(Me._listaCompInsDestino, Me._listaSiPendDestino, usuario, Me._listaRequisicaoCompraAtualizar, Me._transfMesmaObra)

            ' A failed step discards everything written so far in this run, including the planning
            ' update.
            If resultadoExecucao.Sucesso = False Then
                transactionMgr.RollbackTransaction()
                Return resultadoExecucao
            End If

            If resultadoExecucao.Mensagem <> "" Then
                mensagemGeral = resultadoExecucao.Mensagem & vbCrLf & vbCrLf
            End If

            Me._EventosAcoesValue.onExecutarAcao("Transferindo os pedidos...")
            ' Orders run after requisitions, and the link list then holds requisition data that
            ' the order transfer can use.
            resultadoExecucao = Me._transferenciaCustoPedidos.GerarTransferencia(Me._listaCompInsDestino, Me._listaSiPendDestino, usuario, Me._listaRequisicaoCompraAtualizar, Me._transfMesmaObra)

            If resultadoExecucao.Sucesso = False Then
                transactionMgr.RollbackTransaction()
                Return resultadoExecucao
            End If

            If resultadoExecucao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoExecucao.Mensagem & vbCrLf & vbCrLf
            End If

            ' The origin input records loaded in MontarListas are needed only by the
            ' payment-process transfer.
            Me._transferenciaProcessoPagamento.ListaInsumos = Me.ListaInsumos

            Me._EventosAcoesValue.onExecutarAcao("Transferindo os processos de pagamento...")

            Me._transferenciaProcessoPagamento.EventosAcoesValue = Me._EventosAcoesValue
            ' This step also fills DeParaProcessos (old to new process mapping), which the
            ' contract transfer reads below.
            resultadoExecucao = Me._transferenciaProcessoPagamento.ProcessarTransferenciaProcessoPagamento(usuario, Me._listaRequisicaoCompraAtualizar, Me._listaCompInsDestino, Me._listaSiPendDestino, Me._transfMesmaObra)

            If resultadoExecucao.Sucesso = False Then
                transactionMgr.RollbackTransaction()
                Return resultadoExecucao
            End If

            If resultadoExecucao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoExecucao.Mensagem & vbCrLf & vbCrLf
            End If

            'Atualiza os vinculos dos pedidos com as requisições, Frete e Ordem Compra, a vinculação entre eles é em pedidos novos, dessa forma, não deu pra fazer no gerar transferência da requisição
            resultadoExecucao = Me._transferenciaCustoRequisicoes.AtualizaVinculosReqComPedidoFreteOrdemCompra(Me._listaRequisicaoCompraAtualizar)

            ' The link update must run after orders and processes have been created. A failure
            ' here rolls back, and a success message from it is not added to the report.
            If resultadoExecucao.Sucesso = False Then
                transactionMgr.RollbackTransaction()
                Return resultadoExecucao
            End If

            '--------------------------
            'TRANSFERENCIA DOS CONTRTOS
            'passando o depara dos processos de pagamento
            Me._transferenciaProcessoContrato.DeParaProcessos = Me._transferenciaProcessoPagamento.DeParaProcessos

            ' Contracts run after payment processes, because the process mapping assigned just
            ' above is only complete at this point.
            Me._EventosAcoesValue.onExecutarAcao("Transferindo os contratos de material/serviço...")
            resultadoExecucao = Me._transferenciaProcessoContrato.ProcessarTransferenciaContratos(usuario, Me._listaCompInsDestino, Me._transfMesmaObra)

            If resultadoExecucao.Sucesso = False Then
                transactionMgr.RollbackTransaction()
                Return resultadoExecucao
            End If

            If resultadoExecucao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoExecucao.Mensagem & vbCrLf & vbCrLf
            End If

            '--------------------------

            'Exclui os processos de pagamento se um transf
            If Me._transferenciaProcessoPagamento.ListaProcessosTransf.Count <> 0 Then

                ' Origin processes are removed only when some were moved. Otherwise this block is
                ' skipped together with its status message.
                Me._EventosAcoesValue.onExecutarAcao("Excluindo os processos de pagamento da obra de origem...")
                If Me._transfMesmaObra = False Then
                    ' For different works, pre-delivery records are removed before the payment
                    ' processes of the origin work are deleted.
                    gerProcessosPagamento.ExcluirPreAcompEntregaPorLista(Me._transferenciaProcessoPagamento.listaPreAcompEntregaProcessos)
                    gerProcessosPagamento.ExcluirProcessoPagamento(Me._listaPlanTransfCusto.First.Empresa, Me._listaPlanTransfCusto.First.ObraOrigem, Me._transferenciaProcessoPagamento.ListaProcessosTransf, usuario, True)
                Else
                    ' Within the same work, the helper's own deletion routine is used instead.
                    Me._transferenciaProcessoPagamento.ExcluirSisProcessoPagamentoMesmaObra(Me._transferenciaProcessoPagamento.ListaProcessosTransf)
                End If
            End If

            Me._EventosAcoesValue.onExecutarAcao("Gerando a composição real...")
            ' The result is checked only after the PlanTotal quantity and value-limit updates
            ' below have run.
            resultadoExecucao = Me.GerarComposicaoReal()

            ' Raises PlanTotal quantities to the new PlanServ totals before the value limit is
            ' evaluated against the updated cost.
            Me.AtualizarQtdePlanTotal()
            Me.AtualizaValorLimiteObraDestino(usuario)

            If resultadoExecucao.Sucesso = False Then
                transactionMgr.RollbackTransaction()
                Return resultadoExecucao
            End If

            ' GerarSi runs after the commit, so its writes are not part of this transaction and
            ' its result is not checked.
            transactionMgr.CommitTransaction()

            Me._EventosAcoesValue.onExecutarAcao("Gerando SIs...")
            Me.GerarSi()
            Me._EventosAcoesValue.onExecutarAcao("Concluído")

            ' The success message is replaced by the report gathered from each step.
            resultadoExecucao.LimparMensagem()

            If mensagemGeral <> "" Then
                resultadoExecucao.Mensagem = mensagemGeral
            End If

            resultadoExecucao.Mensagem = "-----------------------------------------------------------------------------------------------------------------------------------------------------------------"
            resultadoExecucao.Mensagem = "IMPORTANTE: A funcionalidade de transferir custo de pedidos e processos vinculados em patrimônio, ainda não foi disponibilizada."
            resultadoExecucao.Mensagem = "-----------------------------------------------------------------------------------------------------------------------------------------------------------------"

            Return resultadoExecucao
        Catch ex As Exception
            transactionMgr.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cross-validates the four helpers. Payment processes are checked against contracts, contract
    ''' PL and measurement lists, validated orders and requisitions. Contracts are checked against
    ''' processes, process links, contract advances, orders, requisitions and service order items.
    ''' All lists must therefore be loaded first, and orders and requisitions must be validated
    ''' before processes and contracts.
    ''' </summary>
    Private Function ValidarListas() As Comp.ResultadoExecucao
        Dim mensagemGeral As String = ""

        Try
            'Valida a transferencia de pedidos
            Dim resultadoExecucao = Me._transferenciaCustoPedidos.ValidarListasPedidosTransferenciaCusto()

            If resultadoExecucao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoExecucao.Mensagem & vbCrLf & vbCrLf
            End If

            'Valida a transferencia de Requisições
            resultadoExecucao = Me._transferenciaCustoRequisicoes.ValidarListasRequisicoesTransferenciaCusto()

            If resultadoExecucao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoExecucao.Mensagem & vbCrLf & vbCrLf
            End If

            'Valida a transferencia de Processos de pagamento
            resultadoExecucao = Me._transferenciaProcessoPagamento.ValidarListasProcessosPagamentoTransferenciaCusto(Me._transferenciaProcessoContrato.ListaContratosTransf, Me._transferenciaProcessoContrato.ListaContratPL, Me._transferenciaCustoPedidos.ListaPedidosTransfValidados,
                                                                                                                     Me._transferenciaCustoPedidos.ListaItensPedTransf, Me._transferenciaCustoRequisicoes.ListaRequisicoesTransfValidadas, Me._transferenciaCustoRequisicoes.ListaItensReqTransf, Me._transferenciaProcessoContrato.ListaMedicaoPL)

            If resultadoExecucao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoExecucao.Mensagem & vbCrLf & vbCrLf
            End If

            'Valida a transferencia de contratos de materiais e servicoss
            resultadoExecucao = Me._transferenciaProcessoContrato.ValidarListasContratosTransferenciaCusto(Me._transferenciaProcessoPagamento.ListaProcessosTransf, Me._transferenciaProcessoPagamento.ListaVinculosProcessos, Me._transferenciaProcessoPagamento.ListaAdiantContrato,
                                                                                                           Me._transferenciaCustoPedidos.ListaPedidosTransfValidados, Me._transferenciaCustoPedidos.ListaItensPedTransf, Me._transferenciaCustoRequisicoes.ListaRequisicoesTransfValidadas, Me._transferenciaCustoRequisicoes.ListaItensReqTransf, Me._transferenciaCustoPedidos.ListaItensPedServTransf)

            If resultadoExecucao.Mensagem <> "" Then
                mensagemGeral = mensagemGeral & resultadoExecucao.Mensagem & vbCrLf & vbCrLf
            End If

            ' Only the combined message matters to the caller. Sucesso here is whatever the
            ' contract validation returned.
            resultadoExecucao.LimparMensagem()
            resultadoExecucao.Mensagem = mensagemGeral

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records one audit event for the bulk transfer, but only when the message holds the success
    ''' phrase. InStr returns 0 when the phrase is absent, for example when no document was moved.
    ''' </summary>
    Private Sub InserirEventos(ByVal usuario As String, ByVal mensagem As String)
        Try
            Dim gerEventos As New UAU.Comp.GerEventos

            'Só insere o evento de sucesso se tiver acontecido alguma modificação na obra
            If InStr(mensagem, "A transferência de custo foi realizada") = 0 Then
                Exit Sub
            End If

            ' The whole report text goes into the event description, attributed to the given user.
            gerEventos.InserirEventos(gerEventos.MontarInfoEventos("Transferência de custos em massa", "Transf. Custos", "Alteração", usuario, "Transf. de custos em massa", mensagem))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects every origin planning link from the four helpers, extends the destination lists in
    ''' memory, then turns the flagged entries into one batch of SQL commands and executes it.
    ''' </summary>
    Private Sub AtualizarPlanejamentoObraDestino()
        Dim listaInsumosPlanOrigem As New List(Of DadosInsumoPL)

        Try
            'Concatena uma lista com todos os vinculos de planejamento dos pedidos, requisições, processos, medicoes pls, etc
            Me._transferenciaCustoPedidos.AdicionarVinculosTransfPedidos(listaInsumosPlanOrigem)
            Me._transferenciaCustoRequisicoes.AdicionarVinculosTransfRequisicoes(listaInsumosPlanOrigem)
            Me._transferenciaProcessoPagamento.AdicionarVinculosTransfProcessos(listaInsumosPlanOrigem)
            Me._transferenciaProcessoContrato.AdicionarVinculosTransfMedicaoPL(listaInsumosPlanOrigem)

            'Passa por todos os insumos e vai adicionando nas listas planServ, CompIns, SiPend, InsumoMes e InsumoMesDesc das obras de destino
            Me.AtualizarListaPlanDestinoTransf(listaInsumosPlanOrigem, Me._listaPlanServDestino, Me._listaCompInsDestino, Me._listaSiPendDestino, Me._listaInsumoMesDestino, Me._listaInsumoMesDescDestino)

            'Cria o objeto de dos comandos sql
            Me.cmdSQL = New ComandosSQLNoQuery()

            'Atualizar qtde da tabela PlanTotal
            Me.MontaUpdatePlanTotal(Me.cmdSQL, Me._listaPlanServDestino)

            'Insere e atualiza os itens de planserv digitados do destino
            MontaInserUpdatePlanServ(Me.cmdSQL)

            'Insere os itens da InsumoMes
            MontaInsertInsumoMes(Me.cmdSQL)

            'Insere os itens da InsumoMesDesc
            MontaInsertInsumoMesDesc(Me.cmdSQL)

            'Insere o itens da CompIns 
            MontaInsertCompIns(Me.cmdSQL)

            'Monta as datas minimas e maximas da Obra de destino na tabela planTotal, e Atualiza as novas datas na obra
            MontaUpdateAtualizarPeriodoObra(Me.cmdSQL)

            ' Commands run in the order they were added: PlanTotal periods, PlanServ inserts or
            ' updates, InsumoMes, InsumoMesDesc, CompIns, and finally the work's period.
            Me.cmdSQL.ExecutarComandos("Atualização planejamento")

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Função para atualizar o valor limite da obra caso ela tenha valor limite
    'e caso tenha sido aprovado o planejamento limite.   
    Private Sub AtualizaValorLimiteObraDestino(ByVal usuario As String)
        ' Raises the destination work's value limit by the amount the cost exceeds it. This
        ' happens only when the work controls a value limit and its limit planning is approved.
        Dim gerObras As New Comp.GerObras
        Dim gerPlanejamento As New Comp.GerPlanejamento

        Try
            ' AndAlso skips the approval query when the work does not control a value limit.
            If gerObras.ConsultarObraPorChave(Me._listaPlanTransfCusto.First.Empresa, Me._listaPlanTransfCusto.First.ObraDestino).ControlaValorLimite_obr = True AndAlso
                gerPlanejamento.ValorLimitePlanejamentoAprovado(Me._listaPlanTransfCusto.First.Empresa, Me._listaPlanTransfCusto.First.ObraDestino) Then

                Dim diferencaCusto As Double = gerObras.RetornarDiferencaEntreCustoEValorLimiteDaObra(Me._listaPlanTransfCusto.First.Empresa, Me._listaPlanTransfCusto.First.ObraDestino)

                'Se tem custo maior que o valor limite, atualiza e insere com breadcrumb
                If diferencaCusto > 0 Then
                    ' A positive difference, for example 100, is passed to the automatic limit
                    ' change along with the user. Zero or a negative difference leaves the limit
                    ' unchanged.
                    gerObras.AlterarValorLimiteDaObraAutomaticamente(Me._listaPlanTransfCusto.First.Empresa, Me._listaPlanTransfCusto.First.ObraDestino, diferencaCusto, usuario)
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Função para atualizar a coluna qtde de itens de servicos na tabela PlanTotal
    Private Sub AtualizarQtdePlanTotal()
        ' Local command object, separate from the field of the same name.
        Dim cmd As New DAL.SqlClientEntity

        Try
            ' Sets each destination PlanTotal quantity to the sum of its PlanServ quantities, but
            ' only upward. For example, monthly quantities 1, 1 and 1 sum to 3, so a Qtde_plt of 2
            ' becomes 3, while 5 stays 5. When no PlanServ row exists the SUM is NULL, the
            ' comparison is not true and the row is left unchanged.
            Dim sqlQuery As String = String.Format("UPDATE PlanTotal
                                                       SET Qtde_plt = PlanServ.qtde
                                                      FROM PlanTotal 
                                             OUTER APPLY(SELECT SUM(ps.qdade_pls) AS qtde
                                                           FROM PlanServ  AS ps
                                                          WHERE Empresa_plt = ps.Empresa_pls
                                                            AND Obra_plt = ps.Obra_pls
                                                            AND Item_plt = ps.Item_pls
                                                            AND Serv_plt = ps.Serv_pls
                                                            AND Prod_plt = ps.Prod_pls
                                                            AND Contrato_plt = ps.Contrato_pls
                                                           ) AS PlanServ
                                                    WHERE CAST(Empresa_plt AS VARCHAR) + Obra_plt + CAST(Prod_plt AS VARCHAR) + CAST(Contrato_plt AS VARCHAR) + Item_plt + Serv_plt IN ({0})
                                                      AND PlanServ.qtde > Qtde_plt    ", Me._chavesPlanejamentoServDest)

            cmd.ExecuteSql(sqlQuery)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Extends the destination lists so that every month used by an origin link has a CompIns and a
    ''' PlanServ row at the mapped destination. Missing InsumoMes and InsumoMesDesc months are
    ''' copied from an existing month. The lists are changed in place, so the caller's fields see
    ''' new rows flagged Inserir or AtualizarQtde.
    ''' </summary>
    Public Sub AtualizarListaPlanDestinoTransf(ByVal listaInsumosPlanOrigemTransf As List(Of DadosInsumoPL), ByVal listaPlanServDest As List(Of DadosPlanServ), ByVal listaCompInsDest As List(Of DadosCompIns), ByVal listaSiPendDest As List(Of UAU.Repositorio.SiPendInfo), ByVal listaInsumoMesDest As List(Of InsumoMesDestino), ByVal listaInsumoMesDesc As List(Of InsumoMesDescDestino))
        Try
            Dim planServ As DadosPlanServ
            Dim indexPlanServ As Integer

            'Lista de List(Of DadosInsumoPL) com os itens distinct por mes
            Dim utilitario As New Utilitarios.CopiarObjetoUtil
            Dim novoDescInsumoMes As New InsumoMesDescDestino

            ' Reduces the links to one per position and month. For example, an order and a
            ' requisition on the same input in the same month become a single entry.
            listaInsumosPlanOrigemTransf = listaInsumosPlanOrigemTransf.GroupBy(Function(x) (x.Empresa, x.Obra, x.Produto, x.Contrato, x.Item, x.Servico, x.Insumo, x.Mes)).Select(Function(y) New DadosInsumoPL With {.Empresa = y.Key.Empresa, .Obra = y.Key.Obra, .Produto = y.Key.Produto, .Contrato = y.Key.Contrato, .Item = y.Key.Item, .Servico = y.Key.Servico, .Insumo = y.Key.Insumo, .Mes = y.Key.Mes}).ToList

            For Each insumoPlanOrigem In listaInsumosPlanOrigemTransf
                ' The mapping is found by product, contract, item, service and input, with
                ' case-insensitive text comparison and ignoring company and work. First throws
                ' InvalidOperationException when no mapping matches.
                Dim infoTransf = Me._listaPlanTransfCusto.Where(Function(x) x.ProdutoOrigem = insumoPlanOrigem.Produto And x.ContratoOrigem = insumoPlanOrigem.Contrato And x.ItemOrigem = insumoPlanOrigem.Item And x.ServicoOrigem.ToUpper = insumoPlanOrigem.Servico.ToUpper And x.InsumoOrigem.ToUpper = insumoPlanOrigem.Insumo.ToUpper).First

                'Adiciona na compins destino
                Dim posicaoCompIns = listaCompInsDest.FindIndex(Function(x) x.Empresa_cins = infoTransf.Empresa And x.Obra_cins.ToUpper = infoTransf.ObraDestino.ToUpper And x.Prod_cins = infoTransf.ProdutoDestino And x.Contrato_cins = infoTransf.ContratoDestino And x.Item_cins = infoTransf.ItemDestino And x.Comp_cins.ToUpper = infoTransf.ServicoDestino.ToUpper And x.Ins_cins.ToUpper = infoTransf.InsumoDestino.ToUpper And x.Mes_cins = insumoPlanOrigem.Mes)

                ' A new CompIns row starts with coefficient and price 0. It is flagged for
                ' insertion and for real-composition generation.
                If posicaoCompIns = -1 Then
                    Dim compInsAdicionar As New DadosCompIns

                    compInsAdicionar.Inserir = True
                    compInsAdicionar.GerarCompReal = True

                    compInsAdicionar.Empresa_cins = infoTransf.Empresa
                    compInsAdicionar.Obra_cins = infoTransf.ObraDestino
                    compInsAdicionar.Item_cins = infoTransf.ItemDestino
                    compInsAdicionar.Mes_cins = insumoPlanOrigem.Mes
                    compInsAdicionar.Comp_cins = infoTransf.ServicoDestino
                    compInsAdicionar.Prod_cins = infoTransf.ProdutoDestino
                    compInsAdicionar.Contrato_cins = infoTransf.ContratoDestino
                    compInsAdicionar.Ins_cins = infoTransf.InsumoDestino
                    compInsAdicionar.Coef_cins = 0
                    compInsAdicionar.Preco_cins = 0

                    'Retorna a infomacao do insumomes destino para pegar o tipo de pagamento
                    Dim listaInsumoMesInfoDestino = listaInsumoMesDest.Where(Function(x) x.Empresa_insm = infoTransf.Empresa And x.Obra_insm = infoTransf.ObraDestino And x.CodIns_insm.ToUpper = infoTransf.InsumoDestino.ToUpper And x.Mes_insm = insumoPlanOrigem.Mes).ToList

                    ' When the destination input has no InsumoMes row for this month, any existing
                    ' month of that input is copied and re-dated. First throws if the input has no
                    ' month row at all. Because the copy is added to the list, later links for the
                    ' same input and month take the other branch.
                    If listaInsumoMesInfoDestino.Count = 0 Then
                        listaInsumoMesInfoDestino = listaInsumoMesDest.Where(Function(x) x.Empresa_insm = infoTransf.Empresa And x.Obra_insm = infoTransf.ObraDestino And x.CodIns_insm.ToUpper = infoTransf.InsumoDestino.ToUpper).ToList

                        ' The copy is changed instead of the loaded row, so the existing month row
                        ' is not altered.
                        Dim insumoMesInsert As InsumoMesDestino = utilitario.CopiarObjeto(listaInsumoMesInfoDestino.First)

                        insumoMesInsert.Mes_insm = insumoPlanOrigem.Mes
                        insumoMesInsert.Inserir = True

                        listaInsumoMesDest.Add(insumoMesInsert)

                        'Define o tipo de pagamento da CompIns
                        compInsAdicionar.Tpagto_insm = listaInsumoMesInfoDestino.FirstOrDefault.Tpagto_insm

                        ' This copies the InsumoMesDesc rows of the month whose InsumoMes row was
                        ' taken into the new month, marking each copy for insertion.
                        Dim listaInsumoMesDescInsert = listaInsumoMesDesc.Where(Function(x) x.Empresa_Idesc = infoTransf.Empresa And x.Obra_IDesc.ToUpper = infoTransf.ObraDestino.ToUpper And x.InsumoPl_IDesc.ToUpper = infoTransf.InsumoDestino.ToUpper And x.PlMes_IDesc = listaInsumoMesInfoDestino.First.Mes_insm).ToList

                        For Each insumoMesDesc In listaInsumoMesDescInsert
                            novoDescInsumoMes = utilitario.CopiarObjeto(insumoMesDesc)

                            novoDescInsumoMes.PlMes_IDesc = insumoPlanOrigem.Mes
                            novoDescInsumoMes.Inserir = True

                            listaInsumoMesDesc.Add(novoDescInsumoMes)
                        Next

                    Else
                        compInsAdicionar.Tpagto_insm = listaInsumoMesInfoDestino.FirstOrDefault.Tpagto_insm
                    End If

                    ' Payment type 1 marks the CompIns row so that contract links are checked for
                    ' it.
                    If compInsAdicionar.Tpagto_insm = 1 Then
                        compInsAdicionar.VerificarVincContrato = True
                    End If

                    listaCompInsDest.Add(compInsAdicionar)
                Else
                    ' An existing CompIns row gets the same contract-link check flag when its
                    ' payment type is 1.
                    If listaCompInsDest(posicaoCompIns).Tpagto_insm = 1 Then
                        listaCompInsDest(posicaoCompIns).VerificarVincContrato = True
                    End If
                End If

                ' Looks for the destination service's PlanServ row for the same month.
                indexPlanServ = listaPlanServDest.FindIndex(Function(x) x.Empresa_pls = infoTransf.Empresa And x.Obra_pls.ToUpper = infoTransf.ObraDestino.ToUpper And x.Prod_pls = infoTransf.ProdutoDestino And x.Contrato_pls = infoTransf.ContratoDestino And x.Item_pls = infoTransf.ItemDestino And x.Serv_pls.ToUpper = infoTransf.ServicoDestino.ToUpper And x.Mes_pls = insumoPlanOrigem.Mes)

                'Adiciona no planserv destino
                If indexPlanServ <> -1 Then
                    'Altera a lista PlanServ
                    If listaPlanServDest(indexPlanServ).Qdade_pls = 0 Then
                        ' A month with zero quantity is raised to 1 and flagged for an UPDATE. A
                        ' month with a positive quantity is left as it is.
                        listaPlanServDest(indexPlanServ).Qdade_pls = 1
                        listaPlanServDest(indexPlanServ).AtualizarQtde = True
                    End If
                Else
                    ' A new month row has quantity 1 and covers the whole month. For a February in
                    ' a leap year, DaysInMonth returns 29, so Dfim is day 29.
                    planServ = New DadosPlanServ

                    planServ.Inserir = True
                    planServ.Empresa_pls = infoTransf.Empresa
                    planServ.Obra_pls = infoTransf.ObraDestino
                    planServ.Item_pls = infoTransf.ItemDestino
                    planServ.Mes_pls = insumoPlanOrigem.Mes
                    planServ.Serv_pls = infoTransf.ServicoDestino
                    planServ.Prod_pls = infoTransf.ProdutoDestino
                    planServ.Contrato_pls = infoTransf.ContratoDestino
                    planServ.Qdade_pls = 1
                    planServ.Dini_pls = CDate("01/" & insumoPlanOrigem.Mes.ToString("MM/yyyy"))
                    planServ.Dfim_pls = New DateTime(insumoPlanOrigem.Mes.Year, insumoPlanOrigem.Mes.Month, DateTime.DaysInMonth(insumoPlanOrigem.Mes.Year, insumoPlanOrigem.Mes.Month))
                    planServ.Anexos_pls = 0

                    listaPlanServDest.Add(planServ)
                End If

            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Drops PlanServ rows of months listed in Volta (months already closed) and then generates the
    ''' real composition for the destination. When that generation touches PlanServ rows, the
    ''' affected PlanTotal periods and the work period are updated in a new batch. It expects at
    ''' least one destination CompIns row, whose company and work select the Volta months.
    ''' </summary>
    Private Function GerarComposicaoReal() As Comp.ResultadoExecucao
        Try
            Dim geracaoComposicaoReal As New GeracaoComposicaoReal
            Dim gerVolta As New Comp.GerVolta
            Dim volta As New Repositorio.Volta
            Dim listaPlanServAfetadas As New List(Of DadosPlanServ)
            Dim resultadoExecucao As New Comp.ResultadoExecucao

            'obtem os meses concluidos anteriormente a data de transferencia
            volta = gerVolta.ConsultarVolta(Me._listaCompInsDestino.First.Empresa_cins, Me._listaCompInsDestino.First.Obra_cins, "")
            ' Volta is read like a cursor: each row removes every PlanServ entry of that month,
            ' and MoveNext advances until EOF.
            Do Until volta.DefaultView.EOF

                'Remove todo insumo mes travados
                Me._listaPlanServDestino.RemoveAll(Function(x) x.Mes_pls = volta.Mes_vo)

                'proximo mes
                volta.MoveNext()
            Loop

            ' The call fills listaPlanServAfetadas with the PlanServ rows it changed.
            resultadoExecucao = geracaoComposicaoReal.GerarComposicaoRealPorInsumoTransfCusto(Me._listaCompInsDestino, Me._listaPlanServDestino, Me._listaSiPendDestino, listaPlanServAfetadas)

            ' A new command batch is used so that commands already executed by
            ' AtualizarPlanejamentoObraDestino are not repeated.
            If listaPlanServAfetadas.Count <> 0 Then
                'Cria o objeto de dos comandos sql
                Me.cmdSQL = New ComandosSQLNoQuery()

                'Atualizar qtde da tabela PlanTotal
                Me.MontaUpdatePlanTotal(Me.cmdSQL, listaPlanServAfetadas)

                'Monta as datas minimas e maximas da Obra de destino na tabela planTotal, e Atualiza as novas datas na obra
                MontaUpdateAtualizarPeriodoObra(Me.cmdSQL)

                Me.cmdSQL.ExecutarComandos("Atualização planejamento")
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    'Metodo para schamar a geração dos SIS na transferencia de custo
    Private Function GerarSi() As Comp.ResultadoExecucao
        ' Regenerates pending SI rows in two passes: first for every distinct origin position,
        ' then for every distinct destination position. Each pass adds one zero-valued SiPendInfo
        ' per group and calls GerarSILista once. A failing pass returns at once, so the
        ' destination pass does not run when the origin pass fails.
        Dim gerarSIs As New ProjecaoSI
        Dim listagrupada As List(Of PlanejamentoOrigemDestino)
        Dim resultadoExecucao As New Comp.ResultadoExecucao

        Try
            resultadoExecucao.Sucesso = True

            'Gera si pend do servico e obra de origem
            listagrupada = (From x In Me._listaPlanTransfCusto
                            Group x By x.Empresa,
                            x.ObraOrigem,
                            x.ProdutoOrigem,
                            x.ContratoOrigem,
                            x.ItemOrigem,
                            x.ServicoOrigem,
                            x.InsumoOrigem
                            Into tp = Group
                            Select New PlanejamentoOrigemDestino With {.Empresa = Empresa, .ObraOrigem = ObraOrigem, .ProdutoOrigem = ProdutoOrigem, .ContratoOrigem = ContratoOrigem, .ItemOrigem = ItemOrigem, .ServicoOrigem = ServicoOrigem, .InsumoOrigem = InsumoOrigem}).ToList

            ' The scalar properties of the generator are overwritten on each iteration and end up
            ' holding the last group's values. Every group is still added to listaSIGerar.
            For Each plan In listagrupada
                gerarSIs.empresa = plan.Empresa
                gerarSIs.obra = plan.ObraOrigem
                gerarSIs.insumo = plan.InsumoOrigem
                gerarSIs.servico = plan.ServicoOrigem
                gerarSIs.item = plan.ItemOrigem
                gerarSIs.contrato = plan.ContratoOrigem
                gerarSIs.produto = plan.ProdutoOrigem

                gerarSIs.listaSIGerar.Add(New Repositorio.SiPendInfo With {.Empresa_si = plan.Empresa,
                                                                           .Obra_si = plan.ObraOrigem,
                                                                           .Prod_si = plan.ProdutoOrigem,
                                                                           .Contrato_si = plan.ContratoOrigem,
                                                                           .Ins_si = plan.InsumoOrigem,
                                                                           .Comp_si = plan.ServicoOrigem,
                                                                           .Item_si = plan.ItemOrigem,
                                                                           .Qdade_si = 0,
                                                                           .Preco_si = 0,
                                                                           .CoefPL_si = 0,
                                                                           .Porc_si = 0,
                                                                           .PrecoPL_si = 0,
                                                                           .PorcDesembolso_si = 0
                                                                          })
            Next

            gerarSIs.EventosAcoesValue = Me._EventosAcoesValue

            ' Both passes use the same arguments for GerarSILista.
            resultadoExecucao = gerarSIs.GerarSILista("ROOT", "R$")
            If resultadoExecucao.Sucesso = False Then
                Return resultadoExecucao
            End If

            ' A fresh generator keeps the origin entries out of the destination pass.
            gerarSIs = New ProjecaoSI
            'Gera si pend do servico destino e obra de destino
            listagrupada = (From x In Me._listaPlanTransfCusto
                            Group x By x.Empresa,
                            x.ObraDestino,
                            x.ProdutoDestino,
                            x.ContratoDestino,
                            x.ItemDestino,
                            x.ServicoDestino,
                            x.InsumoDestino
                            Into tp = Group
                            Select New PlanejamentoOrigemDestino With {.Empresa = Empresa, .ObraDestino = ObraDestino, .ProdutoDestino = ProdutoDestino, .ContratoDestino = ContratoDestino, .ItemDestino = ItemDestino, .ServicoDestino = ServicoDestino, .InsumoDestino = InsumoDestino}).ToList

            For Each plan In listagrupada
                gerarSIs.empresa = plan.Empresa
                gerarSIs.obra = plan.ObraDestino
                gerarSIs.insumo = plan.InsumoDestino
                gerarSIs.servico = plan.ServicoDestino
                gerarSIs.item = plan.ItemDestino
                gerarSIs.contrato = plan.ContratoDestino
                gerarSIs.produto = plan.ProdutoDestino

                gerarSIs.listaSIGerar.Add(New Repositorio.SiPendInfo With {.Empresa_si = plan.Empresa,
                                          .Obra_si = plan.ObraDestino,
                                          .Prod_si = plan.ProdutoDestino,
                                          .Contrato_si = plan.ContratoDestino,
                                          .Ins_si = plan.InsumoDestino,
                                          .Comp_si = plan.ServicoDestino,
                                          .Item_si = plan.ItemDestino,
                                          .Qdade_si = 0,
                                          .Preco_si = 0,
                                          .CoefPL_si = 0,
                                          .Porc_si = 0,
                                          .PrecoPL_si = 0,
                                          .PorcDesembolso_si = 0
                                         })

            Next

            gerarSIs.EventosAcoesValue = Me._EventosAcoesValue

            resultadoExecucao = gerarSIs.GerarSILista("ROOT", "R$")
            If resultadoExecucao.Sucesso = False Then
                Return resultadoExecucao
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Marks the PlanTotal rows whose service gained inserted PlanServ months and widens their
    ''' start and end dates to cover those months. It then adds one UPDATE per marked row. The flag
    ''' stays set, so a later call (from GerarComposicaoReal) emits UPDATEs again for rows marked
    ''' earlier.
    ''' </summary>
    Private Sub MontaUpdatePlanTotal(ByVal cmdSQL As ComandosSQLNoQuery, ByVal listaPlanServDestino As List(Of DadosPlanServ))
        Try
            Dim indexPlanTotal As Integer
            Dim dataPeriodoMinimo As DateTime
            Dim dataPerioMaximo As DateTime

            Dim listaPlanServ As New List(Of DadosPlanServ)

            'Atualiza Tabela Plan Total somente na hora de insert/update na tabela PlanServ
            For Each plan In (From x In listaPlanServDestino Where x.Inserir).ToList
                ' Only rows flagged Inserir get this far. PlanServ rows that were only updated do
                ' not mark their PlanTotal.
                indexPlanTotal = Me._listaPlanTotalDestino.FindIndex(Function(x) x.Empresa_plt = plan.Empresa_pls And x.Obra_plt.ToUpper = plan.Obra_pls.ToUpper And x.Prod_plt = plan.Prod_pls And x.Contrato_plt = plan.Contrato_pls And x.Item_plt = plan.Item_pls And x.Serv_plt.ToUpper = plan.Serv_pls.ToUpper)

                If plan.Inserir = True AndAlso indexPlanTotal <> -1 Then
                    Me._listaPlanTotalDestino(indexPlanTotal).AtualizarPeriodo = True
                End If
            Next

            'Aqui atualiza o periodo maximo e minimo da tabela planTotal
            For Each plantToltal In (From x In Me._listaPlanTotalDestino Where x.AtualizarPeriodo = True)
                listaPlanServ = (From x In listaPlanServDestino Where x.Empresa_pls = plantToltal.Empresa_plt And x.Obra_pls.ToUpper = plantToltal.Obra_plt.ToUpper And x.Prod_pls = plantToltal.Prod_plt And x.Contrato_pls = plantToltal.Contrato_plt And x.Item_pls = plantToltal.Item_plt And x.Serv_pls = plantToltal.Serv_plt).ToList

                'Pega as datas dos insers/Update da tabela plantotal, porque se alterar ou excluir acontece trigger que atualiza o periodo
                If listaPlanServ.Count <> 0 Then
                    dataPeriodoMinimo = listaPlanServ.Min(Function(x) x.Dini_pls)
                    dataPerioMaximo = listaPlanServ.Max(Function(x) x.Dfim_pls)

                    ' Dates are only widened. For example, a PlanTotal covering months 3 to 6 with
                    ' new PlanServ months 2 to 4 becomes months 2 to 6.
                    If dataPeriodoMinimo < plantToltal.DataIni_plt Then
                        plantToltal.DataIni_plt = dataPeriodoMinimo
                    End If

                    If dataPerioMaximo > plantToltal.DataFim_plt Then
                        plantToltal.DataFim_plt = dataPerioMaximo
                    End If
                End If

                'Cria o Update
                cmdSQL.AdicionarComando(String.Format("UPDATE PlanTotal
                                                         SET DataIni_plt = {0} ,
                                                             DataFim_plt = {1} 
                                                       WHERE Empresa_plt = {2} 
                                                         AND Obra_plt = '{3}' 
                                                         AND Prod_plt = {4} 
                                                         AND Contrato_plt = {5} 
                                                         AND Item_plt = '{6}' 
                                                         AND Serv_plt = '{7}' ",
                                                          UAU.Comp.MetodosGerais.FormatarDataBD(plantToltal.DataIni_plt, False), UAU.Comp.MetodosGerais.FormatarDataBD(plantToltal.DataFim_plt, False), plantToltal.Empresa_plt, Replace(plantToltal.Obra_plt, "'", "''"), plantToltal.Prod_plt, plantToltal.Contrato_plt, Replace(plantToltal.Item_plt, "'", "''"), Replace(plantToltal.Serv_plt, "'", "''")))
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Compares the range spanned by all loaded destination PlanTotal rows with the work's dates,
    ''' truncated to the first day of their month. It queues an UPDATE only when the range reaches
    ''' beyond them. Min and Max throw on an empty PlanTotal list, and the work is loaded from the
    ''' first PlanTotal row.
    ''' </summary>
    Private Sub MontaUpdateAtualizarPeriodoObra(ByVal cmdSQL As ComandosSQLNoQuery)
        Dim dataPeriodoMinimo As DateTime
        Dim dataPeriodoMaximo As DateTime
        Dim obras As New Repositorio.Obras

        Try
            ' The range comes from every loaded PlanTotal row, not only from those changed in this
            ' run.
            dataPeriodoMinimo = Me._listaPlanTotalDestino.Min(Function(x) x.DataIni_plt)
            dataPeriodoMaximo = Me._listaPlanTotalDestino.Max(Function(x) x.DataFim_plt)

            'Passa por todor obras do Insert/Update da PlanTotal e verifica se a data que esta na PlanTotal esta dentro do periodo da tabela Obras

            obras.LoadByPrimaryKey(Me._listaPlanTotalDestino.First.Obra_plt, Me._listaPlanTotalDestino.First.Empresa_plt)

            'Aqui atualiza o periodo maximo e minimo da tabela planTotal
            If dataPeriodoMinimo < CDate(obras.Dtini_obr.ToString("MM/yyyy")) Or CDate(dataPeriodoMaximo.ToString("MM/yyyy")) > CDate(obras.Dtfim_obr.ToString("MM/yyyy")) Then

                ' The start is compared at full date against the month start of the work. For
                ' example, a PlanTotal start on day 10 of the work's first month does not move the
                ' work's start.
                If dataPeriodoMinimo < CDate(obras.Dtini_obr.ToString("MM/yyyy")) Then
                    obras.Dtini_obr = dataPeriodoMinimo
                End If

                ' Both sides are truncated to the month, so a later end within the work's last
                ' month leaves the end date unchanged.
                If CDate(dataPeriodoMaximo.ToString("MM/yyyy")) > CDate(obras.Dtfim_obr.ToString("MM/yyyy")) Then
                    obras.Dtfim_obr = dataPeriodoMaximo
                End If

                'Cria o Update
                cmdSQL.AdicionarComando(String.Format("UPDATE Obras 
                                                         SET Dtini_obr = '{0}',
                                                             Dtfim_obr = '{1}'
                                                       WHERE Empresa_obr = {2}
                                                         AND Cod_obr = '{3}' ",
                                                          obras.Dtini_obr.ToString("MM/dd/yyyy"), obras.Dtfim_obr.ToString("MM/dd/yyyy"), obras.Empresa_obr, Replace(obras.Cod_obr, "'", "''")))

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Turns flagged PlanServ rows into commands. AtualizarQtde produces an UPDATE of the quantity,
    ''' and a row flagged only Inserir produces an INSERT built by GerPlanejamento.
    ''' </summary>
    Private Sub MontaInserUpdatePlanServ(ByVal cmdSQL As ComandosSQLNoQuery)

        Try
            Dim gerPlanejamento As New Comp.GerPlanejamento

            'Passa por todos os itens de planserv, para fazer o update e insert
            For Each plan In (From x In Me._listaPlanServDestino Where x.Inserir = True Or x.AtualizarQtde).ToList

                'Cria os comandos para fazer o insert/update
                If plan.AtualizarQtde = True Then
                    cmdSQL.AdicionarComando(MontarUpdateQtdePlanServ(plan.Empresa_pls, plan.Obra_pls, plan.Prod_pls, plan.Contrato_pls, plan.Item_pls, plan.Serv_pls, plan.Mes_pls, plan.Qdade_pls))
                Else
                    cmdSQL.AdicionarComando(gerPlanejamento.MontarInsertPlanServ(plan.Empresa_pls, plan.Obra_pls, plan.Prod_pls, plan.Contrato_pls, plan.Item_pls, plan.Serv_pls, plan.Mes_pls, plan.Dini_pls, plan.Dfim_pls, plan.Qdade_pls))
                End If

            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the quantity UPDATE for one PlanServ month row. Str writes the number with a period
    ''' as the decimal separator whatever the current culture, and text values have their quotes
    ''' doubled.
    ''' </summary>
    Private Function MontarUpdateQtdePlanServ(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal servico As String, ByVal mesPl As Date, qtde As Double) As String
        Try
            Return String.Format("UPDATE PlanServ 
                                     SET qdade_pls = {0} 
                                   WHERE Empresa_pls = {1} 
                                     AND Obra_pls = '{2} ' 
                                     AND Prod_pls = {3}
                                     AND Contrato_pls = {4}
                                     AND Item_pls = '{5}'
                                     AND Serv_pls = '{6}' 
                                     AND Mes_pls = {7} ",
                                    Str(qtde),
                                    empresa,
                                    Replace(obra, "'", "''"),
                                    produto,
                                    contrato,
                                    Replace(item, "'", "''"),
                                    Replace(servico, "'", "''"),
                                    UAU.Comp.MetodosGerais.FormatarDataBD(mesPl, False))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds one INSERT per InsumoMes row flagged Inserir, meaning the month copies created in
    ''' AtualizarListaPlanDestinoTransf.
    ''' </summary>
    Private Sub MontaInsertInsumoMes(ByVal cmdSQL As ComandosSQLNoQuery)
        Try
            'Fazendo o insert
            'Passa por todor obras do Insert/Update da PlanTotal e verifica se a data que esta na PlanTotal esta dentro do periodo da tabela Obras
            For Each insumoMes In (From x In Me._listaInsumoMesDestino Where x.Inserir = True).ToList
                cmdSQL.AdicionarComando(Me.gerPlan.MontarInsertInsumoMes(insumoMes))
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds one INSERT per copied InsumoMesDesc row flagged Inserir.
    ''' </summary>
    Private Sub MontaInsertInsumoMesDesc(ByVal cmdSQL As ComandosSQLNoQuery)
        Try
            'Fazendo o insert
            'Passa por toda lista InsumoMesDesc, para fazer o insert na tabela InsumoMesdesc.
            For Each insumoMesDesc In (From x In Me._listaInsumoMesDescDestino Where x.Inserir = True).ToList
                cmdSQL.AdicionarComando(Me.gerPlan.MontarInsertInsumoMesDesc(insumoMesDesc))
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds one INSERT per new CompIns row flagged Inserir. Existing rows whose flags changed are
    ''' not written here.
    ''' </summary>
    Private Sub MontaInsertCompIns(ByVal cmdSQL As ComandosSQLNoQuery)
        Try
            'Fazendo o insert
            'Passa por toda lista CompIns, para fazer o insert na tabela Compins.
            For Each compIns In (From x In Me._listaCompInsDestino Where x.Inserir = True).ToList
                cmdSQL.AdicionarComando(Me.gerPlan.MontarInsertCompins(compIns))
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the destination CompIns rows for the given input-level keys, along with the input's
    ''' G1G2, encargo and revenue-link fields. The LEFT JOIN leaves Tpagto_insm NULL when the input
    ''' has no InsumoMes row for that month. The INNER JOIN drops CompIns rows whose input is not
    ''' registered for the work.
    ''' </summary>
    Public Function ConsultarCompInsObraDestino(ByVal chavePlanejamentoDest As String) As Repositorio.CompIns
        Dim compIns As New Repositorio.CompIns

        Try
            compIns.loadDefaultView(String.Format("SELECT ci.*, 
                                                          Insumos.G1G2_ins, 
                                                          Insumos.Encargo_ins, 
                                                          Insumos.VincReceita_ins, 
                                                          InsumoMes.Tpagto_insm 
                                                     FROM CompIns AS ci 
                                               INNER JOIN Insumos 
                                                       ON empresa_cins = Empresa_ins
                                                      AND obra_cins = Obra_ins
                                                      AND ins_cins = Cod_ins
                                                LEFT JOIN InsumoMes
                                                       ON InsumoMes.Empresa_insm = ci.Empresa_cins 
                                                      AND InsumoMes.Obra_insm = ci.Obra_cins 
                                                      AND InsumoMes.CodIns_insm = ci.Ins_cins 
                                                      AND InsumoMes.Mes_insm = ci.Mes_cins 
                                                    WHERE CAST(ci.Empresa_cins AS VARCHAR) + ci.Obra_cins + CAST(ci.Prod_cins AS VARCHAR) + CAST(ci.Contrato_cins AS VARCHAR) + ci.Item_cins + ci.Comp_cins + ci.Ins_cins IN ({0})", chavePlanejamentoDest))

            Return compIns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every month of InsumoMes for the given company-work-input keys.
    ''' </summary>
    Public Function ConsultarInsumoMesObraDestino(ByVal chaveInsumoDest As String) As Repositorio.InsumoMes
        Dim insumoMes As New Repositorio.InsumoMes

        Try
            insumoMes.loadDefaultView(String.Format("SELECT * 
                                                    FROM insumoMes im
                                                   WHERE CAST(im.Empresa_insm AS VARCHAR) + im.Obra_insm + im.CodIns_insm IN ({0}) ", chaveInsumoDest))

            Return insumoMes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the input records whose codes appear in the comma-separated list, restricted to one
    ''' company and work. DISTINCT removes duplicates produced by repeated codes in the list.
    ''' </summary>
    Public Function ConsultarInsumosPorListaDeCodigos(empresa As Short, obra As String, codigosInsumos As String) As Repositorio.Insumos
        Dim insumos As New Repositorio.Insumos

        Try
            insumos.loadDefaultView(String.Format("SELECT DISTINCT insumos.* 
                                                    FROM insumos
                                                    INNER JOIN dbo.Fn_SplitForTable('{0}', ',') AS fsft ON fsft.Item = insumos.Cod_ins
                                                    WHERE Empresa_ins = {1}
                                                    AND Obra_ins = '{2}'", Replace(codigosInsumos, "'", "''"), empresa, Replace(obra, "'", "''")))

            Return insumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every InsumoMesDesc row for the given company-work-input keys, across all months.
    ''' </summary>
    Public Function ConsultarInsumoMesDescObraDestino(ByVal chaveInsumoDest As String) As Repositorio.InsumoMesDesc
        Dim insumoMesDesc As New Repositorio.InsumoMesDesc

        Try
            insumoMesDesc.loadDefaultView(String.Format("SELECT *
                                                    FROM InsumoMesDesc AS imd
                                                   WHERE CAST(imd.Empresa_Idesc AS VARCHAR) + imd.Obra_IDesc + imd.InsumoPl_IDesc IN ({0}) ", chaveInsumoDest))

            Return insumoMesDesc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the destination SiPend rows for the input-level keys into a CompIns repository object.
    ''' The caller converts its table to SiPendInfo.
    ''' </summary>
    Public Function ConsultarSiPendObraDestino(ByVal chavePlanejamentoDest As String) As Repositorio.CompIns
        Dim siPend As New Repositorio.CompIns

        Try
            siPend.loadDefaultView(String.Format("SELECT *
                                                     FROM SiPend AS sp
                                                    WHERE CAST(sp.Empresa_si AS VARCHAR) + sp.Obra_si + CAST(sp.Prod_si AS VARCHAR) + CAST(sp.Contrato_si AS VARCHAR) + sp.Item_si + sp.Comp_si + sp.Ins_si IN ({0})", chavePlanejamentoDest))

            Return siPend

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads destination PlanTotal rows by the service-level key. Their dates are the starting
    ''' point for the period updates.
    ''' </summary>
    Public Function ConsultarPlanTotalObraDestino(ByVal chavePlanejamentoDest As String) As Repositorio.PlanTotal
        Dim planTotal As New Repositorio.PlanTotal

        Try
            planTotal.loadDefaultView(String.Format("SELECT * 
                                                     FROM PlanTotal AS pt
                                                    WHERE CAST(pt.Empresa_plt AS VARCHAR) + pt.Obra_plt + CAST(pt.Prod_plt AS VARCHAR) + CAST(pt.Contrato_plt AS VARCHAR) + pt.Item_plt + pt.Serv_plt IN ({0}) ",
                                                     chavePlanejamentoDest)
                                     )

            Return planTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every month of PlanServ for the destination services. AtualizarListaPlanDestinoTransf
    ''' then searches these rows by month.
    ''' </summary>
    Public Function ConsultarPlanServObraDestino(ByVal chavePlanejamentoDest As String) As Repositorio.PlanServ
        Dim planServ As New Repositorio.PlanServ

        Try
            planServ.loadDefaultView(String.Format("SELECT * 
                                                     FROM PlanServ AS ps
                                                    WHERE CAST(ps.Empresa_pls AS VARCHAR) + ps.Obra_pls + CAST(ps.Prod_pls AS VARCHAR) + CAST(ps.Contrato_pls AS VARCHAR) + ps.Item_pls + ps.Serv_pls IN ({0}) ",
                                                     chavePlanejamentoDest)
                                     )

            Return planServ
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
