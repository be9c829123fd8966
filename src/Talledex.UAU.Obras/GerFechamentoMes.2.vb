' Moves order-item and transport rows from their current planning month to a balance month, and
' for group-1 items adds the ordered quantity as a coefficient on the input's composition in that
' month. TransferirItemPedSIAutomatico loads input data into one GerPlanejamento instance and
' reads the existing compositions into a dictionary. It then walks the items, queueing SQL text in
' a single ComandosSQLNoQuery batch and new composition rows in repositories. The new rows are
' saved before the batch runs, and SI generation runs last over a deduplicated list. GetDescricao
' is a lookup helper with a fixed fallback text.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Repositorio

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Returns an empty string for a null or empty key, the stored text when the key exists, and
    ''' the literal "(não encontrado)" otherwise, so callers never get an exception for a missing
    ''' key.
    ''' </summary>
    Private Function GetDescricao(ByVal dic As Dictionary(Of String, String), chave As String) As String
        If String.IsNullOrEmpty(chave) Then Return ""
        If dic.ContainsKey(chave) Then
            Return dic(chave)
        Else
            Return "(não encontrado)"
        End If
    End Function

    ''' <summary>
    ''' Returns a result with Sucesso = True when no SI is generated, or the result of GerarSILista
    ''' otherwise. With an empty listPed the loads are skipped, the query gets an empty key string,
    ''' the loop does nothing and the command batch has nothing queued.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Private Function TransferirItemPedSIAutomatico(listPed As List(Of ItensPedidosFechamento), usuarioLog As String, repServicoAnterior As PlanServ, pedidoTransporte As Boolean) As ResultadoExecucao

        Try

            ' Starts as success, so the method reports success when no item produces SI work.
            Dim result As New ResultadoExecucao With {.Sucesso = True}
            Dim listCompIns As New List(Of CompInsInfo)
            Dim managerGer As New GerPlanejamento
            Dim servicoPlanejamento As New Planejamento.Compins
            Dim novoPlanejamento As New Planejamento
            Dim repCompIns As New repositorio.CompIns
            Dim repInsumoMes As New repositorio.InsumoMes
            Dim comandosSQL As New ComandosSQLNoQuery
            Dim coeficienteCalc As Double
            Dim Preco As Double
            Dim isNovoInsumo As Boolean
            Dim projecao As New ProjecaoSI
            Dim repCompInsInfo As New repositorio.CompIns
            ' Holds the divisor of the coefficient and is reassigned for every group-1 item, so no
            ' value carries over between items.
            Dim qdadeServ As Decimal = 0

            Dim chavePlan As String
            ' Maps a plan key to an object exposing Preco (and Coeficiente); values are Object and
            ' are read late-bound.
            Dim dictCompIns As New Dictionary(Of String, Object)

            'Carrega dados dos insumos
            If listPed.Count > 0 Then
                ' Distinct input codes as strings, so each input is loaded once even when many
                ' items share it.
                Dim listaInsumos As List(Of String) = listPed.Select(Function(x) String.Format("{0}", x.InsumoPl)).Distinct.ToList

                ' The loads use the first item's Empresa and Obra only, so the list is expected to
                ' hold items from a single company and work site.
                managerGer.CarregarInsumoMesPorListaInsumos( _
                                                            listPed.First.Empresa, _
                                                            listPed.First.Obra, _
                                                            listaInsumos)

                managerGer.CarregarInsumosGeralPorListaInsumos(listaInsumos)
                managerGer.CarregarInsumosPorListaInsumos( _
                                                          listPed.First.Empresa, _
                                                          listPed.First.Obra, _
                                                          listaInsumos)
            End If
            ' Builds one comma-separated string of distinct plan keys with the month as
            ' dd/MM/yyyy. For example, two items differing only in ItemPl give two keys joined by
            ' a comma.
            chavePlan = String.Join(",", (listPed.Select(Function(x) String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7:dd/MM/yyyy}", _
                                                                x.Empresa, _
                                                                x.Obra, _
                                                                x.Produto, _
                                                                x.Contrato, _
                                                                x.ItemPl, _
                                                                x.Servico, _
                                                                x.InsumoPl, _
                                                                x.MesPlSaldo)).Distinct))

            repCompInsInfo = managerGer.ConsultarCompInsPorChavePlanejamento(chavePlan, True, True, True, True)

            ' The dictionary is filled once before the loop and extended inside it, so a second
            ' item needing the same new composition reuses the cached price instead of queueing a
            ' second insert.
            dictCompIns = MontarDicionarioCompins(repCompInsInfo)
            For Each item As ItensPedidosFechamento In listPed

                ' Only group-1 items (G1G2 = 1) outside transport mode change the composition;
                ' every other item only moves between months below.
                If Dbl(item.G1G2) = 1 And Not pedidoTransporte Then

                    ' A DBNull composition input means the item has no composition row yet, so one
                    ' is found in the dictionary or created.
                    If IsDBNull(item.InsumoCins) Then

                        isNovoInsumo = True
                        ' The per-item key formats the month as MM/yyyy, unlike the dd/MM/yyyy
                        ' used in the bulk key above.
                        chavePlan = String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}|{7:MM/yyyy}", _
                                                  item.Empresa, _
                                                  item.Obra, _
                                                  item.Produto, _
                                                  item.Contrato, _
                                                  item.ItemPl, _
                                                  item.Servico, _
                                                  item.InsumoPl, _
                                                  item.MesPlSaldo)

                        ' Preco is read late-bound, because the dictionary values are Object.
                        If dictCompIns.ContainsKey(chavePlan) Then

                            Preco = dictCompIns(chavePlan).Preco

                        Else

                            servicoPlanejamento = New Planejamento.Compins
                            servicoPlanejamento = managerGer.MontaInsertCriarInsumoNoServicoPl( _
                                                            item.Empresa, _
                                                            item.Obra, _
                                                            item.Produto, _
                                                            item.Contrato, _
                                                            item.ItemPl, _
                                                            item.Servico, _
                                                            item.InsumoPl, _
                                                            item.MesPlSaldo, usuarioLog)

                            ' The new composition row is only staged in the repository; it is
                            ' written by Save after the loop.
                            repCompIns.AddNew(servicoPlanejamento.Insumo)

                            If servicoPlanejamento.InsumoMes Is Nothing = False Then
                                ' Filters on the company, site, input and month to add the month's
                                ' input row only when it is not already staged, so two new
                                ' compositions sharing an input and month add one row.
                                repInsumoMes.Filter = "Empresa_insm = " & servicoPlanejamento.InsumoMes.Empresa_insm _
                                                     & " AND Obra_insm = '" & servicoPlanejamento.InsumoMes.Obra_insm _
                                                     & "' AND CodIns_insm = '" & servicoPlanejamento.InsumoMes.CodIns_insm _
                                                     & "' AND Mes_insm = '" & servicoPlanejamento.InsumoMes.Mes_insm & "'"
                                If repInsumoMes.RowCount = 0 Then
                                    repInsumoMes.AddNew(servicoPlanejamento.InsumoMes)
                                End If

                                ' Clearing the filter restores the full row set, so RowCount and
                                ' Save afterwards see every staged row.
                                repInsumoMes.Filter = ""

                            End If

                            comandosSQL.AdicionarComando(servicoPlanejamento.StringInsertDescontosInsumo)

                            Preco = servicoPlanejamento.Insumo.Preco_cins
                            ' Caching the new composition lets later items with the same key take
                            ' the first branch and keep one insert per key.
                            dictCompIns.Add(chavePlan, New With {.Coeficiente = servicoPlanejamento.Insumo.Coef_cins,
                                                                .Preco = servicoPlanejamento.Insumo.Preco_cins})
                        End If
                    Else

                        isNovoInsumo = False
                        ' An existing composition keeps the item's own input price.
                        Preco = Convert.ToDouble(item.PrecoIns)

                    End If

                    ' Looks up the previous plan's service row for this item's keys and month; the
                    ' filter is cleared again after the quantity is read.
                    repServicoAnterior.Filter = String.Format("Empresa_pls = {0} AND Obra_pls = '{1}'
                                                  AND Prod_pls = {2} AND Contrato_pls = {3} 
                                                  AND Item_pls = '{4}' AND Serv_pls = '{5}' 
                                                  AND Mes_pls = '{6}'", item.Empresa, item.Obra, item.Produto, item.Contrato, item.ItemPl, item.Servico, Format(item.MesPlSaldo, "dd/MM/yyyy"))

                    ' The previous plan's service quantity, when present and not zero, takes
                    ' precedence over the item's own.
                    If repServicoAnterior.RowCount > 0 AndAlso CDec(repServicoAnterior.Qdade_pls) <> 0 Then

                        qdadeServ = CDec(repServicoAnterior.Qdade_pls)

                    Else

                        ' With no previous service quantity, or a zero one, the item quantity is used,
                        ' and zero becomes 1 to avoid dividing by zero.
                        qdadeServ = CDec(If((item.QtdeServ = 0), 1, item.QtdeServ))

                    End If

                    repServicoAnterior.Filter = ""

                    ' Ordered quantity per unit of service, scaled by ProdEquip. For example,
                    ' QtdePed 10, a service quantity of 4 and ProdEquip 1 give 2.5.
                    coeficienteCalc = (item.QtdePed / qdadeServ) * CDec(item.ProdEquip)

                    managerGer.ValidaCoeficiente(coeficienteCalc, qdadeServ, item.QtdePed, CDec(item.ProdEquip))

                    ' Adds the coefficient to Coef_cins. Preco_cins takes the new price when it is
                    ' still 0; otherwise a new composition also takes the new price, while an
                    ' existing one keeps its stored value. Str writes numbers with a period as
                    ' decimal separator whatever the culture.
                    comandosSQL.AdicionarComando(MontaAtualizacaoValoresCompIns(String.Format(" Coef_cins = Coef_cins + {0} , Preco_cins = CASE WHEN Preco_cins = 0 THEN {1} ELSE {2} END ", Str(coeficienteCalc), Str(Preco), If(isNovoInsumo, Str(Preco), "Preco_cins")), item.Empresa, item.Obra, item.Produto, item.Contrato, item.ItemPl, item.Servico, item.InsumoPl, item.MesPlSaldo))

                End If

                ' These fields are overwritten on each pass, so the projection keeps the company,
                ' site and month of the last item.
                projecao.empresa = item.Empresa
                projecao.obra = item.Obra
                projecao.mes = item.MesPlSaldo
                projecao.listaSIGerar.Add(New SiPendInfo(item.Empresa, item.Obra, item.InsumoPl, item.Servico, item.ItemPl, Nothing, Nothing, item.MesPlSaldo, item.Contrato, item.Produto, Nothing, Nothing, Nothing, Nothing))

                If pedidoTransporte Then

                    ' A destination month other than the default Date means the quantity is added
                    ' to the row already in the balance month and the old-month row is deleted;
                    ' otherwise the row's month is changed in place.
                    If item.MesPlDest <> Nothing Then
                        comandosSQL.AdicionarComando(
                            MontaAtualizacaoValoresTranspSi(" Valor_TransSi =  Valor_TransSi + " & Str(item.QtdePed),
                            item.Empresa, item.Obra, item.NumeroCot,
                            item.InsumoPed, item.CondicaoPg, item.CodigoForn, item.Cap, item.ItemPl, item.Servico, item.Produto, item.Contrato,
                            item.InsumoPl, item.MesPlSaldo))

                        ' The delete targets MesPl, the old month, while the update above targets
                        ' MesPlSaldo, so the two commands touch different rows.
                        comandosSQL.AdicionarComando(
                            MontaDeleteTranspSi(item.Empresa, item.Obra, item.NumeroCot,
                            item.InsumoPed, item.CondicaoPg, item.CodigoForn, item.Cap, item.ItemPl, item.Servico, item.Produto, item.Contrato,
                            item.InsumoPl, item.MesPl))
                    Else

                        comandosSQL.AdicionarComando(
                            MontaAtualizacaoValoresTranspSi(" Mes_TransSi = " & FormatarDataBD(item.MesPlSaldo, False),
                            item.Empresa, item.Obra, item.NumeroCot,
                            item.InsumoPed, item.CondicaoPg, item.CodigoForn, item.Cap, item.ItemPl, item.Servico, item.Produto, item.Contrato,
                            item.InsumoPl, item.MesPl))
                    End If

                Else

                    'Se o mês de destino estiver preenchido indica que o valor deve ser repassado ao mês de destino.
                    'A atualização acima da controllabilidade pode não passar todo o valor para o mês de destino, pois a redução do valor compins pode reduzir no máximo
                    'o equivalente ao mês com valor original, então será necessário repassar o saldo restante de serviço para o próximo mês imediatamente.
                    If item.MesPlDest <> Nothing Then
                        ' Same merge-then-delete pattern as the transport branch, applied to
                        ' qtde_pedsi for the order item.
                        comandosSQL.AdicionarComando(
                            MontaAtualizacaoValoresItemPedSi(" qtde_pedsi =  qtde_pedsi + " & Str(item.QtdePed),
                            item.Empresa, item.Obra, item.ItemPed, item.NumeroPed,
                            item.InsumoPed, item.Produto, item.Contrato, item.ItemPl, item.Servico,
                            item.InsumoPl, item.MesPlSaldo))

                        comandosSQL.AdicionarComando(
                            MontaDeleteItemPedSi(item.Empresa, item.Obra, item.ItemPed, item.NumeroPed,
                            item.InsumoPed, item.Produto, item.Contrato, item.ItemPl, item.Servico,
                            item.InsumoPl, item.MesPl))

                    Else
                        comandosSQL.AdicionarComando(
                          MontaAtualizacaoValoresItemPedSi(" PlMes_pedsi = " & FormatarDataBD(item.MesPlSaldo, False),
                          item.Empresa, item.Obra, item.ItemPed, item.NumeroPed,
                          item.InsumoPed, item.Produto, item.Contrato, item.ItemPl, item.Servico,
                          item.InsumoPl, item.MesPl))
                    End If

                    ' Adiciona comando deleta o pedido na tabela temporária
                    comandosSQL.AdicionarComando(MontarDeleteItemPedSITemp(
                        item.Empresa,
                        item.Obra,
                        item.ItemPl,
                        item.Produto,
                        item.Contrato,
                        item.Servico,
                        item.InsumoPl,
                        item.InsumoPed,
                        item.MesPl,
                        item.NumeroPed,
                        item.ItemPed))

                End If

            Next

            ' The month-input rows are saved before the compositions, and both are saved before
            ' the command batch, so the composition updates queued above find the rows created in
            ' this call.
            If repCompIns.RowCount > 0 Then
                repInsumoMes.Save(False)
                repCompIns.Save(False)
            End If

            ' Every queued update, delete and discount insert runs here in one call, after the
            ' repository saves.
            comandosSQL.ExecutarComandos("ItemPedSiTemp", True, False)

            If projecao.listaSIGerar.Count > 0 Then
                ' Groups by the eight plan keys and keeps only those keys, so items that differ
                ' only in order data yield a single SI request each.
                projecao.listaSIGerar =
                    (From Si In projecao.listaSIGerar
                     Group Si By keys = New _
                        With {Key .Empresa_si = Si.Empresa_si,
                              Key .Obra_si = Si.Obra_si,
                              Key .Prod_si = Si.Prod_si,
                              Key .Contrato_si = Si.Contrato_si,
                              Key .Comp_si = Si.Comp_si,
                              Key .Item_si = Si.Item_si,
                              Key .Ins_si = Si.Ins_si,
                              Key .PlMes_si = Si.PlMes_si} Into Group
                     Select New SiPendInfo With {
                        .Empresa_si = keys.Empresa_si,
                        .Obra_si = keys.Obra_si,
                        .Prod_si = keys.Prod_si,
                        .Contrato_si = keys.Contrato_si,
                        .Comp_si = keys.Comp_si,
                        .Item_si = keys.Item_si,
                        .Ins_si = keys.Ins_si,
                        .PlMes_si = keys.PlMes_si}).ToList

                ' The result of SI generation replaces the initial success result and is returned
                ' as is.
                result = projecao.GerarSILista("ROOT", "R$")

                Return result

            End If

            Return result

        Catch ex As Exception
            ' Rethrows with the original stack trace.
            Throw
        End Try

    End Function


End Class
