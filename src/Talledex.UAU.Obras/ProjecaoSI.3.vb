' Generates pending SIs for one obra inside the thread's shared TransactionMgr transaction. It
' builds the list of planning inputs in one of three ways: from the rows the user selected, from a
' query over the filter fields, or from a preloaded _listaInsumoPL. It then deletes the existing
' pending SIs in that scope and, when allowed, recomputes composition prices. For each input it
' works out a quantity and price and queues update and insert commands through AdicionarComando,
' then runs them all at once with ExecutarComandos. Afterwards it checks the value limit, writes
' history, refreshes measurement projections and optionally generates dates, then commits. Any
' failure rolls back. The class fields (_empresa, _obra, _mes, the filters and _fechaAutomatico)
' must be set before the call.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema

Partial Public Class ProjecaoSI

#Region "Propriedades Privadas"

#End Region

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is True only on the commit paths. A failed command
    ''' batch or date generation rolls back and returns a message asking for a rerun. A failed limit
    ''' check rolls back and returns the validator's message. Exceptions are rethrown after the
    ''' rollback.
    ''' </summary>
    Public Overloads Function GerarSI(usuarioGer As String, moedaAtiva As String, Optional origemContrato As Boolean = False, Optional executarGerarProj As Boolean = True, Optional execPagSI As Boolean = False, Optional executarListaSIGerar As Boolean = False) As ResultadoExecucao
        'a se preparar para liberar a geração de si para serviços adicionados
        Dim podeGerarServicosAdicionados As Boolean = True
        Dim dadosBD As GerObras
        Dim qtdSIsGeradas As Integer
        Dim SiAprov As New GerSiAprov

        ' The Catch block checks this flag, so it only rolls back once BeginTransaction has
        ' returned.
        Dim TransacaoIniciada As Boolean = False
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            transacao.BeginTransaction()
            TransacaoIniciada = True
            ' _fechaAutomatico must be refreshed here, before any call to FechamentoAutomatico.
            ' Without this, the value left over from an earlier run would decide the freight and
            ' price branches.
            If _BuscarFechamentoAutomatico Then
                dadosBD = New GerObras
                _fechaAutomatico = dadosBD.VerificarFechamentoAutomatico(Me._empresa, Me._obra)
            End If


            Dim gp As New GerPlanejamento
            Dim listaSi As List(Of InsumoPL)
            Dim converter As New DataSetConverter


            ' This step runs for every generation whose origemGeracaoSi is not 1. It takes the
            ' same filters and selection that the rest of the method uses.
            If origemGeracaoSi <> 1 Then
                SiAprov.AtualizaPorcentItemProcSiInsumosPlInativos(_empresa, _obra, executarListaSIGerar, _listaSIGerar, _servico, _item, _contrato, _produto, _insumo, moedaAtiva)
            End If

            'para quando a pessoa seleciona uma linha ou várias da projeção para gerar SI
            If executarListaSIGerar Then
                ' Each selected row becomes one comma-terminated key of pipe-separated fields:
                ' empresa, obra, product, contract, item, composition, then the insumo code when
                ' one is present. For example, 1, A01, 2, 3, 01, C1, I1 gives
                ' "1|A01|2|3|01|C1|I1,". A non-empty month adds a further "|dd/MM/yyyy" segment.
                Dim stringitensSi As String = ""
                Dim complemento As String = ""
                Dim preencherMes = False
                For Each itemSiGerar As SiPendInfo In _listaSIGerar
                    complemento = ""
                    ' Date.MinValue marks a row with no month. Like the flag above, the value from
                    ' the last row is the one sent to the query.
                    preencherMes = Not itemSiGerar.PlMes_si.Equals(Date.MinValue)
                    If preencherMes Then
                        complemento = "|" & itemSiGerar.PlMes_si.ToString("dd/MM/yyyy")
                    End If
                    If Not String.IsNullOrEmpty(itemSiGerar.Ins_si) Then
                        stringitensSi += String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}{7},", _empresa, _obra, itemSiGerar.Prod_si, itemSiGerar.Contrato_si, itemSiGerar.Item_si, itemSiGerar.Comp_si, itemSiGerar.Ins_si, complemento)
                        podeGerarServicosAdicionados = True
                    Else
                        stringitensSi += String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6},", _empresa, _obra, itemSiGerar.Prod_si, itemSiGerar.Contrato_si, itemSiGerar.Item_si, itemSiGerar.Comp_si, complemento)
                        podeGerarServicosAdicionados = False
                    End If
                Next
                ' Drops the trailing comma. The selection must hold at least one row: with none,
                ' Length - 1 is -1, Remove throws, and the Catch rolls back.
                stringitensSi = stringitensSi.Remove(stringitensSi.Length - 1, 1)
                listaSi = converter.DataTableToList(Of InsumoPL)(gp.ConsultarListaCompInsSI(stringitensSi, podeGerarServicosAdicionados, False, preencherMes).GetDataSet.Tables(0))
            Else
                ' A preloaded _listaInsumoPL skips the database query entirely. Otherwise the
                ' query uses the filter fields _mes, _servico, _item, _contrato, _produto, _insumo
                ' and _encargo.
                If (_listaInsumoPL Is Nothing) Then
                    listaSi = converter.DataTableToList(Of InsumoPL)(gp.ConsultarListaCompInsSI(_empresa, _obra, _mes, _servico, _item, _contrato, _produto, _insumo, _encargo, _geraFolha, False).GetDataSet.Tables(0))
                Else
                    listaSi = _listaInsumoPL
                End If
            End If

            Dim gsi As New GerSi
            Dim resultadoGeracao As New ResultadoExecucao()
            Dim tempoInicio As DateTime = DateTime.Now

            ' With nothing to generate, the selected items are still processed and the transaction
            ' is committed, so the caller receives Sucesso True together with an informational
            ' message.
            If listaSi.Count = 0 Then
                resultadoGeracao.Sucesso = True
                resultadoGeracao.Mensagem = "Não há SIs para serem geradas!"
                ProcessarItensSI(executarListaSIGerar, _listaSIGerar, listaAcresc)
                transacao.CommitTransaction()
                Return resultadoGeracao
            End If

            ' When the scope is narrowed by any filter or by a selection, pending SIs are deleted
            ' key by key. Otherwise a single ExcluirSiPendente call covers the whole month and
            ' obra.
            If _item <> "" Or _servico <> "" Or _produto <> 0 Or _contrato <> 0 Or executarListaSIGerar Then
                If executarListaSIGerar Then
                    For Each itemSiPend As SiPendInfo In _listaSIGerar
                        _EventosAcoesValue.onExecutarAcao("Preparando para gerar SI ...", _listaSIGerar.IndexOf(itemSiPend), _listaSIGerar.Count)
                        ' For a selected row with no month, an empty string is passed in place of
                        ' the month.
                        gsi.ExcluirSiPendente(_empresa, _obra, If(itemSiPend.PlMes_si.Equals(DateTime.MinValue), String.Empty, itemSiPend.PlMes_si), itemSiPend.Prod_si, itemSiPend.Contrato_si, itemSiPend.Item_si, itemSiPend.Comp_si, itemSiPend.Ins_si, False, False, False, True, True)
                    Next
                Else
                    For Each insumo As InsumoPL In listaSi
                        _EventosAcoesValue.onExecutarAcao("Preparando para gerar SI ...", listaSi.IndexOf(insumo), listaSi.Count)
                        ' The boolean argument after the two False values is True only for inputs
                        ' whose QtdeVP_inspl is positive.
                        gsi.ExcluirSiPendente(_empresa, _obra, insumo.Mes_inspl, insumo.Prod_inspl, insumo.Contrato_inspl, insumo.Item_inspl, insumo.Servico_inspl, insumo.Insumo_inspl, False, False, (insumo.QtdeVP_inspl > 0), True, True)
                    Next
                End If



                ' ProjSI.ExecutarComandos reports whether the key-by-key deletions succeeded. On
                ' failure nothing is inserted, and the transaction is rolled back.
                If Not gsi.ProjSI.ExecutarComandos.Sucesso Then
                    resultadoGeracao.Mensagem = "Por favor, execute novamente a geração de SI, pois ocorreu uma falha na execução atual!"

                    transacao.RollbackTransaction()
                    Return resultadoGeracao
                End If
            Else
                ' The whole-scope delete is not followed by an ExecutarComandos check.
                gsi.ExcluirSiPendente(_empresa, _obra, _mes, _produto, _contrato, _item, _servico, _insumo, False, False, True, False, True)
            End If

            Dim GerProjecao As New GerProjecao

            Dim listaCompins As New List(Of CompInsInfo)
            Dim CompIns As CompInsInfo
            ' Compositions for the whole scope are fetched once, so the per-input lookup below
            ' only falls back to a single-row query when a key is missing.
            listaCompins = converter.DataTableToList(Of CompInsInfo)(gp.ConsultarCompIns(_empresa, _obra, _mes, _servico, _item, _contrato, _produto, _insumo).GetDataTable(""))
            Dim DadosFrete As List(Of ItemProcSIInfo) = Nothing

            ' Freight is loaded when automatic closing is on, or when the largest AtInat_pi value
            ' in the list equals Inativo.
            If FechamentoAutomatico(listaSi.Max(Function(x) x.AtInat_pi)) Then
                DadosFrete = converter.DataTableToList(Of ItemProcSIInfo)(gp.ConsultarSIFrete(_empresa, _obra, _produto, _contrato, _item, _servico, _insumo, _mes).GetDataTable(""))
            End If

            ' When any input carries internal-sale data, gsi is replaced after the deletions. The
            ' new instance is built from lists joined with "','", so S1 and S2 become "S1','S2".
            ' This instance is the one that builds the inserts and receives
            ' RetornarDadosVendaInterna.
            If Me.PossuiDadosVendaInterna(listaSi) Then
                Dim stringInsumo As String = (String.Join("','", RetornarInsumosVendaInterna(listaSi)))
                Dim stringServico As String = (String.Join("','", RetornarServicosVendaInterna(listaSi)))
                Dim stringMes As String = (String.Join("','", RetornarMesesVendaInterna(listaSi)))
                gsi = New GerSi(_empresa, _obra, stringServico, stringInsumo, stringMes)
            End If

            Dim ConfigUau As New GerConfiguracoesUAU
            Dim dadosAIgnorar As New List(Of SiPendInfo)
            Dim lstCodigoServico As New List(Of String)
            ' The number of decimal places for unit prices is read from configuration. The first
            ' row of the result must exist and hold a value that converts to Integer.
            Dim casasdecimais = CInt(ConfigUau.ConsultarConfigGeraisPorChave("ConfGeral", "WPreUnitCasasDec").GetDataSet.Tables(0).Rows(0).Item("Valor_cfg"))

            Dim precoTotal As Double
            ' CompIns is recreated at the start of each iteration, so a composition from a
            ' previous input is never reused. precoTotal is reset only inside the cost branch and
            ' after it is consumed at the automatic-closing step.
            For Each insumo As InsumoPL In listaSi
                CompIns = New CompInsInfo
                ' The progress message is raised once per distinct service code, not once per
                ' input.
                If lstCodigoServico.FindIndex(Function(item) item = insumo.Servico_inspl) = -1 Then

                    _EventosAcoesValue.onExecutarAcao("Gerando As SIs da Obra, da composição ''" & insumo.Servico_inspl & "''...", listaSi.IndexOf(insumo), listaSi.Count)

                    lstCodigoServico.Add(insumo.Servico_inspl)
                End If

                If _podeAlterarCusto Then

                    ' Costs are recomputed only when the caller allows it and the input is either
                    ' under automatic closing or has G1G2_inspl equal to 1.
                    If FechamentoAutomatico(insumo.AtInat_pi) OrElse insumo.G1G2_inspl = 1 Then

                        Dim Index As Integer = listaCompins.FindIndex(Function(x) x.Empresa_cins = _empresa And
                                                                                              x.Obra_cins = _obra And
                                                                                              x.Prod_Cins = insumo.Prod_inspl And
                                                                                              x.Contrato_Cins = insumo.Contrato_inspl And
                                                                                              x.Item_Cins = insumo.Item_inspl And
                                                                                              x.Comp_cins = insumo.Servico_inspl And
                                                                                              x.Ins_cins = insumo.Insumo_inspl And
                                                                                              x.Mes_cins = insumo.Mes_inspl)


                        If Index <> -1 Then
                            CompIns = listaCompins.Item(Index)
                        End If

                        ' A CompInsInfo created at the top of the loop still has Empresa_cins 0.
                        ' That zero is how a failed list lookup is detected before the single-row
                        ' query is made.
                        If CompIns.Empresa_cins = 0 Then 'caso não tenha recuperado o compins da lista, tem que carregar
                            CompIns = gp.ConsultarCompIns(_empresa, _obra, insumo.Mes_inspl.ToString, insumo.Servico_inspl, insumo.Item_inspl, insumo.Contrato_inspl, insumo.Prod_inspl, insumo.Insumo_inspl).GetInfoData
                        End If

                        precoTotal = 0

                        If Not IsNothing(DadosFrete) Then
                            ' precoTotal is the sum of Preco_itsi over the freight rows whose
                            ' empresa, obra, product, contract, item, composition and insumo match
                            ' this input. Month is not part of this match.
                            precoTotal = DadosFrete.FindAll(Function(si) Dec(si.Empr_itsi) = _empresa _
                                        And Dec(si.Obra_itsi) = _obra And Dec(si.Prod_itsi) = insumo.Prod_inspl _
                                        And Dec(si.Contrato_itsi) = insumo.Contrato_inspl And Dec(si.Item_itsi) = insumo.Item_inspl _
                                        And Dec(si.Comp_itsi) = insumo.Servico_inspl And Dec(si.Ins_itsi) = insumo.Insumo_inspl).Sum(Function(w) w.Preco_itsi)
                        End If

                        CompIns.Preco_cins = Math.Round(CompIns.Preco_cins, casasdecimais)

                        ' Reset before the calculation, so the check below reflects only this
                        ' input's price change.
                        gp.precoOriginalAlterado = 0
                        gp.CalcularPrecoSaldoRealizado(_empresa, _obra, insumo.Prod_inspl, insumo.Contrato_inspl, insumo.Item_inspl, insumo.Servico_inspl,
                          insumo.Insumo_inspl, insumo.Mes_inspl, insumo.QdadeServico_inspl, Dec(insumo.QtdeAprovSI_inspl & ""), Dec(insumo.ValorAprovSI_inspl & ""), insumo.G1G2_inspl, FechamentoAutomatico(insumo.AtInat_pi), CompIns, precoTotal, casasdecimais)

                        ' The update is queued, not run; it executes in the same ExecutarComandos
                        ' batch as the inserts.
                        AdicionarComando(gp.MontarUpdateCompins(CompIns))
                        If gp.precoOriginalAlterado > 0 Then
                            gp.AddListaPLAlterado(_empresa, _obra, insumo.Prod_inspl, insumo.Contrato_inspl, insumo.Item_inspl, insumo.Servico_inspl, insumo.Insumo_inspl, insumo.Mes_inspl, gp.precoOriginalAlterado, EnumTipoAlteracaoPlanejamento.ProjecaoSi)
                        End If
                    End If
                End If

                Dim ProdEq_ins As Double = If(Dec(insumo.ProdEq_inspl) = 0, 1, Dec(insumo.ProdEq_inspl))
                Dim QdadeSi, QdadeServico, VlrCtoAprovado, fatorProdutividadeEquivalente, Preco As Double
                Dim permiteGerarAqueleInsumo As Boolean
                Dim TipoIns_inspl As Integer = insumo.TipoIns_inspl

                ' Quantities are divided by ProdEq_inspl only for TipoIns_inspl 1 or 2 with a
                ' positive ProdEq_inspl. For example, a service quantity of 100 with Coef 0.5 and
                ' factor 2 gives 25.
                fatorProdutividadeEquivalente = 1

                If (TipoIns_inspl = 1 Or TipoIns_inspl = 2) And Dec(insumo.ProdEq_inspl) > 0 Then
                    fatorProdutividadeEquivalente = Dec(insumo.ProdEq_inspl)
                End If

                Dim qtdeRecalculoEncargo As Double = 0

                ' The service quantity comes from one of three sources. During encargo
                ' recalculation with payroll, it is the planned service quantity. During
                ' recalculation without payroll, it is the tracked (acompanhamento) quantity.
                ' Otherwise it is the input's own QdadeServico_inspl.
                If _recalculoEncargo Then

                    If _geraFolha Then

                        qtdeRecalculoEncargo = Dec(gp.ConsultarPlanServPorChave(_empresa, _obra, insumo.Contrato_inspl, insumo.Prod_inspl, insumo.Item_inspl, insumo.Mes_inspl, insumo.Servico_inspl).Qdade_pls)

                        QdadeServico = (CDbl(qtdeRecalculoEncargo) * insumo.Coef_inspl / fatorProdutividadeEquivalente)
                    Else
                        qtdeRecalculoEncargo = Dec(gp.ConsultarQtdeAcompServico(_empresa, _obra, insumo.Contrato_inspl, insumo.Prod_inspl, insumo.Item_inspl, insumo.Servico_inspl, insumo.Mes_inspl))

                        QdadeServico = (CDbl(qtdeRecalculoEncargo) * insumo.Coef_inspl) / fatorProdutividadeEquivalente
                    End If
                Else
                    QdadeServico = (CDbl(Dec(insumo.QdadeServico_inspl)) * insumo.Coef_inspl) / fatorProdutividadeEquivalente
                End If

                permiteGerarAqueleInsumo = True
                QdadeSi = 0
                VlrCtoAprovado = 0

                ' G1G2_inspl 2 starts from an approved value, while other values start from the
                ' approved quantity in QdadeSi.
                If insumo.G1G2_inspl = 2 Then
                    permiteGerarAqueleInsumo = True

                    If FechamentoAutomatico(insumo.AtInat_pi) Then

                        ' Under automatic closing, the freight total is folded into the approved
                        ' value once, then cleared so that later inputs do not add it again.
                        VlrCtoAprovado = ArredN(Dec(insumo.ValorAprovSI_inspl) + precoTotal, 2)
                        precoTotal = 0

                    Else
                        VlrCtoAprovado = ArredN(Dec(insumo.PrecoAprovSI_inspl), 2)
                    End If

                Else
                    permiteGerarAqueleInsumo = True

                    QdadeSi = Dec(insumo.QtdeAprovSI_inspl)
                End If

                If permiteGerarAqueleInsumo Then

                    Dim Qtde As Double = 0

                    ' For G1G2_inspl 1, the quantity is the remaining one: 25 planned minus 10
                    ' approved leaves 15. The price comes from the composition under automatic
                    ' closing, otherwise from the input.
                    If insumo.G1G2_inspl = 1 Then
                        Qtde = Dec(QdadeServico) - Dec(QdadeSi)
                        If FechamentoAutomatico(insumo.AtInat_pi) Then
                            ' Inputs of type 1, or those with no realized price, use the
                            ' composition price. Other inputs use the realized price.
                            If insumo.TipoIns_inspl = 1 Or CompIns.PrecoRealizado_Cins = 0.0 Then
                                Preco = CompIns.Preco_cins
                            Else
                                Preco = CompIns.PrecoRealizado_Cins
                            End If
                        Else
                            Preco = insumo.Preco_inspl
                        End If
                    Else
                        ' Other G1G2 values generate a single unit whose price is the remaining
                        ' value. For example, QdadeServico 100, Coef 0.5, price 4 and factor 2
                        ' give 100; subtracting an approved 30 leaves 70.
                        Qtde = 1

                        If _recalculoEncargo Then
                            Preco = ArredN((qtdeRecalculoEncargo * insumo.Coef_inspl * insumo.Preco_inspl / fatorProdutividadeEquivalente) - Dec(VlrCtoAprovado), 2)
                        Else
                            Preco = ArredN((insumo.QdadeServico_inspl * insumo.Coef_inspl * insumo.Preco_inspl / fatorProdutividadeEquivalente) - Dec(VlrCtoAprovado), 2)
                        End If

                    End If
                    AdicionarInsumoLista(insumo.Insumo_inspl, insumo.Mes_inspl.ToString, 0)

                    ' Only a positive total produces an insert, and qtdSIsGeradas counts only
                    ' those inserts. Zero or negative totals are skipped, but internal-sale data
                    ' is still passed on below.
                    If (Qtde * Preco) <> 0 Then
                        If (Qtde * Preco > 0) Then
                            AdicionarComando(gsi.MontaInsertSiPend(_empresa, _obra, insumo.Insumo_inspl, insumo.Servico_inspl, insumo.Item_inspl, Qtde, Preco, insumo.Mes_inspl, insumo.Contrato_inspl, insumo.Prod_inspl, Str(insumo.Coef_inspl), Str(insumo.Preco_inspl)))
                            qtdSIsGeradas += 1
                        End If
                    End If
                    RetornarDadosVendaInterna(insumo, gsi, Qtde, Preco, QdadeServico, QdadeSi, usuarioGer, moedaAtiva)
                End If

                ' For inputs with TPagto_inspl 1 outside contract origin, a final price below
                ' TotalMedicaoPL_inspl sends the key to dadosAIgnorar. Those keys are handled
                ' after the command batch has run.
                If insumo.TPagto_inspl = 1 And Not origemContrato Then
                    If (Preco < insumo.TotalMedicaoPL_inspl) Then
                        Dim itemSIPendente = New SiPendInfo()
                        itemSIPendente.Empresa_si = _empresa
                        itemSIPendente.Obra_si = _obra
                        itemSIPendente.Prod_si = insumo.Prod_inspl
                        itemSIPendente.Contrato_si = insumo.Contrato_inspl
                        itemSIPendente.Item_si = insumo.Item_inspl
                        itemSIPendente.Comp_si = insumo.Servico_inspl
                        itemSIPendente.Ins_si = insumo.Insumo_inspl
                        itemSIPendente.PlMes_si = insumo.Mes_inspl
                        dadosAIgnorar.Add(itemSIPendente)
                        itemSIPendente = Nothing
                    Else
                        AdicionarInsumoLista(insumo.Insumo_inspl, insumo.Mes_inspl, insumo.TPagto_inspl)
                    End If
                Else
                    AdicionarInsumoLista(insumo.Insumo_inspl, insumo.Mes_inspl, insumo.TPagto_inspl)
                End If
            Next
            ' Runs every queued composition update and SI insert in one batch. A failure rolls
            ' everything back, including the deletions.
            If Not ExecutarComandos.Sucesso Then
                resultadoGeracao.Mensagem = "Por favor, execute novamente a geração de SI, pois ocorreu uma falha na execução atual!"
                transacao.RollbackTransaction()
                Return resultadoGeracao
            End If

            ' The value limit is checked only when some planning price actually changed and
            ' ValidarValorLimiteObraGlobal is on. A refusal returns the validator's message with
            ' Sucesso False.
            If (gp.GetListaPlanejamentoCount() <> 0) Then
                If ValidarValorLimiteObraGlobal = True Then
                    Dim msg As String = ""
                    If gp.ValidarValorLimiteObra(_empresa, _obra, 0,
                                                    UAUInfra.ContextoSeguranca.UsuarioUAU, Nothing, msg, True, True) = False Then
                        transacao.RollbackTransaction()
                        resultadoGeracao.Sucesso = False
                        resultadoGeracao.Mensagem = msg
                        Return resultadoGeracao
                    End If
                End If
            End If
            gp.GravarHistoricoAlteracaoSIPorLista(OrigemAlteracaoSI.ProjecaoSi, 0)
            Dim matrizCustoPrj As MedicaoPLInfo()
            ' Each ignored key has its measurement projection cost refreshed. Every insumo and
            ' month that comes back is then listed with payment type 1.
            For Each siP In dadosAIgnorar
                matrizCustoPrj = GerProjecao.AtualizarCustoProjecaoMedicao(siP.Empresa_si, siP.Obra_si, siP.Prod_si, siP.Contrato_si, siP.Item_si, siP.Comp_si, siP.Ins_si, siP.PlMes_si)
                For index = 0 To matrizCustoPrj.Length - 1
                    AdicionarInsumoLista(matrizCustoPrj(index).Ins_medpl, matrizCustoPrj(index).Mes_medpl, 1)
                Next
            Next
            ' The merged list is de-duplicated: "A,B" merged with "B,C" becomes "A,B,C". If
            ' _stringLista starts empty, the leading comma leaves one empty entry at the front.
            If _listaInsumosMedicao.Count <> 0 Then
                gsi.EventosAcoesValue = _EventosAcoesValue
                _listaPagamentosSIMedicao = gsi.GerarSIPagamentosMedicao(_empresa, _obra, Me._listaInsumosMedicao, listaAcresc)
                _stringLista &= "," & String.Join(",", gsi.ListaInsumosMedicao.ToArray)
                Dim lsSplit As List(Of String) = Split(_stringLista, ",").ToList
                lsSplit = lsSplit.Distinct.ToList
                _stringLista = String.Join(",", lsSplit.ToArray)
            End If
            ' The internal VP count is captured before GerarDatasSI runs and is only used in the
            ' summary message.
            Dim qtdEquetasExistente As Integer = _listaVP.Itens.Count

            ' When date generation is skipped, _executarComLista is set so the caller can run it
            ' later. When it runs and fails, the whole generation is rolled back.
            If executarGerarProj Then
                resultadoGeracao = GerarDatasSI()
                If Not resultadoGeracao.Sucesso Then
                    resultadoGeracao.Mensagem = "Por favor, execute novamente a geração de SI, pois ocorreu uma falha na execução atual!"
                    transacao.RollbackTransaction()

                    Return resultadoGeracao
                End If
            Else
                _executarComLista = True
            End If

            If (qtdSIsGeradas + qtdEquetasExistente) > 0 Then
                ' The elapsed time is printed from the TimeSpan's hours, minutes and seconds
                ' components. Whole days are left out, so a run of 25 hours would show 01.
                resultadoGeracao.Mensagem = "Você acabou de gerar " & qtdSIsGeradas & " SIs e " & qtdEquetasExistente & " VPs Internas, tempo gasto: " & " " & (DateTime.Now - tempoInicio).ToString("hh") & ":" & (DateTime.Now - tempoInicio).ToString("mm") & ":" & (DateTime.Now - tempoInicio).ToString("ss") & vbCr & vbCr
                If _listaPagamentosSIMedicao.Count > 0 Then
                    resultadoGeracao.Mensagem &= $"{_listaPagamentosSIMedicao.Count} projeções de medições foram atualizadas{Environment.NewLine}"
                End If
            Else
                resultadoGeracao.Mensagem = "Não há SIs para serem geradas."
            End If

            _EventosAcoesValue.onExecutarAcao($"Finalizada geração de SIs para Empresa:  {_empresa}, Obra: {_obra}" & vbCrLf & resultadoGeracao.Mensagem & vbCrLf)


            gp = Nothing
            gsi = Nothing
            dadosBD = Nothing
            CompIns = Nothing
            GerProjecao = Nothing
            ' Sucesso is forced to True here because resultadoGeracao may have been replaced by
            ' the result of GerarDatasSI.
            resultadoGeracao.Sucesso = True

            transacao.CommitTransaction()

            Return resultadoGeracao
        Catch ex As Exception
            If TransacaoIniciada Then transacao.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the obra-level automatic closing flag loaded at the start of GerarSI is
    ''' set, or when the given input is inactive. Both conditions lead to the same freight and price
    ''' rules.
    ''' </summary>
    Private Function FechamentoAutomatico(insumoAtivoInativo As EnumStatusAtivoInativo) As Boolean
        Try
            If _fechaAutomatico = True Or insumoAtivoInativo = EnumStatusAtivoInativo.Inativo Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True as soon as one input has DIniProduto_inspl, an IntExt_inspl of "I" or "E" in
    ''' any case, and non-empty ObraTransF_inspl, EmpTransF_inspl and ProdTransF_inspl. Appending ""
    ''' turns Nothing into an empty string, so null fields count as empty.
    ''' </summary>
    Private Function PossuiDadosVendaInterna(listaInsumosPL As List(Of InsumoPL)) As Boolean
        Try
            Return (listaInsumosPL.FindIndex(Function(si)
                                                 Return (si.DIniProduto_inspl & "") <> "" AndAlso
                                                        (
                                                         (si.IntExt_inspl.ToString.ToUpper = "I" Or si.IntExt_inspl.ToString.ToUpper = "E") And
                                                          (si.ObraTransF_inspl & "") <> "" And
                                                          If(si.EmpTransF_inspl & "", "") <> ""
                                                        ) And
                                                          (si.ProdTransF_inspl & "") <> ""
                                             End Function) <> -1)
        Catch ex As Exception
            ' Rethrown unchanged so the caller's Catch in GerarSI performs the rollback.
            Throw
        End Try
    End Function


End Class
