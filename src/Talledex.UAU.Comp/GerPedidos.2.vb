' Checks, for each selected SI, whether the released budget covers the requested quantity times
' the item price, and reports every planning combination that falls short. The work is done in two
' passes. The first pass walks the SI array, prices each eligible line and sums the requested
' amounts into a list. It keys the list by EmpresaSi, ObraSi, ContratoPl, ProdutoPl, ItemPl,
' ServicoPl, InsVuculoPl and MesPl. The second pass sorts that list and compares each entry
' against available budget, amounts tied to other quotations or orders, and amounts tied to
' contracts. Each shortfall becomes a row of the table built by CriarTabelaRetornoSi, which is
' handed back to the caller or written to the order temporary tables.
Imports Talledex.UAU.Comp.VerbasSolicidatas
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerPedidos

    ''' <summary>
    ''' Realiza a validação se a verba liberada é suficiente para a quantidade preenchida pelo usuário para a(s) SI selecionada(s).
    ''' </summary>
    ''' <param name="infoSiVinculada">Estrutura que contém informação da Si que foi selecionada.</param>
    ''' <param name="ResultadoSaldoVerbaPedido">Campo que irá preencher um datatable que virá preenchido com as informações das SI.</param>
    Public Sub ValidarSaldoVerbaPedido(ByVal infoSiVinculada As Object, Optional ByRef ResultadoSaldoVerbaPedido As DataTable = Nothing, Optional ByVal ValidarVerbaDispPLAntecipadoGeral As Boolean = False, Optional ByVal numContratoVinc As Integer = 0, _
                                       Optional dadosInsumoAcordo As Object = Nothing)
        Try
            Dim oGerObras As New GerObras
            Dim oGerPlanejamento As New GerPlanejamento
            Dim oGerContratos As New GerContratos
            Dim oGerCotacao As New GerCotacao
            Dim oGerAtual As New AtualizacaoAutomatica.GerAtualizacaoAutomatica
            Dim oGerComposicoes As New GerComposicoes
            Dim oGerPlan As New GerPlanejamento

            Dim oComposicoesRepositorio As New Composicoes
            Dim oInsumosInfo As New InsumosInfo

            Dim VerbaSolicitada As VerbasSolicidatas.VerbaSolicitada
            Dim ListVerbasSolicitadas As New List(Of VerbasSolicidatas.VerbaSolicitada)
            Dim ListFindVerbaSolicitada As New List(Of VerbasSolicidatas.VerbaSolicitada)

            Dim dblVerbDisponivel As Double
            Dim dblVerbDispPLAntecipado As Double = 0
            Dim dblValorVerbaVinculadaPedidos As Double
            Dim dblValorVerbaVinculadaContratos As Double
            Dim dblPrecoInsumoAcordo As Double
            Dim blnItem As Boolean
            Dim intItemSi As Integer
            Dim intTipoUtilizacao As Integer
            Dim strRetorno As String
            Dim dtResultadoSaldoVerbaPedido As New DataTable
            Dim dtAuxiliar As New DataTable
            Dim rsAuxiliar As New UAUADODB.RecordsetClass
            Dim strDescrInsumo, strDescrServico As String
            Dim VerbaPlMesAntecipada As VerbasSolicidatas.VerbaSolicitada
            Dim dblSaldoDisponivelVerbaAntecipada As Double = 0

            Dim VerbasSolicitadasOrdenada As IOrderedEnumerable(Of VerbaSolicitada)

            ' A Nothing infoSiVinculada leaves the list empty, so no checks run, but an empty
            ' result table is still returned or written.
            If Not IsNothing(infoSiVinculada) Then
                ' infoSiVinculada is late-bound and is walked as a zero-based array;
                ' dadosInsumoAcordo, when given, is read with the same index, so both must line up
                ' element by element.
                For intItemSi = 0 To infoSiVinculada.GetUpperBound(0)
                    ' Only SIs whose ConsultarTipoSi result has G1G2_ins equal to 2 are priced and
                    ' checked; every other SI is skipped entirely.
                    If oGerPlan.ConsultarTipoSi(CType(infoSiVinculada(intItemSi).Empresa_pedSi, Integer), _
                           infoSiVinculada(intItemSi).Obra_PedSi, infoSiVinculada(intItemSi).InsVinc_PedSi).G1G2_ins = 2 Then
                        dblPrecoInsumoAcordo = 0
                        'buscar produto e valor
                        If dadosInsumoAcordo IsNot Nothing Then
                            ' A price from dadosInsumoAcordo takes precedence; a zero there, or no
                            ' array at all, falls through to ConsultaPrecoItemDoPedido.
                            dblPrecoInsumoAcordo = CDbl(dadosInsumoAcordo(intItemSi).valorInsumoPedido)
                        End If

                        If dblPrecoInsumoAcordo = 0 Then
                            'buscar produto e seu valor
                            dblPrecoInsumoAcordo = ConsultaPrecoItemDoPedido(CType(infoSiVinculada(intItemSi).Empresa_pedSi, Integer), infoSiVinculada(intItemSi).Insumo_pedSi)
                        End If

                        ' Lines whose price is still zero or negative never reach the list, so
                        ' they are never validated.
                        If dblPrecoInsumoAcordo > 0 Then
                            blnItem = False
                            ' The first SI is added without a lookup; from the second on, a line
                            ' whose eight-field key matches an earlier entry is merged into that
                            ' entry instead of becoming a new one.
                            If intItemSi > 0 Then
                                'verifica se já existe produto na lista e se encontrar atualiza o valor
                                Dim strChaveSi As String = infoSiVinculada(intItemSi).Empresa_pedSi & "," & infoSiVinculada(intItemSi).Obra_PedSi & "," & infoSiVinculada(intItemSi).Contrato_PedSi & "," & infoSiVinculada(intItemSi).Produto_PedSi & "," & infoSiVinculada(intItemSi).Item_PedSi & "," & infoSiVinculada(intItemSi).Servico_PedSi & "," & infoSiVinculada(intItemSi).InsVinc_PedSi & "," & infoSiVinculada(intItemSi).PlMes_PedSi
                                ListFindVerbaSolicitada = ListVerbasSolicitadas.FindAll(Function(i) i.EmpresaSi & "," & i.ObraSi & "," & i.ContratoPl & "," & i.ProdutoPl & "," & i.ItemPl & "," & i.ServicoPl & "," & i.InsVuculoPl & "," & i.MesPl _
                                        = strChaveSi)
                                If ListFindVerbaSolicitada.Count > 0 Then
                                    ' IdContador was set to the list count at insertion, so it
                                    ' equals the entry's position and can index the list directly.
                                    ' Example: two SIs with the same key, quantities 3 and 2 at
                                    ' price 10, end as one entry worth 30 + 20 = 50.
                                    ListVerbasSolicitadas(ListFindVerbaSolicitada(0).IdContador).ValorVerbaSolicitada = CDec(ListVerbasSolicitadas(ListFindVerbaSolicitada(0).IdContador).ValorVerbaSolicitada) + CDec(infoSiVinculada(intItemSi).Qtde_PedSi * dblPrecoInsumoAcordo)
                                    blnItem = True
                                End If
                            End If

                            If Not blnItem Then
                                VerbaSolicitada = New VerbasSolicidatas.VerbaSolicitada()

                                With VerbaSolicitada
                                    .EmpresaSi = infoSiVinculada(intItemSi).Empresa_pedSi
                                    .ObraSi = infoSiVinculada(intItemSi).Obra_PedSi
                                    .ContratoPl = infoSiVinculada(intItemSi).Contrato_PedSi
                                    .ProdutoPl = infoSiVinculada(intItemSi).Produto_PedSi
                                    .ItemPl = infoSiVinculada(intItemSi).Item_PedSi
                                    .ServicoPl = infoSiVinculada(intItemSi).Servico_PedSi
                                    .InsVuculoPl = infoSiVinculada(intItemSi).InsVinc_PedSi
                                    .MesPl = infoSiVinculada(intItemSi).PlMes_PedSi
                                    .ValorVerbaSolicitada = CDec(infoSiVinculada(intItemSi).Qtde_PedSi * dblPrecoInsumoAcordo)
                                    ' Entries are only ever appended, never removed, so this
                                    ' position stays valid for the merge lookup above.
                                    .IdContador = ListVerbasSolicitadas.Count
                                    'TFS 56349
                                    .ChavePl = infoSiVinculada(intItemSi).Empresa_pedSi & "," & infoSiVinculada(intItemSi).Obra_PedSi & "," & infoSiVinculada(intItemSi).Contrato_PedSi & "," & infoSiVinculada(intItemSi).Produto_PedSi & "," & infoSiVinculada(intItemSi).Item_PedSi & "," & infoSiVinculada(intItemSi).Servico_PedSi & "," & infoSiVinculada(intItemSi).InsVinc_PedSi & "," & infoSiVinculada(intItemSi).PlMes_PedSi
                                    ' The unit price is kept so it can be reported in the result
                                    ' row.
                                    .PrecoItem = dblPrecoInsumoAcordo 'TFS 58388
                                End With

                                ListVerbasSolicitadas.Add(VerbaSolicitada)
                            End If
                        End If
                    End If
                Next
            End If

            ' The result table is created even when the list is empty, so the caller or the
            ' temporary tables always receive a table.
            dtResultadoSaldoVerbaPedido = CriarTabelaRetornoSi()

            ' An empty entry serves as the starting reference for the carry-over comparison in the
            ' loop.
            VerbaPlMesAntecipada = New VerbasSolicidatas.VerbaSolicitada

            ' chamado 1421
            VerbasSolicitadasOrdenada = From I In ListVerbasSolicitadas Order By I.EmpresaSi, I.ObraSi, I.ProdutoPl, _
                I.ContratoPl, I.ItemPl, I.ServicoPl, I.InsVuculoPl, I.MesPl

            If ValidarVerbaDispPLAntecipadoGeral Then
                VerbaPlMesAntecipada.ValorVerbaSolicitada = 0
                dblSaldoDisponivelVerbaAntecipada = 0
            End If


            If VerbasSolicitadasOrdenada.Count > 0 Then
                For intItemSi = 0 To VerbasSolicitadasOrdenada.Count - 1

                    ' The available budget for this combination. The second query differs only in
                    ' passing WhereParameter.Operand.GreaterThan, and its result is kept as the
                    ' anticipated amount.
                    dblVerbDisponivel = oGerPlanejamento.ConsultarValSiPendPorInsumo(VerbasSolicitadasOrdenada(intItemSi).EmpresaSi, _
                        VerbasSolicitadasOrdenada(intItemSi).ObraSi, VerbasSolicitadasOrdenada(intItemSi).MesPl, _
                        VerbasSolicitadasOrdenada(intItemSi).ServicoPl, VerbasSolicitadasOrdenada(intItemSi).InsVuculoPl, _
                        VerbasSolicitadasOrdenada(intItemSi).ItemPl, VerbasSolicitadasOrdenada(intItemSi).ContratoPl, VerbasSolicitadasOrdenada(intItemSi).ProdutoPl, _
                        2, "E", , , , True)

                    dblVerbDispPLAntecipado = oGerPlanejamento.ConsultarValSiPendPorInsumo(VerbasSolicitadasOrdenada(intItemSi).EmpresaSi, _
                         VerbasSolicitadasOrdenada(intItemSi).ObraSi, VerbasSolicitadasOrdenada(intItemSi).MesPl, _
                         VerbasSolicitadasOrdenada(intItemSi).ServicoPl, VerbasSolicitadasOrdenada(intItemSi).InsVuculoPl, _
                         VerbasSolicitadasOrdenada(intItemSi).ItemPl, VerbasSolicitadasOrdenada(intItemSi).ContratoPl, VerbasSolicitadasOrdenada(intItemSi).ProdutoPl, _
                         2, "E", , WhereParameter.Operand.GreaterThan, , True)

                    ' A non-zero utilisation type adds the anticipated amount to availability and
                    ' selects which contract check applies below. The type is also passed to
                    ' ConsultarVerbaEmPedidoECotacao.
                    intTipoUtilizacao = oGerObras.ConsultarTipoUtilizacaoPlanejamentoObra(2, VerbasSolicitadasOrdenada(intItemSi).EmpresaSi, VerbasSolicitadasOrdenada(intItemSi).ObraSi)

                    If intTipoUtilizacao <> 0 Then
                        ' The sum is done in Decimal and stored back as Double.
                        dblVerbDisponivel = CDec(dblVerbDisponivel) + CDec(dblVerbDispPLAntecipado)

                        If ValidarVerbaDispPLAntecipadoGeral Then
                            'Para os casos neste IF o valor da SOLICITAÇÃO de verba será zerado, ou seja,
                            'caso exista outra verba desta mesma combinação este valor NÃO será considerado para o
                            'calculo do SALDO de verba liberada (pq NA TELA haverá apenas uma linha é o cálculo é feito por combinação, ou seja
                            'haverá apenas uma linha por combinação).
                            'A outra verba sera desconsiderada na tela

                            'leva em consideração a verba antecipada uma vez que se a disponibilidade for zero (casos onde há um valor
                            'antecipado) da warning por saldo disponibilidade insuficiente por isso o cálculo abaixo é necessário

                            '*************************
                            'IMPORTANTE
                            '*************************
                            'Será maantido este IF desta forma pois se houver verbas duplicadas para a MESMA combinação, empresa/obra/produtoplano/itemplano/etc... o cálculo
                            'SEMPRE será feito com base na verba maior, visto que só será considerada a verba antecipada uma vez).

                            'Para se produzir este cálculo ficou necessário que esta verba antecipada debtido a sua posição no where quando comparada a ultima verba
                            'deverá ser ELA a primeira a ser trabalhada, por isso o ando esta desta forma.

                            If VerbaPlMesAntecipada.EmpresaSi = VerbasSolicitadasOrdenada(intItemSi).EmpresaSi And _
                            VerbaPlMesAntecipada.ObraSi = VerbasSolicitadasOrdenada(intItemSi).ObraSi And _
                            VerbaPlMesAntecipada.ProdutoPl = VerbasSolicitadasOrdenada(intItemSi).ProdutoPl And _
                            VerbaPlMesAntecipada.ContratoPl = VerbasSolicitadasOrdenada(intItemSi).ContratoPl And _
                            VerbaPlMesAntecipada.ItemPl = VerbasSolicitadasOrdenada(intItemSi).ItemPl And _
                            VerbaPlMesAntecipada.ServicoPl = VerbasSolicitadasOrdenada(intItemSi).ServicoPl And _
                            VerbaPlMesAntecipada.InsVuculoPl = VerbasSolicitadasOrdenada(intItemSi).InsVuculoPl AndAlso _
                            dblVerbDisponivel > dblSaldoDisponivelVerbaAntecipada - VerbaPlMesAntecipada.ValorVerbaSolicitada Then
                                ' The match ignores MesPl, so it only fires for consecutive months
                                ' of one combination. Example: the previous month had 100
                                ' available and 40 requested; if this month computes 80, it is
                                ' capped to 100 − 40 = 60, so the shared anticipated amount is not
                                ' counted twice.
                                dblVerbDisponivel = CDec(dblSaldoDisponivelVerbaAntecipada - VerbaPlMesAntecipada.ValorVerbaSolicitada)
                            End If

                            ' This runs for every entry, matched or not. The current entry and its
                            ' possibly capped availability become the reference for the next one,
                            ' so a run of months keeps drawing down the same balance.
                            VerbaPlMesAntecipada = VerbasSolicitadasOrdenada(intItemSi)
                            dblSaldoDisponivelVerbaAntecipada = dblVerbDisponivel

                        End If
                    End If

                    ' The amount already tied to quotations and orders, taken from the ValorVerba
                    ' column of the first returned row.
                    dblValorVerbaVinculadaPedidos = oGerCotacao.ConsultarVerbaEmPedidoECotacao(0, intTipoUtilizacao, VerbasSolicitadasOrdenada(intItemSi).EmpresaSi, _
                        VerbasSolicitadasOrdenada(intItemSi).ObraSi, VerbasSolicitadasOrdenada(intItemSi).ProdutoPl, VerbasSolicitadasOrdenada(intItemSi).ContratoPl, _
                        VerbasSolicitadasOrdenada(intItemSi).ItemPl, VerbasSolicitadasOrdenada(intItemSi).ServicoPl, VerbasSolicitadasOrdenada(intItemSi).InsVuculoPl, _
                        VerbasSolicitadasOrdenada(intItemSi).MesPl).Rows(0)("ValorVerba")

                    ' The amount tied to contracts; numContratoVinc is passed through. When
                    ' numContratoVinc is positive, this figure is the only one the request is
                    ' compared with.
                    dblValorVerbaVinculadaContratos = oGerContratos.BuscarVerbaEmContrato(VerbasSolicitadasOrdenada(intItemSi).EmpresaSi, VerbasSolicitadasOrdenada(intItemSi).ObraSi, _
                        VerbasSolicitadasOrdenada(intItemSi).ServicoPl, VerbasSolicitadasOrdenada(intItemSi).InsVuculoPl, VerbasSolicitadasOrdenada(intItemSi).ItemPl, _
                        VerbasSolicitadasOrdenada(intItemSi).ContratoPl, VerbasSolicitadasOrdenada(intItemSi).ProdutoPl, numContratoVinc)
                    ' The message is cleared for each entry; an empty message means the entry
                    ' passes and produces no row.
                    strRetorno = ""

                    '*****************************************************************************************************************************************************
                    If numContratoVinc > 0 Then
                        ' With a linked contract only the contract amount is checked, and all the
                        ' budget checks below are skipped.
                        If VerbasSolicitadasOrdenada(intItemSi).ValorVerbaSolicitada > dblValorVerbaVinculadaContratos Then
                            strRetorno = "O valor vínculado ao contrato (" & numContratoVinc & ") não é suficiente para o custo do pedido."
                        End If
                    ElseIf VerbasSolicitadasOrdenada(intItemSi).ValorVerbaSolicitada > dblVerbDisponivel Then
                        ' The checks run from loosest to tightest, and the first one that fails
                        ' sets the message. Example with a non-zero utilisation type: available
                        ' 100, orders 30, contracts 50, request 40. The request passes 40 ≤ 100
                        ' and 40 ≤ 70, but 40 > 20, so the contract message is reported.
                        strRetorno = "Verba disponível insuficiente."
                    ElseIf VerbasSolicitadasOrdenada(intItemSi).ValorVerbaSolicitada > dblVerbDisponivel - _
                        dblValorVerbaVinculadaPedidos Then
                        strRetorno = "Verba insuficiente, pois está vinculada a outras cotações ou pedidos."
                        ' FW12883
                        '"Se a verba é  - Patrimonial" (Menu e Tela Planejamento)
                    ElseIf intTipoUtilizacao <> 0 Then
                        'Subtrai a verba do contrato do resultado conforme rotina da verba antecipada
                        If (VerbasSolicitadasOrdenada(intItemSi).ValorVerbaSolicitada > dblVerbDisponivel - _
                          dblValorVerbaVinculadaPedidos - dblValorVerbaVinculadaContratos) Then
                            ' Here dblVerbDisponivel already includes the anticipated amount,
                            ' which was added before the carry-over step.
                            strRetorno = "Verba insuficiente, pois está vinculada a contratos de material e serviço."
                        End If
                    ElseIf (VerbasSolicitadasOrdenada(intItemSi).ValorVerbaSolicitada > dblVerbDisponivel + _
                                   dblVerbDispPLAntecipado - dblValorVerbaVinculadaPedidos - dblValorVerbaVinculadaContratos) Then
                        ' With a zero utilisation type the anticipated amount was not added
                        ' earlier, so it is added here for this contract check only; the two
                        ' previous checks used availability without it.
                        strRetorno = "Verba insuficiente, pois está vinculada a contratos de material e serviço."
                    End If
                    '*****************************************************************************************************************************************************

                    If strRetorno <> "" Then
                        ' Descriptions are fetched only for failing entries. An empty composition
                        ' lookup gives an empty service description.
                        oComposicoesRepositorio = oGerComposicoes.ConsultarComposicoesPorChave(VerbasSolicitadasOrdenada(intItemSi).ServicoPl)

                        If CType(CType(oComposicoesRepositorio, Talledex.UAU.DAL.BusinessEntity).DefaultView, UAUADODB.RecordsetClass).RecordCount > 0 Then
                            strDescrServico = CType(CType(oComposicoesRepositorio, Talledex.UAU.DAL.BusinessEntity).DefaultView, UAUADODB.RecordsetClass).Fields("Descr_comp").Value
                        Else
                            strDescrServico = ""
                        End If

                        ' The input description is looked up by company, work and linked input
                        ' only.
                        strDescrInsumo = oGerPlan.BuscarDescrInsumosDaObra(VerbasSolicitadasOrdenada(intItemSi).EmpresaSi, VerbasSolicitadasOrdenada(intItemSi).ObraSi, VerbasSolicitadasOrdenada(intItemSi).InsVuculoPl)
                        ' Values are positional, so their order must match the columns created by
                        ' CriarTabelaRetornoSi.
                        dtResultadoSaldoVerbaPedido.Rows.Add(VerbasSolicitadasOrdenada(intItemSi).EmpresaSi, VerbasSolicitadasOrdenada(intItemSi).ObraSi, VerbasSolicitadasOrdenada(intItemSi).InsVuculoPl, strDescrInsumo, VerbasSolicitadasOrdenada(intItemSi).ValorVerbaSolicitada, _
                             dblVerbDisponivel, dblValorVerbaVinculadaPedidos, dblValorVerbaVinculadaContratos, VerbasSolicitadasOrdenada(intItemSi).ServicoPl, strDescrServico, VerbasSolicitadasOrdenada(intItemSi).ItemPl, VerbasSolicitadasOrdenada(intItemSi).ProdutoPl, _
                             VerbasSolicitadasOrdenada(intItemSi).ContratoPl, VerbasSolicitadasOrdenada(intItemSi).MesPl, strRetorno, VerbasSolicitadasOrdenada(intItemSi).PrecoItem)
                    End If

                Next
            End If

            ' Passing any table in ResultadoSaldoVerbaPedido, even an empty one, means the result
            ' comes back through it. Leaving it Nothing sends the result to
            ' InserirValoresNasTemporariasDePedidos with 0 instead.
            If Not IsNothing(ResultadoSaldoVerbaPedido) Then
                ResultadoSaldoVerbaPedido = dtResultadoSaldoVerbaPedido
            Else
                Call InserirValoresNasTemporariasDePedidos(0, dtResultadoSaldoVerbaPedido)
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace.
            Throw
        End Try

    End Sub

End Class
