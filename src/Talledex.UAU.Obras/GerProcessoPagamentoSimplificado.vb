' Builds a payment process ("processo de pagamento") from a simplified DTO and saves it, either
' from caller-supplied data or from an approved purchase requisition.
' GerarProcessoRequisicoesAposUltimaAprovacao checks the approval configuration and the
' requisition's confirmation, then calls ValidarRequisicaoCompraAPagar. It then hands off to
' GerarProcessoRequisicoesCompra, which fills the DTO through PreencherDadosProcRequisicaoCompra,
' runs the LFF check and calls GerarProcessoSimplificado. That last method does the access,
' contract-advance and SI checks before opening a thread transaction, then saves the process and
' its follow-up updates inside it. Business failures come back as a ResultadoExecucao with Sucesso
' False; exceptions are rethrown after any rollback this class started.
Imports Talledex.UAU.Obras.SiPendente.SiPendenteValidacao

<ComClass()>
Partial Public Class GerProcessoPagamentoSimplificado

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns a failed result at the first rejected step. With ProcessoHCM True no transaction is
    ''' begun, committed or rolled back here, so every write runs in whatever context the thread
    ''' already has. numProc receives processo.Dados_proc.Num_Proc once the save has been attempted.
    ''' </summary>
    Public Function GerarProcessoSimplificado(ByRef numProc As Int32,
                                              ByVal dadosProcesso As DTOProcessoPgtoSimplificado,
                                              ByVal loginUsrLogado As String,
                                              Optional ByVal tela As String = "Controle de distribuição de Lucros/Dividendos.",
                                              Optional ByVal ProcessoHCM As Boolean = False) As Comp.ResultadoExecucao

        Dim procInserido As Boolean
        Dim retorno As New Comp.ResultadoExecucao
        Dim processo As New Comp.ProcessoPagamento
        Dim gerProc As New Comp.GerProcessoPagamento
        Dim gerProcPagto As New Comp.ProcessoPagamento
        Dim obras As New Comp.GerObras
        Dim validadepermissao As New Comp.Seguranca.ValidadePermissao
        Dim gerPermissoes As New Comp.GerPermissoes
        Dim gerValidacoesProcessoPagamento As New GerValidacoesProcessoPagamento
        Dim gerSiAprov As New GerSiAprov
        Dim gerEstoque As New Comp.GerEstoque
        Dim gerCodigoServico As New Fiscal.GerCodigoServicos
        Dim gerAnexo As New Comp.GerAnexo
        Dim ComentarioProcesso As String
        Dim existeAdiantamento As Boolean = False

        ' This instance is handed to the pre-generation validations and queried again afterwards
        ' via ExisteInsumosParaTransfVerba, so it carries state from the checks to the
        ' budget-transfer step.
        Dim siValidation As Talledex.UAU.Obras.SiPendente.SiPendenteValidacao = New Talledex.UAU.Obras.SiPendente.SiPendenteValidacao()

        Dim _controleAdiantamento As New GerAdiantamentoContrato
        Dim gerRequisicaoCompra As New Comp.GerRequisicaoCompra
        Dim transactionMgr As DAL.TransactionMgr = Nothing
        Dim InicouTransacao As Boolean

        Dim RF As Boolean

        ' Stays at the enum's default value unless the document type is 29 with automatic
        ' replanning; it is passed both to the pre-validations and, as CInt, to
        ' GravarProcessoPagamento.
        Dim siPendenteUtilVerba As Talledex.UAU.Obras.SiPendente.SiPendenteValidacao.EnUtilizacaoVerba

        Try

            'verifica se o usuário tem acesso a obra que o processo de pagamento será gerado
            retorno = obras.VerificarUsuarioAcessoNaObra(loginUsrLogado, dadosProcesso.Empresa, dadosProcesso.Obra)
            If retorno.Sucesso = False Then Return retorno

            'Preenche os dados do processo no objeto "processo" 
            processo = PreencherInfoProcessoPagamento(dadosProcesso, loginUsrLogado)

            ' Contract path: the advance is validated first, and only on success is the advance
            ' list filled and existeAdiantamento taken from retorno.Continua; the total is then
            ' checked against the contract's advance limit.
            If dadosProcesso.NumeroContrato > 0 Then
                retorno = ValidarContratoAdiantamento(dadosProcesso, processo.totalItensProcesso)
                If retorno.Sucesso Then
                    processo.listaAdiantamento = PreencherInfoAdiantamentoContrato(dadosProcesso, processo.totalItensProcesso, loginUsrLogado)
                    existeAdiantamento = retorno.Continua
                Else
                    Return retorno
                End If

                retorno = _controleAdiantamento.ValidarValorComSaldoLimiteAdiantamento(dadosProcesso.Empresa, Nothing, processo.totalItensProcesso, dadosProcesso.NumeroContrato)
                If retorno.Sucesso = False Then Return retorno
            End If

            ' SI balance checks are skipped for document types 1, 2, 10 and 26; the same set sets
            ' RF further down.
            If Not ({1, 2, 10, 26}.Contains(processo.Dados_proc.TipoDoc_Proc)) Then
                'se tiver SI, faz as validações para garantir que os saldos estão válidos
                retorno = ValidaSis(processo)
                If retorno.Sucesso = False Then Return retorno
            End If

            'EnUtilizacaoVerba.antecipado
            If processo.Dados_proc.TipoDoc_Proc = 29 AndAlso dadosProcesso.ReplanejarAutomatico Then
                siPendenteUtilVerba = Talledex.UAU.Obras.SiPendente.SiPendenteValidacao.EnUtilizacaoVerba.antecipado
            End If


            ' All pre-generation checks run before the transaction opens, so an early return here
            ' leaves nothing to roll back.
            retorno = gerValidacoesProcessoPagamento.ValidacoesPreGeracaoProcessoPagamentoAPI(processo, loginUsrLogado, existeAdiantamento, siValidation, ProcessoHCM, siPendenteUtilVerba)
            If retorno.Sucesso = False Then Return retorno

            If {1, 2, 10, 26}.Contains(processo.Dados_proc.TipoDoc_Proc) Then
                RF = True
            End If
            'BEGIN TRANSACTION

            If ProcessoHCM = False Then
                ' InicouTransacao tells the Catch block whether this method owns an open
                ' transaction that it must roll back.
                transactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

                InicouTransacao = True
                transactionMgr.BeginTransaction()
            End If


            ' The budget transfer between inputs runs inside the transaction, so a later failure
            ' in saving the process rolls it back as well.
            If siValidation.ExisteInsumosParaTransfVerba Then
                retorno = siValidation.TransfVerbaEntreInsumosMesmoServico(Comp.OrigemAlteracaoSI.ProcessoPagamento, loginUsrLogado, "$")

                If retorno.Sucesso = False Then
                    If ProcessoHCM = False Then transactionMgr.RollbackTransaction()
                    Return retorno
                End If
            End If


            'Inserir processo de pagamento
            retorno = GravarProcessoPagamento(processo, loginUsrLogado, RF, False, False, True, CInt(siPendenteUtilVerba))

            ' The requisition updates run only after a successful save of a process tied to a
            ' requisition, and their results are not checked. The suffix is appended to
            ' dadosProcesso.LocalGeracaoProcesso before it is passed on.
            If retorno.Sucesso And processo.numRequisicaoCompra <> 0 Then
                dadosProcesso.LocalGeracaoProcesso &= " - Geração de processo automaticamente após última aprovação da requisição"
                gerRequisicaoCompra.AtualizaDadosRequisicaoCompraPaga(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.numRequisicaoCompra, processo.DadosOrdemCompra.NumeroOC_Ocp, loginUsrLogado, dadosProcesso.LocalGeracaoProcesso)
                gerRequisicaoCompra.AtualizaEspecificacaoRequisicaoNosItensOC(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.DadosOrdemCompra.NumeroOC_Ocp)
            End If

            ' numProc is assigned before the success check, so the caller receives the Num_Proc
            ' value even when the save failed and the transaction is rolled back.
            numProc = processo.Dados_proc.Num_Proc

            If retorno.Sucesso = False Then
                If ProcessoHCM = False Then transactionMgr.RollbackTransaction()
                Return retorno
            End If

            'chamado # 1418579 - Atualizar os serviços da si, que por ventura tiverem sido criados no módulo administrativo.
            retorno = gerSiAprov.AtualizaPorcentItemProcSi(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc, "R$", processo.Dados_proc.User_Proc)
            ' The SI item percentages are recalculated for the new process number; a failure rolls
            ' back everything saved so far.
            If retorno.Sucesso = False Then
                If ProcessoHCM = False Then transactionMgr.RollbackTransaction()
                Return retorno
            End If


            ' The post-generation validation result is checked only after the direct-billing date
            ' update below. That update, for requisition origins 3 and 4, therefore runs inside
            ' the same transaction and is undone by the rollback when validation fails.
            retorno = gerValidacoesProcessoPagamento.ValidacoesPosGeracaoProcessoPagamentoAPI(processo, loginUsrLogado)

            If {3, 4}.Contains(dadosProcesso.OrigemRequisicao) Then
                ' Reads ListaParcProc(0), so the process needs at least one installment; an empty
                ' list throws, which reaches the Catch and its rollback.
                gerRequisicaoCompra.AtualizarDatasReqCompraFatDireto(processo.Dados_proc.Empresa_proc,
                                                                     processo.Dados_proc.Obra_Proc,
                                                                     processo.numRequisicaoCompra,
                                                                     dadosProcesso.DataPrevisaoEntrega,
                                                                     processo.ListaParcProc(0).DtVencParc_Proc)
            End If

            If retorno.Sucesso = False Then
                If ProcessoHCM = False Then transactionMgr.RollbackTransaction()
                Return retorno
            End If

            ' The comment key is "PROCESSO {number}-{obra}" upper-cased, e.g. process 15 on obra
            ' "ab01" gives "PROCESSO 15-AB01"; InserirComentario and AtualizarVinculos must
            ' receive the same key.
            ComentarioProcesso = String.Format("PROCESSO {0}-{1}", processo.Dados_proc.Num_Proc, dadosProcesso.Obra)
            ComentarioProcesso = ComentarioProcesso.ToUpper
            If processo.numRequisicaoCompra <> 0 Then
                gerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Processo, ComentarioProcesso & "", "Processo de pagamento gerado automaticamente após última aprovação da requisição de compra.", Now(), loginUsrLogado.ToUpper, dadosProcesso.Empresa)
            Else
                gerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Processo, ComentarioProcesso & "", String.Format("Processo de pagamento gerado através da tela {0}.", tela), Now(), loginUsrLogado.ToUpper, dadosProcesso.Empresa)
            End If
            gerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comentario, ComentarioProcesso, dadosProcesso.Empresa, atualizarVinculoAtual:=True)

            'COMMIT TRANSACTION
            If ProcessoHCM = False Then
                ' Clearing the flag after commit stops the Catch block from rolling back a
                ' transaction that has already been committed.
                transactionMgr.CommitTransaction()
                InicouTransacao = False
            End If

            Return retorno

        Catch ex As Exception
            ' Rolls back only a transaction this method began; Throw rethrows the original
            ' exception with its stack.
            If InicouTransacao And ProcessoHCM = False Then transactionMgr.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the DTO from the requisition's order number (numPedidoReq) and calls
    ''' GerarProcessoSimplificado with the default screen text and ProcessoHCM False, so the process
    ''' is saved inside its own transaction.
    ''' </summary>
    Public Function GerarProcessoRequisicoesCompra(ByVal empresa As Int32, ByVal obra As String,
                               ByVal numPedidoReq As Int32,
                               ByVal usuarioLogado As String,
                               ByRef numProcesso As Int32,
                               ByVal localGeracaoProcesso As String) As Comp.ResultadoExecucao

        Try

            'Preencher dados Processo
            Dim dadosProcesso As New DTOProcessoPgtoSimplificado
            Dim gerControleFisicoOrcamento As New GerControleFisicoOrcamento

            'Preenche objeto para gerar o processo
            PreencherDadosProcRequisicaoCompra(empresa, obra, numPedidoReq, dadosProcesso, usuarioLogado)
            ' Set after the fill, so the caller's text replaces anything the fill left in this
            ' field.
            dadosProcesso.LocalGeracaoProcesso = localGeracaoProcesso

            'Valida pela LFF - para itens não serviço
            If dadosProcesso.TipoItem < 2 Then
                For Each iten In dadosProcesso.Itens
                    ' Every item is queued with an empty service code and zero; the whole list is
                    ' then validated at once as a payment, with the contract flag taken from
                    ' NumeroContrato > 0.
                    gerControleFisicoOrcamento.AdicionarInsumoListaValidarLFF(dadosProcesso.Empresa, dadosProcesso.Obra, "", iten.CodItem, iten.DescItem, 0, dadosProcesso.RequisicaoCompra)
                Next

                Dim resultado As Comp.ResultadoExecucao
                resultado = gerControleFisicoOrcamento.ValidarListaInsumosListaFisicoFinanceiro(False, True, dadosProcesso.NumeroContrato > 0, False, GerControleFisicoOrcamento.enmTipoValidacaoLFF.pagamento)

                If resultado.Sucesso = False Then
                    Return resultado
                End If
            End If

            'Gera processo
            Return GerarProcessoSimplificado(numProcesso, dadosProcesso, usuarioLogado)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns success without generating anything when the configuration disables generation after
    ''' last approval or when the requisition is not confirmed; numProcesso and ordemCompra are left
    ''' untouched in those cases.
    ''' </summary>
    Public Function GerarProcessoRequisicoesAposUltimaAprovacao(ByVal empresa As Int32, ByVal obra As String,
                                                                ByVal numRequisicaoCompra As Int32,
                                                                ByVal usuario As String,
                                                                ByRef numProcesso As Int32,
                                                                ByRef ordemCompra As Int32,
                                                                ByVal confirmarOrdemCompraForn As Boolean,
                                                                ByVal localGeracaoProcesso As String) As Comp.ResultadoExecucao

        Dim retorno As New Comp.ResultadoExecucao
        Dim gerRequisicao As New Comp.GerRequisicaoCompra
        Dim reqCompra As New Repositorio.RequisicaoCompra
        Dim gerAprovacao As New Comp.GerAprovacao
        Dim gerProcessoPagto As New Comp.GerProcessoPagamento
        Dim msgErro As String
        Dim GerEmpresa As New Comp.GerEmpresas
        Dim gerObras As New Comp.GerObras
        Dim ordemComp As New Repositorio.OrdemCompra

        Try
            ' Sucesso is preset so that the two early exits below report success rather than
            ' failure.
            retorno.Sucesso = True

            If gerAprovacao.ConfigGerarProcUltAprovRequisicao(empresa, obra, numRequisicaoCompra) = False Then Return retorno

            'Consulta a requisição de compra
            reqCompra = gerRequisicao.ConsultarDadosRequisicaoCompra(empresa, obra, numRequisicaoCompra)
            'Verifica se a requisição está confirmada - Confirmada_ReqComp = 1
            If reqCompra.Confirmada_ReqComp <> 1 Then Return retorno

            'Valida a requisição de compra a pagar
            retorno = ValidarRequisicaoCompraAPagar(empresa, obra, numRequisicaoCompra, reqCompra.NumPed_ReqComp)
            ' A rejection from ValidarRequisicaoCompraAPagar is returned as is, without the
            ' "requisição foi aprovada" wrapper built further down.
            If retorno.Sucesso = False Then Return retorno

            'Gerar processo de pagamento
            retorno = GerarProcessoRequisicoesCompra(empresa, obra, reqCompra.NumPed_ReqComp, usuario, numProcesso, localGeracaoProcesso)

            ' The purchase order number is read back from the saved process. When
            ' confirmarOrdemCompraForn is set, that order's supplier confirmation status is set to
            ' 1.
            If retorno.Sucesso And numProcesso <> 0 Then
                'Atualiza a Ordem de compra
                ordemCompra = gerProcessoPagto.ConsultarDadosProcessoPorChave(empresa, obra, numProcesso).OrdemCompra_Proc
                If confirmarOrdemCompraForn Then
                    ordemComp.LoadByPrimaryKey(empresa, ordemCompra, obra)
                    Dim infoOrdemComp As Repositorio.OrdemCompraInfo = ordemComp.GetInfoData
                    infoOrdemComp.StatusConfForn_Ocp = 1
                    ordemComp.Alter(infoOrdemComp)
                End If
            End If

            'Retorno do Sistema
            If retorno.Sucesso = False Then
                ' Resets the process number on failure, overriding the value
                ' GerarProcessoSimplificado may already have assigned.
                numProcesso = 0

                ' The original message is embedded in the new text before LimparMensagem clears
                ' it, so it survives inside the message assigned next.
                msgErro = "A requisição foi aprovada, porém não possível gerar o processo de pagamento. " & retorno.Mensagem & vbCrLf &
                          "Empresa: " & empresa & " - " & GerEmpresa.ConsultarDescricaoEmpresa(empresa) & vbCrLf &
                          "Obra: " & obra & " - " & gerObras.ConsultarDescricaoObra(empresa, obra) & vbCrLf &
                          "Requisição: " & numRequisicaoCompra & vbCrLf & vbCrLf

                retorno.LimparMensagem()
                retorno.Mensagem = msgErro
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Picks the decimal precision used to validate the requisition, validates its data and, for
    ''' requisitions linked to a contract, checks the requisition total against the contract's
    ''' advance limit.
    ''' </summary>
    Public Function ValidarRequisicaoCompraAPagar(ByVal empresa As Int16, ByVal obra As String, ByVal numRequisicao As Int32, ByVal pedidoReq As Int32) As Comp.ResultadoExecucao
        Dim retorno As New Comp.ResultadoExecucao
        Dim gerReqCompra As New Comp.GerRequisicaoCompra
        Dim _controleAdiantamento As New GerAdiantamentoContrato
        Dim msgErro As String
        Dim GerEmpresa As New Comp.GerEmpresas
        Dim gerObras As New Comp.GerObras
        Dim contrato As Integer
        Dim gerConfiguracaoUAU As New Comp.GerConfiguracoesUAU
        Dim casaDecimal As New Comp.CasaDecimal
        Dim gerPed As New Comp.GerPedidos

        Try
            Dim reqCompra As Repositorio.RequisicaoCompra = gerReqCompra.ConsultarDadosRequisicaoCompra(empresa, obra, numRequisicao)
            ' For origins 3 and 4, quantity and price decimals come from the linked order and
            ' totals are fixed at 2; when that order is not found, casaDecimal keeps its freshly
            ' constructed values. Other origins use the global decimal configuration.
            If reqCompra.RowCount > 0 AndAlso {3, 4}.Contains(reqCompra.Origem_ReqComp) Then
                Dim pedido As Repositorio.Pedidos = gerPed.ConsultarPedidosPorPedidos(empresa, obra, reqCompra.NumPed_ReqComp)
                If pedido.RowCount > 0 Then
                    casaDecimal.Qtde = pedido.CasaDecQtde_Ped
                    casaDecimal.Preco = pedido.CasaDecPreco_Ped
                    casaDecimal.Total = 2
                End If
            Else
                casaDecimal = gerConfiguracaoUAU.ObterConfiguracaoDeCasasDecimais
            End If

            contrato = _controleAdiantamento.ConsultarNumeroContratoDaRequisicao(empresa, obra, numRequisicao)
            retorno = gerReqCompra.ValidarDadosRequisicaoAPagar(empresa, obra, pedidoReq, casaDecimal.Qtde, casaDecimal.Preco)

            ' The advance limit is checked only when the data validation passed and a contract
            ' number above zero was found.
            If retorno.Sucesso And contrato > 0 Then
                Dim totalConsumir As Double = gerReqCompra.ConsultarTotalRequisicao(empresa, obra, numRequisicao)
                retorno = _controleAdiantamento.ValidarValorComSaldoLimiteAdiantamento(empresa, Nothing, totalConsumir, contrato)

                If retorno.Sucesso = False Then
                    ' Only the advance-limit failure gets this wrapper with company, obra and
                    ' requisition descriptions; a data validation failure is returned with its own
                    ' message.
                    msgErro = "Não será permitido gerar o processo de pagamento. " & retorno.Mensagem & vbCrLf &
                            "Empresa: " & empresa & " - " & GerEmpresa.ConsultarDescricaoEmpresa(empresa) & vbCrLf &
                            "Obra: " & obra & " - " & gerObras.ConsultarDescricaoObra(empresa, obra) & vbCrLf &
                            "Requisição: " & numRequisicao & vbCrLf & vbCrLf

                    retorno.LimparMensagem()
                    retorno.Mensagem = msgErro
                End If

            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills the DTO header, the single installment and the items from the requisition recordset.
    ''' That recordset is looked up by the key "empresa-obra/numPedidoReq", e.g. 1, "OB01", 55 gives
    ''' "1-OB01/55".
    ''' </summary>
    Private Sub PreencherDadosProcRequisicaoCompra(ByVal empresa As Int16, ByVal obra As String, ByVal numPedidoReq As Int32, ByVal dadosProcesso As DTOProcessoPgtoSimplificado, ByVal usuarioLogado As String)

        Try
            Dim acordo As New Repositorio.AcordoCorporativo
            Dim confGerais As New Comp.GerConfiguracoesUAU
            Dim hist As String
            Dim histPad As New Repositorio.HistoricoPadrao
            Dim parcelaPrc As New ParcelaProcessoSimplificado
            Dim diasPgto As Integer = 0
            Dim gerReqCompra As New Comp.GerRequisicaoCompra
            Dim permisao As New Comp.GerPermissoes
            Dim recReqComp As UAUADODB.Recordset
            Dim GerObras As New Comp.GerObras
            Dim itemCot As New Repositorio.ItensCot_temp

            'Preenche cabeçalho
            'Consulta a requisição de compra
            recReqComp = gerReqCompra.ConsultarRequisicaoApagar(empresa & "-" & obra & "/" & numPedidoReq).DefaultView

            dadosProcesso.Empresa = empresa
            dadosProcesso.Obra = obra
            dadosProcesso.CodigoFornecedor = recReqComp.Fields("CodForn_ReqComp").Value
            dadosProcesso.RequisicaoCompra = recReqComp.Fields("Num_ReqComp").Value
            dadosProcesso.NumeroAcordoCorp = CInt(Comp.MetodosGerais.Dbl(recReqComp.Fields("NumAc_ReqComp").Value))
            dadosProcesso.OrigemRequisicao = recReqComp.Fields("Origem_ReqComp").Value

            ' Requisition types other than the three listed leave TipoItem at its previous value.
            Select Case recReqComp.Fields("Tipo_ReqComp").Value
                Case TipoRequisicaoCompra.Servico
                    dadosProcesso.TipoItem = 2
                Case TipoRequisicaoCompra.InsumoGeral, TipoRequisicaoCompra.InsumoPlanejado
                    dadosProcesso.TipoItem = 0
            End Select

            'Verifica se TIPO Compra Faturar
            If dadosProcesso.NumeroAcordoCorp > 0 Then
                ' The corporate agreement is queried only when the requisition carries an
                ' agreement number above zero.
                acordo.ConsultarPorChave(dadosProcesso.NumeroAcordoCorp)
            End If

            'Atualiza com o valor do parâmetro WHistoricoPadraoAcordoCorporativo
            If acordo.RowCount Then
                dadosProcesso.ControlarEstoque = acordo.ControlaEst_ac
                dadosProcesso.AcompanhaEntrega = acordo.AcompEntrega_ac
                hist = confGerais.ConsultarConfigGerais("ConfGeral", "WHistoricoPadraoAcordoCorporativo")
                ' In VB, comparing a String with Nothing also treats "" as Nothing, so both an
                ' empty and a missing setting skip the history lookup.
                If hist <> Nothing Then
                    histPad.LoadByPrimaryKey(hist)
                    If histPad.RowCount Then
                        dadosProcesso.HistoricoLancContabil = histPad.Desc_cger
                    End If
                End If
            Else
                'Preenche de acordo com o valor da requisição
                If {3, 4}.Contains(dadosProcesso.OrigemRequisicao) Then
                    dadosProcesso.ControlarEstoque = recReqComp.Fields("ControlaEst_ReqComp").Value
                    dadosProcesso.AcompanhaEntrega = recReqComp.Fields("AcompEnt_ReqComp").Value
                Else
                    dadosProcesso.ControlarEstoque = 0
                    dadosProcesso.AcompanhaEntrega = 1
                End If
            End If

            ' Decides the process type. For example, stock control 1 on a type 1 requisition gives
            ' NotaFiscalDeEntradas. Otherwise, with delivery tracking 1, type 2 gives
            ' TerceiroServicoFaturar and any other type gives TerceiroCompraFaturar. Everything
            ' else is VariosTerceiros.
            If dadosProcesso.ControlarEstoque = 1 And recReqComp.Fields("Tipo_ReqComp").Value = 1 Then
                dadosProcesso.TipoProcesso = Comp.GerProcessoPagamento.TipoDocProcessoPagamento.NotaFiscalDeEntradas
            ElseIf dadosProcesso.AcompanhaEntrega = 1 Then
                If recReqComp.Fields("Tipo_ReqComp").Value = 2 Then
                    dadosProcesso.TipoProcesso = Comp.GerProcessoPagamento.TipoDocProcessoPagamento.TerceiroServicoFaturar
                Else
                    dadosProcesso.TipoProcesso = Comp.GerProcessoPagamento.TipoDocProcessoPagamento.TerceiroCompraFaturar
                End If
            Else
                dadosProcesso.TipoProcesso = Comp.GerProcessoPagamento.TipoDocProcessoPagamento.VariosTerceiros
            End If

            ' The requisition total becomes the value of the single installment.
            parcelaPrc.Valor = recReqComp.Fields("Total").Value
            ' Payment days come from the agreement, else from the requisition for origins 3 and 4.
            ' Otherwise WNAntecipProc is used, but only for users without the FIDATAPROC
            ' LiberaAlteracao permission; users who have it keep 0 days.
            If acordo.RowCount Then
                diasPgto = acordo.DiasPagamento_ac
            ElseIf {3, 4}.Contains(dadosProcesso.OrigemRequisicao) Then
                diasPgto = recReqComp.Fields("DiasPgtoAposEmissaoNF_ReqComp").Value
            Else
                'Verifica a permissão do usuário
                If Not permisao.UsuarioPossuiPermissao(usuarioLogado, empresa, obra, "FIDATAPROC", Comp.EnumPermissaoUAU.LiberaAlteracao).TemPermissao Then
                    'Não tem permissão cadastrada para liberar alteração da data
                    diasPgto = CInt(Comp.MetodosGerais.Dbl(confGerais.ConsultaConfigEmpresa(empresa, "WNAntecipProc", 0)))

                End If

            End If
            ' Origin 4 counts the days from the requisition's due date; all other origins count
            ' from the current date.
            If dadosProcesso.OrigemRequisicao = 4 Then
                parcelaPrc.Datavencimento = gerReqCompra.CalcularDataPagamentoRequisicao(diasPgto, recReqComp.Fields("DtVencimento_ReqComp").Value, 0)
            Else
                parcelaPrc.Datavencimento = gerReqCompra.CalcularDataPagamentoRequisicao(diasPgto, Date.Now, 0)
            End If

            ' A null delivery forecast leaves DataPrevisaoEntrega as it was in the DTO.
            If Not DBNull.Value.Equals(recReqComp.Fields("DtPrevisaoEnt_ReqComp").Value) Then
                dadosProcesso.DataPrevisaoEntrega = recReqComp.Fields("DtPrevisaoEnt_ReqComp").Value
            End If

            ' Any existing installments are replaced by a one-element list.
            dadosProcesso.Parcelas = New List(Of ParcelaProcessoSimplificado)()
            dadosProcesso.Parcelas.Add(parcelaPrc)

            dadosProcesso.ApropDataPgto = GerObras.ConsultarObraPorChave(dadosProcesso.Empresa, dadosProcesso.Obra).ApropriarCustoDtPgto_Obr

            ' Cost appropriation on the payment date, inherited from the obra, is switched off
            ' when stock is controlled or when the requisition's SIs are not all of budget type.
            If dadosProcesso.ApropDataPgto Then
                If dadosProcesso.ControlarEstoque = 1 Then
                    dadosProcesso.ApropDataPgto = False
                ElseIf Not gerReqCompra.VerificarSIsRequisicaoTodasTipoVerba(dadosProcesso.Empresa, dadosProcesso.Obra, numPedidoReq) Then
                    dadosProcesso.ApropDataPgto = False
                End If
            End If

            ' Service requisitions (type 2) fill the items through the service routine; every
            ' other type goes through the material routine.
            If recReqComp.Fields("Tipo_ReqComp").Value = 2 Then
                PreencherDadosItensProcReqServ(numPedidoReq, dadosProcesso)
            Else
                PreencherDadosItensProcReqMat(numPedidoReq, dadosProcesso)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


End Class
