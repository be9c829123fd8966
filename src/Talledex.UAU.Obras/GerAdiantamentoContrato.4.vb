' Links a payment process to a contract advance as direct billing, all inside the thread's
' transaction. VincularProcFaturamentoDireto first records or alters the advance. It then walks
' the rows of the session table #siadiant, approving SIs and abating used values for each row.
' After that it regenerates SIs, calls ValidacoesVincFaturamento, recloses any months it reopened,
' and commits. AtualizaValoresSiSaidaAposCriarVincFaturamento rebuilds outgoing SIs from
' #siprocesso, and ValidarAdiantSemAdContSi finds advances that have no AdContSi rows. Both
' temporary tables must already exist on the connection. The shared set
' _ValidacaoCorrigirFatDiretoExecutada remembers which process/contract keys were already handled
' in the current transaction.
#Region "Imports"

Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Reports.Services

#End Region 'Imports

Partial Public Class GerAdiantamentoContrato

#Region "ACTIONS"

#Region "Eventos"

#End Region 'Eventos

#Region "Vincular Processo de Faturamento Direto"

    ''' <summary>
    ''' novoAd chooses between creating the advance and altering an existing one. semVinculo skips
    ''' all SI work. gerandoDescVincFatDireto approves SIs against processoPai, scaled by
    ''' porcentualAdiant, and updates AdContSi balances; in that mode proc-vinc insertion,
    ''' abatement, the percentage refresh and the final validations are skipped. Each failure check
    ''' after the transaction starts rolls back and returns the result, and exceptions are rethrown
    ''' after rollback. mensagemInformativa is set only when closed months were reopened and closed
    ''' again.
    ''' </summary>
    Public Function VincularProcFaturamentoDireto(
            empresa As Short, obra As String, processo As Integer, mes As String, contrato As Integer, novoAd As Boolean,
            ByRef numAdiant As Integer, porcentualAdiant As Double, valorAdiant As Double, usuario As String,
            telaOrigem As String, Optional semVinculo As Boolean = False, Optional usarMesSi As Boolean = False,
            Optional ByRef mensagemInformativa As String = "", Optional gerandoDescVincFatDireto As Boolean = False, Optional processoPai As Integer = 0) _
            As ResultadoExecucao

        Dim result = New ResultadoExecucao
        Dim repObra As New Repositorio.Obras
        Dim codCotacao As Integer
        Dim possuiVinculo As Boolean
        ' Starts as an empty repository because the new-advance path never loads it but still
        ' passes it to AbaterValoresItemProcSiUtilizadosFaturamento.
        Dim adContSiMedicao = New Repositorio.AdContSiMed()
        Dim compGeranContratos As New GerContratos
        Dim rsItensProc As New UAUADODB.Recordset
        Dim rsSIProc As New UAUADODB.Recordset
        Dim rsItensProcVinc As New UAUADODB.Recordset
        Dim sqlClientEntity As New SqlClientEntity
        Dim transMgr As TransactionMgr
        Dim iniciouTransacao As Boolean
        Dim compFechamentoMes As New GerFechamentoMes
        Dim compPermissoes As New GerPermissoes
        Dim compProcPagamento As New Comp.GerProcessoPagamento
        Dim dadosProcesso As New DadosProcessoAprovarSi
        Dim mes_si_usada As String
        Dim compAprovarSi As New GerSiAprov
        ' The same instance is handed to every AbaterValoresItemProcSiUtilizadosFaturamento call
        ' in the loop and later to GerarSILista. Whatever those calls leave on it is what
        ' GerarSILista works with.
        Dim projecao As New ProjecaoSI

        Dim itemsRemovidos As Integer

        Dim compGerSiAproh As New GerSiAprov
        Dim validacaoContrato As New ValidacoesContrato
        Dim compGerSiCom As New GerContratosCOM
        Dim Mensagem As String = ""

        Dim repContratos As New Repositorio.Contratos

        ' The manager is bound to the current thread, so the nested component calls below share
        ' this transaction. iniciouTransacao is set to False right after the commit, so the catch
        ' block never rolls back work that was already committed.
        transMgr = TransactionMgr.ThreadTransactionMgr()
        transMgr.BeginTransaction()
        iniciouTransacao = True

        result.Sucesso = True

        Try
            'Como está sendo executado sempre o refaturamento direto de todos os adiantamentos dentro de uma mesma transaction 
            '   só preciso executar esta validação apenas uma vez para cada processo pai/adiantamento, pois geralmente estes processos
            '   fica visível também na visão de resumo e nele possui um iconezinho 'Recalcular/Corrigir Faturamento Direto'
            If _ValidacaoCorrigirFatDiretoExecutada.Contains(String.Format("{0}|{1}|{2}|{3}", empresa, obra, processo, contrato)) Then
                UAUInfra.UAULogger.LogInformation(String.Format("A validação de correção do faturamento direto já foi executada para o processo {0} da obra {1} e empresa {2} no contrato {3} na transação atual.", processo, obra, empresa, contrato))
                result.Mensagem = validacaoContrato.ValidarDivergenciasProcFatDireto(empresa, obra, contrato, processo)
                If String.IsNullOrEmpty(result.Mensagem) Then
                    UAUInfra.UAULogger.LogInformation(String.Format("A validação de correção do faturamento direto já foi executada para o processo pai {0} da obra {1} e empresa {2} no contrato {3} na transação atual.", processoPai, obra, empresa, contrato))
                    result.Mensagem = validacaoContrato.ValidarDivergenciasProcFatDireto(empresa, obra, contrato, processoPai)
                End If
                result.Sucesso = False
                If iniciouTransacao Then
                    transMgr.RollbackTransaction()
                End If
                Return result
            Else
                ' The key is recorded before any work is done. Most failure paths below clear the
                ' whole set, so a failed attempt does not block a retry.
                _ValidacaoCorrigirFatDiretoExecutada.Add(String.Format("{0}|{1}|{2}|{3}", empresa, obra, processo, contrato))
            End If

            repObra.LoadByPrimaryKey(obra, empresa)

            _EventosAcoesValue.onExecutarAcao("Gravando os vínculos do faturamento direto.", 10)

            If novoAd Then
                ' The quote code and whether the process already has linked processes are passed
                ' to GravarFaturamentoDireto, the latter as 1 or 0. An empty telaOrigem falls back
                ' to the default screen name.
                codCotacao = (New GerCotacao).ConsultarCotacaoPorProcessoPagamento(empresa, obra, processo)
                possuiVinculo = compProcPagamento.ConsultarProcVincPorProcesso(empresa, obra, processo).RowCount() <> 0

                GravarFaturamentoDireto(contrato, empresa, obra, processo, porcentualAdiant,
                                        usuario, codCotacao, numAdiant,
                                        If(Len(telaOrigem) > 0, telaOrigem, "Manutenção de Contrato"),
                                        If(possuiVinculo, 1, 0), valorAdiant, gerandoDescVincFatDireto)

            Else
                ' On an existing advance the values are updated first. Unless links are being
                ' dropped, existing billing values are then abated from the contract links. The
                ' advance's measurement links are read before they and the AdContSi rows are
                ' deleted; the removed-item check further down relies on that copy.
                AlterarValoresFaturamentoDireto(empresa, contrato, processo, numAdiant, porcentualAdiant, valorAdiant)

                If Not semVinculo Then
                    AbaterValoresFaturamentoDosVinculosDeContrato(empresa, contrato, numAdiant)

                    'Buscar aqui qual era o itemcont impactado no adiantamento de pagamento
                    adContSiMedicao = compGeranContratos.ConsultarSiAdiantamentoMedicaoPorAdiantamento(empresa, contrato, numAdiant)

                    compGeranContratos.ExcluirVinculoAdContSiMedDoAdiantamentoContrato(empresa, contrato, numAdiant)
                    ExcluirAdcontSi(empresa, contrato, numAdiant)

                End If
            End If

            If Not semVinculo Then
                ' #siadiant drives the rest of the work, with one SI approval per row. If it is
                ' empty, the loop never runs, but SI generation and validation still follow.
                rsItensProc = sqlClientEntity.LoadSqlRecordset("SELECT * FROM #siadiant", Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
                If Not rsItensProc.EOF Then

                    itemsRemovidos = CInt(0)
                    ' The removed-item count is read only from the first row. A NULL value counts
                    ' as 0.
                    If Not IsDBNull(rsItensProc.Fields("itemcont_tmp").Value) Then itemsRemovidos = CInt(rsItensProc.Fields("itemcont_tmp").Value)

                    If itemsRemovidos > 0 And Not novoAd Then
                        If adContSiMedicao.RowCount > 0 Then
                            result = ValidarItensContratoRemovidosComVinculoDeAdiantamentoEmMedicao(rsItensProc, adContSiMedicao.DefaultView)
                            If Not result.Sucesso Then
                                If iniciouTransacao Then
                                    transMgr.RollbackTransaction()
                                End If
                                _ValidacaoCorrigirFatDiretoExecutada.Clear()
                                Return result
                            End If
                        End If
                    End If
                End If

                'Fechamento de mês
                compFechamentoMes.usuario = usuario

                ' Deleting the month closings sets PossuiMesObraFechado and the list of reopened
                ' months. Both are read again after the loop, when the months are closed again.
                result = compFechamentoMes.ExcluiFechamentoMes(compFechamentoMes.MontarParamsFechamento(empresa, obra, processo, "Adiantamento de contrato", usuario))
                If Not result.Sucesso Then
                    If iniciouTransacao Then
                        transMgr.RollbackTransaction()
                    End If
                    _ValidacaoCorrigirFatDiretoExecutada.Clear()
                    Return result
                End If

                If compFechamentoMes.PossuiMesObraFechado Then
                    ' Reopened months can only be closed again automatically by a user who has the
                    ' OBVOLTAAUTOMATICO permission. Without it the whole operation is abandoned
                    ' before any SI is touched.
                    Dim nao_possui_permissao = Not compPermissoes.PossuiPermissao(usuario, empresa, obra, "OBVOLTAAUTOMATICO", EnumPermissaoUAU.cpmPlanilha)
                    If nao_possui_permissao Then
                        If iniciouTransacao Then
                            transMgr.RollbackTransaction()
                        End If

                        result.Sucesso = False
                        result.Mensagem = "O processo de adiantamento possui vínculos com SIs em meses fechados." & vbCrLf & vbCrLf & "É necessária permissão de aprovação no programa OBVOLTAAUTOMATICO, para que os meses sejam reabertos e fechados automaticamente e então o custo seja atualizado."

                        Return result
                    End If
                End If
                Do Until rsItensProc.EOF
                    'Gravar tabela de proc pagamento
                    rsItensProcVinc = compProcPagamento.ConsultarProcVincPorProcesso(empresa, obra, processo).DefaultView
                    ' When the process has a linked process, the original number goes to
                    ' ProcessoVinculado and processo itself is replaced. The replacement persists
                    ' for later iterations and for every call after the loop. For example, with 25
                    ' linked to 40, processo becomes 40 and the next lookup is made for 40.
                    If rsItensProcVinc.RecordCount <> 0 Then
                        dadosProcesso.ProcessoVinculado = processo
                        processo = rsItensProcVinc.Fields("NumProc_PrVinc").Value
                    End If
                    dadosProcesso.ProcessoPrincipal = processo
                    dadosProcesso.ValorProcesso = MetodosGerais.Dbl(rsItensProc.Fields("valor_tmp").Value)
                    ' In discount mode the approved SIs are attached to the parent advance process
                    ' instead of the current one.
                    dadosProcesso.NovoProcessoPrincipal = If(gerandoDescVincFatDireto, processoPai, processo)
                    dadosProcesso.OrdemCompra = 0

                    'Gravando as SIs do processo na tabela de SiProc
                    If usarMesSi And Not IsDBNull(rsItensProc.Fields("mes_tmp").Value) Then mes_si_usada = CStr(rsItensProc.Fields("mes_tmp").Value) Else mes_si_usada = mes

                    ' The SI month is the row's mes_tmp when usarMesSi is set and the value is not
                    ' NULL; otherwise it is the mes argument. The factor is porcentualAdiant / 100
                    ' in discount mode (30 gives 0.3) and 1 otherwise.
                    rsSIProc = ConsultarDadosSIFatDiretoTemp(empresa, obra,
                                CInt(MetodosGerais.Dbl(rsItensProc.Fields("id_tmp").Value)), CStr(mes_si_usada),
                                If(gerandoDescVincFatDireto, porcentualAdiant / 100, 1),
                                processo)

                    If rsSIProc.RecordCount <> 0 Then
                        If Not IsDBNull(rsSIProc.Fields("mes_tmp").Value) Then
                            '   Mês da SI usada no processo de faturamento direto
                            Dim mesSiFatDireto As String = CStr(rsSIProc.Fields("mes_tmp").Value)
                        End If
                    End If

                    ' The month is passed as MM/yyyy, so mes_si_usada must be convertible by
                    ' CDate, or the exception path rolls everything back. The same obra is given
                    ' as both source and destination.
                    result = compAprovarSi.AprovarSiTransf(rsSIProc, dadosProcesso, empresa, obra, obra,
                                                    CDate(mes_si_usada).ToString("MM/yyyy"), usuario, False,
                                                    contrato, numAdiant, gerandoDescVincFatDireto)
                    If Not result.Sucesso Then
                        If iniciouTransacao Then
                            transMgr.RollbackTransaction()
                        End If
                        _ValidacaoCorrigirFatDiretoExecutada.Clear()
                        Return result
                    End If
                    If gerandoDescVincFatDireto Then
                        'Atualiza o Valor e saldo do adiantamento do fat direto 
                        Dim adiant As New Comp.GerSiAprovada
                        ' The stored value is the row value scaled by the advance percentage; for
                        ' example, valor_tmp 1000 at 30 percent stores 300.
                        adiant.AtualizarAdContSi(
                            rsItensProc.Fields("numchaveadsi_tmp").Value,
                            rsItensProc.Fields("saldo_tmp").Value,
                            rsItensProc.Fields("valor_tmp").Value * (porcentualAdiant / 100),
                            Comp.GerSiAprovada.TipoAtualizacao.GravarNovoProcPag)
                    End If

                    'Passar o processo pai(Adiantamento)
                    'Abater os valores da criação do Processo Pagamento
                    'Gravar ProcPagamento
                    If Not gerandoDescVincFatDireto Then
                        ' Proc-vinc rows are inserted before the abatement so that it sees the new
                        ' links. The CInt and CStr conversions on the row fields throw on NULL,
                        ' which rolls back through the catch block.
                        InserirProcVincNovosVinculosProcesso(empresa, obra, processo)

                        result = AbaterValoresItemProcSiUtilizadosFaturamento(empresa, obra, processo, contrato, itemsRemovidos, numAdiant,
                                                                CInt(MetodosGerais.Dbl(rsItensProc.Fields("id_tmp").Value)),
                                                                CInt(rsItensProc.Fields("produto_tmp").Value),
                                                                CInt(rsItensProc.Fields("contrato_tmp").Value),
                                                                CStr(rsItensProc.Fields("itempl_tmp").Value),
                                                                CStr(rsItensProc.Fields("serv_tmp").Value),
                                                                CStr(rsItensProc.Fields("ins_tmp").Value),
                                                                CStr(rsItensProc.Fields("numchaveadsi_tmp").Value),
                                                                novoAd, adContSiMedicao, projecao)

                        If Not result.Sucesso Then
                            If iniciouTransacao Then
                                transMgr.RollbackTransaction()
                            End If
                            _ValidacaoCorrigirFatDiretoExecutada.Clear()
                            Return result
                        End If
                    End If
                    rsItensProc.MoveNext()
                Loop

                If Not gerandoDescVincFatDireto Then
                    _EventosAcoesValue.onExecutarAcao("Atualizar percentual das SIs aprovada em relação ao total do processo.", 50)
                    ' This runs once after the loop, with the active currency of the user, so
                    ' percentages are recomputed over every SI approved above.
                    compGerSiAproh.AtualizaPorcentItemProcSi(empresa, obra, processo, (New GerConfiguracoesUAU).ObterMoedaAtiva(usuario), usuario, False, False, True, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)
                    'AJUSTE DO VALOR DA SI APROVADA X VALOR DA SI SAIDA
                    result = AtualizaValoresSiSaidaAposCriarVincFaturamento(empresa, obra, processo)
                    If Not result.Sucesso Then
                        If iniciouTransacao Then
                            transMgr.RollbackTransaction()
                        End If
                        _ValidacaoCorrigirFatDiretoExecutada.Clear()
                        Return result
                    End If
                End If

            End If

            'Coloquei aqui para tratar o cenario de migração, pois as SIs foram geradas sendo assim ao carregar o comando abaixo verifica se deve gerar SI-Contrato(Aditivo) #ULTIMO COMANDO ANTES DE VALIDAR 24/09/2020
            Dim compProjecao As New GerProjecao
            ' A contract without projection parameters uses the SI list on projecao; any other
            ' contract regenerates its contract SI. This runs even when semVinculo is set, and
            ' both branches report through result.
            If compProjecao.ConsultarParProjContratoComFiltro(empresa, contrato).RowCount = 0 Then
                result = projecao.GerarSILista(usuario, (New GerConfiguracoesUAU).ObterMoedaAtiva(usuario)) 'Devido a necessidade de executar este comando não pode abaixo não posso manter dentro do if " If Not result.Sucesso Then"
            Else
                result = compGerSiCom.GerarSiContrato(empresa, contrato, usuario, Nothing, False)
            End If
            If Not result.Sucesso Then
                If iniciouTransacao Then
                    transMgr.RollbackTransaction()
                End If
                _ValidacaoCorrigirFatDiretoExecutada.Clear()
                Return result
            End If

            If Not gerandoDescVincFatDireto Then
                _EventosAcoesValue.onExecutarAcao("Validando os vínculos do faturamento direto...")
                ' Validation runs after generation, so it checks the final state of the links
                ' inside the still-open transaction.
                result = ValidacoesVincFaturamento(empresa, obra, contrato, processo, semVinculo)
                If Not result.Sucesso Then
                    If iniciouTransacao Then
                        transMgr.RollbackTransaction()
                    End If
                    _ValidacaoCorrigirFatDiretoExecutada.Clear()
                    Return result
                End If
            End If

            ' Count is used as a Boolean, so any non-zero number of reopened SI months triggers
            ' the closing step.
            If compFechamentoMes.PossuiMesObraFechado AndAlso compFechamentoMes.ListSIMesReaberto.Count Then
                _EventosAcoesValue.onExecutarAcao("Fechando meses reabertos que foram impactados pelas alterações...")

                result = compFechamentoMes.FecharMesesReabertos()

                If Not result.Sucesso Then
                    If iniciouTransacao Then
                        transMgr.RollbackTransaction()
                    End If

                    ' The failure message from closing is prefixed with a note that the automatic
                    ' closing failed, replacing the original text.
                    Mensagem = "Não foi possível refechar o mês automaticamente. " & vbNewLine & vbNewLine & result.Mensagem
                    result.LimparMensagem()
                    result.Mensagem = Mensagem
                    _ValidacaoCorrigirFatDiretoExecutada.Clear()
                    Return result
                End If

                mensagemInformativa = "Foi realizada a abertura e o fechamento automático, dos meses fechados que foram impactados pelas alterações nas SIs do adiantamento."
            End If

            ' Divergences are checked again just before commit. When none remain the set is
            ' cleared; otherwise the key stays, and a repeat call for it takes the report-only
            ' branch at the top.
            rsItensProc = repContratos.LoadSqlRecordset(validacaoContrato.RetSQLAdContSiDIFFAdiantamentos(empresa, obra, contrato, processo, False),
                                                        Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            If rsItensProc.EOF Then
                _ValidacaoCorrigirFatDiretoExecutada.Clear()
            End If

            _EventosAcoesValue.onExecutarAcao("Concluído.")

            transMgr.CommitTransaction()
            iniciouTransacao = False

            Return result
        Catch ex As Exception
            ' Any exception undoes the transaction when it is still open and clears the set before
            ' it is rethrown to the caller.
            If iniciouTransacao Then
                transMgr.RollbackTransaction()
            End If
            _ValidacaoCorrigirFatDiretoExecutada.Clear()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Two passes are made over the distinct insumo and month pairs in #siprocesso. The first
    ''' deletes the outgoing SIs for each pair and collects each insumo once; outgoing SIs are then
    ''' recreated for those insumos. The second pass stops at the first pair whose insumo has an
    ''' application in that month, and the caller then rolls back.
    ''' </summary>
    Private Function AtualizaValoresSiSaidaAposCriarVincFaturamento(empresa As Short, obra As String, processo As Integer) As ResultadoExecucao
        Dim result = New ResultadoExecucao

        Dim sql As String

        Dim sqlEntity As New SqlClientEntity
        Dim siSaida As New Comp.GerSaida
        Dim projecao As New GerSi

        Dim listaDadosEstoqueRequisicao As New List(Of DadosEstoqueRequisicao)

        Dim rs_consultar_by_insumo As UAUADODB.Recordset

        Try
            result.Sucesso = True

            sql =
                "SELECT DISTINCT insproc_tmp, mes_tmp " &
                " FROM #siprocesso"

            rs_consultar_by_insumo = sqlEntity.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rs_consultar_by_insumo.EOF Then
                ' The sort is applied to the loaded recordset, so both passes visit the insumos in
                ' ascending order.
                rs_consultar_by_insumo.Sort = " insproc_tmp ASC "
                Do Until rs_consultar_by_insumo.EOF
                    If listaDadosEstoqueRequisicao.Where(Function(r) r.Insumo = rs_consultar_by_insumo.Fields("insproc_tmp").Value).Count = 0 Then
                        ' The insumo is stored after MetodosGerais.SeparaCodigo, in the same form
                        ' used for the deletion and the application check.
                        listaDadosEstoqueRequisicao.Add(New DadosEstoqueRequisicao() With {.Empresa = empresa, .Obra = obra, .NumProc = processo, .Insumo = MetodosGerais.SeparaCodigo(CStr(rs_consultar_by_insumo.Fields("insproc_tmp").Value), "")})
                    End If

                    siSaida.ExcluirSiSaidaProcessoInsumoMes(empresa, obra, processo, MetodosGerais.SeparaCodigo(CStr(rs_consultar_by_insumo.Fields("insproc_tmp").Value), ""), CStr(rs_consultar_by_insumo.Fields("mes_tmp").Value))

                    rs_consultar_by_insumo.MoveNext()
                Loop

                projecao.CriaSiSaidaMesesSIsItemEstoque(empresa, obra, listaDadosEstoqueRequisicao)

                ' The same recordset is reused for the second pass instead of being queried again.
                rs_consultar_by_insumo.MoveFirst()

                Do Until rs_consultar_by_insumo.EOF
                    'APÓS GERAR AS SIs SAÍDA (MÉTODO 'CriaSiSaidaMesesSIsItemEstoque'), VERIFICA SE O INSUMO POSSUI APLICAÇÃO NO MÊS
                    If Not MobileIntegration.Utilitarios.UAUObras.VerificarAplicacao(empresa, obra, CStr(rs_consultar_by_insumo.Fields("mes_tmp").Value), MetodosGerais.SeparaCodigo(CStr(rs_consultar_by_insumo.Fields("insproc_tmp").Value), ""), processo, False, True) Then
                        result.Sucesso = False
                        result.Mensagem = "Não é possível alterar os vínculos de adiantamento pois o insumo " & rs_consultar_by_insumo.Fields("insproc_tmp").Value & " possui aplicação no mês " & CDate(rs_consultar_by_insumo.Fields("mes_tmp").Value).ToString("MM/yyyy") & ". Para alterar o vínculo é necessário voltar a aplicação do material."
                        Return result
                    End If
                    rs_consultar_by_insumo.MoveNext()
                Loop
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The checks run in a fixed order, and the first one that fails returns with its message.
    ''' Success is set explicitly only after all of them pass.
    ''' </summary>
    Private Function ValidacoesVincFaturamento(empresa As Short, obra As String, contrato As Integer, processo As Integer, semVinculo As Boolean) As ResultadoExecucao
        Dim result = New ResultadoExecucao
        Dim validacaoContrato As New ValidacoesContrato
        Dim Mensagem As String = ""
        Dim config As New Comp.GerConfiguracoesUAU
        Dim validProcPag As New GerValidacoesProcessoPagamento
        Dim dados_proc As New Repositorio.Dados_Proc
        Dim contrCompGerContratoCOM As New GerContratosCOM

        Try
#Region "Validações"

            '   DUPLICADO ABAIXO
            If Not validacaoContrato.ValidaProcPagamentoMedicaoEContrato(1, empresa, obra, contrato, processo, 0, 0, 0, Mensagem, False,
                                                                         "", False, "", False) Then
                result.Mensagem = Mensagem
                Return result
            End If

            '   Não valido, conforme solicitado no Card: 36949
            If config.ConsultarConfigGerais("ConfGeral", "NAOVerificaMedicaoInconsistContrato", "-1") <> "Sim" Then
                If Not validacaoContrato.ValidaProcPagamentoMedicaoEContrato(1, empresa, obra, contrato, processo, 0, 0, 0, Mensagem, True,
                                                                             "frmMntAdCont VincularProcAdiant - Grava Adiantamento de contrato", False, "", False) Then
                    result.Mensagem = Mensagem
                    Return result
                End If
            End If

            ' When the configured company code is one of these two values, the strict check also
            ' runs even if the general setting disabled it.
            If config.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1") = "507" Or
               config.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1") = "817" Then
                If Not validacaoContrato.ValidaProcPagamentoMedicaoEContrato(1, empresa, obra, contrato, processo, 0, 0, 0, Mensagem, True,
                                                                             "frmMntAdCont VincularProcAdiant - Grava Adiantamento de contrato", False, "", False) Then
                    result.Mensagem = Mensagem
                    Return result
                End If
            End If

            If config.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1") = "507" Or
                config.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1") = "817" Then
                ' For the same two company codes the process type is read from vwDadosProc, with
                ' single quotes in obra doubled, and passed to the payment process validation.
                dados_proc.loadDefaultView($"SELECT TipoProc_dproc FROM vwDadosProc WHERE Empresa_dproc = {empresa} AND Obra_dproc = '{Replace(obra, "'", "''")}' AND NumProc_dproc = {processo} ")
                If Not validProcPag.ValidarProcPagamento(9, empresa, processo, obra, Mensagem, CInt(dados_proc.GetColumn("TipoProc_dproc")), False, False, "", 0, "", True, False) Then
                    result.Mensagem = Mensagem
                    Return result
                End If
            End If

            ' Checks how many contract links the contract has, taking into account whether it is
            ' linked to planning.
            result = contrCompGerContratoCOM.ValidaQtdeVincContratoGeral(False, empresa, obra, contrato, contrCompGerContratoCOM.VerificarContratoComVinculoPl(empresa, contrato), 0, 0, 4, False, False, True)
            If Not result.Sucesso Then
                Return result
            End If

            If Not semVinculo Then
                Dim rsAdiantTmp As New UAUADODB.Recordset()
                Dim sqlClientEntity_teste As New SqlClientEntity()

                ' Looks for discounts on the process (Tipo_acd 1, Modo_acd 0) whose SI items carry
                ' a discount value. If any exist, the process cost and disbursement are checked
                ' against the payment dates.
                rsAdiantTmp = sqlClientEntity_teste.LoadSqlRecordset(
                                                                        $"SELECT Empresa_acd, Numero_acd, Valor_acd FROM AcrescDesc_Proc
	                                             INNER JOIN ItemProcSI
		                                             ON ItemProcSI.Empresa_itsi = AcrescDesc_Proc.Empresa_acd
			                                             AND ItemProcSI.Obra_itsi = AcrescDesc_Proc.Obra_acd
			                                             AND ItemProcSI.NumProc_itsi = AcrescDesc_Proc.NumProc_acd
	                                             WHERE Tipo_acd = 1
		                                             AND Modo_acd = 0
		                                             AND ValDesconto_itsi > 0
		                                             AND Empresa_acd = {empresa}
		                                             AND Obra_acd = '{Replace(obra, "'", "''")}'
                                                   AND NumProc_acd = {processo}
                                             GROUP BY Empresa_acd, Numero_acd, Valor_acd", Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                If Not rsAdiantTmp.EOF Then
                    result = New Comp.GerProcessoPagamento().ValidarCustoDesembolsoDataPgtoProcesso(empresa, obra, processo, False)
                    If Not result.Sucesso Then
                        Return result
                    End If
                End If
            End If

            ' An advance left without any AdContSi row fails the whole link operation.
            If ValidarAdiantSemAdContSi(empresa, obra, processo) Then
                result.Sucesso = False
                result.Mensagem = "Adiantamento sem vínculo com o planejamento. Por favor, entrar em contato com o Suporte UAU!"
                Return result
            End If

            result.Sucesso = True

            Return result
#End Region 'Validações

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when an advance of this process has no AdContSi row (found with LEFT JOIN and
    ''' IS NULL), its process type is not 3, and its contract has at least one ContratoPl row.
    ''' Single quotes in obra are doubled before it is placed in the SQL text.
    ''' </summary>
    Private Function ValidarAdiantSemAdContSi(empresa As Short, obra As String, processo As Long) As Boolean
        Dim possui As Boolean
        Dim sqlString As String
        Dim sqlClientEntity As New SqlClientEntity
        Dim rsAdiantSemSi As New UAUADODB.Recordset()

        Try
            sqlString =
                "SELECT Empresa_adcont" &
                " FROM AdiantamentoContrato" &
                " INNER JOIN vwDadosProc" &
                " ON Empresa_adcont = Empresa_dproc" &
                " AND Obra_adcont = Obra_dproc" &
                " AND NumProc_adcont = NumProc_dproc" &
                " LEFT JOIN AdContSi" &
                " ON Empresa_adcont = Empresa_adsi" &
                " AND Contrato_adcont = NumContrato_adsi" &
                " AND Num_adcont = NumAd_adsi" &
                " WHERE Empresa_adsi IS NULL" &
                " AND TipoProc_dproc <> 3" &
                " AND Empresa_adcont = " & empresa &
                " AND Obra_adcont = '" & Replace(obra, "'", "''") & "'" &
                " AND NumProc_adcont = " & processo &
                " AND EXISTS(SELECT NULL" &
                " FROM ContratoPl AS cp" &
                " WHERE cp.Empresa_ContPl = Empresa_AdCont" &
                " AND cp.CodCont_ContPl = Contrato_AdCont)"


            possui = sqlClientEntity.LoadSqlRecordset(sqlString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).RecordCount > 0

        Catch ex As Exception
            Throw
        End Try

        Return possui

    End Function

#End Region 'Vincular Processo de Faturamento Direto

#End Region 'ACTIONS

End Class
