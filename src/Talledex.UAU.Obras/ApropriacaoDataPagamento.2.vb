' Moves a payment process's planned cost (ItemProcSI amounts) from an origin month to a
' destination month when the process appropriates cost by payment date. ValidarAlteracaoAprop
' splits the amount over the process's rows for the origin month and builds matching origin and
' destination entries in the shared lists _listaOrigem and _listaDestino. Cent-level helpers then
' rebalance rounding and negative leftovers across those lists. ValidarAlteracao walks linked
' discounts and sets _ProcessoVinculado, which ValidarAlteracaoAprop reads together with
' _DicProcPai to switch to the parent process. Other helpers insert missing ProcVinc links, bring
' planned cost forward, and turn off payment-date appropriation when linked discounts exceed the
' payment.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Comp.SolicitacaoCompra.Classes
Imports Talledex.UAU.Comp.SICC
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Imports Talledex.UAU.Comp.VinculoCustoPublico.Classes
Imports Talledex.UAU.Comp.VinculoCustoPublico.Classes.SICCCP
Imports Talledex.UAU.Comp.Atualizador
Imports Talledex.UAU.Obras.SiPendente
Imports Talledex.UAU.Comp.TabsUAU
Imports Talledex.UAU.Obras.Comp

Partial Public Class ApropriacaoDataPagamento

    ''' <summary>
    ''' Splits valorTransferir over the process's ItemProcSI rows for mesorig by each row's
    ''' PorcSiCalc share. Each share is subtracted from the row's origin entry and added to a
    ''' destination entry for mesdest, with pending SI registered when the month changes. Entries
    ''' are found in or added to _listaOrigem and _listaDestino, so repeated calls accumulate into
    ''' the same entries. When the process does not appropriate by payment date, it returns at once
    ''' with Sucesso True and changes nothing.
    ''' </summary>
    Public Function ValidarAlteracaoAprop(ByVal empresa As Short,
                                             ByVal obra As String,
                                             ByVal processo As Integer,
                                             ByVal mesorig As String,
                                             ByVal mesdest As String,
                                             ByVal valorTransferir As Double,
                                             ByVal possuiDesconto As Boolean,
                                             ByVal parcela As Integer,
                                             ByVal calcularCustoFecharMes As Boolean) As ResultadoExecucao

        Dim result As New ResultadoExecucao
        Dim objItemProcSi As ItemProcSI
        Dim itemProcSiInfoOrigem As ItemProcSIInfo
        Dim itemProcSiInfoDestino As ItemProcSIInfo

        Dim validadorSI As New Obras.SiPendente.SiPendenteValidacao, geradorSi As New GerSiAprov
        Dim gerProcPagamento As New GerProcessoPagamento
        Dim valorDesconto As Double
        Dim valorAcrescimo As Double

        Dim indice As Integer
        Dim difArred As Double = 0
        Dim valorResto As Double = 0

        Try


            result.Sucesso = True

            ' The result is kept in _apropriacaoPorData, so other members can read it after this
            ' call.
            _apropriacaoPorData = VerificarApropDataPagto(empresa, obra, processo)
            If Not _apropriacaoPorData Then Return result
            _EventosAcoesValue.onExecutarAcao("Apropriação por data de pagamento: preparando validação do planejamento ... ")

            ' Discount (type 1) and addition (type 2) totals are read only for the given parcel,
            ' and only when the caller says there are discounts. Otherwise the full amount is
            ' distributed.
            If possuiDesconto = True Then
                valorDesconto = CDec(ConsultarDescontosAprop(empresa, obra, processo, 1, parcela))
                valorAcrescimo = CDec(ConsultarDescontosAprop(empresa, obra, processo, 2, parcela))
            Else
                valorDesconto = 0
                valorAcrescimo = 0
            End If

            ' valorTransferir is reassigned here, so every share below uses the net amount. For
            ' example, 1000 with a discount of 50 and an addition of 20 leaves 930.
            valorTransferir = Dec(valorTransferir) - Dec(valorDesconto) - CDec(valorAcrescimo)
            _existeDescontoVinculado = valorDesconto > 0

            ' For a linked process, the number received is kept in _numeroProcVinc and replaced by
            ' its parent from _DicProcPai, keyed "empresa|obra|processo". The lookup fails if the
            ' key was never filled.
            If _ProcessoVinculado Then
                _numeroProcVinc = processo
                Dim key As Object = String.Format(
                "{0}|{1}|{2}",
                empresa,
                obra,
                processo)
                processo = _DicProcPai(key)
            End If
            ' Missing ProcVinc links are inserted before the rows are read, so every ItemProcSI
            ' row of the process is linked to each of its linked processes.
            If _ProcessoVinculado Or _existeDescontoVinculado Then InserirProcVincVinculosFaltantes(empresa, obra, processo)

            objItemProcSi = ConsultarItemProcSiPorProcesso(empresa, obra, processo, mesorig)

            ' acumuladorSiNegativ carries a negative leftover (zero or below) from earlier rows
            ' into later ones. precoSINegativo is the part of that carry settled on the current
            ' row and sent on to the destination.
            Dim acumuladorSiNegativ As Double = 0
            Dim precoSINegativo As Double = 0
            While Not objItemProcSi.UAURecordset.EOF
                indice = IndiceItemProcSi(TpLista.origem, objItemProcSi.GetInfoData, Nothing)
                precoSINegativo = 0

                ' The raw share is left unrounded so that rounding can be settled on the last row.
                Dim precoSiIt As Double = Dec(objItemProcSi.DefaultView.Fields("PorcSiCalc").Value) * Dec(valorTransferir)

                'Verifica é o ultimo regitro. Calculo do Check
                If objItemProcSi.DefaultView.AbsolutePosition = objItemProcSi.DefaultView.RecordCount Then
                    ' The last row takes the rounding remainder, so the rounded shares add up to
                    ' valorTransferir. For example, 100 over three rows of 1/3 gives 33.33 and
                    ' 33.33, then 33.33 + (100 - 99.99) = 33.34.
                    difArred = CDec(difArred) + Round(Dec(precoSiIt), 2, MidpointRounding.AwayFromZero)
                    valorResto = Round(Round(Dec(precoSiIt), 2, MidpointRounding.AwayFromZero) + (CDec(valorTransferir) - CDec(difArred)), 2, MidpointRounding.AwayFromZero)
                    difArred = 0
                    ' If the remainder is negative, one cent at a time is taken back from earlier
                    ' destination entries.
                    If valorResto < 0 Then AjustarValorCalculadoNegativo(valorResto)
                Else
                    ' difArred holds the running total of rounded shares before the last row.
                    valorResto = Round(Dec(precoSiIt), 2, MidpointRounding.AwayFromZero)
                    difArred = CDec(difArred) + Round(Dec(precoSiIt), 2, MidpointRounding.AwayFromZero)
                End If

                ' An index of -1 means this row has no origin entry yet. In that case its current
                ' data becomes a new entry; otherwise the existing entry is reduced again.
                If indice = -1 Then
                    itemProcSiInfoOrigem = objItemProcSi.GetInfoData
                    _listaOrigem.Add(itemProcSiInfoOrigem)
                Else
                    itemProcSiInfoOrigem = _listaOrigem(indice)
                End If

                ' The reduced origin price is also written back to the recordset row.
                itemProcSiInfoOrigem.Preco_itsi = CDec(itemProcSiInfoOrigem.Preco_itsi) - CDec(valorResto)
                objItemProcSi.Preco_itsi = itemProcSiInfoOrigem.Preco_itsi

                If acumuladorSiNegativ <> 0 Then
                    ' If this row can absorb the whole carry, the carry is taken from it and added
                    ' to its destination amount. Otherwise any positive price is used up toward
                    ' the carry and the row drops to zero.
                    If CDec(itemProcSiInfoOrigem.Preco_itsi + acumuladorSiNegativ) >= 0 Then
                        itemProcSiInfoOrigem.Preco_itsi += CDec(acumuladorSiNegativ)
                        precoSINegativo += CDec(Math.Abs(acumuladorSiNegativ))
                        acumuladorSiNegativ = 0
                    Else
                        If itemProcSiInfoOrigem.Preco_itsi > 0 Then
                            acumuladorSiNegativ += CDec(itemProcSiInfoOrigem.Preco_itsi)
                            precoSINegativo += CDec(itemProcSiInfoOrigem.Preco_itsi)
                            itemProcSiInfoOrigem.Preco_itsi = 0
                        End If

                    End If
                End If

                ' The helper returns a negative origin price (after zeroing it) to be carried, and
                ' it lowers precoSINegativo by that amount. It also lifts a price back up to its
                ' excluded-parcel value.
                acumuladorSiNegativ += AtualizarPrecoSINegativoOuInconsistenteNaInfo(itemProcSiInfoOrigem, precoSINegativo)

                ' Destination entries are matched by the row's key and mesdest, so several origin
                ' rows can add to one destination entry.
                indice = IndiceItemProcSi(TpLista.destino, objItemProcSi.GetInfoData, mesdest)
                If indice = -1 Then
                    itemProcSiInfoDestino = objItemProcSi.GetInfoData

                    itemProcSiInfoDestino.PLMes_itsi = mesdest
                    ' The destination receives this row's rounded share plus the carry settled on
                    ' it. A result below zero is stored as zero.
                    itemProcSiInfoDestino.Preco_itsi = Round(CDec(valorResto) + CDec(precoSINegativo), 2, MidpointRounding.AwayFromZero)
                    ' The two month strings are compared as dates here. The excluded-parcel value
                    ' is only kept when the destination is the same month.
                    If DateTime.Compare(mesorig, mesdest) <> 0 Then
                        itemProcSiInfoDestino.ValParcelaExcluida_itsi = 0
                    End If

                    If itemProcSiInfoDestino.Preco_itsi < 0 Then
                        itemProcSiInfoDestino.Preco_itsi = 0
                    End If
                    _listaDestino.Add(itemProcSiInfoDestino)

                Else

                    itemProcSiInfoDestino = _listaDestino(indice)
                    _listaDestino(indice).Preco_itsi += Round(CDec(valorResto) + CDec(precoSINegativo), 2, MidpointRounding.AwayFromZero)
                    If _listaDestino(indice).Preco_itsi < 0 Then _listaDestino(indice).Preco_itsi = 0

                End If
                ' SI generation is requested only when the month changes and the call is not for
                ' month-end cost calculation. The same amount is registered with
                ' validarSIPendMntParcela when parcel maintenance is active.
                If mesorig <> mesdest AndAlso calcularCustoFecharMes = False Then
                    validadorSI.AdicionarSIGerar(empresa, obra, itemProcSiInfoDestino.Item_itsi, itemProcSiInfoDestino.Contrato_itsi, itemProcSiInfoDestino.Prod_itsi, itemProcSiInfoDestino.Comp_itsi, itemProcSiInfoDestino.InsumoPL_itsi, mesdest, Round(CDec(valorResto) + CDec(precoSINegativo), 2, MidpointRounding.AwayFromZero), TpSI.Pagamento, 0, "")
                    If _manutencaoParcelas Then
                        validarSIPendMntParcela.AdicionarSIGerar(empresa, obra, itemProcSiInfoDestino.Item_itsi, itemProcSiInfoDestino.Contrato_itsi, itemProcSiInfoDestino.Prod_itsi, itemProcSiInfoDestino.Comp_itsi, itemProcSiInfoDestino.InsumoPL_itsi, mesdest, Round(CDec(valorResto) + CDec(precoSINegativo), 2, MidpointRounding.AwayFromZero), TpSI.Pagamento, 0, "")
                    End If

                End If

                objItemProcSi.MoveNext()
            End While

            ' A carry still negative after the last row is balanced by taking cents from origin
            ' entries and adding them to their mesdest destinations.
            If CDec(acumuladorSiNegativ) < 0 Then
                AjusteDiferencaDeRestoDeSINegativa(acumuladorSiNegativ, mesdest)
            End If

            ' Parcel 0 is passed here, unlike the per-parcel query above. Any type 1 discount
            ' found this way marks the process as having a linked discount.
            If _ProcessoVinculado = False AndAlso CDec(ConsultarDescontosAprop(empresa, obra, processo, 1, 0)) <> 0 Then
                _existeDescontoVinculado = True
            End If
            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the process has a DadosProcParam row whose ApropDataPgto_procpar is
    ''' non-null and True, and the obra has automatic closing. A missing parameter row gives False
    ''' without checking the obra.
    ''' </summary>
    Private Function ValidarSeProcessoApropriaPorDataDePagto(empresa As Short, obra As String, processo As Integer) As Boolean
        Dim gerProcPagamento As New GerProcessoPagamento
        Dim procParam As DadosProcParam

        Dim gerenciadorObras As GerObras

        Try
            procParam = gerProcPagamento.ConsultarDadosProcParamPorChave(empresa, obra, processo)
            If procParam.RowCount = 0 Then Return False
            gerenciadorObras = New GerObras
            ' The null check comes first because reading a null column through the typed property
            ' is not relied on.
            Return procParam.IsColumnNull("ApropDataPgto_procpar") = False _
                    AndAlso procParam.ApropDataPgto_procpar = True _
                        AndAlso gerenciadorObras.VerificarFechamentoAutomatico(empresa, obra) = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each planning item, brings forward its rounded requested total from mesorig into a cost
    ''' entry for mesdest. Each item gets its own GerSiAprov with the current user and active
    ''' currency. It stops at the first failed result and returns it; an empty list returns the
    ''' freshly created result untouched.
    ''' </summary>
    Private Function AnteciparCustoNavalidacao(ByVal mesorig As String, ByVal mesdest As String,
                                               ByVal itens As List(Of PlanejamentoModelo)) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim gerPlan As New GerPlanejamento

        Try
            For Each solicitacao In itens
                Dim itemProcSiInfo As New ItemProcSIInfo
                Dim geradorSi As New GerSiAprov
                Dim insumosPlan As Insumos
                Dim grupo As Byte = 0
                insumosPlan = gerPlan.ConsultarInsumosPorChave(solicitacao.EmpresaPl, solicitacao.ObraPl, solicitacao.InsumoPl)
                ' The insumo group falls back to 0 when the insumo is not found in the planning.
                If insumosPlan.RowCount <> 0 Then grupo = insumosPlan.G1G2_ins
                With solicitacao
                    itemProcSiInfo.Empresa_itsi = .EmpresaPl
                    itemProcSiInfo.Obra_itsi = .ObraPl
                    itemProcSiInfo.InsumoPL_itsi = .InsumoPl
                    itemProcSiInfo.Comp_itsi = .CompPl
                    itemProcSiInfo.Item_itsi = .ItemPl
                    itemProcSiInfo.Contrato_itsi = .ContratoPl
                    itemProcSiInfo.Prod_itsi = .ProdutoPl
                    itemProcSiInfo.PLMes_itsi = mesdest
                    geradorSi.Usuario = UAUInfra.ContextoSeguranca.UsuarioUAU
                    Using gerConfigUAU As New GerConfiguracoesUAU
                        geradorSi.MoedaAtiva = gerConfigUAU.GetMoedaAtiva(geradorSi.Usuario)
                    End Using
                    result = geradorSi.AnteciparSiPend(itemProcSiInfo, .TotalSolicitadoPLArredond, mesorig,
                                                               grupo, True, True, 0, 1, False, 0, True)
                    If Not result.Sucesso Then Return result
                End With

            Next

            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts one ProcVinc row for each ItemProcSI row of the process and each distinct linked
    ''' process already recorded in ProcVinc for that process. Only pairs not already present under
    ''' the same full key are inserted. Running it twice inserts nothing the second time. For
    ''' example, if row A is linked to processes 20 and 30 and row B has no links, it adds B/20 and
    ''' B/30.
    ''' </summary>
    Private Sub InserirProcVincVinculosFaltantes(empresa As Short, obra As String, processo As Integer)
        Try
            Dim auxProcVinc As New ProcVinc
            Dim sql As String

            ' CROSS APPLY keeps only processes that already have at least one ProcVinc row. OUTER
            ' APPLY with IS NULL skips keys already linked. The obra is quoted with single quotes
            ' doubled, while empresa and processo are numeric and formatted in directly.
            sql = String.Format("INSERT INTO ProcVinc
                                (
                                Empresa_PrVinc,
                                Obra_PrVinc,
                                NumProc_PrVinc,
                                InsumoProc_PrVinc,
                                Item_PrVinc,
                                Prod_PrVinc,
                                Contrato_PrVinc,
                                Comp_PrVinc,
                                InsumoPL_PrVinc,
                                PLMes_PrVinc,
                                NumProcVinc_PrVinc
                                )
                            SELECT ItemProcSI.Empresa_itsi,
                                    ItemProcSI.Obra_itsi,
                                    ItemProcSI.NumProc_itsi,
                                    ItemProcSI.InsumoProc_itsi,
                                    ItemProcSI.Item_itsi,
                                    ItemProcSI.Prod_itsi,
                                    ItemProcSI.Contrato_itsi,
                                    ItemProcSI.Comp_itsi,
                                    ItemProcSI.InsumoPL_itsi,
                                    ItemProcSI.PLMes_itsi,
                                    ProcessosVinc.NumProcVinc_PrVinc
                            FROM   ItemProcSI
                                    CROSS APPLY (
                                SELECT DISTINCT pv.Empresa_PrVinc,
                                        pv.Obra_PrVinc,
                                        pv.NumProc_PrVinc,
                                        pv.NumProcVinc_PrVinc
                                FROM   ProcVinc AS pv
                                WHERE  pv.Empresa_PrVinc = Empresa_itsi
                                        AND pv.Obra_PrVinc = Obra_itsi
                                        AND pv.NumProc_PrVinc = NumProc_itsi
                            )  AS ProcessosVinc
                            OUTER APPLY(
                                SELECT pv.NumProcVinc_PrVinc
                                FROM   ProcVinc AS pv
                                WHERE  pv.Comp_PrVinc = ItemProcSI.Comp_itsi
                                        AND pv.Contrato_PrVinc = ItemProcSI.Contrato_itsi
                                        AND pv.Prod_PrVinc = ItemProcSI.Prod_itsi
                                        AND pv.Item_PrVinc = ItemProcSI.Item_itsi
                                        AND pv.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi
                                        AND pv.NumProc_PrVinc = ItemProcSI.NumProc_itsi
                                        AND pv.Obra_PrVinc = ItemProcSI.Obra_itsi
                                        AND pv.Empresa_PrVinc = ItemProcSI.Empresa_itsi
                                        AND pv.PLMes_PrVinc = ItemProcSI.PLMes_itsi
                                        AND pv.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi
                                        AND PV.NumProcVinc_PrVinc = ProcessosVinc.NumProcVinc_PrVinc
                            )  AS ProcVinc
                            WHERE  Empresa_itsi = {0}
                                    AND Obra_itsi = '{1}'
                                    AND NumProc_itsi = {2}
                                    AND ProcVinc.NumProcVinc_PrVinc IS NULL ", empresa, Replace(obra, "'", "''"), processo)
            auxProcVinc.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Settles an origin entry whose price is negative or below its excluded-parcel value,
    ''' adjusting valorResto by reference. Only the negative case returns a non-zero value (the
    ''' negative price), which the caller adds to its carry.
    ''' </summary>
    Private Function AtualizarPrecoSINegativoOuInconsistenteNaInfo(ByVal info As ItemProcSIInfo, ByRef valorResto As Double) As Double
        Dim precoSINegativo As Double

        Try
            ' A negative price is zeroed, and the same negative amount is taken from the amount
            ' going to the destination.
            If CDec(info.Preco_itsi) < 0 Then
                precoSINegativo = CDec(info.Preco_itsi)
                valorResto += precoSINegativo
                info.Preco_itsi = 0
            ElseIf CDec(info.Preco_itsi) > 0 Then
                ' If price plus addition falls below the excluded-parcel value, the price is
                ' raised to that value and the gap is taken from valorResto. For example, price
                ' 80, addition 0 and excluded 100 lower valorResto by 20 and set the price to 100.
                If CDec(info.Preco_itsi + info.ValAcrescimo_itsi) < info.ValParcelaExcluida_itsi Then
                    valorResto += CDec(info.Preco_itsi + info.ValAcrescimo_itsi) - CDec(info.ValParcelaExcluida_itsi)
                    info.Preco_itsi = CDec(info.ValParcelaExcluida_itsi)
                End If
            End If
            Return precoSINegativo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes one cent from each positive destination entry, last to first, until the counter
    ''' reaches zero or the list runs out. With -0.02, the last two positive entries each lose 0.01.
    ''' The counter is ByVal, so the caller's value is not changed.
    ''' </summary>
    Private Sub AjustarValorCalculadoNegativo(ByVal valorCalc As Double)
        Try
            For i = _listaDestino.Count - 1 To 0 Step -1
                If CDec(valorCalc) >= 0 Then Exit For
                If _listaDestino(i).Preco_itsi > 0 Then
                    _listaDestino(i).Preco_itsi -= 0.01
                    valorCalc += 0.01
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Brings a negative carry back to zero one cent at a time. Each positive origin entry, last to
    ''' first, gives 0.01, and its mesdest destination entry gains 0.01 when one exists. Each entry
    ''' gives at most one cent, so a carry larger than one cent per positive entry is not fully
    ''' cleared.
    ''' </summary>
    Private Sub AjusteDiferencaDeRestoDeSINegativa(ByVal valorRestoDiferencaSINegativa As Double, ByVal mesdest As String)
        Dim i As Integer
        Dim indice As Integer
        Dim valorRestoColchao As Double = 0.01

        Try
            For i = _listaOrigem.Count - 1 To 0 Step -1
                If CDec(valorRestoDiferencaSINegativa) >= 0 Then Exit For
                If _listaOrigem(i).Preco_itsi > 0 Then
                    _listaOrigem(i).Preco_itsi -= valorRestoColchao

                    ' The origin entry is reduced even when no destination entry matches. In that
                    ' case the cent leaves the origin without being added anywhere.
                    indice = IndiceItemProcSi(TpLista.destino, _listaOrigem(i), mesdest)
                    If indice <> -1 Then _listaDestino(indice).Preco_itsi += valorRestoColchao
                    valorRestoDiferencaSINegativa += valorRestoColchao
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For each linked discount row of the process, moves the child's discount amount from the
    ''' month of the parent parcel's payment date to the month of the child parcel's payment date.
    ''' It does this through the nine-argument ValidarAlteracao. Finding any row sets
    ''' _ProcessoVinculado. Sucesso is True when the returned message is blank.
    ''' </summary>
    Function ValidarAlteracao(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, Optional ByVal processoVinculado As Integer = Nothing) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim gerProc As GerProcessoPagamento
        Dim acrescDesc As AcrescDesc_Proc, ParcProc As Parc_Proc
        Dim dataPrincipal As Date, dataDescVinculado As Date
        Try
            gerProc = New GerProcessoPagamento

            'Variáveis que serão usadas no laço
            Dim valorDescVinc As Double = 0
            '***********************************

            acrescDesc = gerProc.ConsultarAcrescDescProc(empresa, obra, processo, 1, 1, -1)

            ' The optional argument defaults to 0, which leaves all linked children unfiltered.
            If processoVinculado > 0 Then
                acrescDesc.Filter = "NumProcFilho_acd = " & processoVinculado
            End If

            If acrescDesc.RowCount > 0 Then
                _ProcessoVinculado = True

                'Somar as parcelas principal e pai
                While Not (acrescDesc.DefaultView.EOF)
                    dataPrincipal = Nothing
                    valorDescVinc = 0

                    ' dataPrincipal stays Nothing (Date.MinValue) when no parent parcel is found,
                    ' and that skips the call below.
                    ParcProc = gerProc.ConsultarParcelasPaiDescontoVinculado(empresa, acrescDesc.ObraFilho_Acd, acrescDesc.NumProcFilho_Acd, acrescDesc.NumParcFilho_Acd)
                    If ParcProc.RowCount > 0 Then dataPrincipal = ParcProc.DtPagParc_Proc

                    ' The child parcel's value is capped by the parent parcel's value. For
                    ' example, a child of 300 against a parent of 200 moves 200.
                    ParcProc = gerProc.ConsultarParcProcPorChave(empresa, obra, acrescDesc.NumProcFilho_Acd, acrescDesc.NumParcFilho_Acd)
                    If ParcProc.RowCount > 0 Then
                        dataDescVinculado = ParcProc.DtPagParc_Proc
                        valorDescVinc = Dec(ParcProc.ValorParc_Proc)

                        ParcProc = gerProc.ConsultarParcProcPorChave(empresa, obra, acrescDesc.NumProc_acd, acrescDesc.NumParc_acd)
                        If ParcProc.RowCount > 0 AndAlso valorDescVinc > Dec(ParcProc.ValorParc_Proc) Then
                            valorDescVinc = Dec(ParcProc.ValorParc_Proc)
                        End If
                    End If

                    If dataPrincipal <> Nothing And valorDescVinc > 0 Then
                        ' Months are passed as "01/MM/yyyy" strings. result.Mensagem is
                        ' overwritten on each pass, so only the message from the last call made is
                        ' kept.
                        result.Mensagem = ValidarAlteracao(empresa, obra, acrescDesc.NumProcFilho_Acd, "01/" & dataPrincipal.ToString("MM/yyyy"), "01/" & dataDescVinculado.ToString("MM/yyyy"), valorDescVinc, True, "", False).Mensagem
                    End If
                    acrescDesc.DefaultView.MoveNext()
                End While
            End If

            result.Sucesso = result.Mensagem.Trim() = ""
            Return result
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Compares the total of the parcel's linked discounts with the parcel's own value. Each value
    ''' is taken from Parc_Proc, or else from the sum of paid ContasPagas rows with additions
    ''' removed and discounts added back. If the discounts are larger, payment-date appropriation is
    ''' turned off for the process and every linked child, and False is returned. Otherwise it
    ''' returns True.
    ''' </summary>
    Function VerificaProcessoComDescVinculadoPodeApropriarCusto(empresa As Short, obra As String, processo As Integer, parcela As Integer) As Boolean
        Dim gerProcPagamento As New GerProcessoPagamento
        Dim acrescDesc As AcrescDesc_Proc
        Dim parcProc As New Parc_Proc
        Dim valorDescVincProc As Double = 0
        Dim valorVincProc As Double = 0
        Dim contasPagasProc As New ContasPagas
        Dim procParam As New DadosProcParam
        Dim sql As String
        Dim processos As String = ""

        Try

            acrescDesc = gerProcPagamento.ConsultarAcrescDescProc(empresa, obra, processo, 1, 1, parcela)

            ' With no linked discount rows, the process is allowed as it is.
            If acrescDesc.RowCount > 0 Then
                processos = processo
                parcProc = gerProcPagamento.ConsultarParcProcPorChave(empresa, obra, processo, parcela)
                If parcProc.RowCount > 0 Then
                    valorVincProc = parcProc.ValorParc_Proc
                Else
                    contasPagasProc = gerProcPagamento.ConsultarContasPagas(empresa, obra, processo, GerProcessoPagamento.StatusContasPagas.Pago, parcela)
                    While Not (contasPagasProc.DefaultView.EOF)
                        valorVincProc += Dec(contasPagasProc.ValorProc_Pag - contasPagasProc.AcrescParc_Pag + contasPagasProc.DescParc_Pag)
                        contasPagasProc.MoveNext()
                    End While
                    ' A parcel found neither in Parc_Proc nor among paid accounts is allowed
                    ' without checking its children.
                    If contasPagasProc.RowCount = 0 Then Return True
                End If

                While Not acrescDesc.DefaultView.EOF
                    parcProc = New Parc_Proc
                    parcProc = gerProcPagamento.ConsultarParcProcPorChave(empresa, obra, acrescDesc.NumProcFilho_Acd, acrescDesc.NumParcFilho_Acd)
                    If parcProc.RowCount > 0 Then
                        valorDescVincProc += parcProc.ValorParc_Proc
                    Else
                        contasPagasProc = New ContasPagas
                        contasPagasProc = gerProcPagamento.ConsultarContasPagas(empresa, obra, acrescDesc.NumProcFilho_Acd, GerProcessoPagamento.StatusContasPagas.Pago, acrescDesc.NumParcFilho_Acd)
                        While Not (contasPagasProc.DefaultView.EOF)
                            valorDescVincProc += Dec(contasPagasProc.ValorProc_Pag - contasPagasProc.AcrescParc_Pag + contasPagasProc.DescParc_Pag)
                            contasPagasProc.MoveNext()
                        End While
                    End If
                    ' processos builds the comma list for the IN clause, starting with the process
                    ' itself. For example, process 10 with children 20 and 30 gives "10,20,30".
                    processos += "," & acrescDesc.NumProcFilho_Acd
                    acrescDesc.MoveNext()
                End While

                ' For example, a parcel of 1000 with linked discounts of 600 and 500 (1100) turns
                ' off the flag for all listed processes.
                If Dec(valorDescVincProc) > Dec(valorVincProc) Then
                    sql = String.Format("UPDATE DadosProcParam SET ApropDataPgto_procpar = 0 WHERE Empresa_ProcPar = {0} AND Obra_ProcPar = '{1}' AND NumProc_ProcPar IN ({2})",
                                            empresa,
                                            Replace(obra, "'", "''"),
                                            processos)
                    procParam.ExecuteSql(sql)
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
