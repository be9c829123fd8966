' Moves linked amounts from an approved SI (infoSiAp) or advance to a pending one (infoSiPend)
' across three kinds of records: per-measurement advance rows (AdContSiMed), contract item rows
' (ItensContSi) and contract plan rows (ContratoPl). When the public transfer methods move
' anything, they subtract from the origin record with TipoAtualizacao.subtrairValor. They then
' either add to a matching destination record with somarValor or insert a new one. Transfer
' settings are read from and written back to the shared transfAdMed state, so MedicaoDestino,
' ItemContratoDestino and ValorTransferenciaAdcontSIMedExced must be set before
' TransferirSIAdiantMedicao runs. Measurements touched by advance transfers are collected in
' listaMedicoesVincAoProcAdiant.
Imports Talledex.UAU.DAL

Partial Public Class GerSiAprovada

    ''' <summary>
    ''' Moves measurement-linked advance value from advance NumAdOrigem to NumAdDestino, consuming
    ''' origin rows one by one until the computed remainder is used up. When the origin rows are not
    ''' used (no rows, same advance, or a destination measurement is set), the work goes to the
    ''' four-argument AtualizarAdContSIMed instead. It also lowers
    ''' transfAdMed.ValorTransferenciaAdcontSIMedExced by each amount moved, so later reads see only
    ''' what is still to transfer.
    ''' </summary>
    Public Sub TransferirSIAdiantMedicao(ByVal NumAdOrigem As Integer,
                                         ByVal NumAdDestino As Integer,
                                         ByVal InfoSiPend As Repositorio.SiPendInfo,
                                         ByVal ValorTransf As Double,
                                         ByVal ValorAdContSi As Double,
                                         ByVal usuarioLogado As String,
                                         ByVal Numproc As Integer,
                                         Optional NumAdiantVinc As Integer = 0)

        Try

            Dim AdContSiMed As New Repositorio.AdContSiMed
            Dim GerMedicao As New GerMedicao
            Dim GerContratos As New GerContratos

            Dim cvd As List(Of Repositorio.AdContSiMedInfo)

            ' And (not AndAlso) evaluates every operand, so ExisteAdContSiMed always runs and
            ' loads AdContSiMed for the origin advance even when the other conditions fail. The
            ' branch is taken only for distinct advances with no destination measurement set.
            If ExisteAdContSiMed(NumAdOrigem, AdContSiMed, transfAdMed.MedicaoDestino, 0) And NumAdOrigem <> NumAdDestino And transfAdMed.MedicaoDestino = 0 Then

                Dim ValorAdOrigem As Double
                Dim ValorRestante As Double

                cvd = AdContSiMed.GetToList(Of Repositorio.AdContSiMedInfo)()
                ValorAdOrigem = BuscarValorAdiantamentoMedicao(NumAdOrigem)

                Dim valorAdCont As Double = 0
                ' With no destination contract item, valorAdCont is how far ValorAdContSi exceeds
                ' the origin's measurement value, and ValorTransf is used as given. With a
                ' destination item, the amount comes from transfAdMed instead, and only origin
                ' rows of the origin contract item are eligible.
                If transfAdMed.ItemContratoDestino = 0 Then
                    valorAdCont = ValorAdContSi - ValorAdOrigem
                    ValorRestante = ValorTransf
                Else
                    valorAdCont = 0
                    ValorTransf = transfAdMed.ValorTransferenciaAdcontSIMedExced
                    ValorRestante = ValorTransf
                    cvd = cvd.FindAll(Function(t) t.ItemContrato_AdSiMed = transfAdMed.GetItemContratoOrigem)
                End If

                ' When valorAdCont covers ValorTransf, nothing is moved. Otherwise ValorRestante
                ' is what must come out of measurement rows. For example, ValorAdContSi 200,
                ' ValorAdOrigem 150 and ValorTransf 80 give valorAdCont 50 and ValorRestante 30;
                ' ValorAdContSi 100, ValorAdOrigem 150 and ValorTransf 0 give valorAdCont -50 and
                ' ValorRestante 50.
                If valorAdCont < ValorTransf Then

                    If ValorTransf = 0 Then
                        ValorRestante = ValorAdOrigem - ValorAdContSi
                    ElseIf valorAdCont <= 0 Then
                        ValorRestante = ValorTransf
                    Else
                        ValorRestante = ValorTransf - valorAdCont
                    End If
                    Dim valorAdRestante As Double
                    valorAdRestante = ValorRestante
                    Dim valorAdTransf As Double

                    ' Greedy pass in list order, where each row gives up the smaller of the
                    ' remainder and its own value. With 30 remaining and rows of 20 and 25, the
                    ' first gives 20, the second gives 10, and the loop exits.
                    For Each item In cvd

                        If (transfAdMed.MedicaoDestino <> 0) Then
                            item.CodMed_AdSiMed = transfAdMed.MedicaoDestino
                        End If

                        If valorAdRestante <= item.Valor_AdSiMed Then
                            valorAdTransf = valorAdRestante
                            valorAdRestante = 0
                        Else
                            valorAdTransf = item.Valor_AdSiMed
                            valorAdRestante = valorAdRestante - item.Valor_AdSiMed
                        End If

                        ' The origin row is reduced before the destination is touched, keyed by
                        ' the row's own fields. The later edits to item's ItemContrato and InsMed
                        ' therefore only shape the inserted destination row.
                        AtualizarAdContSiMed(item.Empresa_AdSiMed, item.Obra_AdSiMed, item.Valor_AdSiMed, item.InsMed__AdSiMed, item.Contrato_AdSiMed, item.CodMed_AdSiMed, item.Prod_AdSiMed, item.ContratoPl_AdSiMed, item.ItemPl_AdSiMed, item.ItemContrato_AdSiMed, item.Comp_AdSiMed, item.InsumoPl_AdSiMed, item.NumAdContSi_AdSiMed, item.NumAdiantVinc_AdSiMed, valorAdTransf, TipoAtualizacao.subtrairValor)

                        Dim AdContSiMed_M As New Repositorio.AdContSiMed
                        ' The destination lookup matches the same measurement and the row's own
                        ' NumAdiantVinc. A match gets the amount added; otherwise a new row is
                        ' inserted below.
                        If (ExisteAdContSiMed(NumAdDestino, AdContSiMed_M, item.CodMed_AdSiMed, item.NumAdiantVinc_AdSiMed)) Then
                            AtualizarAdContSiMed(AdContSiMed_M.Empresa_AdSiMed, AdContSiMed_M.Obra_AdSiMed, AdContSiMed_M.Valor_AdSiMed, AdContSiMed_M.InsMed__AdSiMed, AdContSiMed_M.Contrato_AdSiMed, AdContSiMed_M.CodMed_AdSiMed, AdContSiMed_M.Prod_AdSiMed, AdContSiMed_M.ContratoPl_AdSiMed, AdContSiMed_M.ItemPl_AdSiMed, AdContSiMed_M.ItemContrato_AdSiMed, AdContSiMed_M.Comp_AdSiMed, AdContSiMed_M.InsumoPl_AdSiMed, AdContSiMed_M.NumAdContSi_AdSiMed, AdContSiMed_M.NumAdiantVinc_AdSiMed, valorAdTransf, TipoAtualizacao.somarValor)
                        Else
                            ' Moving to another contract item needs that item's measurement input,
                            ' looked up by company, contract, measurement and new item.
                            If (transfAdMed.ItemContratoDestino <> 0) Then
                                item.ItemContrato_AdSiMed = transfAdMed.ItemContratoDestino
                                item.InsMed__AdSiMed = GerMedicao.ConsultarItensMedicaoPorItemCont(InfoSiPend.Empresa_si, item.Contrato_AdSiMed, item.CodMed_AdSiMed, item.ItemContrato_AdSiMed).Ins_Item
                            End If
                            Dim numAdiantVincDestino = item.NumAdiantVinc_AdSiMed

                            ' NumAdiantVinc replaces the row's link only when a VincAdiantMedicao
                            ' record exists for that contract, measurement and advance; otherwise
                            ' the origin row's link is kept.
                            If NumAdiantVinc > 0 Then
                                Dim vincAdiantMedicao As Repositorio.VincAdiantMedicao = GerContratos.ConsultarVincAdiantMedicaoPorChave(item.Empresa_AdSiMed, item.Contrato_AdSiMed, NumAdiantVinc, item.CodMed_AdSiMed)
                                If vincAdiantMedicao.RowCount > 0 Then
                                    numAdiantVincDestino = NumAdiantVinc
                                End If
                            End If

                            ' The new row takes its planning keys (company, work, product, plan
                            ' contract, plan item, composition, input) from the pending SI, but
                            ' its contract, measurement and contract item from the origin row.
                            InserirAdContSiMed(InfoSiPend.Empresa_si, InfoSiPend.Obra_si, valorAdTransf, item.InsMed__AdSiMed, item.Contrato_AdSiMed, item.CodMed_AdSiMed, InfoSiPend.Prod_si, InfoSiPend.Contrato_si, InfoSiPend.Item_si, item.ItemContrato_AdSiMed, InfoSiPend.Comp_si, InfoSiPend.Ins_si, NumAdDestino, numAdiantVincDestino, usuarioLogado)
                        End If

                        ' Runs after every processed row, once that row's origin value has been
                        ' reduced.
                        ExcluirAdContSiMedZero(item.Empresa_AdSiMed, item.Obra_AdSiMed, Numproc, item.Contrato_AdSiMed)
                        ' Keeps the shared excess amount in step with what has actually moved, for
                        ' AtualizarAdContSIMed and any later reader.
                        transfAdMed.ValorTransferenciaAdcontSIMedExced -= valorAdTransf

                        ' Ends as soon as the remainder is consumed; if the rows run out first,
                        ' the leftover is not moved.
                        If valorAdRestante <= 0 Then
                            Exit For
                        End If
                    Next

                    ' Groups every row of cvd, including rows after an early exit, into one entry
                    ' per company, contract and measurement. Only those keys are copied into
                    ' MedicaoVincAoProcAdiant.
                    AddlistaMedicoesVincAoProcAdiant(cvd.GroupBy(Function(a) New With {Key .Empresa = a.Empresa_AdSiMed, Key .contrato = a.Contrato_AdSiMed, Key .medicao = a.CodMed_AdSiMed},
                                    Function(a, b) New With {
                                     .Empresa = a.Empresa,
                                     .contrato = a.contrato,
                                     .medicao = a.medicao,
                                     .Group = b}) _
                                    .Select(Function(e) New Talledex.UAU.Comp.GerSiAprovada.MedicaoVincAoProcAdiant With {.Empresa = e.Empresa, .Contrato = e.contrato, .Medicao = e.medicao}).ToList)

                End If
            Else
                ' Resolves to the private four-parameter overload below, since VB names are
                ' case-insensitive and the argument count differs from the sixteen-argument calls
                ' above. That overload does nothing when transfAdMed.MedicaoDestino is 0.
                AtualizarAdContSIMed(InfoSiPend, NumAdDestino, transfAdMed.MedicaoDestino, usuarioLogado)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Appends each measurement key not already in listaMedicoesVincAoProcAdiant, using one linear
    ''' search per item. Because each add happens before the next check, duplicates inside the input
    ''' list are dropped too.
    ''' </summary>
    Private Sub AddlistaMedicoesVincAoProcAdiant(listaMedicoes As List(Of MedicaoVincAoProcAdiant))

        Try

            For Each item As MedicaoVincAoProcAdiant In listaMedicoes
                If (listaMedicoesVincAoProcAdiant.FindIndex(Function(a) a.Empresa = item.Empresa AndAlso
                                                            a.Contrato = item.Contrato AndAlso
                                                            a.Medicao = item.Medicao) = -1) Then

                    listaMedicoesVincAoProcAdiant.Add(item)

                End If
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Credits the destination advance directly for a chosen destination measurement, without
    ''' drawing from any origin measurement rows.
    ''' </summary>
    Private Sub AtualizarAdContSIMed(ByVal InfoSiPend As Repositorio.SiPendInfo,
                                     ByVal IDadContSIDestino As Integer,
                                     ByVal medicao As Integer,
                                     ByVal usuarioLogado As String)

        Dim GerMedicao As New GerMedicao

        Try

            If transfAdMed.MedicaoDestino <> 0 Then

                Dim insMeidicao As String
                Dim adContSi_M As New Repositorio.AdContSiMed
                Dim valorTransf As Double

                ' Transfers between items of the same contract use ValorAtualizacaoAdContSIMed;
                ' every other type uses the remaining excess amount.
                Select Case transfAdMed.TipoTransferencia
                    Case TransfAdiantMedicao.tipoTransf.EntreItensDoContrato
                        valorTransf = transfAdMed.ValorAtualizacaoAdContSIMed
                    Case Else
                        valorTransf = transfAdMed.ValorTransferenciaAdcontSIMedExced
                End Select

                ' The destination row is matched on advance, measurement and link 0. If it is
                ' missing, a row is inserted for the origin contract under the destination
                ' contract item, linked to transfAdMed.NumeroAdiantamento.
                If ExisteAdContSiMed(IDadContSIDestino, adContSi_M, medicao, 0) Then
                    AtualizarAdContSiMed(adContSi_M.Empresa_AdSiMed,
                                                    adContSi_M.Obra_AdSiMed,
                                                    adContSi_M.Valor_AdSiMed,
                                                    adContSi_M.InsMed__AdSiMed,
                                                    adContSi_M.Contrato_AdSiMed,
                                                    adContSi_M.CodMed_AdSiMed,
                                                    adContSi_M.Prod_AdSiMed,
                                                    adContSi_M.ContratoPl_AdSiMed,
                                                    adContSi_M.ItemPl_AdSiMed,
                                                    adContSi_M.ItemContrato_AdSiMed,
                                                    adContSi_M.Comp_AdSiMed,
                                                    adContSi_M.InsumoPl_AdSiMed,
                                                    adContSi_M.NumAdContSi_AdSiMed,
                                                    adContSi_M.NumAdiantVinc_AdSiMed,
                                                    valorTransf,
                                                    TipoAtualizacao.somarValor)
                Else
                    insMeidicao = GerMedicao.ConsultarItensMedicaoPorItemCont(InfoSiPend.Empresa_si, transfAdMed.GetContratoOrigem, medicao, transfAdMed.ItemContratoDestino).Ins_Item
                    InserirAdContSiMed(InfoSiPend.Empresa_si,
                                                    InfoSiPend.Obra_si,
                                                    valorTransf,
                                                    insMeidicao,
                                                    transfAdMed.GetContratoOrigem,
                                                    medicao,
                                                    InfoSiPend.Prod_si,
                                                    InfoSiPend.Contrato_si,
                                                    InfoSiPend.Item_si,
                                                    transfAdMed.ItemContratoDestino,
                                                    InfoSiPend.Comp_si,
                                                    InfoSiPend.Ins_si,
                                                    IDadContSIDestino,
                                                    transfAdMed.NumeroAdiantamento,
                                                    usuarioLogado)
                End If

                ' Appended directly, without the duplicate check that
                ' AddlistaMedicoesVincAoProcAdiant applies.
                listaMedicoesVincAoProcAdiant.Add(New MedicaoVincAoProcAdiant() With {.Empresa = InfoSiPend.Empresa_si, .Contrato = transfAdMed.GetContratoOrigem, .Medicao = medicao})

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Moves ValorATransferir of contract-item value from the approved SI's ItensContSi rows to the
    ''' pending SI's rows for the same contract item, working through items from the largest total
    ''' down.
    ''' </summary>
    Public Sub TransferirItensContSi(ByVal infoSiAp As Repositorio.ItemProcSIInfo,
                                     ByVal infoSiPend As Repositorio.SiPendInfo,
                                     ByVal NumContrato As Integer,
                                     ByVal ValorATransferir As Double,
                                     Optional ByVal ItemCont_adsi As Integer = 0,
                                     Optional ByVal valorSi As Double = 0)

        Try

            Dim itensContSi As New Repositorio.ItensContSi
            ' Filters on the approved SI's keys and NumContrato; Load("AND") combines every set
            ' Where value.
            itensContSi.Where.Empresa_ItSi.Value = infoSiAp.Empresa_itsi
            itensContSi.Where.Obra_ItSi.Value = infoSiAp.Obra_itsi
            itensContSi.Where.Contrato_ItSi.Value = NumContrato
            itensContSi.Where.Produto_ItSi.Value = infoSiAp.Prod_itsi
            itensContSi.Where.ContratoPl_ItSi.Value = infoSiAp.Contrato_itsi
            itensContSi.Where.Serv_ItSi.Value = infoSiAp.Comp_itsi
            itensContSi.Where.Ins_ItSi.Value = infoSiAp.InsumoPL_itsi
            itensContSi.Where.Produto_ItSi.Value = infoSiAp.Prod_itsi
            itensContSi.Where.ItemPl_ItSi.Value = infoSiAp.Item_itsi
            ' Narrows the query to one contract item only when one is given; 0 means all items of
            ' the contract.
            If ItemCont_adsi > 0 Then
                itensContSi.Where.Item_ItSi.Value = ItemCont_adsi
            End If

            ' Descending order puts the largest Total_ItSi first, which sets ValorMed when no item
            ' is given.
            itensContSi.Query.AddOrderBy("Total_ItSi", WhereParameter.Dir.DESC)

            itensContSi.Query.Load("AND")

            If itensContSi.DefaultView.EOF Then Exit Sub

            Dim valorAT As Double
            Dim ValorMed As Double
            ' ValorMed is the per-row cap and stays fixed for the whole loop: valorSi for a single
            ' item, otherwise the first (largest) row's total.
            If ItemCont_adsi > 0 Then
                ValorMed = valorSi
            Else
                ValorMed = itensContSi.DefaultView.Fields.Item("Total_ItSi").Value
            End If

            While Not (itensContSi.DefaultView.EOF)

                ' For example, 150 to transfer with ValorMed 100 moves 100 on the first row and
                ' carries 50. The second row then takes all 50, and the loop stops.
                If ValorATransferir <= ValorMed Then
                    valorAT = 0
                Else
                    valorAT = ValorATransferir - ValorMed
                    ValorATransferir = ValorMed
                End If

                ' The approved SI row is reduced first. The same amount then goes to the pending
                ' SI row for the same contract item, which is inserted if it does not exist yet.
                AtualizarItensContSi(infoSiAp.Empresa_itsi, _
                                 infoSiAp.Obra_itsi, _
                                 NumContrato, _
                                 infoSiAp.Contrato_itsi, _
                                 infoSiAp.Prod_itsi, _
                                 infoSiAp.Item_itsi, _
                                 infoSiAp.Comp_itsi, _
                                 infoSiAp.InsumoPL_itsi, _
                                 itensContSi.DefaultView.Fields.Item("Item_ItSi").Value, _
                                 ValorATransferir, TipoAtualizacao.subtrairValor)

                If Not ExisteItensContSi(infoSiPend.Empresa_si, _
                      infoSiPend.Obra_si, _
                      NumContrato, _
                      infoSiPend.Contrato_si, _
                      infoSiPend.Prod_si, _
                      infoSiPend.Item_si, _
                      infoSiPend.Comp_si, _
                      infoSiPend.Ins_si, itensContSi.DefaultView.Fields.Item("Item_ItSi").Value) Then
                    InserirItensContSi(infoSiPend.Empresa_si, _
                      infoSiPend.Obra_si, _
                      NumContrato, _
                      infoSiPend.Contrato_si, _
                      infoSiPend.Prod_si, _
                      infoSiPend.Item_si, _
                      infoSiPend.Comp_si, _
                      infoSiPend.Ins_si, itensContSi.DefaultView.Fields.Item("Item_ItSi").Value, _
                      ValorATransferir)
                Else
                    AtualizarItensContSi(infoSiPend.Empresa_si, _
                     infoSiPend.Obra_si, _
                     NumContrato, _
                     infoSiPend.Contrato_si, _
                     infoSiPend.Prod_si, _
                     infoSiPend.Item_si, _
                     infoSiPend.Comp_si, _
                     infoSiPend.Ins_si, itensContSi.DefaultView.Fields.Item("Item_ItSi").Value, _
                     ValorATransferir, TipoAtualizacao.somarValor)
                End If

                ' If the rows run out while a carry is still pending, the loop ends at EOF and
                ' that carry is not transferred.
                If valorAT <= 0 Then
                    Exit While
                Else
                    ValorATransferir = valorAT
                    itensContSi.MoveNext()
                End If

            End While

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Moves linked contract-plan value for NumContrato from the approved SI's ContratoPl row to
    ''' the pending SI's row, capped at the origin's ValorVinc_ContPl.
    ''' </summary>
    Public Sub TransferirContratoPL(ByVal InfoSiAp As Repositorio.ItemProcSIInfo, _
                                    ByVal InfoSiPend As Repositorio.SiPendInfo, _
                                    ByVal ValorATransferir As Double, _
                                    ByVal NumContrato As Integer)

        Try

            Dim ContratoPl As New Repositorio.ContratoPl
            ContratoPl.Where.Empresa_ContPl.Value = InfoSiAp.Empresa_itsi
            ContratoPl.Where.Obra_ContPl.Value = InfoSiAp.Obra_itsi
            ContratoPl.Where.CodCont_ContPl.Value = NumContrato
            ContratoPl.Where.Produto_ContPl.Value = InfoSiAp.Prod_itsi
            ContratoPl.Where.Contrato_ContPl.Value = InfoSiAp.Contrato_itsi
            ContratoPl.Where.Serv_ContPl.Value = InfoSiAp.Comp_itsi
            ContratoPl.Where.Ins_ContPl.Value = InfoSiAp.InsumoPL_itsi
            ContratoPl.Where.Item_ContPl.Value = InfoSiAp.Item_itsi
            ContratoPl.Query.Load("AND")

            ' With no origin row, nothing is moved.
            If Not ContratoPl.DefaultView.EOF Then

                ' For example, 500 requested against a ValorVinc_ContPl of 300 moves 300.
                If ValorATransferir > ContratoPl.DefaultView.Fields.Item("ValorVinc_ContPl").Value Then
                    ValorATransferir = ContratoPl.DefaultView.Fields.Item("ValorVinc_ContPl").Value
                End If

                ' When origin and destination SI are the same, only the cap is applied and no
                ' record changes.
                If Not SIOrigemIgualSIDestino(InfoSiAp, InfoSiPend) Then
                    ' The last argument is True whenever transfAdMed has an origin contract item
                    ' set; the same flag goes to the destination update.
                    AtualizarContratoPL(InfoSiAp.Empresa_itsi, _
                             InfoSiAp.Obra_itsi, _
                             NumContrato, _
                             InfoSiAp.Contrato_itsi, _
                             InfoSiAp.Prod_itsi, _
                             InfoSiAp.Item_itsi, _
                             InfoSiAp.Comp_itsi, _
                             InfoSiAp.InsumoPL_itsi, _
                             ValorATransferir, TipoAtualizacao.subtrairValor, (transfAdMed.GetItemContratoOrigem <> 0))

                    ' The destination row is inserted with the capped amount if it is missing;
                    ' otherwise it is increased by that amount.
                    If Not ExisteContratoPL(InfoSiPend.Empresa_si, _
                              InfoSiPend.Obra_si, _
                              NumContrato, _
                              InfoSiPend.Contrato_si, _
                              InfoSiPend.Prod_si, _
                              InfoSiPend.Item_si, _
                              InfoSiPend.Comp_si, _
                              InfoSiPend.Ins_si) Then
                        InserirContratoPL(InfoSiPend.Empresa_si, _
                              InfoSiPend.Obra_si, _
                              NumContrato, _
                              InfoSiPend.Contrato_si, _
                              InfoSiPend.Prod_si, _
                              InfoSiPend.Item_si, _
                              InfoSiPend.Comp_si, _
                              InfoSiPend.Ins_si, _
                              ValorATransferir)
                    Else
                        AtualizarContratoPL(InfoSiPend.Empresa_si, _
                                InfoSiPend.Obra_si, _
                                NumContrato, _
                                InfoSiPend.Contrato_si, _
                                InfoSiPend.Prod_si, _
                                InfoSiPend.Item_si, _
                                InfoSiPend.Comp_si, _
                                InfoSiPend.Ins_si, _
                                ValorATransferir, TipoAtualizacao.somarValor, (transfAdMed.GetItemContratoOrigem <> 0))
                    End If

                End If

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
