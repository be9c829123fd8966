' Decides whether applying a stock amount of a process input in a target month needs cost moved in
' from other months' approved SIs, and performs that move when it does.
' VerificaNecessidadeAnteciparCusto reads the process item, adjusts the requested amount, runs
' VerificaAplicacaoZerada, and then scans SI outputs in up to three passes. Pass 1 checks the
' current set. Passes 2 and 3 take SI rows dated after and before the target month. Each move
' lowers pending and approved SI in the origin month, then raises them and creates planning and
' ItemProcSi data in the target month. Failures come back as a ResultadoExecucao with Sucesso
' False and Portuguese messages, and database writes already made by earlier steps stay in place.
Imports Talledex
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerSaida
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.DTOs
Imports ObrasAplicacao = Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios
Imports ObrasUtilitarios = Talledex.UAU.Obras.MobileIntegration.Utilitarios

Namespace MobileIntegration.AplicacaoMaterial.Utilitarios
''' <summary>
''' Declares no fields, so an instance keeps no state between calls. Every intermediate value lives
''' in locals or in the database.
''' </summary>
Public Class AntecipacaoCusto

    ''' <summary>
    ''' Returns Sucesso True when the current month already covers the request or when the needed
    ''' cost was moved. Otherwise it returns Sucesso False with messages. qtdeAAplicar arrives in
    ''' the process item's unit. The optional keys go to every query builder, and when seApontSI is
    ''' True they are also the SI keys used at the approved-SI lookup.
    ''' </summary>
    Public Function VerificaNecessidadeAnteciparCusto(empresa As Integer, obra As String, insumoProc As String, descrInsumo As String,
                                                      numeroProc As Integer, mesDestino As Date, qtdeAAplicar As Double, _
                                                      usuario As String, _
                                                      Optional ByVal seApontSI As Boolean = False, Optional item As String = "",
                                                      Optional produto As Long = 0, Optional contrato As Long = 0, Optional compPl As String = "",
                                                      Optional insumoPL As String = "") As ResultadoExecucao
        Try
            ' Starts successful, but it is replaced by VerificaAplicacaoZerada and later by the
            ' contract checks, ItemProcSi creation and value checks. What comes back is whatever
            ' was last assigned before the return that is reached.
            Dim result As New ResultadoExecucao With {.Sucesso = True}
            Dim clnAplic As New GerAplicacaoEstoque
            Dim cSaida As New GerSaida
            ' Each FEstoque holds its own recordset, so reloading one does not disturb another.
            ' FEstoque4 holds item reads, FEstoque6 the SI output totals per pass, FEstoque7 the
            ' process type and PL price, FEstoque8 the ItemProcSi count and CompIns updates,
            ' FEstoque5 the planned services and FEstoque9 the CompIns row.
            Dim FEstoque4 As New FEstoque
            Dim FEstoque7 As New FEstoque
            Dim FEstoque8 As New FEstoque
            Dim FEstoque5 As New FEstoque
            Dim FEstoque9 As New FEstoque
            Dim FEstoque6 As New FEstoque
            Dim configProcAntecipacaoCusto As DTOs.CasaDecimalProcessoDTO
            Dim bytG1G2 As Byte
            Dim result2 As Boolean
            ' Cleared only when pass 2 moves the whole shortfall. The check at the top of the pass
            ' loop then ends the loop before pass 3.
            Dim podeSairSaidaAnterior As Boolean = True
            Dim difExistente As Boolean
            ' True after a move in the current pass. It means percSaidaNovoMes already holds the
            ' remaining need rather than the current-month free amount, which changes how pass 3
            ' computes its need.
            Dim reaplicada As Boolean
            Dim achou As Boolean
            Dim qtdeProcItem, valDiferencaItem, precoSi, precoUnitItem, totAplic As Decimal
            Dim totalItem As Double
            Dim re As Decimal
            ' Takes the request before the value conversion below, so the completion test compares
            ' the raw request plus earlier TotSaida against the process quantity.
            Dim saidaItemProc As Decimal = qtdeAAplicar
            ' When no item row comes back, bytG1G2, qtdeProcItem and precoUnitItem stay zero.
            ' Neither value-type branch runs, and result2 is True whenever saidaItemProc is not
            ' negative.
            FEstoque4.LoadDefaultView(Queries.AplicacaoMaterial.QueryItemProcessoAnteciparCusto(empresa, obra, insumoProc, numeroProc, seApontSI, item, produto, contrato, compPl, insumoPL))
            If Not FEstoque4.DefaultView.EOF Then
                bytG1G2 = CType(FEstoque4.GetColumn("G1G2_ins"), Byte)
                qtdeProcItem = CType(FEstoque4.GetColumn("QtdeProc_Item"), Decimal)
                valDiferencaItem = CType(FEstoque4.GetColumn("ValDiferenca_Item"), Decimal)
                precoSi = CType(FEstoque4.GetColumn("PrecoSi"), Decimal)
                totalItem = CType(FEstoque4.GetColumn("Total_Item"), Double)
                ' For value-type items (type 2, "Verba" in the zero-application message), the
                ' request is turned into money: quantity times unit price, plus a share of
                ' ValDiferenca proportional to SubTotal. The *100 and /100 cancel out. Example: 10
                ' units at 5 give 50, and a ValDiferenca of 2 over a SubTotal of 100 adds 2*50/100
                ' = 1, giving 51.
                If bytG1G2 = 2 Then
                    precoUnitItem = CType(FEstoque4.GetColumn("ValUnitProc_Item"), Decimal)
                    qtdeAAplicar = qtdeAAplicar * FEstoque4.GetColumn("ValUnitProc_Item")
                    If Dbl(FEstoque4.GetColumn("ValDiferenca_Item")) <> 0.0 Then
                        re = CType(Dbl((FEstoque4.GetColumn("ValDiferenca_Item") * qtdeAAplicar * 100) / Dbl(FEstoque4.GetColumn("SubTotal_Item")) / 100), Decimal)
                        qtdeAAplicar = Dbl(qtdeAAplicar + re)
                    End If
                End If
            End If
            'Soma a quantidade já aplicada no processo
            FEstoque4.LoadDefaultView(Queries.AplicacaoMaterial.QueryItemAplicadoEstoque(empresa, obra, insumoProc, numeroProc, seApontSI, item, produto, contrato, compPl, insumoPL))
            ' Only the first row's TotSaida is added, and only when the query returns a row.
            If FEstoque4.RowCount > 0 Then
                saidaItemProc += Dec(FEstoque4.GetColumn("TotSaida"))
            End If

            ' True when this application, together with earlier outputs, reaches or passes the
            ' process quantity, so it is the item's last application. That flag gates the rounding
            ' absorption just below and the tolerance accepted on pass 3.
            result2 = saidaItemProc >= qtdeProcItem
            If result2 Then
                ' Sums TotSaida over every SI output row of the item, using the item type and unit
                ' price to select them.
                FEstoque4.LoadDefaultView(Queries.AplicacaoMaterial.QuerySaidaSIEstoque(empresa, obra, insumoProc, numeroProc, bytG1G2, precoUnitItem, seApontSI, item, produto, contrato, compPl, insumoPL))
                Do While Not FEstoque4.DefaultView.EOF
                    totAplic += Dec(FEstoque4.GetColumn("TotSaida"))
                    FEstoque4.MoveNext()
                Loop
                ' Absorbs a rounding residue of up to 0.02 into the final value application.
                ' Example: 3 at 33.33 plus ValDiferenca 0.01 totals 100.00. Earlier outputs of
                ' 66.66 plus this 33.33 give 99.99, so vlrDif is 0.01 and the request becomes
                ' 33.34. The adjustment is skipped for larger gaps or when it would make the
                ' request zero or negative.
                If bytG1G2 = 2 Then
                    'Quando a aplicacao for por vlr verifica a diferença de aplicado vs vlr si e soma a diferença
                    totAplic = totAplic + qtdeAAplicar
                    Dim vlrDif As Decimal = qtdeProcItem * precoUnitItem + valDiferencaItem - totAplic
                    If qtdeAAplicar + vlrDif > 0 And Math.Abs(vlrDif) <= 0.02 Then
                        qtdeAAplicar = qtdeAAplicar + vlrDif
                    End If
                End If
            End If

            ' Decimal-place settings of the process. Quantidade formats the amounts in messages
            ' and is passed to QtdeConvertida as the precision.
            configProcAntecipacaoCusto = UAUObras.RetornaQtdeCasasDecProcesso(empresa, obra, numeroProc)

            ' Runs the zero check on the converted request. A failure here is not returned at
            ' once; it is only what comes back if no later assignment to result replaces it, for
            ' example at the pass-1 early exit.
            result = VerificaAplicacaoZerada(empresa, obra, insumoProc, descrInsumo, numeroProc, mesDestino, qtdeAAplicar, seApontSI, item, produto, contrato, compPl, insumoPL, bytG1G2, configProcAntecipacaoCusto, precoUnitItem)

            Dim cAdmAplic As New GerConversaoUnid
            Dim qtdeProcituraAplicar As Decimal
            Dim tipoAplic As String

            Dim CpSiSaida As New SiSaida
            Dim CpSiSaida1 As New SiSaida
            Dim CpSiSaida2 As New SiSaida
            Dim infoSiAtu As New SiSaidaInfo

            Dim totPercSaidaNovoMes, totPercSaidaNovoMes1, difApont As Decimal
            Dim percSaidaNovoMes As Decimal
            Dim tempQtde, tempQtde1, tempQtde2 As Decimal
            Dim qtdeConvertidaUnid, qtdeAplicarMes, proporcaoSI, newQtdeAAplicar As Decimal
            Dim totCustoAntecipadoPostergado As Decimal = 0
            Dim totCustoAntecipadoDestino As Decimal = 0
            Dim gerouSaida As Boolean = False
            Dim validaDados As Object

            '---------------------------------------------------'
            '---pegando os meses onde antecipação/prorrogação ---'
            '---------------------------------------------------'

            Dim lMesDestino As New List(Of MesDestinoDTO)()
            Dim FMesDestino As MesDestinoDTO
            ' Pass counter 1 to 3. Pass 1 decides whether any move is needed, and passes 2 and 3
            ' look for cost in other months.
            Dim iteracao As Integer = 1

            Do
                ' Skips pass 3 once pass 2 has moved the whole shortfall.
                If iteracao = 3 And Not podeSairSaidaAnterior Then
                    Exit Do
                End If

                ' The pass number goes into the query, so each pass can read a different set of SI
                ' rows. Both running totals are reset for every pass.
                FEstoque6.LoadDefaultView(Queries.AplicacaoMaterial.QueryBuscaTotalSaida(empresa, obra, insumoProc,
                                                                                         numeroProc, mesDestino,
                                                                                         iteracao, seApontSI, item,
                                                                                         produto, contrato,
                                                                                         compPl, insumoPL))

                totPercSaidaNovoMes = 0
                totPercSaidaNovoMes1 = 0

                ' A row's free cost is QtdeValorSI divided by Fator_cu minus QtdeValorSaida. The
                ' two sums are kept apart and compared as totPercSaidaNovoMes -
                ' totPercSaidaNovoMes1. Example: an SI of 12 with factor 1 and outputs of 8 leaves
                ' 4 free.
                Do While Not FEstoque6.DefaultView.EOF
                    totPercSaidaNovoMes = totPercSaidaNovoMes + (Dec(FEstoque6.GetColumn("QtdeValorSI")) / Dec(FEstoque6.GetColumn("Fator_cu")))
                    totPercSaidaNovoMes1 = totPercSaidaNovoMes1 + Dec(FEstoque6.GetColumn("QtdeValorSaida"))
                    ' For value items, an output above its SI row is trimmed. The excess comes off
                    ' ValDiferenca_sisai of the first SiSaida record whose total plus difference
                    ' is larger than it, and the output sum drops by the same amount. difApont is
                    ' then zeroed so no second record absorbs it, and gerouSaida triggers the
                    ' reload after the row loop.
                    If bytG1G2 = 2 And Dec(FEstoque6.GetColumn("QtdeValorSaida")) > Dec(FEstoque6.GetColumn("QtdeValorSI")) Then
                        difApont = Dec(FEstoque6.GetColumn("QtdeValorSaida")) - Dec(FEstoque6.GetColumn("QtdeValorSI"))
                        CpSiSaida = cSaida.ConsultarSiSaidaPorChaveItemProcSi(FEstoque6.GetColumn("Empresa_item"),
                                        FEstoque6.GetColumn("ObraProc_Item"), FEstoque6.GetColumn("NumProc_Item"),
                                        FEstoque6.GetColumn("CodInsProc_Item"), FEstoque6.GetColumn("Contrato_itsi"),
                                        FEstoque6.GetColumn("Prod_itsi"), FEstoque6.GetColumn("Item_itsi"),
                                        FEstoque6.GetColumn("PLMes_itsi"), FEstoque6.GetColumn("Comp_itsi"),
                                        FEstoque6.GetColumn("InsumoPL_itsi"))
                        Do While Not CpSiSaida.DefaultView.EOF
                            infoSiAtu = CpSiSaida.GetInfoData
                            If Dec(CpSiSaida.Total_sisai) + Dec(CpSiSaida.ValDiferenca_sisai) > Dec(difApont) And Dec(difApont) <> 0 Then
                                infoSiAtu.ValDiferenca_sisai = Dec(infoSiAtu.ValDiferenca_sisai) - difApont
                                totPercSaidaNovoMes1 = totPercSaidaNovoMes1 - difApont
                                cSaida.AtualizarSiSaida(infoSiAtu)
                                gerouSaida = True
                                difApont = 0
                            End If
                            CpSiSaida.DefaultView.MoveNext()
                        Loop
                    End If
                    ' Leaves tipoAplic as the month of the last row read. The move section
                    ' re-reads each row's own month.
                    tipoAplic = FEstoque6.GetColumn("plMes_itsi")
                    FEstoque6.MoveNext()
                    ' On the last row of pass 3, compares the need with this set's free amount.
                    ' The need is the remaining need after a move, otherwise the gap between the
                    ' current free amount and the request. If the need is larger, the code rewinds
                    ' and tries one 0.01 step to free a little more cost.
                    If iteracao = 3 And FEstoque6.DefaultView.EOF Then
                        If IIf(reaplicada, Dec(percSaidaNovoMes), Dec(Math.Abs(percSaidaNovoMes - qtdeAAplicar))) > Math.Abs(totPercSaidaNovoMes - totPercSaidaNovoMes1) Then
                            FEstoque6.DefaultView.MoveFirst()
                            difApont = IIf(reaplicada, percSaidaNovoMes, Math.Abs(percSaidaNovoMes - qtdeAAplicar)) - (totPercSaidaNovoMes - totPercSaidaNovoMes1)
                            ' Looks for the first SiSaida record with more than 0.01 left whose
                            ' stock check at QtdeValorSI - 0.01 succeeds, and lowers its
                            ' ValDiferenca_sisai and the output sum by 0.01. Setting difApont to
                            ' -1 stops further rows, so at most one step happens. This loop runs
                            ' FEstoque6 to its end, which also ends the outer row loop.
                            Do While Not FEstoque6.DefaultView.EOF
                                If difApont > 0 Then
                                    CpSiSaida = cSaida.ConsultarSiSaidaPorChaveItemProcSi(FEstoque6.GetColumn("Empresa_item"),
                                                FEstoque6.GetColumn("ObraProc_Item"), FEstoque6.GetColumn("NumProc_Item"),
                                                FEstoque6.GetColumn("CodInsProc_Item"), FEstoque6.GetColumn("Contrato_itsi"),
                                                FEstoque6.GetColumn("Prod_itsi"), FEstoque6.GetColumn("Item_itsi"),
                                                FEstoque6.GetColumn("PLMes_itsi"), FEstoque6.GetColumn("Comp_itsi"),
                                                FEstoque6.GetColumn("InsumoPL_itsi"))
                                    Do While Not CpSiSaida.DefaultView.EOF
                                        infoSiAtu = CpSiSaida.GetInfoData
                                        'VerificaEstoque/apontamento
                                        If (Dec(CpSiSaida.Total_sisai) + Dec(CpSiSaida.ValDiferenca_sisai)) > 0.01 AndAlso _
                                            UAUAlmox.VerificarEstoqueAplicado(FEstoque6.GetColumn("Empresa_item"),
                                                                                      FEstoque6.GetColumn("ObraProc_Item"), FEstoque6.GetColumn("NumProc_Item"),
                                                                                      FEstoque6.GetColumn("CodInsProc_Item"), FEstoque6.GetColumn("PLMes_itsi"),
                                                                                      Dec(FEstoque6.GetColumn("QtdeValorSI")) - 0.01, True, "=").Sucesso = True Then
                                            difApont -= 0.01
                                            infoSiAtu.ValDiferenca_sisai = Dec(infoSiAtu.ValDiferenca_sisai) - 0.01
                                            totPercSaidaNovoMes1 = totPercSaidaNovoMes1 - Dec(0.01)
                                            cSaida.AtualizarSiSaida(infoSiAtu)
                                            difApont = -1
                                            Exit Do
                                        End If
                                        CpSiSaida.DefaultView.MoveNext()
                                    Loop
                                End If
                                FEstoque6.MoveNext()
                            Loop
                        End If
                    End If
                Loop

                ' Reloads so the rewinds in the move section see the trimmed outputs. gerouSaida
                ' is never cleared, so once set, every later pass reloads too.
                If gerouSaida = True Then
                    FEstoque6.LoadDefaultView(Queries.AplicacaoMaterial.QueryBuscaTotalSaida(empresa, obra, insumoProc,
                                                                                             numeroProc, mesDestino,
                                                                                             iteracao, seApontSI, item,
                                                                                             produto, contrato,
                                                                                             compPl, insumoPL))
                End If

                If iteracao = 1 Then
                    'Para verificacao no mes corrente
                    'Quando G1 verifica se a diferença é menor que 0,01, quando G2 verifica se a diferença é no máximo 0,01
                    percSaidaNovoMes = totPercSaidaNovoMes - totPercSaidaNovoMes1
                    ' Pass 1 exits when the current month's free amount covers the request, with a
                    ' tolerance. Example for type 1: 9.995 free against a request of 10 leaves a
                    ' gap of 0.005, which is under 0.01, so nothing is moved. Type 2 also accepts
                    ' a gap of exactly 0.01. The return hands back result as
                    ' VerificaAplicacaoZerada left it.
                    If percSaidaNovoMes > 0 AndAlso (percSaidaNovoMes >= qtdeAAplicar Or
                       bytG1G2 = 2 And Math.Abs(percSaidaNovoMes - qtdeAAplicar) <= 0.01 Or
                       bytG1G2 = 1 And Math.Abs(percSaidaNovoMes - qtdeAAplicar) < 0.01) Then
                        Return result
                    End If
                Else
                    ' Saves the value percSaidaNovoMes has on entering this pass, so the no-cost
                    ' branch of pass 2 can restore it for pass 3.
                    tempQtde1 = percSaidaNovoMes
                    ' Without a prior move, the need becomes the gap between the current free
                    ' amount and the request: 4 free against a request of 10 gives a need of 6.
                    ' After a move, the variable already holds the remaining need and is left
                    ' alone.
                    If reaplicada = False Then
                        percSaidaNovoMes = Dec(Math.Abs(percSaidaNovoMes - qtdeAAplicar))
                    End If

                    reaplicada = False
                    ' Snaps the need to this set's free amount when they differ by less than the
                    ' tolerance. For type 1, 5.995 free against a need of 6 (a gap of 0.005) makes
                    ' the need 5.995, so one move can cover it.
                    If Dec(totPercSaidaNovoMes - totPercSaidaNovoMes1) > 0 AndAlso (bytG1G2 = 2 And Math.Abs((totPercSaidaNovoMes - totPercSaidaNovoMes1) - percSaidaNovoMes) <= 0.01 Or
                       bytG1G2 = 1 And Math.Abs((totPercSaidaNovoMes - totPercSaidaNovoMes1) - percSaidaNovoMes) < 0.01) Then
                        percSaidaNovoMes = Dec(totPercSaidaNovoMes - totPercSaidaNovoMes1)
                    End If
                    'A partir da segunda iteração leva em consideração o custo que foi antecipado para o mês corrente
                    If iteracao = 3 And bytG1G2 = 2 And result2 = True And percSaidaNovoMes > Dec(totPercSaidaNovoMes - totPercSaidaNovoMes1) _
                        AndAlso (percSaidaNovoMes - Dec(totPercSaidaNovoMes - totPercSaidaNovoMes1)) + Dec(clnAplic.RetornaDiferencaValorFormatadoSaida(empresa, obra, numeroProc, insumoProc)) <= 0 Then
                        percSaidaNovoMes = Dec(totPercSaidaNovoMes - totPercSaidaNovoMes1)
                        result.Sucesso = True
                    End If

                    ' And binds tighter than Or. Pass 2 goes on to move cost whenever the set has
                    ' any nonzero free amount. Pass 3 goes on only when the free amount covers the
                    ' whole need, and otherwise the failure branch below runs.
                    If Math.Abs(totPercSaidaNovoMes - totPercSaidaNovoMes1) > 0 And iteracao < 3 Or _
                       Math.Abs(totPercSaidaNovoMes - totPercSaidaNovoMes1) >= percSaidaNovoMes And iteracao = 3 Then
                        'Verificar se o mês está fechado, caso esteja então antecipar/prorrogar
                        'verifica se tem registro para o mês das SI aprovadas, caso não tenha verifica o próximo
                        If FEstoque6.RowCount > 0 Then FEstoque6.DefaultView.MoveFirst()
                        totPercSaidaNovoMes = 0
                        totPercSaidaNovoMes1 = 0
                        difExistente = False
                        Do While Not FEstoque6.DefaultView.EOF And percSaidaNovoMes > 0
                            totPercSaidaNovoMes = totPercSaidaNovoMes + (Dec(FEstoque6.GetColumn("QtdeValorSI")) / Dec(FEstoque6.GetColumn("Fator_cu")))
                            totPercSaidaNovoMes1 = totPercSaidaNovoMes1 + Dec(FEstoque6.GetColumn("QtdeValorSaida"))
                            tipoAplic = FEstoque6.GetColumn("PlMes_itsi")
                            ' With seApontSI the caller's SI keys pick the approved SI. Otherwise
                            ' the current row's own keys do.
                            If seApontSI Then
                                CpSiSaida1 = UAUAlmox.RetornaCalculoSIsAprovada(empresa, obra, numeroProc,
                                                                        tipoAplic, insumoProc, item,
                                                                        contrato, produto, compPl,
                                                                        insumoPL)
                            Else
                                CpSiSaida1 = UAUAlmox.RetornaCalculoSIsAprovada(empresa, obra, numeroProc,
                                                                        tipoAplic, insumoProc,
                                                                        FEstoque6.GetColumn("Item_itsi"),
                                                                        FEstoque6.GetColumn("Contrato_itsi"),
                                                                        FEstoque6.GetColumn("Prod_itsi"),
                                                                        FEstoque6.GetColumn("Comp_itsi"),
                                                                        FEstoque6.GetColumn("InsumoPL_itsi"))
                            End If
                            FEstoque6.MoveNext()
                            'Grava quantidade aplicada
                            tempQtde = totPercSaidaNovoMes - totPercSaidaNovoMes1
                            'Acerto no reaproveitamento de custo
                            If totPercSaidaNovoMes1 > 0 And totPercSaidaNovoMes - totPercSaidaNovoMes1 <= 0.01 And
                               totPercSaidaNovoMes - totPercSaidaNovoMes1 > 0 Then
                                Dim mesAbert As Boolean = UAUObras.RealizouFechamento(tipoAplic, obra, empresa, 0, True)
                                If mesAbert Then tempQtde = 0
                            End If
                            ' Moves the smaller of the row's free amount and the need: 4 free
                            ' against a need of 6 moves 4, and 8 free against a need of 6 moves 6.
                            If tempQtde >= percSaidaNovoMes Then
                                tempQtde2 = percSaidaNovoMes
                            Else
                                tempQtde2 = tempQtde
                            End If

                            ' Resetting the sums after each move makes the next row's free amount
                            ' count on its own.
                            If tempQtde2 > 0 Then
                                difExistente = True
                                totPercSaidaNovoMes = 0
                                totPercSaidaNovoMes1 = 0
                                totCustoAntecipadoPostergado += tempQtde2
                                qtdeProcituraAplicar = tempQtde2
                                'Teste se o processo é contrato adminstrativo de material
                                validaDados = "SELECT DISTINCT TipoDoc_proc, CodMed_proc  " & vbCrLf &
                                              " FROM Dados_Proc " & vbCrLf &
                                              " WHERE Empresa_proc = " & empresa & vbCrLf &
                                              "    AND Obra_proc = '" & TextoSql(obra) & "'" & vbCrLf &
                                              "    AND Num_proc = " & numeroProc & vbCrLf &
                                              " UNION " & vbCrLf &
                                              " SELECT DISTINCT TipoProc_pag, CodMed_pag " & vbCrLf &
                                              " FROM ContasPagas " & vbCrLf &
                                              " WHERE Empresa_pag = " & empresa & vbCrLf &
                                              "    AND ObraProc_pag = '" & TextoSql(obra) & "'" & vbCrLf &
                                              "    AND NumProc_pag = " & numeroProc
                                FEstoque7.LoadDefaultView(validaDados)

                                ' When the first row's TipoDoc_Proc is not 7 and its CodMed_Proc
                                ' is positive, VerificaSIIguais must succeed for the origin month
                                ' and mesDestino. Otherwise the call fails with a message that
                                ' shows the amount, formatted with the process decimals.
                                If FEstoque7.GetColumn("TipoDoc_Proc") <> 7 And Dbl(FEstoque7.GetColumn("CodMed_Proc")) > 0.0 Then
                                    If UAUAlmox.VerificaSIIguais(empresa, obra, numeroProc, insumoProc, tipoAplic, mesDestino).Sucesso = False Then
                                        result.Sucesso = False
                                        result.AddMensagem("Não será possivel realizar à aplicação do material abaixo, o processo é contrato de material e é necessário que ")
                                        result.AddMensagem("para a antecipar/prorrogar o custo as SI's aprovadas do mês de origem (" & Format(tipoAplic, "MM/YYYY") & ") sejam igual à SI's do mês selecionado para aplicação.")
                                        result.AddMensagem("Empresa: " & empresa)
                                        result.AddMensagem("Obra: " & obra)
                                        result.AddMensagem("Processo: " & numeroProc)
                                        result.AddMensagem(String.Format("Insumo: {0} {1}", insumoProc, descrInsumo))
                                        result.AddMensagem("Valor à antecipar/prorrogar: " & UAUObras.FormatarQtdeValor(tempQtde2, configProcAntecipacaoCusto.Quantidade))
                                        Return result
                                    End If
                                End If
                                ' Rejects the move when RealizouFechamento reports the origin
                                ' month. Nothing has been written for this row yet, but moves from
                                ' earlier rows stay in place.
                                If UAUObras.RealizouFechamento(tipoAplic, obra, empresa, 0, True) Then
                                    result.AddMensagem("Não será possivel realizar à aplicação do material abaixo, pois para o processo é necessário a antecipação ou prorrogação de um custo")
                                    result.AddMensagem(" e o mês requisitado  está fechado.")
                                    result.AddMensagem("Empresa: " & empresa)
                                    result.AddMensagem("Obra: " & obra)
                                    result.AddMensagem("Processo: " & numeroProc)
                                    result.AddMensagem("Insumo: " & insumoProc & " " & descrInsumo)
                                    result.AddMensagem("Mês para antecipação/prorrogação : " & tipoAplic)
                                    result.Sucesso = False
                                    Return result
                                End If

                                ' qtdeProcituraAplicar is zeroed after the first row, so this loop
                                ' handles only the first approved-SI row, and lMesDestino ends
                                ' with at most one entry.
                                lMesDestino.Clear()
                                Do While Not CpSiSaida1.DefaultView.EOF And Dec(qtdeProcituraAplicar) > 0
                                    achou = False
                                    ' Stops only when the contract check fails, achou is True and
                                    ' the origin month equals mesDestino. Months are compared as
                                    ' MM/yyyy, so the day is ignored.
                                    result = UAUAlmox.VerificaProcessoAdContrato(empresa, obra, numeroProc, insumoProc, tipoAplic, mesDestino, achou, True)
                                    If result.Sucesso = False And achou And Format(CDate(tipoAplic), "MM/yyyy") = Format(mesDestino, "MM/yyyy") Then
                                        Return result
                                    End If

                                    '--------------------------------------------------------------------------------------------'
                                    '---antecipando pendente no mês corrente  para o mês desejado para aplicação de custo ---'
                                    '--------------------------------------------------------------------------------------------'
                                    If CpSiSaida1.GetColumn("G1G2_ins") = 1 Then
                                        result = UAUAlmox.QtdeConvertida(CpSiSaida1.GetColumn("UnidProc_item"), CpSiSaida1.GetColumn("Unid_ins"), qtdeProcituraAplicar, True, qtdeConvertidaUnid, configProcAntecipacaoCusto.Quantidade, True)
                                        If Not result.Sucesso Then
                                            Return result
                                        End If
                                    Else
                                        qtdeConvertidaUnid = qtdeProcituraAplicar
                                    End If
                                    qtdeAplicarMes = qtdeConvertidaUnid
                                    qtdeProcituraAplicar = Dec(0)
                                    With CpSiSaida1
                                        ' Origin side of the move: the amount leaves pending SI
                                        ' for tipoAplic, approved SI there drops through the "-"
                                        ' sign, and SI for that month is regenerated. These calls
                                        ' run before mesDestino is checked, so a later failure
                                        ' leaves them applied.
                                        UAUObras.AnteciparSiPend(empresa, obra, .GetColumn("InsumoPl_itsi"), .GetColumn("Comp_itsi"),
                                                                 .GetColumn("Item_itsi"), .GetColumn("Contrato_itsi"), .GetColumn("Prod_itsi"),
                                                                 tipoAplic, "", qtdeAplicarMes, .GetColumn("G1G2_ins"), usuario, False, True, True, 0, 0)
                                        UAUAlmox.AtualizaSIAprovada(empresa, obra, numeroProc, tipoAplic, insumoProc, .GetColumn("InsumoPl_itsi"),
                                                                    .GetColumn("Comp_itsi"), .GetColumn("Prod_itsi"), .GetColumn("Contrato_itsi"),
                                                                    qtdeAplicarMes, .GetColumn("Item_itsi"), .GetColumn("G1G2_ins"), "-", usuario)
                                        ObrasUtilitarios.UAUObras.SIPendGerarSI(empresa, obra, insumoProc, .GetColumn("Comp_itsi"), .GetColumn("Item_itsi"),
                                                                                tipoAplic, .GetColumn("Contrato_itsi"), .GetColumn("Prod_itsi"), usuario, False)
                                    End With
                                    ' Copies the SI row into a DTO because CpSiSaida1 advances
                                    ' afterwards. ValorSIPorcOriginal keeps its own copy of the
                                    ' share for the filter below.
                                    FMesDestino = New MesDestinoDTO() With
                                                  {
                                                  .G1G2_ins = CpSiSaida1.GetColumn("G1G2_ins"),
                                                  .UnidProc_item = CpSiSaida1.GetColumn("UnidProc_item"),
                                                  .Unid_ins = CpSiSaida1.GetColumn("Unid_ins"),
                                                  .ValorSIPorc = CpSiSaida1.GetColumn("ValorSIPorc"),
                                                  .TotalQtdeValorSIMes = CpSiSaida1.GetColumn("TotalQtdeValorSIMes"),
                                                  .PlMes_itsi = CpSiSaida1.GetColumn("PlMes_itsi"),
                                                  .Contrato_itsi = CpSiSaida1.GetColumn("Contrato_itsi"),
                                                  .Prod_itsi = CpSiSaida1.GetColumn("Prod_itsi"),
                                                  .Item_itsi = CpSiSaida1.GetColumn("Item_itsi"),
                                                  .Comp_itsi = CpSiSaida1.GetColumn("Comp_itsi"),
                                                  .InsumoPl_itsi = CpSiSaida1.GetColumn("InsumoPl_itsi"),
                                                  .QtdeValorSI = CpSiSaida1.GetColumn("QtdeValorSI"),
                                                  .ValorSIPorcOriginal = CpSiSaida1.GetColumn("ValorSIPorc")
                                                  }
                                    lMesDestino.Add(FMesDestino)
                                    CpSiSaida1.MoveNext()
                                Loop

                                ' Checks mesDestino before any target-side write. On failure its
                                ' result is returned unchanged.
                                result = UAUAlmox.VerificaProcessoAdContrato(empresa, obra, numeroProc, insumoProc, mesDestino, mesDestino, achou, False)
                                If result.Sucesso = True Then
                                    Dim qtdeOrigem As Decimal = Dec(0)
                                    Dim totPercSaidaNovoMesDestino As Decimal = Dec(0)

                                    For Each FMesDestino In lMesDestino
                                        'Quando for na antecipação (mês atual > mês destino),
                                        'só entra os valores de SI que forem com a referência do mês anterior
                                        If FMesDestino.ValorSIPorcOriginal > 0 And _
                                            IIf(iteracao = 2, FMesDestino.PlMes_itsi > mesDestino, FMesDestino.PlMes_itsi < mesDestino) Then
                                            qtdeConvertidaUnid = Dec(0)
                                            If FMesDestino.G1G2_ins = 1 Then
                                                ' Converts tempQtde2, the amount chosen for this
                                                ' row, rather than the amount already taken from the
                                                ' origin month.
                                                result = UAUAlmox.QtdeConvertida(FMesDestino.UnidProc_item, FMesDestino.Unid_ins, tempQtde2, True, qtdeConvertidaUnid, configProcAntecipacaoCusto.Quantidade, True)

                                                If Not result.Sucesso Then
                                                    Return result
                                                End If
                                            Else
                                                qtdeConvertidaUnid = Dec(tempQtde2)
                                            End If

                                            proporcaoSI = Dec(0)
                                            ' difExistente was set True earlier in this same
                                            ' block, so the share is always replaced by 1 and the
                                            ' whole tempQtde2 goes to the target month.
                                            proporcaoSI = Dec(Dec(FMesDestino.ValorSIPorc) / Dec(FMesDestino.TotalQtdeValorSIMes))
                                            If difExistente Then proporcaoSI = 1

                                            totCustoAntecipadoDestino += tempQtde2 * proporcaoSI
                                            qtdeAplicarMes = Dec(qtdeConvertidaUnid * proporcaoSI)

                                            ' For value items, the last entry receives the
                                            ' remainder, so the entries add up to exactly
                                            ' tempQtde2. With the single entry at share 1, the
                                            ' remainder is 0.
                                            If FMesDestino.G1G2_ins = 2 Then
                                                qtdeOrigem += qtdeAplicarMes
                                                If FMesDestino Is lMesDestino.Last() Then
                                                    totPercSaidaNovoMesDestino = Dec(tempQtde2 - qtdeOrigem)
                                                    qtdeAplicarMes += totPercSaidaNovoMesDestino
                                                End If
                                            End If

                                            ' Target side of the move: pending SI in mesDestino
                                            ' grows by qtdeAplicarMes.
                                            UAUObras.AnteciparSiPend(empresa, obra, FMesDestino.InsumoPl_itsi, FMesDestino.Comp_itsi,
                                                                     FMesDestino.Item_itsi, FMesDestino.Contrato_itsi, FMesDestino.Prod_itsi,
                                                                     "", mesDestino, Dec(qtdeAplicarMes), FMesDestino.G1G2_ins, usuario,
                                                                     False, False, True, 1, 1)

                                            ' Existe counts ItemProcSi rows already in mesDestino.
                                            ' A count of zero is one of the conditions that lets
                                            ' the CompIns updates below add a coefficient or
                                            ' price.
                                            validaDados = " SELECT COUNT(*) as Existe " &
                                                          "FROM ItemProcSI " &
                                                          "WHERE Empresa_itsi = " & empresa & " " &
                                                          "AND Obra_itsi = '" & TextoSql(obra) & "' " &
                                                          "AND NumProc_itsi = " & numeroProc & " " &
                                                          "AND InsumoProc_itsi = '" & TextoSql(insumoProc) & "' " &
                                                          "AND Contrato_itsi = " & FMesDestino.Contrato_itsi & " " &
                                                          "AND Prod_itsi = " & FMesDestino.Prod_itsi & " " &
                                                          "AND Item_itsi = '" & TextoSql(FMesDestino.Item_itsi) & "' " &
                                                          "AND Comp_itsi = '" & TextoSql(FMesDestino.Comp_itsi) & "' " &
                                                          "AND PlMes_itsi = " & FormatarDataBD(mesDestino, False) & " " &
                                                          "AND InsumoPL_itsi = '" & TextoSql(FMesDestino.InsumoPl_itsi) & "'"
                                            FEstoque8.LoadDefaultView(validaDados)

                                            'Se já tiver dados planejado então será atualizado, caso não tenha será implantado
                                            validaDados = "AND Qdade_pls > 0 AND Mes_pls = " & FormatarDataBD(Trim(mesDestino), False)

                                            validaDados = Queries.AplicacaoMaterial.ConsultarServicosPL(empresa, obra, FMesDestino.Item_itsi, FMesDestino.Comp_itsi,
                                                                                                        FMesDestino.Prod_itsi, FMesDestino.Contrato_itsi, "",
                                                                                                        "Mes_pls, Qdade_pls, ProdEq_plt", validaDados, "", "", "", False, "")
                                            FEstoque5.LoadDefaultView(validaDados)
                                            ' Fails when no service has planned quantity in
                                            ' mesDestino. The divisions below by Qdade_pls read
                                            ' the first row found here.
                                            If FEstoque5.RowCount = 0 Then
                                                result.AddMensagem("Não será possivel realizar à aplicação do material abaixo, pois não existe planejamento no mês: " & mesDestino)
                                                result.AddMensagem("Empresa: " & empresa)
                                                result.AddMensagem("Obra: " & obra)
                                                result.AddMensagem("Processo: " & numeroProc)
                                                result.AddMensagem("Insumo: " & insumoProc & " " & descrInsumo)
                                                result.AddMensagem("Custo à antecipar/prorrogar: " & percSaidaNovoMes)
                                                result.AddMensagem("Dados do planejamento sem quantidade planejada.:")
                                                result.AddMensagem("Produto: " & FMesDestino.Prod_itsi)
                                                result.AddMensagem("Contrato: " & FMesDestino.Contrato_itsi)
                                                result.AddMensagem("Item: " & FMesDestino.Item_itsi)
                                                result.AddMensagem("Serviço: " & FMesDestino.Comp_itsi)
                                                result.Sucesso = False
                                                Return result
                                            End If

                                            ' Reads the input's CompIns row for the service in
                                            ' mesDestino. existeInspl records whether it existed
                                            ' before CriarInsumoNoServicoPL runs below.
                                            validaDados = ObrasUtilitarios.UAUObras.ConsultarInsumosPL(ObrasAplicacao.ENUM_TABINSUMOPL.EnumCompIns, empresa,
                                                                                                       obra, FMesDestino.InsumoPl_itsi, mesDestino,
                                                                                                       FMesDestino.Item_itsi, FMesDestino.Comp_itsi,
                                                                                                       FMesDestino.Prod_itsi, FMesDestino.Contrato_itsi,
                                                                                                       "*", "", "", "", False, False, False, False,
                                                                                                       ObrasAplicacao.EnumJoinType.INNER, "",
                                                                                                       False, False, False, False, "", "")

                                            FEstoque9.LoadDefaultView(validaDados)
                                            Dim existeInspl As Boolean = FEstoque9.RowCount <> 0

                                            'Caso o coeficiente seja zero não irá gerar a PL, quantidade sem custo
                                            'Caso não exista utiliza o preço e coeficiente da PL
                                            Dim custo As Decimal = 0
                                            If FEstoque9.RowCount <> 0 Then
                                                custo = CDec(FEstoque9.GetColumn("coef_cins") * FEstoque9.GetColumn("preco_cins"))
                                            End If

                                            ' The planning row is created or adjusted only when
                                            ' the input is missing or its coefficient times price
                                            ' is zero. Otherwise the planning is left as it is.
                                            If FEstoque9.DefaultView.EOF OrElse Not FEstoque9.DefaultView.EOF And custo = 0 Then
                                                Dim qtdePlanejadaMes As Decimal = Dec(FEstoque5.GetColumn("Qdade_pls"))
                                                Dim precoPl As Decimal

                                                UAUObras.CriarInsumoNoServicoPL(empresa, obra, FMesDestino.Contrato_itsi,
                                                                                FMesDestino.Prod_itsi, FMesDestino.Item_itsi,
                                                                                FMesDestino.Comp_itsi, mesDestino, FMesDestino.InsumoPl_itsi,
                                                                                usuario, 1, Nothing, Nothing, False, 0, 0, 1, False, "", False, "", False)
                                                ' Quantity items raise the coefficient by the moved
                                                ' quantity over the planned quantity: 20 over 4 adds
                                                ' 5. The coefficient grows only when there was no
                                                ' ItemProcSi and no CompIns row before. A zero price
                                                ' takes the PL price. Str writes numbers with a
                                                ' period as decimal separator whatever the culture.
                                                If Dbl(FMesDestino.G1G2_ins) = 1 Then
                                                    newQtdeAAplicar = Dec(qtdeAplicarMes) / qtdePlanejadaMes
                                                    validaDados = ObrasUtilitarios.UAUObras.ConsultarInsumosPL(ObrasAplicacao.ENUM_TABINSUMOPL.EnumCompIns, empresa,
                                                                                                               obra, FMesDestino.InsumoPl_itsi, mesDestino,
                                                                                                               FMesDestino.Item_itsi, FMesDestino.Comp_itsi,
                                                                                                               FMesDestino.Prod_itsi, FMesDestino.Contrato_itsi,
                                                                                                               "Preco_cins", "", "", "", False, False, False, False,
                                                                                                               ObrasAplicacao.EnumJoinType.INNER, "",
                                                                                                               False, False, False, False, "", "")

                                                    FEstoque7.LoadDefaultView(validaDados)
                                                    precoPl = 0
                                                    If FEstoque7.RowCount > 0 Then
                                                        precoPl = Dec(FEstoque7.GetColumn("Preco_cins"))
                                                    End If
                                                    If FEstoque8.GetColumn("Existe") = 0 And FEstoque9.RowCount = 0 Then
                                                        validaDados = " SET Coef_cins = Coef_cins + " + Str(newQtdeAAplicar) & " , " &
                                                                        "Preco_cins = CASE WHEN Preco_cins = 0 THEN " & Str(precoPl) & " ELSE " & IIf(existeInspl, "Preco_cins", Str(precoPl)) & " END"
                                                    Else
                                                        validaDados = " SET Preco_cins = CASE WHEN Preco_cins = 0 THEN " & Str(precoPl) & " ELSE " & IIf(existeInspl, "Preco_cins", Str(precoPl)) & " END"
                                                    End If

                                                    validaDados = " UPDATE CompIns" & validaDados & " WHERE Empresa_cins = " & empresa &
                                                                    " AND Obra_cins = '" & TextoSql(obra) & "'" &
                                                                    " AND Comp_cins = '" & TextoSql(FMesDestino.Comp_itsi) & "'" &
                                                                    " AND Item_cins = '" & TextoSql(FMesDestino.Item_itsi) & "'" &
                                                                    " AND Contrato_cins = " & FMesDestino.Contrato_itsi &
                                                                    " AND Prod_cins = " & FMesDestino.Prod_itsi &
                                                                    " AND Ins_cins = '" & TextoSql(FMesDestino.InsumoPl_itsi) & "'" &
                                                                    " AND Mes_cins = " & FormatarDataBD(mesDestino, False)

                                                    FEstoque8.ExecuteSql(validaDados, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                                                Else
                                                    ' Value items spread the moved value over the
                                                    ' planned quantity: 300 over 10 gives 30. For a new
                                                    ' input the price becomes 30 divided by the
                                                    ' coefficient, and a coefficient of 0 is treated and
                                                    ' saved as 1. The right-hand sides of an UPDATE read
                                                    ' pre-update values. Otherwise only a zero
                                                    ' coefficient is set to 1.
                                                    precoPl = Dec(qtdeAplicarMes) / qtdePlanejadaMes
                                                    If FEstoque8.GetColumn("Existe") = 0 And FEstoque9.RowCount = 0 Then
                                                        validaDados = " SET Preco_cins = " & IIf(existeInspl, "Preco_cins", "") & " + (" & Str(precoPl) & " / (CASE WHEN Coef_cins = 0 THEN 1 ELSE Coef_cins END)  " & ")" &
                                                                        " , Coef_cins = CASE WHEN Coef_cins = 0 THEN 1 ELSE Coef_cins END"
                                                    Else
                                                        validaDados = " SET Coef_cins = CASE WHEN Coef_cins = 0 THEN 1 ELSE Coef_cins END"
                                                    End If

                                                    validaDados = " UPDATE CompIns" & validaDados & " WHERE Empresa_cins = " & empresa &
                                                                    " AND Obra_cins = '" & TextoSql(obra) & "'" &
                                                                    " AND Comp_cins = '" & TextoSql(FMesDestino.Comp_itsi) & "'" &
                                                                    " AND Item_cins = '" & TextoSql(FMesDestino.Item_itsi) & "'" &
                                                                    " AND Contrato_cins = " & FMesDestino.Contrato_itsi &
                                                                    " AND Prod_cins = " & FMesDestino.Prod_itsi &
                                                                    " AND Ins_cins = '" & TextoSql(FMesDestino.InsumoPl_itsi) & "'" &
                                                                    " AND Mes_cins = " & FormatarDataBD(mesDestino, False)

                                                    FEstoque8.ExecuteSql(validaDados, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                                                End If
                                            End If
                                            ' Creates the ItemProcSi line in mesDestino, passing a
                                            ' flag that depends on whether the entry is quantity
                                            ' or value. Failure is returned as is.
                                            result = ObrasUtilitarios.UAUObras.CriarItemProcSi(empresa, obra, CInt(Dbl(numeroProc)), insumoProc, FMesDestino.Item_itsi, FMesDestino.Contrato_itsi,
                                                                                               FMesDestino.Prod_itsi, FMesDestino.Comp_itsi, FMesDestino.InsumoPl_itsi,
                                                                                               mesDestino, IIf(FMesDestino.G1G2_ins = 1, 0, 1), 0, FMesDestino.G1G2_ins, usuario,
                                                                                               False, 0, 0, "", True, "", False, True)

                                            If result.Sucesso = False Then
                                                Return result
                                            End If

                                            'Altera o mês da planilha caso a origem seja um mês futuro
                                            'O novo mês será o mês corrente
                                            UAUAlmox.AlterarMesProcVinc(empresa, obra, CLng(Dbl(numeroProc)), insumoProc, FMesDestino.Item_itsi, FMesDestino.Contrato_itsi,
                                                                        FMesDestino.Prod_itsi, FMesDestino.Comp_itsi, FMesDestino.InsumoPl_itsi,
                                                                        FMesDestino.PlMes_itsi, mesDestino)

                                            ' Tot1 is the moved amount. Choose is 1-based on the
                                            ' process-level bytG1G2, so Tot2 is Preco_ItSi for
                                            ' type 1 and Qtde_ItSi for type 2. Only the first row
                                            ' feeds VerificarValorServico.
                                            validaDados = " select " & Str(qtdeAplicarMes) & " as Tot1, " &
                                                            Choose(bytG1G2, "Preco_ItSi", "Qtde_ItSi") & " as Tot2" &
                                                            " from  ItemProcSi " &
                                                            " WHERE Empresa_ItSi = " & empresa &
                                                            "    AND Obra_ItSi = '" & TextoSql(obra) & "'" &
                                                            "    AND InsumoProc_ItSi = '" & TextoSql(insumoProc) & "'" &
                                                            "    AND Item_ItSi = '" & TextoSql(FMesDestino.Item_itsi) & "'" &
                                                            "    AND InsumoPl_ItSi = '" & TextoSql(FMesDestino.InsumoPl_itsi) & "'" &
                                                            "    AND Comp_ItSi = '" & TextoSql(FMesDestino.Comp_itsi) & "'" &
                                                            "    AND PlMes_ItSi = " & FormatarDataBD(mesDestino, False) &
                                                            "    AND Prod_ItSi = " & FMesDestino.Prod_itsi &
                                                            "    AND Contrato_ItSi = " & FMesDestino.Contrato_itsi &
                                                            "    AND NumProc_ItSi = " & numeroProc

                                            CpSiSaida2.LoadDefaultView(validaDados)

                                            'verificar se os valores estão OK
                                            If Not ObrasUtilitarios.UAUObras.VerificarValorServico(empresa, obra, FMesDestino.Item_itsi, FMesDestino.Contrato_itsi, FMesDestino.Prod_itsi, FMesDestino.Comp_itsi, mesDestino,
                                                                                                   CpSiSaida2.GetColumn("Tot1"), CpSiSaida2.GetColumn("Tot2"), 0, 0, "", 0, False) Then
                                                result.Sucesso = False
                                                Return result
                                            End If

                                            ' Approved SI in mesDestino grows by the moved amount
                                            ' through the "+" sign, mirroring the "-" applied to
                                            ' the origin month.
                                            UAUAlmox.AtualizaSIAprovada(empresa, obra, numeroProc, mesDestino, insumoProc, FMesDestino.InsumoPl_itsi, FMesDestino.Comp_itsi, FMesDestino.Prod_itsi, _
                                                                        FMesDestino.Contrato_itsi, Dec(qtdeAplicarMes), FMesDestino.Item_itsi, FMesDestino.G1G2_ins, "+", usuario)

                                            ' The remaining need drops by the amount moved: the
                                            ' shared part plus any value remainder. reaplicada
                                            ' then tells the next pass not to recompute the need
                                            ' from the current month.
                                            Dim qtdeOrigMesAtual As Decimal = (tempQtde2 * proporcaoSI) + totPercSaidaNovoMesDestino

                                            percSaidaNovoMes = percSaidaNovoMes - qtdeOrigMesAtual
                                            reaplicada = True

                                            ObrasUtilitarios.UAUObras.SIPendGerarSI(empresa, obra, "", FMesDestino.Comp_itsi, FMesDestino.Item_itsi,
                                                                                    mesDestino, FMesDestino.Contrato_itsi, FMesDestino.Prod_itsi, usuario, False)
                                            ' Once the need reaches zero, pass 3 is blocked.
                                            ' Otherwise tempQtde2 carries the remainder. Either
                                            ' way Exit For means at most one entry is handled per
                                            ' row.
                                            If percSaidaNovoMes = 0 Then
                                                podeSairSaidaAnterior = False
                                                Exit For
                                            End If
                                            tempQtde2 = Dec(percSaidaNovoMes)
                                            Exit For
                                        End If
                                    Next
                                Else
                                    'sairá do looping
                                    Return result
                                End If
                            End If
                        Loop
                    ElseIf iteracao = 2 Then
                        'desconsidera o percentual de saída no mês corrente  para fazer a análise do percentual de saída no último mês
                        percSaidaNovoMes = tempQtde1
                    ElseIf iteracao = 3 Then
                        ' Pass 3 without enough free cost fails with the remaining need in the
                        ' message. There is no return here: the loop ends after the increment, and
                        ' moves made on earlier rows or passes stay applied.
                        result.AddMensagem("Não será possivel realizar à aplicação do material abaixo, pois não existe custo suficiente para antecipar ou postecipar para o mês " & mesDestino & ".")
                        result.AddMensagem("Empresa: " & empresa)
                        result.AddMensagem("Obra: " & obra)
                        result.AddMensagem("Processo: " & numeroProc)
                        result.AddMensagem("Insumo: " & insumoProc & " " & descrInsumo)
                        result.AddMensagem("Custo requisitado (antecipar/postecipar): " & percSaidaNovoMes)
                        result.Sucesso = False
                    End If
                End If
                iteracao = iteracao + 1
            Loop While iteracao <= 3

            ' Reached after pass 3, or after pass 2 when it covered everything. Returns whichever
            ' result was last assigned.
            Return result
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' For type 1, a zero request fails immediately. For any other type, zero fails only when the
    ''' query returns at least one row. A nonzero request, or an empty result, passes. configProc is
    ''' only used for formatting the message.
    ''' </summary>
    Private Function VerificaAplicacaoZerada(empresa As Integer, obra As String, insumoProc As String, descrInsumo As String, numeroProc As Integer, _
                                            mesDestino As Date, qtdeAAplicar As Double, seApontSI As Boolean, item As String,
                                            produto As Long, contrato As Long, compPl As String, insumoPL As String, _
                                            bytG1G2 As Byte,
                                            ByRef configProc As DTOs.CasaDecimalProcessoDTO, precoItem As Decimal) As ResultadoExecucao
        Try
            Dim FEstoque1 As New FEstoque
            'Teste de aplicação zerada
            If qtdeAAplicar = 0 AndAlso bytG1G2 = 1 Then
                Return ResultadoRetornoAplicacaoZerada(empresa, obra, insumoProc, descrInsumo, bytG1G2, numeroProc, qtdeAAplicar, configProc)
            Else
                FEstoque1.LoadDefaultView(Queries.AplicacaoMaterial.QueryVerificaAplicacaoZerada(empresa, obra, insumoProc,
                            numeroProc, mesDestino, seApontSI, item,
                            produto, contrato, compPl, insumoPL))

                If FEstoque1.RowCount > 0 Then
                    ' Both checks lead to the same failure, so once a row exists, any zero request
                    ' fails whatever TotSaida holds.
                    If FEstoque1.GetColumn("TotSaida") = 0 AndAlso qtdeAAplicar = 0 Then
                        Return ResultadoRetornoAplicacaoZerada(empresa, obra, insumoProc, descrInsumo, bytG1G2, numeroProc, qtdeAAplicar, configProc)
                    End If
                    'Não permite gerar processo com aplicação zerada
                    If qtdeAAplicar = 0 Then
                        Return ResultadoRetornoAplicacaoZerada(empresa, obra, insumoProc, descrInsumo, bytG1G2, numeroProc, qtdeAAplicar, configProc)
                    End If
                End If
            End If

            Return New ResultadoExecucao With {.Sucesso = True}
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the zero-application failure with the request formatted to the process decimals. The
    ''' type label is "1 - Quantidade" for 1 and "2 - Verba" for any other value, including 0 when
    ''' no item row was found.
    ''' </summary>
    Private Function ResultadoRetornoAplicacaoZerada(empresa As Integer, obra As String, insumoProc As String, descrInsumo As String,
                                                    bytG1G2 As Byte, numeroProc As Integer, qtdeAAplicar As Double,
                                                     configProc As DTOs.CasaDecimalProcessoDTO) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        result.AddMensagem("Não será possivel realizar à aplicação do material abaixo, pois a quantidade informada do estoque resulta em uma aplicação zerada: ")
        result.AddMensagem("Empresa: " & empresa)
        result.AddMensagem("Obra: " & obra)
        result.AddMensagem("Processo: " & numeroProc)
        result.AddMensagem(String.Format("Insumo: {0} - {1}", insumoProc, descrInsumo))
        result.AddMensagem("Quantidade à ser aplicada " & UAUObras.FormatarQtdeValor(qtdeAAplicar, configProc.Quantidade))
        result.AddMensagem("SI's do processo tipo: " & IIf(bytG1G2 = 1, "1 - Quantidade", "2 - Verba"))
        result.Sucesso = False
        Return result
    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal: d'agua becomes
    ''' d''agua.
    ''' </summary>
    Private Shared Function TextoSql(valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

End Class
End Namespace
