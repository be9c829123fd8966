' Moves stock that was not followed or applied into the planned inputs of each matching service
' month, then generates the resulting SIs and records the change history. Three in-memory record
' sets drive it: the stock rows, the planned service rows and the composition input rows. For each
' stock row, the matching planned service row is found by filter, and the composition input for
' that month is either created or accumulated. Each change is queued as a SQL command, and all
' queued commands are run together after the loop. The SI generation and history recording happen
' afterwards, only on the same GerPlanejamento and ProjecaoSI instances that collected the
' changes.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerFechamentoMes


    ''' <summary>
    ''' Returns the result of the SI generation if it fails; otherwise returns success with its
    ''' message cleared. When processo is omitted it is 0, and it is passed unchanged to all three
    ''' queries.
    ''' </summary>
    Public Function TransferirPlanejamentoEstoqueNaoAcompanhado(ByVal empresa As Integer,
                                                ByVal obra As String,
                                                ByVal mes As String,
                                                Optional ByVal processo As Integer = 0) As ResultadoExecucao

        Try

            Dim result As New ResultadoExecucao
            ' The driving set: the loop walks its default view row by row, and its fields give the
            ' keys, quantity and prices used below.
            Dim estoque As EstoqueTemp = ConsultarEstoqueNaoAplicadoPorSI(empresa:=empresa,
                                                                          obra:=obra,
                                                                          mes:=mes,
                                                                          processo:=processo)

            ' verificarExec is False, so the planned rows are read without the execution check
            ' that the query otherwise applies.
            Dim rsTransfEstoquePLServ As PlanServ = ConsultarPlanejTransfEstoqueTemp(empresa:=empresa,
                                                                             obra:=obra,
                                                                             mes:=mes,
                                                                             processo:=processo,
                                                                             verificarExec:=False)

            ' Loaded once and reused: new rows are appended to it during the loop, so later stock
            ' rows with the same key find them and take the accumulating branch.
            Dim rsTransfEstoqueCompIns As CompIns = ConsultarInsumoTransfEstoqueTemp(empresa:=empresa,
                                                                                        obra:=obra,
                                                                                        processo:=processo)

            Dim rsTransfEstoqueCompInsInfo As CompInsInfo

            ' Collects created inputs and changed-plan entries across all iterations; its history
            ' is written after the SIs are generated.
            Dim objGerPlanejamento As New GerPlanejamento

            Dim totalvalor1 As Double
            ' Multiplier applied to the planned quantity and to prices; it is reset to 1 for every
            ' matched stock row.
            Dim qdadeBC As Double = 1

            ' Commands are only queued here and run in one batch after the loop, so nothing is
            ' written if the loop throws.
            Dim strSql As New ComandosSQLNoQuery
            Dim objSI As New ProjecaoSI
            ' chave1 holds the key of the last composition input whose coefficient was already put
            ' on the per-unit scale, so that rescaling is done once per key.
            Dim chave As String = ""
            Dim chave1 As String = ""

            While Not DirectCast(estoque, BusinessEntity).DefaultView.EOF

                ' Text keys are quoted and numeric keys are not; a stock row with no matching
                ' planned service is skipped except for the progress event.
                rsTransfEstoquePLServ.Filter = String.Format("Item_pls = '{0}' AND Prod_pls = {1} AND Contrato_pls = {2} AND Serv_pls = '{3}'", estoque.Item_tmp, estoque.Prod_tmp, estoque.Contrato_tmp, estoque.Comp_tmp)

                If Not rsTransfEstoquePLServ.DefaultView.EOF Then

                    qdadeBC = 1
                    ' Only input types 1 and 2 use the planned row's ProdEq_plt as multiplier; for
                    ' example ProdEq_plt 4 makes every division below use Qdade_pls times 4.
                    If New Byte() {1, 2}.Contains(CByte(DirectCast(estoque, BusinessEntity).DefaultView.Fields("TipoIns_tmp").Value)) Then
                        qdadeBC = CDbl(rsTransfEstoquePLServ.DefaultView.Fields("ProdEq_plt").Value)
                    End If

                    ' Looks for the input in the planned month, which can differ from the stock
                    ' row's own month Mes_tmp.
                    rsTransfEstoqueCompIns.Filter = String.Format("Item_cins = '{0}' AND Prod_cins = {1} AND Contrato_cins = {2} AND Comp_cins = '{3}' AND Mes_cins = '{4}' AND Ins_cins = '{5}'", estoque.Item_tmp, estoque.Prod_tmp, estoque.Contrato_tmp, estoque.Comp_tmp, rsTransfEstoquePLServ.Mes_pls, estoque.Ins_tmp)

                    If rsTransfEstoqueCompIns.DefaultView.EOF Then

                        ' The input is first created in the planned month through GerPlanejamento
                        ' under user ROOT, before its values are computed here.
                        objGerPlanejamento.CriarInsumoNoMes(empresa:=empresa,
                                                               obra:=obra,
                                                               ins:=estoque.Ins_tmp,
                                                               mes:=rsTransfEstoquePLServ.Mes_pls,
                                                               usuario:="ROOT",
                                                               origemSISemProjecao:=False)

                        'Verifica se já existe insumo em outro mês...
                        rsTransfEstoqueCompIns.Filter = String.Format("Item_cins = '{0}' AND Prod_cins = {1} AND Contrato_cins = {2} AND Comp_cins = '{3}' AND Mes_cins < '{4}' AND Ins_cins = '{5}'", rsTransfEstoquePLServ.Item_pls, rsTransfEstoquePLServ.Prod_pls, rsTransfEstoquePLServ.Contrato_pls, rsTransfEstoquePLServ.Serv_pls, rsTransfEstoquePLServ.Mes_pls, estoque.Ins_tmp)

                        ' Month values are compared as strings; an earlier month is preferred, and
                        ' a later one is searched only when no earlier month has the input.
                        If rsTransfEstoqueCompIns.RowCount = 0 Then
                            rsTransfEstoqueCompIns.Filter = String.Format("Item_cins = '{0}' AND Prod_cins = {1} AND Contrato_cins = {2} AND Comp_cins = '{3}' AND Mes_cins > '{4}' AND Ins_cins = '{5}'", rsTransfEstoquePLServ.Item_pls, rsTransfEstoquePLServ.Prod_pls, rsTransfEstoquePLServ.Contrato_pls, rsTransfEstoquePLServ.Serv_pls, rsTransfEstoquePLServ.Mes_pls, estoque.Ins_tmp)
                        End If

                        ' Values are copied from the row found in another month, then moved to the
                        ' planned month, so the new row starts with that row's data.
                        rsTransfEstoqueCompInsInfo = DirectCast(rsTransfEstoqueCompIns, CompIns).GetInfoData
                        With rsTransfEstoqueCompInsInfo
                            .Mes_cins = rsTransfEstoquePLServ.Mes_pls

                            If DirectCast(estoque, BusinessEntity).DefaultView.Fields("G1G2_tmp").Value = 1 Then

                                ' Coefficient per planned unit: for example stock quantity 10,
                                ' Qdade_pls 5 and multiplier 1 give 2.
                                .Coef_cins = estoque.Qtde_tmp / (rsTransfEstoquePLServ.Qdade_pls * qdadeBC)

                                'atualiza cabeçalho do tratamento da lista duplicada...
                                chave = String.Concat(CStr(.Empresa_cins), .Obra_cins, CStr(.Prod_cins), CStr(.Contrato_cins), .Item_cins, .Comp_cins, .Ins_cins, CStr(.Mes_cins))
                                ' Marks this key as already scaled, so if a later stock row hits
                                ' the row appended below, its coefficient is not divided again.
                                chave1 = chave

                                .CoefOri_cins = .Coef_cins

                                If .Preco_cins = 0 Then
                                    ' A zero price is taken from the input in the stock row's own
                                    ' month, when that row exists; the filter change does not
                                    ' affect the copied values being edited.
                                    rsTransfEstoqueCompIns.Filter = String.Format("Item_cins = '{0}' AND Prod_cins = {1} AND Contrato_cins = {2} AND Comp_cins = '{3}' AND Mes_cins = '{4}' AND Ins_cins = '{5}'", estoque.Item_tmp, estoque.Prod_tmp, estoque.Contrato_tmp, estoque.Comp_tmp, estoque.Mes_tmp, estoque.Ins_tmp)
                                    If Not rsTransfEstoqueCompIns.DefaultView.EOF Then
                                        .Preco_cins = rsTransfEstoqueCompIns.Preco_cins
                                    End If
                                End If
                            Else

                                ' For G1G2 other than 1 the coefficient is fixed at 1 and the
                                ' stock value goes into the price instead.
                                .Coef_cins = 1
                                .CoefOri_cins = 1

                                ' For example PrecoComAcresDesc 100, CompPrecoReal 20, Qdade_pls 4
                                ' and multiplier 2 give (120 / 4) * 2 = 60.
                                .Preco_cins = (CType(estoque, BusinessEntity).GetColumn("PrecoComAcresDesc") + estoque.CompPrecoReal_tmp) / rsTransfEstoquePLServ.Qdade_pls
                                .Preco_cins = .Preco_cins * qdadeBC

                            End If

                            ' The False flag is passed for the new-row path, the True flag for the
                            ' existing-row path below.
                            strSql.AdicionarComando(Me.MontarInsertUpdateCompIns(.Empresa_cins,
                                                                                                 .Obra_cins,
                                                                                                 .Item_cins,
                                                                                                 .Prod_cins,
                                                                                                 .Contrato_cins,
                                                                                                 .Comp_cins,
                                                                                                 .Ins_cins,
                                                                                                 .Mes_cins,
                                                                                                 .Coef_cins,
                                                                                                 .CoefOri_cins,
                                                                                                 .Preco_cins,
                                                                                                 False,
                                                                                                 "",
                                                                                                 False))
                        End With

                        ' The filter is cleared before appending so that the new row is added to
                        ' the whole set and is found by the next matching filter.
                        rsTransfEstoqueCompIns.Filter = ""
                        rsTransfEstoqueCompIns.AddNew(rsTransfEstoqueCompInsInfo)

                    Else

                        ' Values come from the row that matched in the planned month; edits to the
                        ' copy are written back to that row explicitly below.
                        rsTransfEstoqueCompInsInfo = DirectCast(rsTransfEstoqueCompIns, CompIns).GetInfoData

                        If DirectCast(estoque, BusinessEntity).DefaultView.Fields("G1G2_tmp").Value = 1 Then

                            chave = String.Concat(CStr(rsTransfEstoqueCompIns.Empresa_cins),
                                                  rsTransfEstoqueCompIns.Obra_cins,
                                                  CStr(rsTransfEstoqueCompIns.Prod_cins),
                                                  CStr(rsTransfEstoqueCompIns.Contrato_cins),
                                                  rsTransfEstoqueCompIns.Item_cins,
                                                  rsTransfEstoqueCompIns.Comp_cins,
                                                  rsTransfEstoqueCompIns.Ins_cins,
                                                  CStr(rsTransfEstoqueCompIns.Mes_cins))

                            ' The first time a key is seen, the stored coefficient is divided by
                            ' Qdade_pls times the multiplier; rows added in this run are already
                            ' on that scale because chave1 matches.
                            If chave <> chave1 Then
                                rsTransfEstoqueCompInsInfo.Coef_cins = rsTransfEstoqueCompInsInfo.Coef_cins / (rsTransfEstoquePLServ.Qdade_pls * qdadeBC)
                                chave1 = chave
                            End If

                            ' The new stock quantity is added per planned unit: with a coefficient
                            ' of 2, quantity 5 and Qdade_pls 5 the result is 3.
                            rsTransfEstoqueCompInsInfo.Coef_cins = rsTransfEstoqueCompInsInfo.Coef_cins + (estoque.Qtde_tmp / (rsTransfEstoquePLServ.Qdade_pls * qdadeBC))
                            rsTransfEstoqueCompInsInfo.CoefOri_cins = rsTransfEstoqueCompInsInfo.Coef_cins

                            ' The coefficients are written to the record set before the price
                            ' lookup below refilters it; after refiltering, the current row would
                            ' be another one.
                            rsTransfEstoqueCompIns.Coef_cins = rsTransfEstoqueCompInsInfo.Coef_cins
                            rsTransfEstoqueCompIns.CoefOri_cins = rsTransfEstoqueCompInsInfo.Coef_cins

                            ' The price taken from the other month goes only into the copied
                            ' values and is then sent through the queued command.
                            If rsTransfEstoqueCompInsInfo.Preco_cins = 0 Then
                                rsTransfEstoqueCompIns.Filter = String.Format("Item_cins = '{0}' AND Prod_cins = {1} AND Contrato_cins = {2} AND Comp_cins = '{3}' AND Mes_cins = '{4}' AND Ins_cins = '{5}'", estoque.Item_tmp, estoque.Prod_tmp, estoque.Contrato_tmp, estoque.Comp_tmp, estoque.Mes_tmp, estoque.Ins_tmp)
                                If Not rsTransfEstoqueCompIns.DefaultView.EOF Then
                                    rsTransfEstoqueCompInsInfo.Preco_cins = rsTransfEstoqueCompIns.Preco_cins
                                End If
                            End If

                        Else

                            ' A zero coefficient becomes 1 so that the price division below never
                            ' divides by zero.
                            If rsTransfEstoqueCompInsInfo.Coef_cins = 0 Then
                                rsTransfEstoqueCompInsInfo.Coef_cins = 1
                            End If
                            rsTransfEstoqueCompInsInfo.CoefOri_cins = rsTransfEstoqueCompInsInfo.Coef_cins
                            totalValor1 = (CType(estoque, BusinessEntity).GetColumn("PrecoComAcresDesc") + estoque.CompPrecoReal_tmp) / rsTransfEstoquePLServ.Qdade_pls

                            ' The stock value is added per unit of coefficient: an existing price
                            ' of 10, a value of 30, a coefficient of 2 and a multiplier of 1 give
                            ' 10 + 15 = 25.
                            rsTransfEstoqueCompInsInfo.Preco_cins = rsTransfEstoqueCompInsInfo.Preco_cins + ((totalValor1 / rsTransfEstoqueCompInsInfo.Coef_cins) * qdadeBC)
                            rsTransfEstoqueCompIns.Preco_cins = rsTransfEstoqueCompInsInfo.Preco_cins

                        End If

                        ' The True flag is passed for an input that already existed in the planned
                        ' month.
                        strSql.AdicionarComando(MontarInsertUpdateCompIns(rsTransfEstoqueCompInsInfo.Empresa_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Obra_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Item_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Prod_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Contrato_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Comp_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Ins_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Mes_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Coef_cins,
                                                                                              rsTransfEstoqueCompInsInfo.CoefOri_cins,
                                                                                              rsTransfEstoqueCompInsInfo.Preco_cins,
                                                                                              True,
                                                                                              "",
                                                                                              False))

                    End If

                    ' These single fields are overwritten for every matched stock row, so after
                    ' the loop they hold the last row's values; every row is also queued in
                    ' listaSIGerar.
                    objSI.empresa = estoque.Empresa_tmp
                    objSI.obra = estoque.Obra_tmp
                    objSI.insumo = estoque.Ins_tmp
                    objSI.servico = estoque.Comp_tmp
                    objSI.item = estoque.Item_tmp
                    objSI.mes = rsTransfEstoquePLServ.Mes_pls
                    objSI.contrato = estoque.Contrato_tmp
                    objSI.produto = estoque.Prod_tmp

                    ' The SI is queued for the planned month, not the stock row's month; the two
                    ' zero arguments are passed as they stand.
                    objSI.listaSIGerar.Add(New SiPendInfo(estoque.Empresa_tmp,
                                                          estoque.Obra_tmp,
                                                          estoque.Ins_tmp,
                                                          estoque.Comp_tmp,
                                                          estoque.Item_tmp,
                                                          0, 0,
                                                          rsTransfEstoquePLServ.Mes_pls,
                                                          estoque.Contrato_tmp,
                                                          estoque.Prod_tmp))

                    ' Registers the change with the stock row's unit price, tagged as a
                    ' stock-input change, for the history written after SI generation.
                    objGerPlanejamento.AddListaPLAlterado(estoque.Empresa_tmp,
                                                          estoque.Obra_tmp,
                                                          estoque.Prod_tmp,
                                                          estoque.Contrato_tmp,
                                                          estoque.Item_tmp,
                                                          estoque.Comp_tmp,
                                                          estoque.Ins_tmp,
                                                          rsTransfEstoquePLServ.Mes_pls,
                                                          estoque.Preco_tmp,
                                                          EnumTipoAlteracaoPlanejamento.EstoqueInsumo)

                End If

                ' Reports progress using the current position and the total record count of the
                ' stock view, including for rows that were skipped.
                _EventosAcoesValue.onExecutarAcao("Preparando para transferir verba/quantidade de estoque não acompanhado/aplicado ... " & DirectCast(estoque, BusinessEntity).DefaultView.AbsolutePosition & " datas geradas...", DirectCast(estoque, BusinessEntity).DefaultView.AbsolutePosition, DirectCast(estoque, BusinessEntity).DefaultView.RecordCount)

                estoque.MoveNext()
            End While

            ' All queued composition input commands run here in one batch, before the SIs are
            ' generated from the updated data.
            strSql.ExecutarComandos("CompIns")

            ' SI generation runs as user ROOT with currency R$; its result replaces the one
            ' created at the start.
            result = objSI.GerarSILista("ROOT", "R$")

            ' On failure the history is not recorded and the failing result goes back to the
            ' caller, but the composition input commands have already run.
            If result.Sucesso = False Then
                Return result
            End If

            ' Writes the history collected by AddListaPLAlterado, with the origin marking a
            ' month-closing transfer of stock that was not applied or followed.
            objGerPlanejamento.GravarHistoricoAlteracaoSIPorLista(origem:=OrigemAlteracaoSI.TransfPlanEstoqueNaoAplicOuNaoAcompFechamentoMes)

            ' Success is set again and the message is cleared, so any text returned by the SI
            ' generation is not passed on.
            result.Sucesso = True
            result.LimparMensagem()
            Return result


        Catch ex As Exception
            ' Rethrows the exception unchanged, keeping its stack trace, so the caller handles any
            ' failure.
            Throw
        End Try

    End Function


End Class
