' Cancels the recorded delivery of purchase processes, either whole processes or partial
' quantities of single items, inside one thread-bound transaction. Callers first queue entries
' with one of the two AdicionarProcessoCancelar overloads. The overload chosen sets the shared
' _antecipado mode flag and empties the queue when the mode changes. Callers then call
' CancelarEntrega for whole processes or CancelarEntregaAntecipado for item quantities, and both
' run Validar over the shared queue first. Each cancellation walks the queue through a fixed
' series of GerAcompEntrega updates, rolls back and returns a retry message at the first update
' that reports failure, and raises progress messages through EventosAcoesValue.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos.Eventos
Imports System.Text

Public Class CancelarEntrega

    ''' <summary>
    ''' Queue of processes or items to cancel, shared by the add methods, Validar and both cancel
    ''' methods. It is emptied when the mode flips, by LimparListaDeProcessos, and after a committed
    ''' CancelarEntrega; CancelarEntregaAntecipado leaves it filled after commit.
    ''' </summary>
    Private _listaItensCancelar As New List(Of ItemEntregaCancelar)
    ''' <summary>
    ''' Mode flag: False for whole-process entries (three-argument overload), True for item quantity
    ''' entries (six-argument overload). Validar branches on it, and each add overload clears the
    ''' queue when the flag holds the other mode, so one batch never mixes both kinds.
    ''' </summary>
    Private _antecipado As Boolean = False

    ''' <summary>
    ''' Responsável por informar o status das ações que estão sendo executadas.
    ''' </summary>
    ''' <value>Status das ações executadas.</value>
    ''' <returns>Retorna o status das ações que estão sendo executadas.</returns>
    Public ReadOnly Property EventosAcoesValue As New SuprimentosEventos

    ''' <summary>
    ''' Queues a whole process for cancellation. It looks the process up by company, work and
    ''' process number and copies its purchase order, quotation, document type and supplier into the
    ''' entry. If the lookup returns no rows, nothing is queued and no error is raised. The same
    ''' process can be queued twice, since no duplicate check is made.
    ''' </summary>
    Public Sub AdicionarProcessoCancelar(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer)
        Try
            ' Switching from item mode to whole-process mode drops all queued item entries first.
            If _antecipado = True Then
                LimparListaDeProcessos()
            End If
            _antecipado = False

            Dim gerDdProc As New GerProcessoPagamento
            Dim dadosProc As Dados_Proc = gerDdProc.ConsultarDadosProcPorChave(empresa, obra, processo)

            If dadosProc.RowCount > 0 Then
                Dim itemCancelar As New ItemEntregaCancelar
                itemCancelar.empresa = empresa
                itemCancelar.obra = obra
                itemCancelar.processo = processo
                itemCancelar.numeroOC = dadosProc.OrdemCompra_Proc
                itemCancelar.cotacao = dadosProc.NumCot_Proc
                itemCancelar.tipoProcesso = dadosProc.TipoDoc_Proc
                itemCancelar.fornecedor = dadosProc.CodForn_Proc
                _listaItensCancelar.Add(itemCancelar)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Queues one item (insumo) of a process with the quantity to cancel and the quantity
    ''' originally delivered, for partial cancellation. Only an entry added to an empty queue reads
    ''' the process header from the database. Later entries copy purchase order, quotation, document
    ''' type and supplier from entry 0, so every item entry in one batch carries the header of the
    ''' first process queued.
    ''' </summary>
    Public Sub AdicionarProcessoCancelar(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String, ByVal quantidadeCancelar As Double, ByVal quantidadeOriginal As Double)
        Try
            ' A call made while the flag is False (a new instance, or after a whole-process add)
            ' clears the queue before adding; later item calls keep appending.
            If _antecipado = False Then
                LimparListaDeProcessos()
            End If
            _antecipado = True
            Dim itemCancelar As New ItemEntregaCancelar

            itemCancelar.empresa = empresa
            itemCancelar.obra = obra
            itemCancelar.processo = processo
            itemCancelar.insumo = insumo
            itemCancelar.quantidadeCancelar = quantidadeCancelar
            itemCancelar.quantidadeOriginal = quantidadeOriginal

            ' When this lookup finds no rows the entry is dropped and the queue stays empty, so
            ' the next call queries the database again.
            If _listaItensCancelar.Count = 0 Then
                Dim gerDdProc As New GerProcessoPagamento
                Dim dadosProc As Dados_Proc = gerDdProc.ConsultarDadosProcPorChave(empresa, obra, processo)

                If dadosProc.RowCount > 0 Then
                    itemCancelar.numeroOC = dadosProc.OrdemCompra_Proc
                    itemCancelar.cotacao = dadosProc.NumCot_Proc
                    itemCancelar.tipoProcesso = dadosProc.TipoDoc_Proc
                    itemCancelar.fornecedor = dadosProc.CodForn_Proc
                    _listaItensCancelar.Add(itemCancelar)
                End If
            Else
                ' Example: with an entry for process 15 at index 0, a new entry for process 20
                ' still gets process 15's order number, quotation, type and supplier. It keeps its
                ' own company, work, process, item and quantity fields.
                itemCancelar.numeroOC = _listaItensCancelar(0).numeroOC
                itemCancelar.cotacao = _listaItensCancelar(0).cotacao
                itemCancelar.tipoProcesso = _listaItensCancelar(0).tipoProcesso
                itemCancelar.fornecedor = _listaItensCancelar(0).fornecedor

                _listaItensCancelar.Add(itemCancelar)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Empties the queue without touching the mode flag; CancelarEntrega calls it after a
    ''' successful commit.
    ''' </summary>
    Public Sub LimparListaDeProcessos()
        _listaItensCancelar.Clear()
    End Sub

    ''' <summary>
    ''' Checks the queued entries before cancellation, branching on the mode flag. The optional user
    ''' is used only by the permission check of the whole-process branch. With an empty queue the
    ''' result is the fresh object with Sucesso True and no message.
    ''' </summary>
    Public Function Validar(Optional ByVal usuarioCancel As String = "") As ResultadoExecucao
        Try
            Dim resultadoExecucao = New ResultadoExecucao()
            Dim gerAcompEntrega As New GerAcompEntrega()
            Dim msgVerificacoes As New StringBuilder
            Dim processosRemocao As New List(Of ItemEntregaCancelar)

            ' Starts as success, so an empty queue, or item mode with no failing check, passes.
            resultadoExecucao.Sucesso = True

            ' Whole-process branch: each process gets the checks below in order. The first failing
            ' check records its message, marks the process for removal and skips that process's
            ' remaining checks, so at most one message is collected per process.
            If _antecipado = False Then

                For Each processo In _listaItensCancelar
                    ' Only document types 0 and 2 and the four TipoProcesso values go on. Any
                    ' other type is marked for removal without a message, so it silently drops out
                    ' of the queue.
                    If Not (processo.tipoProcesso = 0 Or processo.tipoProcesso = 2 Or processo.tipoProcesso = TipoProcesso.SemEstoque Or processo.tipoProcesso = TipoProcesso.Patrimonio Or processo.tipoProcesso = TipoProcesso.OrdemDeServico Or processo.tipoProcesso = TipoProcesso.Transporte) Then
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarSeExisteExclusaoParcela(processo.empresa, processo.processo, processo.obra)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarPermissaoUsuario(usuarioCancel, processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarProcessoSaida(processo.empresa, processo.obra, processo.processo)

                    ' A failed exit (saída) check is ignored for service orders (26), which go on
                    ' to the remaining checks.
                    If resultadoExecucao.Sucesso = False And processo.tipoProcesso <> TipoProcesso.OrdemDeServico Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarProcessoAberto(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarParcelaProcesso(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarDescontoProcesso(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarAcrescimoProcesso(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    ' These patrimony checks run for every accepted type, not only for Patrimonio.
                    resultadoExecucao = gerAcompEntrega.VerificarHistoricoPatrimonio(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarLocacaoPatrimonio(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarHorasServicoPatrimonio(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarPatrimonioPossuiManutencao(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If

                    resultadoExecucao = gerAcompEntrega.VerificarPatrimonioPossuiDepreciacao(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                        processosRemocao.Add(processo)
                        Continue For
                    End If
                Next
                ' Removal happens after the loop because changing a List during For Each over it
                ' throws. Failing processes leave the queue, so CancelarEntrega only works on the
                ' processes that passed every check.
                If processosRemocao.Count > 0 Then
                    _listaItensCancelar.RemoveAll(Function(processo) processosRemocao.Contains(processo))
                End If
            Else

                ' Item-mode branch: the first failing item ends the whole loop with Exit For, and
                ' nothing is removed from the queue.
                Dim gerContratos As New GerContratos
                For Each item In _listaItensCancelar

                    ' A zero quantity only adds a message; by itself it does not set Sucesso to
                    ' False.
                    If item.quantidadeCancelar = 0 Then
                        msgVerificacoes.Append("A quantidade a ser cancelada dos itens abaixo, tem que ser maior do que 0(zero).")
                    End If

                    ' Patrimony items need a positive quantity and must pass four per-item checks
                    ' against hours of service, depreciation and maintenance records.
                    If item.tipoProcesso = TipoProcesso.Patrimonio Then

                        ' Example: a patrimony item with quantity 0 first gets the zero-quantity
                        ' message, then "Item(ns): " and its code. Sucesso becomes False and the
                        ' loop ends.
                        If item.quantidadeCancelar <= 0 Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = "Item(ns): " & item.insumo
                            If resultadoExecucao.Sucesso = False Then
                                msgVerificacoes.Append(resultadoExecucao.Mensagem + "" + vbNewLine + "" + vbNewLine)
                                Exit For
                            End If
                        Else
                            ' A positive patrimony quantity clears every message gathered so far,
                            ' including zero-quantity messages added for earlier items.
                            msgVerificacoes.Clear()
                        End If

                        ' From here the result object is replaced by each check's return value, so
                        ' a passing check also sets Sucesso back to what that check returned.
                        resultadoExecucao = gerAcompEntrega.ValidarQuantidadePatrimonioCancelar(item.empresa, item.obra, item.processo, item.insumo, item.quantidadeCancelar)

                        If resultadoExecucao.Sucesso = False Then
                            msgVerificacoes.Append(resultadoExecucao.Mensagem)
                            Exit For
                        End If

                        resultadoExecucao = gerAcompEntrega.VerificarExisteHorasServicoPorPatrimonio(item.empresa, item.obra, item.processo, item.insumo)

                        If resultadoExecucao.Sucesso = False Then
                            msgVerificacoes.Append(resultadoExecucao.Mensagem)
                            Exit For
                        End If

                        resultadoExecucao = gerAcompEntrega.VerificarExisteDeprecicaoPorPatrimonio(item.empresa, item.obra, item.processo, item.insumo)

                        If resultadoExecucao.Sucesso = False Then
                            msgVerificacoes.Append(resultadoExecucao.Mensagem)
                            Exit For
                        End If

                        resultadoExecucao = gerAcompEntrega.VerificarExisteManutencaoPorPatrimonio(item.empresa, item.obra, item.processo, item.insumo)

                        If resultadoExecucao.Sucesso = False Then
                            msgVerificacoes.Append(resultadoExecucao.Mensagem)
                            Exit For
                        End If
                    End If

                    ' Partial cancellations are refused when the process is linked to more than
                    ' one contract. Example: original 10, cancel 4, and two contract rows returned
                    ' gives the message, Sucesso False, and the loop stops. Cancelling all 10
                    ' skips this lookup.
                    If item.quantidadeCancelar <> item.quantidadeOriginal Then
                        ' CShort narrows the company code for the contract lookup; a company
                        ' number outside the Short range raises OverflowException, which the Catch
                        ' rethrows.
                        Dim containsProcesso = gerContratos.ConsultarAdContSiPorProcesso(CShort(item.empresa), item.obra, item.processo)
                        If containsProcesso.RowCount > 1 Then
                            msgVerificacoes.Append(Environment.NewLine + Environment.NewLine)
                            msgVerificacoes.Append($"O processo {item.processo} está vinculado a mais de um contrato. Neste caso o cancelamento só pode ser feito de forma integral, Verifique.")
                            resultadoExecucao.Sucesso = False
                            Exit For
                        End If

                    End If

                Next

                ' Only this branch copies the collected messages into the returned result.
                resultadoExecucao.Mensagem = msgVerificacoes.ToString
            End If
            ' In the whole-process branch the returned object is the one from the last check that
            ' ran, or the initial success object for an empty queue.
            Return resultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Cancels the whole delivery of each queued process inside the thread's transaction. Validar
    ''' runs first and, in whole-process mode, prunes failing processes; its Sucesso is not checked
    ''' here, so the remaining queue is processed. The steps below run in order for each process.
    ''' The first step returning False rolls back the whole transaction, undoing processes handled
    ''' earlier in the loop too, and returns a retry message. On commit the queue is cleared; on
    ''' failure it is kept.
    ''' </summary>
    Public Function CancelarEntrega(ByVal usuarioCancel As String) As ResultadoExecucao
        ' Taken before the Try so the Catch can roll back through the same manager.
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            Dim resultadoExecucao = New ResultadoExecucao()
            Dim gerAcompEntrega As New GerAcompEntrega()

            resultadoExecucao.Sucesso = True

            resultadoExecucao = Validar(usuarioCancel)

            ' With an empty queue the transaction is begun and committed with no work, and
            ' Validar's result is returned.
            trans.BeginTransaction()
            For Each processo In _listaItensCancelar
                ' Each step reports progress with a number that falls from 12 down to 1 as the
                ' steps of one process advance.
                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. " & processo.processo, 12)

                ' Stock regeneration, exit removal and patrimony status run only for the four
                ' TipoProcesso types. Types 0 and 2, which Validar also accepts, start at the
                ' stock location step.
                If processo.tipoProcesso = TipoProcesso.SemEstoque Or processo.tipoProcesso = TipoProcesso.Patrimonio Or processo.tipoProcesso = TipoProcesso.OrdemDeServico Or processo.tipoProcesso = TipoProcesso.Transporte Then

                    'gerar o festoque das quantidades que foram canceladas
                    _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Gerando estoque - Processo: " & processo.processo, 11)
                    If Not gerAcompEntrega.GerarFEstoqueCancelamentoEntrega(processo.empresa, processo.obra, processo.processo) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (regerar o festoque)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                        trans.RollbackTransaction()
                        Return resultadoExecucao
                    End If

                    _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Excluíndo saída - Processo: " & processo.processo, 10)
                    If Not gerAcompEntrega.ExcluirSaidaCancelamentoEntrega(processo.empresa, processo.obra, processo.processo) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (excluir saída)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                        trans.RollbackTransaction()
                        Return resultadoExecucao
                    End If

                    If processo.tipoProcesso = TipoProcesso.Patrimonio Then
                        _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Atualizando o status do patrimônio - Processo: " & processo.processo, 9)
                        ' The status is set for the whole process, with no item code passed.
                        If Not gerAcompEntrega.AtualizarStatusPatrimonio(processo.empresa, processo.obra, processo.processo, 0) Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar status do patrimônio)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                            trans.RollbackTransaction()
                            Return resultadoExecucao
                        End If
                    End If

                End If

                'excluir as localizações do estoque, para depois exclui-lo
                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Excluíndo local estoque - Processo: " & processo.processo, 8)
                If Not gerAcompEntrega.ExcluirLocalInsEstoquePorProcesso(processo.empresa, processo.obra, processo.processo) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (excluir localização do insumo no estoque)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Atualizando status estoque - Processo: " & processo.processo, 7)
                If Not gerAcompEntrega.AtualizarStatusFEstoquePorProcesso(processo.empresa, processo.obra, processo.processo) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar festoque)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Excluíndo entrada - Processo: " & processo.processo, 6)
                If Not gerAcompEntrega.ExcluirEntradaPorProcesso(processo.empresa, processo.obra, processo.processo) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (excluir entrada)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                _EventosAcoesValue.onExecutarAcao("Voltando o registro de pré acompanhamento de entrega para o status de pendente - Processo: " & processo.processo, 6)
                ' This step's return value is ignored, so it can never abort the cancellation.
                gerAcompEntrega.VoltaPreAcompEntregaParaPendente(processo.empresa, processo.obra, processo.processo)

                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Removendo confirmação do 'Q' - Processo: " & processo.processo, 5)
                If Not gerAcompEntrega.RemoverConfQPorProcesso(processo.empresa, processo.obra, processo.processo) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar confirmação Q)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Atualizando histórico de entrega - Processo: " & processo.processo, 4)
                ' Uses the purchase order number stored when the process was queued.
                If Not gerAcompEntrega.AtualizarQuantidadeCanceladaHistoricoEntrega(processo.empresa, processo.obra, processo.processo, processo.numeroOC) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar quantidade cancelada no histórico da entrega)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Gerando histórico data entrega - Processo: " & processo.processo, 3)
                If Not gerAcompEntrega.GerarHistoricoDtEntrega(processo.empresa, processo.obra, processo.processo, processo.numeroOC, usuarioCancel) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (gerar novo histórico de entrega)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Gravando evento - Processo: " & processo.processo, 2)
                If Not gerAcompEntrega.GravarEventoCancelamentoEntrega(processo.empresa, processo.obra, processo.processo, processo.numeroOC, processo.cotacao, processo.fornecedor, usuarioCancel) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (gravar evento do cancelamento)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos processos selecionados. - Validando existe estoque - Processo: " & processo.processo, 1)
                ' After all updates, this check and the stock difference check below decide
                ' between rollback and continuing; a failure returns that check's own result and
                ' message.
                resultadoExecucao = gerAcompEntrega.ValidarSeExisteFEstoquePorProcesso(processo.empresa, processo.obra, processo.processo)

                If Not resultadoExecucao.Sucesso Then
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                _EventosAcoesValue.onExecutarAcao("Validando possíveis diferenças entre o estoque e os itens do processo - Processo: " & processo.processo, 1)
                ' GerEstoque is disposed at the end of each iteration, also on the early return.
                Using gerEstoque As New GerEstoque
                    resultadoExecucao = gerEstoque.ValidarDiferencaEstoqueItensProcesso(processo.empresa, processo.obra, processo.processo)

                    If resultadoExecucao.Sucesso = False Then
                        trans.RollbackTransaction()
                        Return resultadoExecucao
                    End If
                End Using
            Next
            ' One commit covers every queued process, so the batch is applied all or nothing.
            trans.CommitTransaction()
            LimparListaDeProcessos()

            ' Returns the last stock difference check's result, or Validar's result when the queue
            ' is empty.
            Return resultadoExecucao
        Catch ex As Exception
            ' An exception thrown by Validar, before BeginTransaction, also reaches this rollback.
            trans.RollbackTransaction()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Cancels the queued item quantities inside the thread's transaction. Unlike CancelarEntrega,
    ''' it returns before opening the transaction when Validar reports failure. Validar is called
    ''' without a user, which the item branch does not use. Each item goes through the updates below
    ''' in order, and the first failure rolls everything back and returns a retry message. The queue
    ''' is not cleared after commit, so a second call would repeat the same items unless the caller
    ''' clears or refills it.
    ''' </summary>
    Public Function CancelarEntregaAntecipado(ByVal usuarioCancel As String) As ResultadoExecucao
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            Dim resultadoExecucao = New ResultadoExecucao()
            Dim gerAcompEntrega As New GerAcompEntrega()

            resultadoExecucao = Validar()

            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            trans.BeginTransaction()

            For Each processo In _listaItensCancelar
                ' The progress number is the queue size for every item, not a countdown.
                _EventosAcoesValue.onExecutarAcao("Cancelando a entrega dos itens selecionados. " & processo.insumo, _listaItensCancelar.Count)

                ' The steps pass the item's quantidadeCancelar, so only that part of the delivery
                ' is undone.
                If Not gerAcompEntrega.ExcluirQuantidadeLocalInsEstoquePorProcesso(processo.empresa, processo.obra, processo.processo, processo.insumo, processo.quantidadeCancelar) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (excluir localização do insumo no estoque)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                ' The same quantity update is applied twice, with flag 0 here and flag 3 after the
                ' per-process adjustment, so the adjustment sees the first update and the second
                ' update sees the adjustment.
                If Not gerAcompEntrega.AtualizarQuantidadeFEstoque(processo.empresa, processo.obra, processo.processo, processo.insumo, processo.quantidadeCancelar, 0, processo.tipoProcesso) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar a quantidade do estoque acompanhado)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                ' The adjustment works on the whole process and order number, not on the single
                ' item, so it runs once for each queued item of that process.
                If Not gerAcompEntrega.AjustarFEstoqueItensAcompEntrega(processo.empresa, processo.obra, processo.processo, processo.numeroOC, processo.tipoProcesso) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (ajustar estoque do processo)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                If Not gerAcompEntrega.AtualizarQuantidadeFEstoque(processo.empresa, processo.obra, processo.processo, processo.insumo, processo.quantidadeCancelar, 3, processo.tipoProcesso) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar a quantidade do estoque não acompanhado)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                ' The entry record is reduced as a balance cancellation
                ' (TipoEntrega.CancelamentoSaldo).
                If Not gerAcompEntrega.AtualizarQuantidadeEntrada(processo.empresa, processo.obra, processo.processo, processo.insumo, processo.quantidadeCancelar, TipoEntrega.CancelamentoSaldo) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar registro em entrada)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                ' Same type filter as CancelarEntrega: temporary stock, exit quantity and
                ' patrimony status are only touched for the four TipoProcesso types.
                If processo.tipoProcesso = TipoProcesso.SemEstoque Or processo.tipoProcesso = TipoProcesso.Patrimonio Or processo.tipoProcesso = TipoProcesso.OrdemDeServico Or processo.tipoProcesso = TipoProcesso.Transporte Then

                    If Not gerAcompEntrega.ExcluirEstoqueTempPorInsumo(processo.empresa, processo.obra, processo.processo, processo.insumo) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (excluir referência a mês parcial fechado)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                        trans.RollbackTransaction()
                        Return resultadoExecucao
                    End If

                    If Not gerAcompEntrega.AtualizarQuantidadeSaida(processo.empresa, processo.obra, processo.processo, processo.insumo, processo.quantidadeCancelar) Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar quantidade saída/requisição)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                        trans.RollbackTransaction()
                        Return resultadoExecucao
                    End If

                    If processo.tipoProcesso = TipoProcesso.Patrimonio Then

                        ' Unlike the whole-process path, the patrimony status update is limited to
                        ' this item's code.
                        If Not gerAcompEntrega.AtualizarStatusPatrimonio(processo.empresa, processo.obra, processo.processo, 0, processo.insumo) Then
                            resultadoExecucao.Sucesso = False
                            resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar status do patrimônio)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                            trans.RollbackTransaction()
                            Return resultadoExecucao
                        End If
                    End If
                End If


                ' This overload takes the item and quantity, where CancelarEntrega passes the
                ' order number instead.
                If Not gerAcompEntrega.AtualizarQuantidadeCanceladaHistoricoEntrega(processo.empresa, processo.obra, processo.processo, processo.insumo, processo.quantidadeCancelar) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (atualizar quantidade cancelada no histórico da entrega)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                ' Runs after all quantity reductions of this item, so the records it inspects
                ' already hold their reduced values.
                If Not gerAcompEntrega.ExcluirItensCanceladosZerados(processo.empresa, processo.obra, processo.processo, processo.insumo, processo.tipoProcesso) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (excluir registros zerados)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                If Not gerAcompEntrega.GerarHistoricoDtEntregaAntecipada(processo.empresa, processo.obra, processo.processo, processo.numeroOC, usuarioCancel) Then
                    resultadoExecucao.Sucesso = False
                    resultadoExecucao.Mensagem = "Houve uma instabilidade ao cancelar entrega (gerar histórico da data da entrega)." & vbCrLf & vbCrLf & "Por favor, tente cancelar a entrega novamente!"
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

                ' A failed check returns its own result and message after rollback.
                resultadoExecucao = gerAcompEntrega.ValidarSeExisteFEstoquePorProcesso(processo.empresa, processo.obra, processo.processo)

                If Not resultadoExecucao.Sucesso Then
                    trans.RollbackTransaction()
                    Return resultadoExecucao
                End If

            Next
            trans.CommitTransaction()
            ' Forces Sucesso True, since the object holds the last check's result.
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Document type codes the class tests directly; Validar also accepts the raw codes 0 and 2,
    ''' which have no member here. The enum is private, and the type codes reach entries only
    ''' through the process data read in the add methods.
    ''' </summary>
    Private Enum TipoProcesso
        Transporte = 4
        SemEstoque = 10
        Patrimonio = 11
        OrdemDeServico = 26
    End Enum
End Class
