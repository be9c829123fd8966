' Reads how much of a purchase-order item is already held in delivery-tracking processes, shrinks
' a linked partial sale to a tracking process's installment total, and sets validation flags from
' a list of tracked items. The quantity figure comes from hand-built SQL run through an Itens_Proc
' object, which returns the aggregate column QtdeAcomp. The sale update reads the process-to-sale
' link first and then writes in a fixed order: the sale or received sale, its receivable, its sale
' item, its log, optional copies under a new sale number, and finally the PlanVenProd, PlanVen and
' PlanProd quantities. Validar only assigns six class-level Boolean fields from the item list.
Imports Talledex.UAU.Suprimentos.Eventos
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos.Enumeradores
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Suprimentos.Validacoes
Imports Talledex.UAU.Suprimentos.Restricoes


Partial Public Class GerAcompEntrega


    ''' <summary>
    ''' Responsável por retornar a quantidade em processo de acompanhamento para um insumo especifico da ordem de compra informada.
    ''' </summary>
    ''' <param name="empresa">Codigo da empresa</param>
    ''' <param name="obra">C dígo da Obra</param>
    ''' <param name="ordemCompra">Numero da Ordem de Compra</param>
    ''' <param name="insumo">Codigo do insumo</param>
    ''' <param name="processo">Numero do processos, caso seja informado, este será ignorado para não considerar a quantidade em acompanhamento</param>
    ''' <returns>Retorna quantidade em acompanhamento.</returns>
    Public Function RetornaQtdeEmAcompanhamentoPorItemOC(empresa As Short, obra As String, ordemCompra As Integer, insumo As String, Optional processo As Integer = -1) As Double
        ' The Itens_Proc instance serves only to run the raw query and read back its single
        ' aggregate column; no Itens_Proc row is loaded or saved.
        Dim item As New Itens_Proc
        Dim strBuilder = New StringBuilder

        Try
            ' Sums QtdeProc_Item over process items of this company, work, order and input. The
            ' LEFT JOIN plus "NumProc_Hen is null" drops any item that has a delivery-history row
            ' whose quantity differs from its cancelled quantity. Example: processes with 10 and 5
            ' units, where the 5 has history 5 delivered and 0 cancelled, give 10. The nested
            ' ISNULL yields 0 when no rows match. Nothing becomes an empty string, and single
            ' quotes are doubled in the text values.
            strBuilder.Append(
                String.Format("SELECT ISNULL(SUM(ISNULL(ItensProc.QtdeProc_Item,0)),0) As QtdeAcomp FROM Itens_Proc ItensProc
                                                   INNER JOIN Dados_Proc DadosProc
                                                         ON ItensProc.Empresa_item = DadosProc.Empresa_proc
                                                         AND ItensProc.ObraProc_Item = DadosProc.Obra_Proc
                                                         AND ItensProc.NumProc_Item = DadosProc.Num_Proc
                                                   LEFT JOIN HistoricoEntrega HistEntreg
                                                      ON ItensProc.Empresa_item = HistEntreg.Empresa_Hen
                                                         AND ItensProc.ObraProc_Item = HistEntreg.Obra_Hen
                                                         AND ItensProc.NumProc_Item = HistEntreg.NumProc_Hen
                                                         AND ItensProc.CodInsProc_Item = HistEntreg.NumIns_Hen
                                                         AND HistEntreg.Qtde_Hen <> HistEntreg.QtdeCancelada_Hen
                                                   WHERE ItensProc.Empresa_item = {0}
                                                   AND ItensProc.ObraProc_Item = '{1}'
                                                   AND DadosProc.OrdemCompra_Proc = {2}
                                                   AND ItensProc.CodInsProc_Item = '{3}'
                                                   AND HistEntreg.NumProc_Hen is null
                                                ", empresa, If(obra, String.Empty).Replace("'", "''"), ordemCompra, If(insumo, String.Empty).Replace("'", "''")))

            ' The default -1 means no process is excluded. Any other value leaves that process's
            ' own quantity out of the sum. The filter can simply be appended because the WHERE
            ' clause is the last part of the query text.
            If (processo <> -1) Then
                strBuilder.Append(String.Format(" AND ItensProc.NumProc_Item <> {0}", processo))
            End If

            item.LoadFromSqlRepository(strBuilder.ToString(), Nothing)
            ' GetColumn's value is converted implicitly to the Double return type.
            Return item.GetColumn("QtdeAcomp")

        Catch ex As Exception
            ' Rethrows with the original stack trace, so callers see the failure unchanged.
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Responsável por atualizar a venda quando a mesma possuir percentual e o som dos processos lançados possuir valor
    ''' menor que o valor da venda.
    ''' </summary>
    ''' <param name="processoAc">Processoo de acompanhamento</param>
    ''' <param name="numeroVenda">Número da venda que gerou o processo</param>
    ''' <returns>Retornar TRUE quando houver alterações ou FALSE quando não houve necessidade</returns>
    Private Function AtualizarVendasParcial(processoAc As ProcessoAcompanhamento, numeroVenda As Integer) As Boolean
        Try
            Dim objGerVP As New GerVP
            Dim rsVendasParcial As Recordset
            Dim vendaRec As VendasRecebidas
            Dim venda As Repositorio.Vendas
            Dim valorTotalVenda As Double = 0
            Dim achouVendaRecebida As Boolean
            Dim contasReceber As ContasReceber

            Dim itemVend As ItensVenda
            Dim vendasLogParc As VendasLogParc

            Dim planVenProd As PlanVenProd
            Dim novoPlano As PlanVen
            Dim PlanProd As PlanProd

            Dim ImagemVendaClientes As VendaClientes

            ' Reports progress through the class's event object before any database work starts.
            _EventosAcoesValue.onExecutarAcao("Atualizando vendas ...")
            ' The recordset links the process to one sale and carries the planning keys (Mes_pv,
            ' Prod_pv, Contrato_pv, Plano_pv, NVen_pv, DtVen_pv) and Controle_ppl. Only its
            ' current row is read below.
            rsVendasParcial = objGerVP.ConsultarVendaProcesso(processoAc.dadosProc.Empresa_proc, processoAc.dadosProc.Obra_Proc, processoAc.dadosProc.Num_Proc)

            ' With no linked sale, nothing is touched and the result is False.
            If (rsVendasParcial.EOF) Then
                Return False
            End If

            'Valor total das vendas relacionadas ao processo
            Dim valorTotalGeral As Double = processoAc.valorTotalParcelas(False)
            Dim objGerVenda As New GerVenda

            'Busca os dados da venda deste processo para atualizar.
            venda = objGerVenda.ConsultarVendaPorChave(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Venda_vpv").Value)
            ' When the sale key is not found in the sales table, the record is read from the
            ' received-sales table instead. achouVendaRecebida then decides which of the two
            ' records is altered at the next step.
            vendaRec = New VendasRecebidas

            achouVendaRecebida = False
            If (venda.DefaultView.EOF) Then
                vendaRec = objGerVenda.ConsultarVendasRecebidasRep(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Venda_vpv").Value)
                achouVendaRecebida = True
                valorTotalVenda = CDbl(CDec(vendaRec.ValorTot_VRec))
            Else
                valorTotalVenda = CDbl(CDec(venda.ValorTot_Ven))
            End If

            ' Values only ever shrink. Example: a sale of 1000 with installments totalling 800
            ' sets the sale, receivable, item and log to 800. When the installments equal or
            ' exceed the sale, nothing is written, yet the result is still True.
            If (valorTotalGeral < valorTotalVenda) Then

                If (achouVendaRecebida) Then
                    vendaRec.ValorTot_VRec = valorTotalGeral
                    vendaRec.Alter(vendaRec.GetInfoData)
                Else
                    venda.ValorTot_Ven = valorTotalGeral
                    venda.Alter(venda.GetInfoData)
                End If

                'Alterar contar a receber
                contasReceber = objGerVenda.BuscarContasReceberPorVenda(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Venda_vpv").Value)
                ' The receivable is set to the whole installment total, whichever sales table held
                ' the sale.
                contasReceber.Valor_Prc = valorTotalGeral
                contasReceber.Alter(contasReceber.GetInfoData)

                ' The recordset is rewound so that G1G2_ins is read from the first SI item row.
                processoAc.itemProcSI.UAURecordset.MoveFirst()
                Dim tipopreco As Byte = CType(processoAc.itemProcSI.UAURecordset("G1G2_ins").Value, Byte)

                'Verifica se o preco foi informado ou quantidade para modificar buscar os dados atualizados
                itemVend = objGerVenda.ConsultarItensVenda(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Venda_vpv").Value)
                ' G1G2_ins = 2 stores the total as the price with quantity 1. Controle_ppl = 2
                ' stores price 1 with the total as the quantity. Otherwise the total is spread
                ' over Qtde_itsi; example: 800 over 4 gives price 200 and quantity 4.
                If (tipopreco = 2) Then
                    itemVend.PrecoProc_Itv = valorTotalGeral
                    itemVend.Qtde_Itv = 1
                Else
                    If (MetodosGerais.Dbl(rsVendasParcial("Controle_ppl").Value) = 2) Then
                        itemVend.PrecoProc_Itv = 1
                        itemVend.Qtde_Itv = valorTotalGeral
                    Else
                        itemVend.PrecoProc_Itv = valorTotalGeral / processoAc.itemProcSI.Qtde_itsi
                        itemVend.Qtde_Itv = processoAc.itemProcSI.Qtde_itsi
                    End If
                End If

                ' Item share is (price × quantity − direct commission) / total, or 0 when the
                ' total is 0. Example: 800 with a commission of 40 gives 0.95.
                itemVend.PorcentItem_itv = If(valorTotalGeral <> 0, ((itemVend.PrecoProc_Itv * itemVend.Qtde_Itv) - itemVend.ValComissaoDir_Itv) / valorTotalGeral, 0)
                itemVend.Alter(itemVend.GetInfoData)

                vendasLogParc = objGerVenda.ConsultarVendasLogParcPorVenda(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Venda_vpv").Value)
                vendasLogParc.Valor_Vlp = valorTotalGeral
                vendasLogParc.Alter(vendasLogParc.GetInfoData())

                'Se houver novo processo vinculara a venda já existente
                If (processoAc.novoProcesso IsNot Nothing) Then
                    ' Gera o vinculo da venda parcial com a nova venda.
                    objGerVP.InserirVinculoVendaProcesso(rsVendasParcial("Empresa_vpv").Value, numeroVenda, rsVendasParcial("ObraVen_vpv").Value, processoAc.novoProcesso.dadosProc.Num_Proc, processoAc.dadosProc.Obra_Proc, processoAc.dadosProc.Empresa_proc)
                    'Gera venda
                    Dim valorTotalNovaVenda As Double = processoAc.valorTotalParcelas(True)
                    venda.Num_Ven = numeroVenda
                    venda.ValorTot_Ven = valorTotalNovaVenda
                    venda.Insert(venda.GetInfoData)

                    'Gera parcela no contas a receber.
                    contasReceber.NumVend_prc = numeroVenda
                    contasReceber.Valor_Prc = valorTotalNovaVenda
                    contasReceber.Insert(contasReceber.GetInfoData)

                    'Tratamento de ajuste de vendas com percentual.
                    itemVend.NumVend_Itv = numeroVenda
                    If (tipopreco = 2) Then
                        itemVend.PrecoProc_Itv = valorTotalNovaVenda
                        itemVend.Qtde_Itv = 1
                    Else
                        If (MetodosGerais.Dbl(rsVendasParcial("Controle_ppl").Value) = 2) Then
                            itemVend.PrecoProc_Itv = 1
                            itemVend.Qtde_Itv = valorTotalNovaVenda
                        Else
                            ' Same three pricing cases as above, now based on the new process's
                            ' installment total and its SI quantity.
                            itemVend.PrecoProc_Itv = valorTotalNovaVenda / processoAc.novoProcesso.itemProcSI.Qtde_itsi
                            itemVend.Qtde_Itv = processoAc.novoProcesso.itemProcSI.Qtde_itsi
                        End If
                    End If

                    itemVend.PorcentItem_itv = ((itemVend.PrecoProc_Itv * itemVend.Qtde_Itv) - itemVend.ValComissaoDir_Itv) / valorTotalNovaVenda
                    itemVend.Insert(itemVend.GetInfoData())

                    ' Copies the sale's client record under the new sale number.
                    ImagemVendaClientes = objGerVenda.ConsultarVendaClientes(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Venda_vpv").Value)
                    ImagemVendaClientes.Num_CVen = numeroVenda
                    ImagemVendaClientes.Insert(ImagemVendaClientes.GetInfoData())

                    'Gera log da venda
                    vendasLogParc.NumVen_Vlp = numeroVenda
                    vendasLogParc.Valor_Vlp = valorTotalNovaVenda
                    vendasLogParc.Insert(vendasLogParc.GetInfoData)
                End If

                _EventosAcoesValue.onExecutarAcao("Atualizando VP das vendas relacionadas ...")

                'Capta o plano de venda e faz baixa com a quantidade retirada.
                planVenProd = objGerVP.ConsultarPlanVenProd(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Mes_pv").Value, rsVendasParcial("Prod_pv").Value, rsVendasParcial("Contrato_pv").Value, rsVendasParcial("Plano_pv").Value, rsVendasParcial("NVen_pv").Value, rsVendasParcial("DtVen_pv").Value)
                novoPlano = objGerVP.ConsultarPlanVen(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Mes_pv").Value, rsVendasParcial("Prod_pv").Value, rsVendasParcial("Contrato_pv").Value)
                PlanProd = objGerVP.ConsultarPlanProd(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Prod_pv").Value, rsVendasParcial("Contrato_pv").Value) 'Tabela PlanProd.QtdeVen_ppl

                Dim quantidade As Double = 0
                ' The difference subtracts the item's measure from the plan's sold quantity: the
                ' price for G1G2_ins = 2, the quantity when Controle_ppl = 1, otherwise quantity ×
                ' price. If a new process exists, itemVend already holds the new sale's values
                ' here. Example: 1000 sold, type 2, price 800 gives 200.
                If tipopreco = 2 Then
                    quantidade = planVenProd.QtdeVen_pv - itemVend.PrecoProc_Itv

                ElseIf (MetodosGerais.Dbl(rsVendasParcial("Controle_ppl").Value) = 1) Then
                    quantidade = planVenProd.QtdeVen_pv - itemVend.Qtde_Itv

                Else
                    quantidade = planVenProd.QtdeVen_pv - (itemVend.Qtde_Itv * itemVend.PrecoProc_Itv)

                End If

                'Atualizar plano de venda quantidade vendida
                planVenProd.QtdeVen_pv = quantidade
                ' The existing plan row keeps only the computed difference as both its sold and
                ' its planned quantity.
                planVenProd.Qdade_pv = quantidade
                planVenProd.Alter(planVenProd.GetInfoData)

                'Atualizar Plano de venda usado para preencher a Grid
                novoPlano.Qdade_plv = novoPlano.Qdade_plv - quantidade
                ' The same difference is taken off the sales plan and the production plan's sold
                ' quantity, keeping all three tables shifted by one amount.
                novoPlano.Alter(novoPlano.GetInfoData)

                'Atualiza plano de produção
                PlanProd.QtdeVen_ppl = PlanProd.QtdeVen_ppl - quantidade
                PlanProd.Alter(PlanProd.GetInfoData)

                'Quantidade a ser reposto nos valores vendidos no PlanVenProd
                If processoAc.novoProcesso IsNot Nothing Then
                    ' For a new process, the new sale's measure is recomputed with the same three
                    ' cases so it can be added back under the new sale.
                    If tipopreco = 2 Then
                        quantidade = itemVend.PrecoProc_Itv
                    ElseIf MetodosGerais.Dbl(rsVendasParcial("Controle_ppl").Value) = 1 Then
                        quantidade = itemVend.Qtde_Itv
                    Else
                        quantidade = (itemVend.Qtde_Itv * itemVend.PrecoProc_Itv)
                    End If

                    Dim objGerPlanejParam = objGerVP.ConsultarVendaPlanejParametro(rsVendasParcial("Empresa_vpv").Value, rsVendasParcial("ObraVen_vpv").Value, rsVendasParcial("Mes_pv").Value, rsVendasParcial("Prod_pv").Value, rsVendasParcial("Contrato_pv").Value, rsVendasParcial("Plano_pv").Value, rsVendasParcial("NVen_pv").Value, rsVendasParcial("DtVen_pv").Value)

                    'Gera vinculo com a nova venda no plano de venda
                    planVenProd.QtdeVen_pv = quantidade
                    planVenProd.NumVenda_pv = numeroVenda
                    ' The plan row is reinserted as a new row: RetornarNumVenVP supplies a fresh
                    ' NVen_pv, with the month passed as a dd/MM/yyyy string. The planning
                    ' parameter is then copied with that number.
                    planVenProd.NVen_pv = objGerVP.RetornarNumVenVP(planVenProd.Empresa_pv, planVenProd.Obra_pv, planVenProd.Mes_pv.ToString("dd/MM/yyyy"), planVenProd.Prod_pv, planVenProd.Contrato_pv)
                    planVenProd.Qdade_pv = planVenProd.QtdeVen_pv
                    planVenProd.Insert(planVenProd.GetInfoData)
                    objGerPlanejParam.Nven_vpp = planVenProd.NVen_pv
                    objGerPlanejParam.Insert(objGerPlanejParam.GetInfoData())

                    'Atualizar plano de venda quantidade vendida
                    novoPlano.Qdade_plv = novoPlano.Qdade_plv + quantidade
                    ' Adds the new sale's quantity back to PlanVen and PlanProd, reversing part of
                    ' the earlier subtraction.
                    novoPlano.Alter(novoPlano.GetInfoData)

                    'Atualiza plano de produção
                    PlanProd.QtdeVen_ppl = PlanProd.QtdeVen_ppl + quantidade
                    PlanProd.Alter(PlanProd.GetInfoData)
                End If
            End If

            ' Reached both after the updates and when the total was not smaller than the sale
            ' value.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Método responsável por exibir a tela de validação.
    ''' </summary>
    ''' <param name="itens">Lista de itens a inserir os processos.</param>
    Private Sub Validar(itens As List(Of ItemAcompanhado))
        ' Each flag is true when at least one item meets its condition, so several can be true
        ' together. The remainder flags only look at items tracked below the process quantity and
        ' split them by AcompanhaRestante. The price flags compare PrecoNovo with the process unit
        ' price.
        _possuiQuantidadeAcompMenor = itens.Where(Function(x) x.quantidadeAcompanhada < x.ItensProcesso.QtdeProc_Item).Count() > 0
        _possuiQuantidadeAcompMaior = itens.Where(Function(x) x.quantidadeAcompanhada > x.ItensProcesso.QtdeProc_Item).Count() > 0
        _acompanhaResto = itens.Where(Function(x) x.quantidadeAcompanhada < x.ItensProcesso.QtdeProc_Item And x.AcompanhaRestante).Count() > 0
        _descartaResto = itens.Where(Function(x) x.quantidadeAcompanhada < x.ItensProcesso.QtdeProc_Item And Not x.AcompanhaRestante).Count() > 0
        _possuiPrecoMaior = itens.Where(Function(x) x.PrecoNovo > x.ItensProcesso.ValUnitProc_Item).Count() > 0
        _possuiPrecoMenor = itens.Where(Function(x) x.PrecoNovo < x.ItensProcesso.ValUnitProc_Item).Count() > 0
    End Sub

End Class
