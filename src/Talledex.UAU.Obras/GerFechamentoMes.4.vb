' Moves purchase-order items and then freight items from their current planning month into the
' month given by Mes_pls, and creates any missing planning composition-insumo rows on the way.
' TransferirItemPedSI reads each set of rows twice. The first read batch-loads the existing
' composition insumos and the insumo caches. The second read builds SQL commands into one queue
' and collects SiPendInfo entries. New CompIns and InsumoMes rows are saved first, then the queued
' commands run, and the SI generation runs last on the deduplicated entries.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerFechamentoMes

    Public Function TransferirItemPedSI(empresa As Integer, obra As String, mesPL As String, usuario As String) As ResultadoExecucao
        ' Starts as success, so if no row is found in either pass the method returns success
        ' without generating SI.
        Dim resultado As New ResultadoExecucao With {.Sucesso = True}
        ' rsItens is reused by both passes. compIns, insMes, exec_si, keysCompInsDic and listInsPl
        ' are not reset between passes, so the freight pass sees what the order pass added.
        Dim rsItens As New Recordset, lstFornecimento As New List(Of CompInsInfo)
        Dim GerPlan As New Comp.GerPlanejamento(), insSiPendGerar As New Comp.Planejamento.Compins, GerPlan2 As New Comp.Planejamento()
        Dim compIns As New Repositorio.CompIns, insMes As New InsumoMes, exec_si As New ComandosSQLNoQuery
        Dim coefANTES, precoANTES As Double
        Dim CompInsNovo As Boolean
        Dim Projecao As New ProjecaoSI()
        Dim listInsPl As New List(Of String)
        Dim chaves As String = ""
        Dim compInsGeral As New Repositorio.CompIns
        ' Maps a composition-insumo key to an object with Coeficiente and Preco. It stops a second
        ' insert for the same key, whether the row came from the database or was created earlier
        ' in this run.
        Dim keysCompInsDic As New Dictionary(Of String, Object)

        Try
            ' Pass 1 handles purchase-order items (ItemPedSiTemp) and pass 2 handles freight items
            ' (TranspSi). The same loop body branches on i.
            For i As Byte = 1 To 2
                If i = 1 Then
                    _EventosAcoesValue.onExecutarAcao("Selecionando os itens de pedido que vão ser transferidos...")
                    rsItens = ConsultarItemPedSiTempTransferir(empresa, obra, mesPL)
                Else
                    _EventosAcoesValue.onExecutarAcao("Selecionando os itens de frete que vão ser transferidos...")
                    rsItens = ConsultarTranspSiTransferir(empresa, obra, mesPL)
                End If
                ' An empty recordset skips the preload, and the loop below ends at once because
                ' EOF is already true.
                If rsItens.RecordCount <> 0 Then
                    chaves = ""
                    Do While Not rsItens.EOF
                        listInsPl.Add(rsItens.Fields("InsumoPL").Value)
                        ' Builds one comma-separated chain of keys so the existing CompIns rows
                        ' for every item come back in a single query instead of one query per row.
                        chaves += $"{empresa}|{obra}|{rsItens.Fields("Prod").Value}|{rsItens.Fields("Contrato").Value}|{rsItens.Fields("Item").Value}|{rsItens.Fields("Comp").Value}|{rsItens.Fields("InsumoPL").Value}|{rsItens.Fields("Mes_pls").Value:dd/MM/yyyy},"

                        rsItens.MoveNext()
                    Loop
                    ' Drops the trailing comma. This line runs only when at least one row was
                    ' read, so the chain is never empty here.
                    chaves = chaves.Substring(0, chaves.Length - 1)

                    compInsGeral = GerPlan.ConsultarCompInsPorChavePlanejamento(chaves, True, True, True, True)
                    For Each par In MontarDicionarioCompins(compInsGeral)
                        ' The first value for a key is kept, and later duplicates are ignored.
                        If Not keysCompInsDic.ContainsKey(par.Key) Then keysCompInsDic.Add(par.Key, par.Value)
                    Next

                    ' Loads the month, general and per-work insumo data for every insumo seen so
                    ' far, including those from pass 1. GerPlan can then build inserts without
                    ' querying row by row.
                    GerPlan.CarregarInsumoMesPorListaInsumos(empresa, obra, listInsPl)
                    GerPlan.CarregarInsumosGeralPorListaInsumos(listInsPl)
                    GerPlan.CarregarInsumosPorListaInsumos(empresa, obra, listInsPl)

                    ' Rewinds the recordset, which was read to EOF while building the keys, so the
                    ' main loop can read it again.
                    rsItens.MoveFirst()
                End If

                Do While Not rsItens.EOF
                    ' A null Ins_cins means the planning row has no composition insumo for this
                    ' insumo yet. It must be found in the dictionary or created.
                    If IsDBNull(rsItens.Fields("Ins_cins").Value) Then
                        CompInsNovo = True

                        ' This lookup key formats Mes_pls as MM/yyyy and has no trailing comma.
                        chaves = $"{empresa}|{obra}|{rsItens.Fields("Prod").Value}|{rsItens.Fields("Contrato").Value}|{rsItens.Fields("Item").Value}|{rsItens.Fields("Comp").Value}|{rsItens.Fields("InsumoPL").Value}|{rsItens.Fields("Mes_pls").Value:MM/yyyy}"

                        If keysCompInsDic.ContainsKey(chaves) Then
                            ' The stored value is an Object, so Preco is read late-bound. It works
                            ' both for entries from MontarDicionarioCompins and for the anonymous
                            ' type added below.
                            precoANTES = keysCompInsDic(chaves).Preco
                        Else
                            insSiPendGerar = New Comp.Planejamento.Compins
                            insSiPendGerar = GerPlan.MontaInsertCriarInsumoNoServicoPl(empresa, obra, rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("Item").Value, rsItens.Fields("Comp").Value,
                                            rsItens.Fields("InsumoPL").Value, rsItens.Fields("Mes_pls").Value, usuario)
                            compIns.AddNew(insSiPendGerar.Insumo)
                            If Not insSiPendGerar.InsumoMes Is Nothing Then
                                ' Single quotes in the insumo code are doubled so the filter
                                ' expression stays valid. The InsumoMes row is added only when no
                                ' row with the same company, work, insumo and month is already
                                ' pending.
                                insMes.Filter = "Empresa_insm = " & insSiPendGerar.InsumoMes.Empresa_insm & " AND Obra_insm = '" & insSiPendGerar.InsumoMes.Obra_insm & "' AND CodIns_insm = '" & Replace(insSiPendGerar.InsumoMes.CodIns_insm, "'", "''") & "' AND Mes_insm = '" & insSiPendGerar.InsumoMes.Mes_insm & "'"
                                If insMes.RowCount = 0 Then insMes.AddNew(insSiPendGerar.InsumoMes)
                                ' Clears the filter so later RowCount checks and the save see all
                                ' rows.
                                insMes.Filter = ""
                            End If
                            exec_si.AdicionarComando(insSiPendGerar.StringInsertDescontosInsumo)

                            precoANTES = insSiPendGerar.Insumo.Preco_cins
                            ' Registers the new key so later rows for the same key reuse this
                            ' price and do not insert a second time.
                            keysCompInsDic.Add(chaves, New With {.Coeficiente = insSiPendGerar.Insumo.Coef_cins, .Preco = insSiPendGerar.Insumo.Preco_cins})
                        End If
                    Else
                        CompInsNovo = False
                        precoANTES = rsItens.Fields("Preco_cins").Value

                    End If

                    If MetodosGerais.Dbl(rsItens.Fields("G1G2_ins").Value) = 1 And i = 1 Then
                        ' The coefficient is Qtde divided by Qdade_pls, times ProdEq_plt. For
                        ' example, Qtde 10, Qdade_pls 4 and ProdEq_plt 2 give 10 / 4 * 2 = 5. A
                        ' Qdade_pls of zero makes the Decimal division throw, and the exception
                        ' passes out through the Catch.
                        coefANTES = CDec(rsItens.Fields("Qtde").Value) / CDec(rsItens.Fields("Qdade_pls").Value) * CDec(rsItens.Fields("ProdEq_plt").Value)
                        GerPlan.ValidaCoeficiente(coefANTES, CDec(rsItens.Fields("Qdade_pls").Value), CDec(rsItens.Fields("Qtde").Value), CDec(rsItens.Fields("ProdEq_plt").Value))
                        ' Str writes numbers with a period as the decimal separator whatever the
                        ' culture, so the SQL literal stays valid. The price is set when the
                        ' stored price is zero or the row is new. Otherwise the existing price is
                        ' kept.
                        exec_si.AdicionarComando(MontaAtualizacaoValoresCompIns($" Coef_cins = Coef_cins + {Str(coefANTES)} ," &
                                $" Preco_cins = CASE WHEN Preco_cins = 0 THEN {Str(precoANTES)} ELSE {If(CompInsNovo, Str(precoANTES), "Preco_cins")} END ",
                                empresa, obra, rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("Item").Value,
                                rsItens.Fields("Comp").Value, rsItens.Fields("InsumoPL").Value, rsItens.Fields("Mes_pls").Value))
                    End If

                    ' Company, work and month are overwritten on every row, so the projection
                    ' keeps the month of the last row read.
                    Projecao.empresa = empresa
                    Projecao.obra = obra
                    Projecao.mes = CDate(rsItens.Fields("Mes_pls").Value)
                    ' Only the key fields matter here. The numeric arguments are zero, and the
                    ' grouping below discards them anyway.
                    Projecao.listaSIGerar.Add(New SiPendInfo(empresa, obra, rsItens.Fields("InsumoPL").Value, rsItens.Fields("Comp").Value, rsItens.Fields("Item").Value, 0, 0, rsItens.Fields("Mes_pls").Value,
                                                             rsItens.Fields("Contrato").Value, rsItens.Fields("Prod").Value, 0, 0, 0, 0))

                    If i = 1 Then
                        _EventosAcoesValue.onExecutarAcao($"Preparando para alterar o mês Pl do item do pedido. Empresa: {empresa} / Obra: {obra} / Pedido: {rsItens.Fields("NumPed").Value} / Item do pedido: {rsItens.Fields("ItemPed").Value}")

                        ' A non-null PlMes_pedsiDest means the order item already exists in the
                        ' target month. Its quantity is added there and the row in mesPL is
                        ' deleted. Otherwise the row itself is moved by changing PlMes_pedsi.
                        If Not IsDBNull(rsItens.Fields("PlMes_pedsiDest").Value) Then
                            exec_si.AdicionarComando(MontaAtualizacaoValoresItemPedSi($" qtde_pedsi =  qtde_pedsi + {Str(rsItens.Fields("Qtde").Value)}",
                                                                    empresa, obra, rsItens.Fields("ItemPed").Value, rsItens.Fields("NumPed").Value, rsItens.Fields("Insumo").Value,
                                                                    rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("Item").Value, rsItens.Fields("Comp").Value, rsItens.Fields("InsumoPL").Value, rsItens.Fields("Mes_pls").Value))
                            exec_si.AdicionarComando(MontaDeleteItemPedSi(empresa, obra, rsItens.Fields("ItemPed").Value, rsItens.Fields("NumPed").Value, rsItens.Fields("Insumo").Value,
                                            rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("Item").Value, rsItens.Fields("Comp").Value, rsItens.Fields("InsumoPL").Value, mesPL))
                        Else
                            exec_si.AdicionarComando(MontaAtualizacaoValoresItemPedSi($" PlMes_pedsi = {MetodosGerais.FormatarDataBD(rsItens.Fields("Mes_pls").Value, False)}", empresa, obra, rsItens.Fields("ItemPed").Value, rsItens.Fields("NumPed").Value,
                                    rsItens.Fields("Insumo").Value, rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("Item").Value, rsItens.Fields("Comp").Value, rsItens.Fields("InsumoPL").Value, mesPL))
                        End If
                        ' The temporary order-item row is removed in both cases, so the same item
                        ' is not transferred again.
                        exec_si.AdicionarComando(MontarDeleteItemPedSITemp(empresa, obra, rsItens.Fields("Item").Value, rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("Comp").Value, rsItens.Fields("InsumoPL").Value, rsItens.Fields("Insumo").Value, mesPL, rsItens.Fields("NumPed").Value, rsItens.Fields("ItemPed").Value))
                    Else
                        _EventosAcoesValue.onExecutarAcao($"Preparando para alterar o mês Pl do item de transporte. Empresa: {empresa} / Obra: {obra} / Cotação: {rsItens.Fields("Numcot_TransSi").Value} / Item do pedido: {rsItens.Fields("ItemPed").Value}
                                                          / insumo: {rsItens.Fields("Insumo").Value} / Insumo PL: {rsItens.Fields("InsumoPL").Value}")
                        ' This is the freight counterpart of the order branch. Valor_TransSi is
                        ' added to an existing target row and the source row in mesPL is deleted.
                        ' Otherwise Mes_TransSi is changed to the target month.
                        If Not IsDBNull(rsItens.Fields("PlMes_pedsiDest").Value) Then
                            exec_si.AdicionarComando(MontaAtualizacaoValoresTranspSi($" Valor_TransSi =  Valor_TransSi + {Str(rsItens.Fields("Qtde").Value)}",
                                                                    empresa, obra, rsItens.Fields("Numcot_TransSi").Value, rsItens.Fields("Insumo").Value,
                                                                    rsItens.Fields("CondPag_TransSi").Value, rsItens.Fields("CodForn_TransSi").Value, rsItens.Fields("CapIns_TransSi").Value, rsItens.Fields("Item").Value, rsItens.Fields("Comp").Value, rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("InsumoPL").Value, rsItens.Fields("Mes_pls").Value))

                            exec_si.AdicionarComando(MontaDeleteTranspSi(empresa, obra, rsItens.Fields("Numcot_TransSi").Value, rsItens.Fields("Insumo").Value,
                                            rsItens.Fields("CondPag_TransSi").Value, rsItens.Fields("CodForn_TransSi").Value, rsItens.Fields("CapIns_TransSi").Value, rsItens.Fields("Item").Value, rsItens.Fields("Comp").Value, rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("InsumoPL").Value, mesPL))
                        Else
                            exec_si.AdicionarComando(MontaAtualizacaoValoresTranspSi($" Mes_TransSi = {MetodosGerais.FormatarDataBD(rsItens.Fields("Mes_pls").Value, False)}",
                                                                    empresa, obra, rsItens.Fields("Numcot_TransSi").Value, rsItens.Fields("Insumo").Value,
                                                                    rsItens.Fields("CondPag_TransSi").Value, rsItens.Fields("CodForn_TransSi").Value, rsItens.Fields("CapIns_TransSi").Value, rsItens.Fields("Item").Value, rsItens.Fields("Comp").Value, rsItens.Fields("Prod").Value, rsItens.Fields("Contrato").Value, rsItens.Fields("InsumoPL").Value, mesPL))
                        End If

                    End If
                    rsItens.MoveNext()
                Loop
            Next

            ' insMes rows are added only alongside compIns rows, so one check covers both. They
            ' are saved before the queued commands run, so the commands that update Coef_cins and
            ' Preco_cins run after the new rows exist.
            If compIns.RowCount > 0 Then
                insMes.Save(False)
                compIns.Save(False)
            End If

            ' All order and freight updates, deletes and discount inserts from both passes run
            ' together, in the order they were queued.
            exec_si.ExecutarComandos("ItemPedSiTemp", True, False)

            If Projecao.listaSIGerar.Count > 0 Then
                ' Collapses repeated entries with the same company, work, product, contract,
                ' composition, item, insumo and month into one. The SI is then generated once per
                ' key.
                Projecao.listaSIGerar = (From lista In Projecao.listaSIGerar
                                         Group By keys = New With
                                           {
                                             Key lista.Empresa_si,
                                             Key lista.Obra_si,
                                             Key lista.Prod_si,
                                             Key lista.Contrato_si,
                                             Key lista.Comp_si,
                                             Key lista.Item_si,
                                             Key lista.Ins_si,
                                             Key lista.PlMes_si
                                         } Into Group
                                         Select New SiPendInfo With
                                           {
                                               .Empresa_si = keys.Empresa_si,
                                               .Obra_si = keys.Obra_si,
                                               .Prod_si = keys.Prod_si,
                                               .Contrato_si = keys.Contrato_si,
                                               .Comp_si = keys.Comp_si,
                                               .Item_si = keys.Item_si,
                                               .Ins_si = keys.Ins_si,
                                               .PlMes_si = keys.PlMes_si
                                           }).ToList()
                ' The method's result becomes the outcome of SI generation. The database commands
                ' above have already run, whatever this returns.
                resultado = Projecao.GerarSILista("ROOT", "R$")
                Dim sucess As Boolean = resultado.Sucesso

                Return resultado
            End If
            Return resultado
        Catch ex As Exception
            ' Rethrows the exception unchanged, so the caller sees the original error and stack
            ' trace.
            Throw
        End Try

    End Function

End Class
