' Sorts the entries of a planning difference list into controlled and not-controlled ones and
' collects them in the shared listaDiferencaCompPl. It compares each entry with the class's
' listaOriginalCompPl and listaAlteradaCompPl. DefinirItemServicoControladoDeNaoControlado drives
' the work: it finds a matching altered entry, compares root-item costs through
' ConsultarCustoPlanejamentoPorServicoPlanejamento, and falls back to the IdentificarTipoControle
' methods. Entries are changed in place, so the caller's list also sees the new ControleItemServPL
' and QuantidadeServPL values. The three shared lists are read or appended to directly, so they
' must exist before the call.
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes

Partial Public Class GerAprovacaoPlanejamento

    ''' <summary>
    ''' Sets ControleItemServPL on each differing entry and appends the entry to
    ''' listaDiferencaCompPl. Entries without a matching altered entry are left out.
    ''' </summary>
    Private Sub DefinirItemServicoControladoDeNaoControlado(listDifPlanejamento As List(Of PlanejamentoModelo))
        Try
            Dim infoPl As PlanejamentoModelo
            Dim listPlAltItem As List(Of PlanejamentoModelo)
            Dim listComparaPl As List(Of PlanejamentoModelo)
            Dim listVerificaExistenciaItem As New List(Of PlanejamentoModelo)
            Dim qtdServ As Double
            Dim qtdInsumo As Double
            Dim precInsumo As Double
            Dim insumoPlTratado As String = ""
            Dim custoOriginal As Double
            Dim custoAlterado As Double
            Dim itemSemDiferencaDeCusto As Boolean

            ' Only entries that carry an insumo are classified here. Entries with an empty insumo
            ' are handled by the second loop below.
            For Each infoPl In listDifPlanejamento.Where(Function(x) x.InsumoPl <> "")
                itemSemDiferencaDeCusto = True
                listComparaPl = New List(Of PlanejamentoModelo)
                ' The first original entry for the same service gives the baseline quantities. If
                ' there are several, only index 0 is used.
                listComparaPl.AddRange(listaOriginalCompPl.Where(Function(lc) lc.CompPl = infoPl.CompPl).Select(Function(list) list))
                If listComparaPl.Count > 0 Then
                    qtdServ = listComparaPl(0).QuantidadeServPL
                    qtdInsumo = listComparaPl(0).QtdeInsumoPL
                    precInsumo = listComparaPl(0).PrecoInsumoPL
                Else
                    ' With no original entry for the service, the baseline is zero, so the sums
                    ' below depend only on the altered values.
                    qtdServ = 0
                    qtdInsumo = 0
                    precInsumo = 0
                End If

                ' The flag stays True whenever any of the three sums is zero or less. For example,
                ' an insumo quantity of 0 in both lists keeps it True even if the price changed.
                If (infoPl.QtdeInsumoPL + qtdInsumo > 0) And
                 (infoPl.PrecoInsumoPL + precInsumo > 0) And
                 (infoPl.QuantidadeServPL + qtdServ > 0) Then
                    itemSemDiferencaDeCusto = False
                End If


                listPlAltItem = New List(Of PlanejamentoModelo)
                ' A candidate matches when its ItemPl is a substring of infoPl.ItemPl and
                ' quantity, price and service quantity are equal. The descending order puts "12.3"
                ' ahead of "12", so index 0 is the most specific code.
                listPlAltItem.AddRange(ConsultarItemOuServicoEmListaPlanejamentoItemServicoPorCodRaizItem(infoPl, infoPl.ItemPl, listaAlteradaCompPl, infoPl.CompPl))

                ' Takes the root code before the first dot, so "12.3" gives "12" and a code
                ' without a dot is used whole. The cost lookups and the identification calls use
                ' this root.
                If InStr(infoPl.ItemPl, ".") > 0 Then
                    insumoPlTratado = Mid(infoPl.ItemPl, 1, InStr(infoPl.ItemPl, ".") - 1)
                Else
                    insumoPlTratado = infoPl.ItemPl
                End If

                ' When no altered entry matches, infoPl is not added to listaDiferencaCompPl in
                ' this loop.
                If listPlAltItem.Count > 0 Then
                    If listPlAltItem(0).ControleItemServPL = 0 Then
                        ' Here the return values only decide whether the items variant is called.
                        ' infoPl.ControleItemServPL is not assigned in this branch.
                        If IdentificarTipoControleDosServicosNoPlanejamentoPorInsumo(infoPl, insumoPlTratado, infoPl.CompPl) = 0 Then
                            IdentificarTipoControleDosItensNoPlanejamentoPorInsumo(infoPl, insumoPlTratado)
                        End If

                        ' If there is no cost difference and the service quantity equals the
                        ' baseline, the entry is marked not controlled and QuantidadeServPL is set
                        ' to -1. All three branches apply this last, so it overrides their result.
                        If itemSemDiferencaDeCusto = True Then
                            If infoPl.QuantidadeServPL = qtdServ Then
                                infoPl.ControleItemServPL = 0
                                infoPl.QuantidadeServPL = -1
                            End If
                        End If

                        listaDiferencaCompPl.Add(infoPl)

                    ElseIf listPlAltItem(0).ControleItemServPL = 1 Then
                        ' Compares the root item's cost for the same month and service in both
                        ' lists. Any change, up or down, makes the entry controlled.
                        custoOriginal = ConsultarCustoPlanejamentoPorServicoPlanejamento(insumoPlTratado, infoPl.MesPl, infoPl.CompPl, listaOriginalCompPl)
                        custoAlterado = ConsultarCustoPlanejamentoPorServicoPlanejamento(insumoPlTratado, infoPl.MesPl, infoPl.CompPl, listaAlteradaCompPl)

                        If custoOriginal <> custoAlterado Then
                            infoPl.ControleItemServPL = 1
                        Else
                            infoPl.ControleItemServPL = 0
                        End If

                        If itemSemDiferencaDeCusto = True Then
                            If infoPl.QuantidadeServPL = qtdServ Then
                                infoPl.ControleItemServPL = 0
                                infoPl.QuantidadeServPL = -1
                            End If
                        End If

                        listaDiferencaCompPl.Add(infoPl)
                    Else
                        custoOriginal = ConsultarCustoPlanejamentoPorServicoPlanejamento(insumoPlTratado, infoPl.MesPl, infoPl.CompPl, listaOriginalCompPl)
                        custoAlterado = ConsultarCustoPlanejamentoPorServicoPlanejamento(insumoPlTratado, infoPl.MesPl, infoPl.CompPl, listaAlteradaCompPl)

                        ' For any other control value, only an increase forces control. For
                        ' example, 39.00 rising to 45.00 gives 1, while an equal or lower cost
                        ' defers to the services check and then the items check.
                        If custoAlterado - custoOriginal > 0 Then
                            infoPl.ControleItemServPL = 1
                        Else
                            infoPl.ControleItemServPL = IdentificarTipoControleDosServicosNoPlanejamentoPorInsumo(infoPl, insumoPlTratado, infoPl.CompPl)

                            If infoPl.ControleItemServPL = 0 Then
                                infoPl.ControleItemServPL = IdentificarTipoControleDosItensNoPlanejamentoPorInsumo(infoPl, insumoPlTratado)
                            End If
                        End If

                        If itemSemDiferencaDeCusto = True Then
                            If infoPl.QuantidadeServPL = qtdServ Then
                                infoPl.ControleItemServPL = 0
                                infoPl.QuantidadeServPL = -1
                            End If
                        End If

                        listaDiferencaCompPl.Add(infoPl)
                    End If
                End If
            Next

            ' The second pass covers entries with an empty insumo, skipping the service code "-1".
            listVerificaExistenciaItem.AddRange(listDifPlanejamento.Where(Function(list) list.InsumoPl = "" And list.CompPl <> "-1"))

            For Each infoPl In listVerificaExistenciaItem
                ' An entry is added only if its service is not already in listaDiferencaCompPl.
                ' After the first one is added, later entries for the same service are skipped.
                If listaDiferencaCompPl.Where(Function(list) list.CompPl = infoPl.CompPl).Select(Function(listIns) listIns).Count = 0 Then
                    listComparaPl = New List(Of PlanejamentoModelo)
                    listComparaPl.AddRange(listaOriginalCompPl.Where(Function(list) list.CompPl = infoPl.CompPl).Select(Function(list) list))
                    If listComparaPl.Count > 0 Then
                        ' QtdeServAnterior keeps its current value when the service has no
                        ' original entry.
                        infoPl.QtdeServAnterior = listComparaPl(0).QuantidadeServPL
                    End If

                    listaDiferencaCompPl.Add(infoPl)
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ConsultarCustoPlanejamentoPorItemPlanejamento(codItemRaiz As String, mesPlanejamento As Date, listPlanejamento As List(Of PlanejamentoModelo)) As Double
        Try
            ' Sums insumo quantity × price × service quantity for the root item in the given
            ' month, across all services. The total is passed to MetodosGerais.Round with two
            ' digits and AwayFromZero.
            Return MetodosGerais.Round(listPlanejamento.Where(Function(x) x.CodItemRaizPL = codItemRaiz And x.MesPl = mesPlanejamento).Select(Function(list) list).Sum(Function(x) x.QtdeInsumoPL * x.PrecoInsumoPL * x.QuantidadeServPL), 2, MidpointRounding.AwayFromZero)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarCustoPlanejamentoPorServicoPlanejamento(codItemRaiz As String, mesPlanejamento As String, codServico As String, listPlanejamento As List(Of PlanejamentoModelo)) As Double
        Try
            ' Same sum, narrowed to one service. For example, rows (2, 5.0, 3) and (1, 4.5, 2)
            ' give 30 + 9 = 39.
            Return MetodosGerais.Round(listPlanejamento.Where(Function(x) x.CodItemRaizPL = codItemRaiz And x.MesPl = mesPlanejamento And
                              x.CompPl = codServico).Select(Function(list) list).Sum(Function(x) x.QtdeInsumoPL * x.PrecoInsumoPL * x.QuantidadeServPL), 2, MidpointRounding.AwayFromZero)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarItemOuServicoEmListaPlanejamentoItemServicoPorCodRaizItem(infoPl As PlanejamentoModelo, codItempl As String, listPlanejamento As List(Of PlanejamentoModelo), codServico As String) As List(Of PlanejamentoModelo)
        Try
            ConsultarItemOuServicoEmListaPlanejamentoItemServicoPorCodRaizItem = New List(Of PlanejamentoModelo)
            ' InStr makes this a substring test on the item code. The quantity and price checks
            ' are exact Double equality, so values that differ by any fraction do not match.
            ConsultarItemOuServicoEmListaPlanejamentoItemServicoPorCodRaizItem.AddRange(listPlanejamento.Where(Function(x) InStr(codItempl, x.ItemPl) <> 0 And x.CompPl = codServico And
                                              x.QtdeInsumoPL = infoPl.QtdeInsumoPL And
                                              x.PrecoInsumoPL = infoPl.PrecoInsumoPL And
                                              x.QuantidadeServPL = infoPl.QuantidadeServPL).OrderByDescending(Function(lc) lc.ItemPl).Select(Function(lc) lc))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarServicoEmListaPlanejamentoPorCodRaizItem(infoPl As PlanejamentoModelo, codItempl As String, listPlanejamento As List(Of PlanejamentoModelo)) As List(Of PlanejamentoModelo)
        Try
            ConsultarServicoEmListaPlanejamentoPorCodRaizItem = New List(Of PlanejamentoModelo)
            ' Unlike the item-or-service lookup, this one requires InsumoPl to equal the code
            ' exactly and takes the service from infoPl itself.
            ConsultarServicoEmListaPlanejamentoPorCodRaizItem.AddRange(listPlanejamento.Where(Function(x) x.InsumoPl = codItempl And
                                              x.QtdeInsumoPL = infoPl.QtdeInsumoPL And
                                              x.CompPl = infoPl.CompPl And
                                              x.PrecoInsumoPL = infoPl.PrecoInsumoPL And
                                              x.QuantidadeServPL = infoPl.QuantidadeServPL).OrderByDescending(Function(lc) lc.ItemPl).Select(Function(lc) lc))
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
