' Moves pending SI amounts between planning months when payment process items are approved or
' changed. The two AtualizarSiPend overloads read an item's pending SIs and work out how much of a
' changed value still has to be placed. Each portion goes either to AnteciparSiPend, which shifts
' coefficient or price in CompIns from the origin month to the item's month and then regenerates
' or deletes the SI projection, or to ApropriarSiPendGeral, which splits a new process item off
' the pending SI; AtualizarObjetoSiProcesso merges those new items back into the process.
' DistribuirAcrescimoItemProcesso sets each item's surcharge and records per-key totals in the
' class-level list _valorDeAjusteSis, and the single-item AtualizarSiPend uses a recorded total
' instead of the value it is given. The class-level running total _ValorAcumuladoAntecipado is
' kept across calls and is cleared only when the last pending SI of a list is anticipated.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Partial Public Class GerSiAprov

#Region " Variáveis Membros "

#End Region

#Region "Métodos Publicos"

    ''' <summary>
    ''' Antecipa as Sis pendentes de outros meses para o processo e lote que está se inicializando para o mês atual
    ''' </summary>
    ''' <param name="Item"></param>
    ''' <param name="ValorAlterado"></param>
    ''' <returns>ResultadoExecucao</returns>
    ''' <remarks></remarks>
    Public Function AtualizarSiPend(Item As ItemProcSIInfo, ValorAlterado As Double) As ResultadoExecucao
        Dim ger1 As New GerSi
        Dim resultado As New ResultadoExecucao()

        Dim sbMsgLog = New StringBuilder()
        Dim valorDoEventoSI As Double = 0D
        Dim valorPos As Double = 0D
        Dim ValorAtualizar = 0.0
        Dim siAplicar As Double

        Dim ger2 As New GerPlanejamento
        Dim ger3 As New GerObras

        Dim tipoUtilFin_Obr As Byte
        Dim listaSiPend As New List(Of SiPendInfo)
        Dim indexSiPend As Integer = -1

        Try
            ' The building's TipoUtilFin_Obr drives two things: the last query argument is True
            ' only when it is 1, and the month filter in the loop below accepts later-month SIs
            ' for type 2 but only same-date SIs for type 1.
            tipoUtilFin_Obr = CType(ger3.ConsultarObraChave(Item.Empresa_itsi, Item.Obra_itsi), Repositorio.Obras).TipoUtilFin_Obr

            listaSiPend = ger1.ConsultarSiPendentes(Item.Empresa_itsi,
                                                       Item.Obra_itsi,
                                                       Item.Contrato_itsi,
                                                       Item.Prod_itsi,
                                                       Item.Item_itsi,
                                                       Item.PLMes_itsi,
                                                       Item.Comp_itsi,
                                                       Item.InsumoPL_itsi,
                                                       False,
                                                       If(tipoUtilFin_Obr = 1, True, False)).GetToList(Of SiPendInfo)

            ' With no pending SI there is nothing to anticipate, so a multi-line explanation is
            ' returned; Sucesso is not set on this path, unlike the normal path below.
            If listaSiPend.Count = 0 Then
                sbMsgLog.AppendFormat("Insumo Geral: {0} {1}", Item.InsumoProc_itsi, Environment.NewLine)
                sbMsgLog.AppendFormat("Insumo a vincular: {0} / Serviço: {1} / Contrato: {2} / Produto: {3} / Item: {4} / Mês PL: {5}{6}", Item.InsumoPL_itsi, Item.Comp_itsi, Item.Contrato_itsi, Item.Prod_itsi, Item.Item_itsi, Item.PLMes_itsi.ToString("dd/MM/yyyy"), Environment.NewLine)
                sbMsgLog.AppendFormat("Não é possível vincular a este Insumo, ele não possui SI gerada! {0}", Environment.NewLine)
                sbMsgLog.AppendFormat("Gere SI para poder vincular. {0}", Environment.NewLine)
                resultado.Mensagem = sbMsgLog.ToString()
                Return resultado
            End If

            ' Looks up the adjustment that DistribuirAcrescimoItemProcesso recorded for the same
            ' item, product, service, month, contract and planning input; -1 means none was
            ' recorded.
            Dim contador = _valorDeAjusteSis.FindIndex(Function(x) x.Item = Item.Item_itsi AndAlso x.Produto = Item.Prod_itsi AndAlso x.Servico = Item.Comp_itsi AndAlso x.Mes = Item.PLMes_itsi AndAlso x.Contrato = Item.Contrato_itsi AndAlso x.Insumo = Item.InsumoPL_itsi)
            ' Only company, building and input are matched, so this picks the first pending SI of
            ' that input, whatever its month.
            indexSiPend = listaSiPend.FindIndex(Function(x) x.Empresa_si = Item.Empresa_itsi AndAlso
                                                            x.Obra_si = Item.Obra_itsi AndAlso
                                                            x.Ins_si = Item.InsumoPL_itsi)

            ' A recorded adjustment takes precedence over the ValorAlterado argument.
            valorPos = If(contador = -1, ValorAlterado, _valorDeAjusteSis(contador).Valor)
            ValorAtualizar = valorPos
            If indexSiPend > -1 Then
                ' caso valor mane como maior do que o que tem na si pendete, atualiza para 0, ou seja não apropria nada e mantém o ajuste, caso menor atualiza pela diferença
                valorDoEventoSI = If(indexSiPend = -1, 0, listaSiPend(indexSiPend).Qdade_si * listaSiPend(indexSiPend).Preco_si)
                ' The matching SI's event value (quantity times price) decides what is left to
                ' anticipate: a larger event leaves nothing, an SI from another month leaves the
                ' whole value, and a same-month event that is not larger is taken off, rounded to
                ' cents. Example: valorPos 300 with a same-month event of 2 × 100 leaves 100; with
                ' an event of 350 it leaves 0.
                If valorDoEventoSI > valorPos Then
                    ValorAtualizar = 0
                ElseIf valorPos < valorDoEventoSI Or listaSiPend(indexSiPend).PlMes_si <> Item.PLMes_itsi Then
                    ValorAtualizar = valorPos
                Else
                    ValorAtualizar = valorPos - Math.Round(valorDoEventoSI, 2)
                End If
            End If

            ' Success is set before the loop, and the results returned by AnteciparSiPend below
            ' are not inspected.
            resultado.Sucesso = True

            ' i counts every list element, skipped ones included, so i = listaSiPend.Count
            ' identifies the last element.
            Dim i = 0
            For Each siPend In listaSiPend
                i += 1

                ' Stops as soon as the whole amount has been placed.
                If ValorAtualizar <= 0 Then Exit For

                ' Only pending SIs whose input is classified as Insumo are anticipated; all others
                ' are passed over.
                If CType(ger2.ConsultarInsumosPorChave(siPend.Empresa_si,
                                                       siPend.Obra_si,
                                                       siPend.Ins_si),
                         Insumos).G1G2_ins = ListaG1G2.Insumo Then

                    ' Type 2 accepts only pending SIs from a month after the item's month, and
                    ' type 1 accepts only the same date, compared as formatted text. Any other
                    ' type skips every entry.
                    If Not ((tipoUtilFin_Obr = 2 And siPend.PlMes_si.Date > Item.PLMes_itsi.Date) Or (tipoUtilFin_Obr = 1 And siPend.PlMes_si.ToString("MM/dd/yyyy") <> Item.PLMes_itsi.ToString("MM/dd/yyyy"))) Then Continue For

                    valorDoEventoSI = siPend.Qdade_si * siPend.Preco_si

                    ' When the event covers what remains, the whole remainder is applied and the
                    ' loop ends on its next pass.
                    If valorDoEventoSI >= ValorAtualizar Then
                        siAplicar = ValorAtualizar
                        ValorAtualizar = 0
                    Else
                        ' Here the amount applied is the event itself, rounded to cents, and it is
                        ' taken off what remains. Example: 500 left and an event of 120.456 give
                        ' 120.46 applied and 379.54 remaining.
                        ValorAtualizar -= Math.Round(valorDoEventoSI, 2)
                        siAplicar = Math.Round(valorDoEventoSI, 2)
                    End If

                    If siAplicar > 0 Then
                        ' The total grows across calls. Only on the last list element is it handed
                        ' over and reset; before that acumuladoParaAplicar stays zero, so
                        ' AnteciparSiPend uses siAplicar for the origin month.
                        _ValorAcumuladoAntecipado += siAplicar

                        Dim acumuladoParaAplicar As Double
                        If i = listaSiPend.Count Then
                            acumuladoParaAplicar = _ValorAcumuladoAntecipado

                            _ValorAcumuladoAntecipado = 0
                        End If

                        ' Inicio 0 and Final 1 make one call lower the origin month and raise the
                        ' item's month. For type 2 antecAplicacaoMaterial is True, which skips SI
                        ' regeneration.
                        AnteciparSiPend(Item, siAplicar, siPend.PlMes_si, ListaG1G2.Insumo, True, True, 0, 1, tipoUtilFin_Obr = 2,
                                            acumuladoParaAplicar, False)

                    ElseIf siPend.PlMes_si = Item.PLMes_itsi And ValorAtualizar >= valorPos Then
                        'Saimos daqui com o valor de ValorAtualizar zero, pois o evento já foi gerado pelo mês de apropriação aberto (ou próximo) 
                        'realizando o cancelamento do Antecipado da SI pendente de forma automática. Deve ser cacelado também a SI Aprovada
                        'gerada para o mês do antecipado para qual foi transportado o processo.
                        '____________________________________________________________________________________________________________________________

                        ValorAtualizar = 0
                    End If
                End If
            Next

            Return resultado
        Catch ex As Exception
            ' Rethrows and keeps the original stack trace.
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Antecipa as Sis pendentes de outros meses para o processo e lote que está se inicializando para o mês atual
    ''' </summary>
    ''' <param name="itens"></param>
    ''' <returns>ResultadoExecucao</returns>
    ''' <remarks></remarks>
    Public Function AtualizarSiPend(itens As ItensProcessoPagamento) As ResultadoExecucao
        Dim ger1 As New GerSi
        Dim infoSiPend As New SiPend
        Dim resultado As New ResultadoExecucao()

        Dim valorPos As Double = 0D
        Dim ValorAtualizar = 0.0
        Dim valorDiferenca As Double = 0D
        Dim siDiferencaAplicada As Double

        Dim infoInsumos As New InsumosInfo
        Dim ger2 As New GerPlanejamento

        Dim ItensNovos As New List(Of ItemProcSIInfo)
        Dim infoItemProcSi As New ItemProcSI
        Dim dadosSiPend As New SiPendInfo


        Try
            ' Each item is handled on its own, while ItensNovos collects the split items of all of
            ' them for a single merge after the loop.
            For Each item In itens.ListaItemProcSi

                With item
                    infoInsumos = CType(ger2.ConsultarInsumosPorChave(.Empresa_itsi,
                                                                      .Obra_itsi,
                                                                      .InsumoPL_itsi),
                                        Insumos).GetInfoData
                End With
                infoItemProcSi = New ItemProcSI
                ' Reloads the stored version of the item so that the incoming values can be
                ' compared with what was saved.
                CType(infoItemProcSi, ItemProcSI).LoadByPrimaryKey(item.Comp_itsi,
                                                               item.Contrato_itsi,
                                                               item.Empresa_itsi,
                                                               item.InsumoPL_itsi,
                                                               item.InsumoProc_itsi,
                                                               item.Item_itsi,
                                                               item.NumProc_itsi,
                                                               item.Obra_itsi,
                                                               item.PLMes_itsi,
                                                               item.Prod_itsi)

                ' Returned as a SiPend recordset, walked below with its DefaultView cursor.
                infoSiPend = ger1.ConsultarSiPendentes(item.Empresa_itsi,
                                                       item.Obra_itsi,
                                                       item.Contrato_itsi,
                                                       item.Prod_itsi,
                                                       item.Item_itsi,
                                                       item.PLMes_itsi,
                                                       item.Comp_itsi,
                                                       item.InsumoPL_itsi,
                                                       True,
                                                       False)
                ' Insumo inputs are compared by quantity and all others by price, so valorPos and
                ' ValorAtualizar always share one unit.
                If infoInsumos.G1G2_ins = ListaG1G2.Insumo Then
                    valorPos = CType(infoItemProcSi, ItemProcSI).Qtde_itsi
                    ValorAtualizar = item.Qtde_itsi
                Else
                    valorPos = CType(infoItemProcSi, ItemProcSI).Preco_itsi
                    ValorAtualizar = item.Preco_itsi
                End If

                ' Only an increase over the stored value is pushed onto pending SIs; an unchanged
                ' or lower value leaves them alone. Example: stored quantity 10 and new quantity
                ' 14 give a difference of 4.
                If infoSiPend.RowCount > 0 And ValorAtualizar > valorPos Then
                    valorDiferenca = ValorAtualizar - valorPos

                    ' Rows take the difference in cursor order, including rows that the month test
                    ' below then skips. Once the difference reaches 0, later rows get 0 and are
                    ' skipped by the positive-amount test.
                    Do Until infoSiPend.DefaultView.EOF
                        If infoInsumos.G1G2_ins = ListaG1G2.Insumo Then
                            ' Example: a difference of 4 against rows with quantities 3 and then 5
                            ' applies 3 to the first row, leaving 1, and 1 to the second.
                            If infoSiPend.Qdade_si >= valorDiferenca Then
                                siDiferencaAplicada = valorDiferenca
                                valorDiferenca = 0 'Todo o valor de diferença foi parar na SI, evento apropriado agora por este processo
                            Else
                                valorDiferenca -= infoSiPend.Qdade_si
                                siDiferencaAplicada = infoSiPend.Qdade_si
                            End If
                        Else
                            'Contabiliza o valor para insumos de serviço
                            If infoSiPend.Qdade_si * infoSiPend.Preco_si >= valorDiferenca Then
                                siDiferencaAplicada = valorDiferenca
                                valorDiferenca = 0 'Todo o valor de diferença foi parar na SI, evento apropriado agora por este processo
                            Else
                                ' For service inputs a partial take is the row's value rounded to
                                ' cents, and the same rounded amount is subtracted so both stay in
                                ' step.
                                valorDiferenca -= Math.Round(infoSiPend.Qdade_si * infoSiPend.Preco_si, 2)
                                siDiferencaAplicada = Math.Round(infoSiPend.Qdade_si * infoSiPend.Preco_si, 2)
                            End If
                        End If

                        ' Only pending SIs from a month after the item's month that received a
                        ' positive amount are acted on.
                        If CType(infoSiPend, SiPend).PlMes_si.Date > item.PLMes_itsi.Date And siDiferencaAplicada > 0 Then
                            'Para SI Pendente de outros meses
                            'Verifica se a SI pendente autoriza a antecipar para o mês que está sendo apropriada, considerando o tipo de
                            'antecipação configurada para o Insumo de serviço ou material , "Antecipa até a data anterior do último processo de pagamento"
                            'e "Antecipa até a data atual" (configurada para Apropriação em Processo)
                            If CType(infoSiPend, SiPend).GetColumn("TipoApropriacao") = ListaTipoAntecipacao.Fechamento Then

                                resultado = AnteciparSiPend(item, siDiferencaAplicada, infoSiPend.PlMes_si, CType(infoSiPend, SiPend).GetColumn("G1G2_ins"), True,
                                                            True,
                                                            0,
                                                            1,
                                                            False,
                                                            0,
                                                            False)

                                If resultado.Sucesso Then
                                    'conseguimos antecipar o evento da SI para este mês
                                Else
                                    'Não conseguimos antecipar o evento de forma completa, pode ter sido antecipado de forma parcial
                                    'e o restante ficou na SI Pendente do mês já apropriado, podemos continuar para o processo atualizar o preço da outra parte
                                    If resultado.Mensagem.Trim = "" Then
                                        resultado.AddMensagem("Houve uma falha ao antecipar SI pendente para este processo. Verifique o saldo do planejamento.")
                                        Return resultado
                                    End If
                                End If

                            Else 'Apropria SI Pendente para o mês do processo, e atualiza as quantidades na SI Pendente.
                                dadosSiPend = CType(infoSiPend, SiPend).GetInfoData
                                ' ApropriarSiPendGeral lowers both the item and the pending SI by
                                ' the applied amount and adds the split item to ItensNovos.
                                resultado = ApropriarSiPendGeral(item, dadosSiPend, infoInsumos.G1G2_ins, siDiferencaAplicada, ItensNovos)

                                If Not resultado.Sucesso Then
                                    resultado.AddMensagem("Houve uma falha ao apropriar SI pendente de outro mês para este processo. Verifique o saldo do planejamento.")
                                    Return resultado
                                End If
                            End If

                        End If

                        ' Advances the cursor; without it the Do loop would never reach EOF.
                        infoSiPend.DefaultView.MoveNext()

                    Loop

                End If

            Next

            ' The merge runs only after the loop, since AtualizarObjetoSiProcesso may add entries
            ' to itens.ListaItemProcSi, the collection the loop walks.
            If ItensNovos.Count > 0 Then
                resultado = AtualizarObjetoSiProcesso(ItensNovos, itens)
                If Not resultado.Sucesso Then Return resultado
            End If

            ' Success is reported even when an anticipation failed with a message and processing
            ' carried on.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs pass 0 for the origin month MesOrigem and pass 1 for the item's month, as selected by
    ''' Inicio and Final. Each pass converts the amount into a CompIns coefficient change (Insumo)
    ''' or price change (Servico), saves it, and then deletes or regenerates the pending SI
    ''' projection for that month.
    ''' </summary>
    Public Function AnteciparSiPend(ByVal Item As ItemProcSIInfo,
                                    ByVal Valor As Double,
                                    ByVal MesOrigem As String,
                                    ByVal G1G2 As Byte,
                                    ByVal GeraSiOrigem As Boolean,
                                    ByVal GeraSiDestino As Boolean,
                                    ByVal Inicio As Byte,
                                    ByVal Final As Byte,
                                    ByVal antecAplicacaoMaterial As Boolean,
                                    ByVal ValorAcumuladoAntecipado As Double,
                                    ByVal buscarFechamentoAutomatico As Boolean) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()
        Dim ValorAtualizar As Double
        Dim MesRef As String
        Dim DiferencaQdi As Double
        Dim acumuladoAnteriorProp As Double
        Dim info As CompInsInfo
        Dim ControleCoefEx As CompIns
        Dim planserv As PlanServ
        Dim ger1 As New GerPlanejamento
        Dim ger3 As New GerSi
        Dim projSI As ProjecaoSI

        resultado.Sucesso = True
        Try

            ' The number of decimal places for unit prices comes from the first row of the
            ' WPreUnitCasasDec general setting; it rounds both the CompIns price and each price
            ' reduction.
            Dim diasPrecoUnitario As Integer = CInt(New GerConfiguracoesUAU().ConsultarConfigGeraisPorChave("ConfGeral", "WPreUnitCasasDec").GetDataSet().Tables(0).Rows(0)("Valor_cfg"))
            ' The team productivity factor multiplies every amount that is converted into a
            ' coefficient or price change.
            Dim PLProdutividadeEquipeAp = ger1.ConsultarProducaoEquipeSI(Item.Empresa_itsi, Item.Obra_itsi,
                                      Item.Item_itsi, Item.Contrato_itsi, Item.Prod_itsi, Item.Comp_itsi,
                                      Item.InsumoPL_itsi)
            acumuladoAnteriorProp = 0

            For j As Byte = Inicio To Final
                If j = 0 Then
                    ' On the origin pass a positive accumulated total replaces Valor.
                    ValorAtualizar = If(ValorAcumuladoAntecipado > 0, ValorAcumuladoAntecipado, Valor)
                    MesRef = MesOrigem
                Else
                    ' Starting at pass 1 means there was no origin pass, so Valor is taken
                    ' directly; otherwise the amount from pass 0, possibly adjusted in the Servico
                    ' branch, is reused. Subtracting the carry and negating turns the reduction
                    ' into an increase. Example: 60 with a carry of 10 becomes -50.
                    If Not Inicio = 0 Then
                        ValorAtualizar = Valor
                    End If
                    ValorAtualizar = ValorAtualizar - acumuladoAnteriorProp
                    acumuladoAnteriorProp = 0
                    ValorAtualizar = (ValorAtualizar) * -1
                    MesRef = Item.PLMes_itsi
                End If
                ' The divisor defaults to 1 when the month has no PlanServ row.
                DiferencaQdi = 1

                planserv = ger1.ConsultarPlanServPorChave(Item.Empresa_itsi, Item.Obra_itsi,
                                                                   Item.Contrato_itsi, Item.Prod_itsi, Item.Item_itsi, CDate(MesRef), Item.Comp_itsi)
                If CType(planserv, PlanServ).RowCount > 0 Then
                    DiferencaQdi = Dbl(CType(planserv, PlanServ).GetInfoData.GetValueColumn("Qdade_pls"))
                End If
                ControleCoefEx = ger1.ConsultarCompinsPorChave(Item.Empresa_itsi, Item.Obra_itsi, CStr(MesRef),
                                                              Item.Comp_itsi, Item.Item_itsi, Item.Contrato_itsi,
                                                              Item.Prod_itsi, Item.InsumoPL_itsi, _retornarSomenteInsumosComCoeficiente)
                ' A CompIns row and a positive planned quantity are both required. Otherwise the
                ' call fails; if this happens on pass 1, pass 0's changes are already saved.
                If CType(ControleCoefEx, CompIns).RowCount > 0 And DiferencaQdi > 0 Then
                    info = CType(ControleCoefEx, CompIns).GetInfoData
                    info.Preco_cins = Round(info.Preco_cins, diasPrecoUnitario, MidpointRounding.AwayFromZero)
                Else
                    resultado.LimparMensagem()
                    resultado.Mensagem = "Não foi possível realizar a antecipação de custo, pois não foi encontrado planejamento para o insumo no mês de destino, verifique."
                    resultado.Mensagem = String.Format("Empresa: {0}", Item.Empresa_itsi)
                    resultado.Mensagem = String.Format("Obra: {0}", Item.Obra_itsi)
                    resultado.Mensagem = String.Format("Produto: {0}", Item.Prod_itsi)
                    resultado.Mensagem = String.Format("Item: {0}", Item.Item_itsi)
                    resultado.Mensagem = String.Format("Serviço: {0}", Item.Comp_itsi)
                    resultado.Mensagem = String.Format("Insumo: {0}", Item.InsumoPL_itsi)
                    resultado.Mensagem = String.Format("Mês destino: {0}", Date.Parse(MesRef).ToString("MM/yyyy"))
                    resultado.Mensagem = String.Format("Valor a ser antecipado: {0}", Math.Abs(ValorAtualizar).ToString("N2"))
                    resultado.Sucesso = False
                    Return resultado
                End If


                ' Updates are made only when the row holds a positive company key.
                If info.GetValueColumn("Empresa_cins") > 0 Then
                    Select Case CType(G1G2, ListaG1G2)
                        Case ListaG1G2.Insumo
                            ' Example: coefficient 2, amount 4, quantity 4 and productivity 1 give
                            ' a coefficient of 1; the negated amount on pass 1 raises the
                            ' coefficient instead.
                            info.Coef_cins -= ValorAtualizar / DiferencaQdi * PLProdutividadeEquipeAp
                        Case ListaG1G2.Servico
                            If j = 0 Then
                                ' When the amount equals the planned value rounded to cents, the
                                ' unrounded product is used so the price can reach exactly zero
                                ' instead of keeping a tiny residue.
                                If Math.Round(((info.Preco_cins * DiferencaQdi)), 2) = ValorAtualizar Then
                                    ValorAtualizar = info.Preco_cins * DiferencaQdi
                                End If
                            End If
                            ' A coefficient of 0 is treated as 1 so the division stays defined.
                            info.Preco_cins -= roundParaCima((ValorAtualizar / DiferencaQdi / If(info.Coef_cins = 0, 1, info.Coef_cins) * PLProdutividadeEquipeAp), diasPrecoUnitario)

                            ' Example: price 10, quantity 5, coefficient 1, productivity 1 and
                            ' amount 60 give 10 - 12 = -2. Pass 0 then carries 2 × 5 × 1 / 1 = 10,
                            ' the part it could not remove, and sets the price to 0, so pass 1
                            ' adds only 50.
                            If info.Preco_cins < 0 Then
                                If j = 0 Then
                                    info.Preco_cins = info.Preco_cins * -1
                                    acumuladoAnteriorProp = ((info.Preco_cins * (DiferencaQdi * If(info.Coef_cins = 0, 1, info.Coef_cins))) / If(PLProdutividadeEquipeAp = 0, 1, PLProdutividadeEquipeAp))
                                End If
                                info.Preco_cins = 0
                            End If

                    End Select

                    ' The CompIns change is saved before the projection for the month is handled.
                    ger1.AtualizarCompins(info)
                End If
                projSI = New ProjecaoSI(Item.Empresa_itsi, Item.Obra_itsi, buscarFechamentoAutomatico, False)

                projSI.empresa = Item.Empresa_itsi
                projSI.obra = Item.Obra_itsi
                projSI.produto = Item.Prod_itsi
                projSI.contrato = Item.Contrato_itsi
                projSI.item = Item.Item_itsi
                projSI.servico = Item.Comp_itsi
                projSI.mes = MesRef
                projSI.insumo = Item.InsumoPL_itsi

                ' A zero coefficient or price leaves nothing planned, so the month's pending SI is
                ' deleted. Otherwise the SI is regenerated unless antecAplicacaoMaterial is set.
                If info.Coef_cins = 0 Or info.Preco_cins = 0 Then
                    resultado = ger3.ExcluirSiPendente(Item.Empresa_itsi, Item.Obra_itsi, MesRef,
                                                Item.Prod_itsi, Item.Contrato_itsi, Item.Item_itsi,
                                                Item.Comp_itsi, Item.InsumoPL_itsi, True, False, True, False, False)
                Else
                    If Not antecAplicacaoMaterial Then
                        resultado = projSI.GerarSI(Me.Usuario, Me.MoedaAtiva, False, True, False, False)
                    Else
                        resultado.Sucesso = True
                    End If
                End If

                ' Stops at the first failure; changes already saved by earlier steps stay in
                ' place.
                If Not resultado.Sucesso Then
                    Return resultado
                End If

            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    '''     Aproprias as Sis Pedentes gerais (sem vínculo as sis aprovadas)
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="infoSiPend"> Si pendente que estamos apropriando o total ou parcialmente para o mês de referência do processo</param>
    ''' <param name="G1G2"></param>
    ''' <param name="ValorAtualizarNoMes">Valor da diferença encontrada, contabilizada na Sipendente</param>
    ''' <param name="ItensNovos"></param>
    ''' <returns></returns>
    <ComVisible(False)>
    Public Function ApropriarSiPendGeral(ByVal item As ItemProcSIInfo,
                                         ByVal infoSiPend As SiPendInfo,
                                         ByVal G1G2 As Byte,
                                         ByVal ValorAtualizarNoMes As Double,
                                         ByRef ItensNovos As List(Of ItemProcSIInfo)) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim infoItemProc As New ItemProcSIInfo
        Dim ger As New GerSiAprov
        Dim ger2 As New GerSi

        Try

            With item
                ' The new item copies the process item's keys with the pending SI's month, and the
                ' quantity or price set below replaces the value copied from the item.
                infoItemProc = ger.PreencheInfoItemProcSi(.Empresa_itsi,
                                                          .Obra_itsi,
                                                          .NumProc_itsi,
                                                          .InsumoProc_itsi,
                                                          .Item_itsi,
                                                          .Prod_itsi,
                                                          .Contrato_itsi,
                                                          .Comp_itsi,
                                                          .InsumoPL_itsi,
                                                          CStr(infoSiPend.PlMes_si),
                                                          .Qtde_itsi,
                                                          .Preco_itsi,
                                                          0,
                                                          0,
                                                          0,
                                                          0,
                                                          0)

                ' Example for an Insumo: an item quantity of 10 and an applied amount of 3 give a
                ' new item of 3 for the SI month, lower the pending SI quantity by 3 and leave 7
                ' on the item. Other inputs do the same with prices.
                If G1G2 = ListaG1G2.Insumo Then
                    infoItemProc.Qtde_itsi = ValorAtualizarNoMes
                    infoSiPend.Qdade_si -= ValorAtualizarNoMes
                Else
                    infoItemProc.Preco_itsi = ValorAtualizarNoMes
                    infoSiPend.Preco_si -= ValorAtualizarNoMes
                End If

                ' The reduced pending SI is saved before the new item is recorded.
                ger2.AtualizarSiPend(infoSiPend)

                ItensNovos.Add(infoItemProc)

                If G1G2 = ListaG1G2.Insumo Then
                    ' The item is lowered by the same amount, so the item and its split together
                    ' still hold the original value.
                    .Qtde_itsi -= ValorAtualizarNoMes
                Else
                    .Preco_itsi -= ValorAtualizarNoMes
                End If
            End With

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    <ComVisible(False)>
    Public Function AtualizarObjetoSiProcesso(ItensNovos As List(Of ItemProcSIInfo), ItemProcesso As ItensProcessoPagamento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao()
        Dim infoInsumos As New InsumosInfo
        Dim ger2 As New GerPlanejamento

        Try
            For Each item In ItensNovos
                ' The key leaves out NumProc_itsi and InsumoProc_itsi, so a new item merges into
                ' any entry with the same planning key and month. Because new items carry the SI
                ' month, they join entries already set for that month.
                Dim index = ItemProcesso.ListaItemProcSi.FindIndex(Function(x) x.Empresa_itsi = item.Empresa_itsi AndAlso
                                                              x.Obra_itsi = item.Obra_itsi AndAlso
                                                              x.Item_itsi = item.Item_itsi AndAlso
                                                              x.Prod_itsi = item.Prod_itsi AndAlso
                                                              x.Contrato_itsi = item.Contrato_itsi AndAlso
                                                              x.PLMes_itsi = item.PLMes_itsi AndAlso
                                                              x.Comp_itsi = item.Comp_itsi AndAlso
                                                              x.InsumoPL_itsi = item.InsumoPL_itsi)

                If index > -1 Then 'Agrupa as Quantidades/Preços aos outros itens da coleção que já existia
                    ' Insumo inputs add quantities and all other inputs add prices, matching how
                    ' the split item was filled.
                    If CType(ger2.ConsultarInsumosPorChave(item.Empresa_itsi,
                                                          item.Obra_itsi,
                                                          item.InsumoPL_itsi),
                                                          Insumos).GetInfoData.G1G2_ins = ListaG1G2.Insumo Then
                        ItemProcesso.ListaItemProcSi(index).Qtde_itsi += item.Qtde_itsi
                    Else
                        ItemProcesso.ListaItemProcSi(index).Preco_itsi += item.Preco_itsi
                    End If
                Else
                    ' With no matching entry, the new item is appended to the process.
                    ItemProcesso.AdicionarItemProcSI(item)
                End If
            Next
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the item's surcharge ends up different from its value on entry. valorDifAp
    ''' carries rounding residues between calls for the same SI.
    ''' </summary>
    Private Function DistribuirAcrescimoItemProcesso(info As ItemProcSIInfo,
        valorOriginal As Double,
        valorAlterado As Double,
        valorTotalAcrescimo As Double,
        Optional porcetagemSI As Double = 0,
        Optional ByRef valorDifAp As Double = 0,
        Optional ultimoRegSIAprovada As Boolean = False) As Boolean

        Dim valorAcressimoOriginal As Double
        valorAcressimoOriginal = info.ValAcrescimo_itsi
        Try
            ' Zero means the item's own percentage is used, so an explicit zero percentage cannot
            ' be requested.
            If porcetagemSI = 0 Then porcetagemSI = info.Porc_itsi

            ' Example: a total of 10 at one third gives 3.33 to each non-last item, and about
            ' 0.0033 is added to valorDifAp each time. The last item then gets round(3.333… +
            ' accumulated residue, 2), so the residues are not lost.
            If ultimoRegSIAprovada Then
                'Essa verificação é feita, para, caso o item de base for deletado, o valor do acréssimo não se perder,
                'pois, como já foi aprovado, é para ser pago esse valor mesmo o insumo de base não tendo vínculo
                info.ValAcrescimo_itsi = Round(valorTotalAcrescimo * porcetagemSI + valorDifAp, 2, MidpointRounding.AwayFromZero)
            Else
                'Calcula valor do acréscimo a ser aplicado em cada item do processo em um ultimo registro da SI Aprovada
                'Reservando os ajustes de valores entre ValorServico X CI para ser antecipado nos meses seguintes
                info.ValAcrescimo_itsi = Round(valorTotalAcrescimo * porcetagemSI, 2, MidpointRounding.AwayFromZero)
                'Guarda o valor para ajuste se for antecipado
                valorDifAp += (valorTotalAcrescimo * porcetagemSI) - info.ValAcrescimo_itsi
            End If

            ' Finds or creates the adjustment entry for this key; AtualizarSiPend reads the same
            ' entry later to decide how much to anticipate.
            Dim contador = _valorDeAjusteSis.FindIndex(Function(x) x.Item = info.Item_itsi _
                    AndAlso x.Produto = info.Prod_itsi _
                    AndAlso x.Servico = info.Comp_itsi _
                    AndAlso x.Mes = info.PLMes_itsi _
                    AndAlso x.Contrato = info.Contrato_itsi _
                    AndAlso x.Insumo = info.InsumoPL_itsi)

            Dim ajusteSI As AjusteSI
            If contador = -1 Then
                ajusteSI = New AjusteSI With {
                            .Item = info.Item_itsi,
                            .Produto = info.Prod_itsi,
                            .Contrato = info.Contrato_itsi,
                            .Servico = info.Comp_itsi,
                            .Insumo = info.InsumoPL_itsi,
                            .Mes = info.PLMes_itsi
                }

                _valorDeAjusteSis.Add(ajusteSI)
                contador = _valorDeAjusteSis.IndexOf(ajusteSI)
            End If
            'verifica o valor original e calcula a diferença na linha, joga para cada para insumo de material do mes 
            'depois de feita um ajuste para calcular qual valor que ficou faltando ser antecipado entre o Servico X CI do mesmo insumo e mês
            If ultimoRegSIAprovada AndAlso valorOriginal = 0 AndAlso valorAlterado = 0 Then
                _valorDeAjusteSis(contador).Valor += info.ValAcrescimo_itsi
            Else
                If valorOriginal <= valorAlterado Then
                    _valorDeAjusteSis(contador).Valor += Round((valorAlterado - valorOriginal) * porcetagemSI, 2, MidpointRounding.AwayFromZero)
                ElseIf valorOriginal > valorAlterado Then
                    _valorDeAjusteSis(contador).Valor += Round((valorOriginal - valorAlterado) * porcetagemSI, 2, MidpointRounding.AwayFromZero)
                End If
            End If

            ' Compared against the surcharge saved on entry to report whether it changed.
            Return valorAcressimoOriginal <> info.ValAcrescimo_itsi
        Catch
            Throw
        End Try
    End Function

#End Region

End Class
