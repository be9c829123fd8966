' Moves the cost of stock rows that are not yet tracked or applied from the closing month `mes`
' into the months of matching pending rows. It queues item updates and inserts and runs them as
' one batch. TransferirEstoqueENaoAcompanhado loads the stock, source and destination item rows,
' linked processes and pending rows. It then calls
' VerificarEstoqueENaoAcompApropriacaoCustoDtPagtoFechaMes and stops before queuing anything if
' that check fails. Each stock row is spread over its pending rows either by quantity (G1G2 = 1)
' or by value, reducing the in-memory pending and source rows as it goes. Every move is also
' recorded through AddItemProcSITransf and AddSIPendTransf into per-instance summaries, which the
' Get properties and MontaChaveProcessos read afterwards.
Imports Talledex.UAU.Acesso
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports UAUADODB

''' <summary>
''' The ComClass attribute exposes the public members to COM; the index and count properties read
''' the same lists that GetTodosProcessos returns as a generic List.
''' </summary>
<ComClass()>
Public Class TransferenciaEstoque

    ''' <summary>
    ''' Raises the progress notification that TransferirEstoqueENaoAcompanhado sends for each stock
    ''' row it processes.
    ''' </summary>
    Private _EventosAcoesValue As New ObrasEventos
    ''' <summary>
    ''' Summary of what left each source item row: one row per full item key and source month, with
    ''' quantity (quantity-based moves) or price (value-based moves) summed by AddItemProcSITransf.
    ''' </summary>
    Private _itemProcSITransf As New ItemProcSI
    ''' <summary>
    ''' Summary of what arrived in each pending month, keyed without the process number and summed
    ''' by AddSIPendTransf.
    ''' </summary>
    Private _siPendTransf As New SiPend
    ''' <summary>
    ''' Distinct month strings in first-seen order, holding both source months from
    ''' AddItemProcSITransf and pending months from AddSIPendTransf.
    ''' </summary>
    Private _listaMeses As New List(Of String)
    ''' <summary>
    ''' Distinct process numbers that had anything transferred, in first-seen order; no member
    ''' clears these lists, so they grow over every call on the same instance.
    ''' </summary>
    Private _processos As New List(Of Integer)
    ''' <summary>
    ''' Processes whose stock row carried QtdeAd &gt; 0 during a transfer; read through
    ''' FindProcAdiant.
    ''' </summary>
    Private _processosAdiant As New List(Of Integer)

    Public ReadOnly Property EventosAcoesValue As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

    Public Property GetItemProcSITransf() As ItemProcSI
        Get
            ' AddItemProcSITransf leaves a key filter on this table, so clearing it here lets the
            ' caller see every summary row instead of the last one matched.
            _itemProcSITransf.Filter = ""
            Return _itemProcSITransf
        End Get
        Set(ByVal val As ItemProcSI)
            _itemProcSITransf = val
        End Set
    End Property

    Public Property GetSIPendTransf() As SiPend
        Get
            ' Clears the key filter that AddSIPendTransf leaves behind, so every summary row is
            ' visible.
            _siPendTransf.Filter = ""
            Return _siPendTransf
        End Get
        Set(ByVal val As SiPend)
            _siPendTransf = val
        End Set
    End Property

    Public ReadOnly Property GetSIMes(ByVal index As Integer) As String
        Get
            ' Indexes follow insertion order; an index outside 0 to GetQtdeMeses - 1 throws
            ' ArgumentOutOfRangeException.
            Return _listaMeses(index)
        End Get
    End Property

    Public ReadOnly Property GetQtdeMeses() As Integer
        Get
            Return _listaMeses.Count
        End Get
    End Property

    Public ReadOnly Property GetProcessos(ByVal index As Integer) As Integer
        Get
            ' Same ordering and range rule as GetSIMes, bounded by GetQtdeProcessos.
            Return _processos(index)
        End Get
    End Property

    Public ReadOnly Property GetQtdeProcessos() As Integer
        Get
            Return _processos.Count
        End Get
    End Property

    Public ReadOnly Property FindProcAdiant(ByVal processo As Integer) As Boolean
        Get
            ' True only if the process was added during a transfer because its stock row had
            ' QtdeAd > 0.
            Return _processosAdiant.IndexOf(processo) >= 0
        End Get
    End Property

    Public ReadOnly Property GetTodosProcessos() As List(Of Integer)
        Get
            ' Returns the live list, not a copy, so a caller that adds or removes items changes
            ' what MontaChaveProcessos and GetProcessos see.
            Return _processos
        End Get
    End Property

    ''' <summary>
    ''' If the check fails, returns its result unchanged; otherwise returns a cleared success after
    ''' every queued command has run in one ExecutarComandos call. A missing source item row returns
    ''' before ExecutarComandos, so none of the commands queued so far runs. With
    ''' fechamentoAutomatico the destination item and pending rows come from mesSubsequente;
    ''' otherwise both come from mes, the item rows with the fourth argument set to True.
    ''' </summary>
    Public Function TransferirEstoqueENaoAcompanhado(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, Optional ByVal processo As Integer = 0, Optional ByVal fechamentoAutomatico As Boolean = False, Optional ByVal mesSubsequente As String = "") As ResultadoExecucao
        Dim gerFechamento As New GerFechamentoMes
        Dim aux As ResultadoExecucao
        Dim gerOrdem As New GerOrdemCompra
        Dim _itemProcSI As ItemProcSI
        Dim _procVinc As ProcVinc
        Dim _estoqueTemp As EstoqueTemp
        Try
            _estoqueTemp = gerFechamento.ConsultarEstoqueNaoAcompanhado(empresa, obra, mes, processo)

            ' Source rows for mes; each move subtracts from these in memory and queues an update
            ' of the changed row.
            _itemProcSI = gerFechamento.ConsultarItemProcSIComEstoqueTempParaTransferencia(empresa, obra, mes, False, processo, False)
            Dim _itemProcSIAdiant As ItemProcSI
            If (fechamentoAutomatico) Then
                ' Destination rows. AddNew below appends newly created rows here, so a second move
                ' into the same key and month updates that row instead of inserting it again.
                _itemProcSIAdiant = gerFechamento.ConsultarItemProcSIComEstoqueTempParaTransferencia(empresa, obra, mesSubsequente, False, 0, fechamentoAutomatico)
            Else
                _itemProcSIAdiant = gerFechamento.ConsultarItemProcSIComEstoqueTempParaTransferencia(empresa, obra, mes, True, processo, False)
            End If

            ' Links to other processes, copied to the pending month whenever a new destination row
            ' is created.
            _procVinc = gerFechamento.ConsultarProcVincComEstoqueTempParaTransferencia(empresa, obra, mes, processo)

            Dim _siPendAdim As SiPend
            If (fechamentoAutomatico) Then
                ' Pending rows are shared by all stock rows, and their Qdade_si and Preco_si are
                ' reduced in memory. A later stock row with the same key therefore only gets what
                ' earlier rows left.
                _siPendAdim = gerFechamento.ConsultarSiPendComEstoqueTempParaTransferencia(empresa, obra, mesSubsequente, 0, True)
            Else
                _siPendAdim = gerFechamento.ConsultarSiPendComEstoqueTempParaTransferencia(empresa, obra, mes, 0, False)
            End If

            ' Commands are only collected here and run together after the loop.
            Dim listaComandos As New ComandosSQLNoQuery
            ' The check runs after the queries but before any command is queued, so a failure
            ' queues nothing.
            aux = VerificarEstoqueENaoAcompApropriacaoCustoDtPagtoFechaMes(empresa, obra, mes, processo, fechamentoAutomatico, mesSubsequente)
            If (Not aux.Sucesso) Then
                Return aux
            End If

            While Not _estoqueTemp.DefaultView.EOF
                Dim Perc_Acres, Perc_Desc, Perc_ParcExcl As Double
                Dim G1G2 As Byte
                Dim QtdeTransf, fator As Double
                ' Value still to move for this stock row in the value-based branch; it starts at
                ' the full stock price.
                Dim PrecoUnitEstoque As Double = _estoqueTemp.Preco_tmp

                ' Rows flagged to appropriate cost by payment date are skipped entirely: no
                ' transfer, no QtdeAd tracking and no progress event.
                If Not CBool(_estoqueTemp.GetColumn("ApropDataPgto_procpar")) Then
                    G1G2 = _estoqueTemp.DefaultView.Fields("G1G2_tmp").Value
                    ' Only pending rows with the same item, contract, product, component and
                    ' input, and with both quantity and price positive, can receive stock.
                    _siPendAdim.Filter = String.Format("Item_si = '{0}' AND Contrato_si = {1} AND Prod_si = {2} AND Comp_si = '{3}' AND Ins_si = '{4}' AND Qdade_si > 0 AND Preco_si > 0", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp)
                    While Not _siPendAdim.DefaultView.EOF

                        ' G1G2 = 1 moves quantity; any other value falls to the value-based
                        ' branch.
                        If G1G2 = 1 Then
                            ' Moves the smaller of stock and pending quantity. Example: stock 10
                            ' against pending 4 moves 4, empties this pending row and leaves 6 for
                            ' the next one; stock 3 against pending 4 moves 3 and leaves 1
                            ' pending.
                            If _estoqueTemp.Qtde_tmp <= _siPendAdim.Qdade_si Then
                                QtdeTransf = _estoqueTemp.Qtde_tmp
                                _estoqueTemp.Qtde_tmp = 0
                                _siPendAdim.Qdade_si -= QtdeTransf
                            Else
                                QtdeTransf = _siPendAdim.Qdade_si
                                _estoqueTemp.Qtde_tmp -= _siPendAdim.Qdade_si
                                _siPendAdim.Qdade_si = 0
                            End If

                            ' The source row is looked up by the full key for the closing month; a
                            ' stock row without one aborts the whole run with a not-found message.
                            _itemProcSI.Filter = String.Format("Item_itsi = '{0}' AND Contrato_itsi = {1} AND Prod_itsi = {2} AND Comp_itsi = '{3}' AND InsumoPL_itsi = '{4}' AND NumProc_itsi = {5} AND InsumoProc_itsi = '{6}' AND PLMes_itsi = '{7}'", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, mes)
                            If _itemProcSI.DefaultView.EOF Then
                                aux = gerFechamento.RetornarMensagemExcecao(EnumMensagemSistema.NenhumRegistroEncontrado, String.Format("Item_itsi = '{0}' - Contrato_itsi = {1} - Prod_itsi = {2} - Comp_itsi = '{3}' - InsumoPL_itsi = '{4}' - NumProc_itsi = {5} - InsumoProc_itsi = '{6}' - PLMes_itsi = '{7}'", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, mes))
                                Return aux
                            End If

                            ' Adjustments move in proportion to the quantity. Example: moving 4 of
                            ' 10 gives a factor of 0.4, so an increase of 50 moves 20 and 30 stays
                            ' on the source row.
                            fator = QtdeTransf / _itemProcSI.Qtde_itsi
                            Perc_Acres = MetodosGerais.Dec(_itemProcSI.ValAcrescimo_itsi) * MetodosGerais.Dec(fator)
                            Perc_Desc = MetodosGerais.Dec(_itemProcSI.ValDesconto_itsi) * MetodosGerais.Dec(fator)
                            Perc_ParcExcl = MetodosGerais.Dec(_itemProcSI.ValParcelaExcluida_itsi) * MetodosGerais.Dec(fator)

                            _itemProcSI.Qtde_itsi -= QtdeTransf
                            _itemProcSI.ValAcrescimo_itsi -= Perc_Acres
                            _itemProcSI.ValDesconto_itsi -= Perc_Desc
                            _itemProcSI.ValParcelaExcluida_itsi -= Perc_ParcExcl

                            ' MontarInsertUpdateItemProcSI receives True for rows that already
                            ' exist here and False for destination rows built new below.
                            listaComandos.AdicionarComando(gerFechamento.MontarInsertUpdateItemProcSI(_itemProcSI.GetInfoData, True))

                            ' The destination month comes from the pending row, reformatted as
                            ' dd/MM/yyyy to compare with PLMes_itsi; Date.Parse reads it by the
                            ' current culture.
                            _itemProcSIAdiant.Filter = String.Format("Item_itsi = '{0}' AND Contrato_itsi = {1} AND Prod_itsi = {2} AND Comp_itsi = '{3}' AND InsumoPL_itsi = '{4}' AND NumProc_itsi = {5} AND InsumoProc_itsi = '{6}' AND PLMes_itsi = '{7}'", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, Date.Parse(_siPendAdim.PlMes_si).ToString("dd/MM/yyyy"))
                            If _itemProcSIAdiant.DefaultView.EOF Then
                                ' New destination row: the moved quantity at the stock row's gross
                                ' price, with the moved adjustments; the same data is also
                                ' appended in memory on the next line.
                                listaComandos.AdicionarComando(gerFechamento.MontarInsertUpdateItemProcSI(New ItemProcSIInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _siPendAdim.PlMes_si, QtdeTransf, CDbl(_estoqueTemp.GetColumn("PrecoBruto")), Nothing, Perc_Desc, Perc_Acres, Perc_ParcExcl, Nothing), False))
                                _itemProcSIAdiant.AddNew(New ItemProcSIInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _siPendAdim.PlMes_si, QtdeTransf, CDbl(_estoqueTemp.GetColumn("PrecoBruto")), Nothing, Perc_Desc, Perc_Acres, Perc_ParcExcl, Nothing))
                                ' Every link of the source item and process is repeated for the
                                ' pending month, one insert per linked process.
                                _procVinc.Filter = String.Format("Item_prvinc = '{0}' AND Contrato_prvinc = {1} AND Prod_prvinc = {2} AND Comp_prvinc = '{3}' AND InsumoPL_prvinc = '{4}' AND NumProc_prvinc = {5} AND InsumoProc_prvinc = '{6}'", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp)
                                While Not _procVinc.DefaultView.EOF
                                    listaComandos.AdicionarComando(gerFechamento.MontarInsertProcVinc(New ProcVincInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _siPendAdim.PlMes_si, _procVinc.NumProcVinc_PrVinc)))
                                    _procVinc.MoveNext()
                                End While
                            Else
                                ' Existing destination row: the amounts are added to its running
                                ' totals, and the update writes those totals, not just this move.
                                _itemProcSIAdiant.Qtde_itsi += QtdeTransf
                                _itemProcSIAdiant.ValAcrescimo_itsi += Perc_Acres
                                _itemProcSIAdiant.ValDesconto_itsi += Perc_Desc
                                _itemProcSIAdiant.ValParcelaExcluida_itsi += Perc_ParcExcl

                                listaComandos.AdicionarComando(gerFechamento.MontarInsertUpdateItemProcSI(New ItemProcSIInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _siPendAdim.PlMes_si, _itemProcSIAdiant.Qtde_itsi, _itemProcSIAdiant.Preco_itsi, Nothing, _itemProcSIAdiant.ValDesconto_itsi, _itemProcSIAdiant.ValAcrescimo_itsi, _itemProcSIAdiant.ValParcelaExcluida_itsi, Nothing), True))
                            End If
                            ' Records the move against the stock row's own month with quantity
                            ' filled and price empty; the value branch fills price instead.
                            AddItemProcSITransf(New ItemProcSIInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.Mes_tmp, QtdeTransf, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

                            AddSIPendTransf(New SiPendInfo(empresa, obra, _estoqueTemp.Ins_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Item_tmp, QtdeTransf, Nothing, _siPendAdim.PlMes_si, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, Nothing, Nothing, Nothing, Nothing))
                            ' Stops as soon as the stock is used up; otherwise the next pending
                            ' row takes the rest.
                            If _estoqueTemp.Qtde_tmp = 0 Then Exit While
                        Else
                            ' Value-based branch: QtdeTransf holds an amount of money, not a
                            ' quantity. Example: stock value 300 against pending 500 moves the
                            ' gross price, less what earlier pending months took, rounded to 2
                            ' places and leaves 200 pending; stock 800
                            ' against pending 500 moves 500 and carries 300 to the next pending
                            ' month.
                            If CDec(PrecoUnitEstoque) <= CDec(_siPendAdim.Preco_si) Then
                                QtdeTransf = MetodosGerais.Round(CDbl(_estoqueTemp.GetColumn("PrecoBruto")) - (CDec(_estoqueTemp.Preco_tmp) - CDec(PrecoUnitEstoque)), 2, MidpointRounding.AwayFromZero)
                                _siPendAdim.Preco_si = CDec(_siPendAdim.Preco_si) - CDec(PrecoUnitEstoque)
                                PrecoUnitEstoque = 0
                            Else
                                QtdeTransf = MetodosGerais.Round(_siPendAdim.Preco_si, 2, MidpointRounding.AwayFromZero)
                                PrecoUnitEstoque = CDec(PrecoUnitEstoque) - CDec(_siPendAdim.Preco_si)
                                _siPendAdim.Preco_si = 0
                            End If
                            ' Same source-row lookup, and same abort on a missing row, as in the
                            ' quantity branch.
                            _itemProcSI.Filter = String.Format("Item_itsi = '{0}' AND Contrato_itsi = {1} AND Prod_itsi = {2} AND Comp_itsi = '{3}' AND InsumoPL_itsi = '{4}' AND NumProc_itsi = {5} AND InsumoProc_itsi = '{6}' AND PLMes_itsi = '{7}'", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, mes)
                            If _itemProcSI.DefaultView.EOF Then
                                aux = gerFechamento.RetornarMensagemExcecao(EnumMensagemSistema.NenhumRegistroEncontrado, String.Format("Item_itsi = '{0}' - Contrato_itsi = {1} - Prod_itsi = {2} - Comp_itsi = '{3}' - InsumoPL_itsi = '{4}' - NumProc_itsi = {5} - InsumoProc_itsi = '{6}' - PLMes_itsi = '{7}'", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, mes))
                                Return aux
                            End If

                            ' Here the share is the amount over the source row's price, e.g. 150
                            ' of 600 moves a quarter of each adjustment value. The share is taken
                            ' before the amount is capped below and is limited to one.
                            fator = Math.Min(1.0, QtdeTransf / _itemProcSI.Preco_itsi)
                            Perc_Acres = MetodosGerais.Dec(_itemProcSI.ValAcrescimo_itsi) * MetodosGerais.Dec(fator)
                            Perc_Desc = MetodosGerais.Dec(_itemProcSI.ValDesconto_itsi) * MetodosGerais.Dec(fator)
                            Perc_ParcExcl = MetodosGerais.Dec(_itemProcSI.ValParcelaExcluida_itsi) * MetodosGerais.Dec(fator)

                            ' The amount moved never exceeds the source row's price. At or above
                            ' it, the whole remaining price moves and the row drops to 0; for
                            ' example, 700 against a source price of 600 moves 600.
                            If CDec(QtdeTransf) >= CDec(_itemProcSI.Preco_itsi) Then
                                QtdeTransf = MetodosGerais.Round(_itemProcSI.Preco_itsi, 2, MidpointRounding.AwayFromZero)
                                _itemProcSI.Preco_itsi = 0
                            Else
                                ' Otherwise the price left on the source row is rounded to two
                                ' places; for example, 600 less 150 leaves 450.
                                _itemProcSI.Preco_itsi = MetodosGerais.Round(CDec(_itemProcSI.Preco_itsi) - CDec(QtdeTransf), 2, MidpointRounding.AwayFromZero)
                            End If
                            _itemProcSI.ValAcrescimo_itsi -= Perc_Acres
                            _itemProcSI.ValDesconto_itsi -= Perc_Desc
                            _itemProcSI.ValParcelaExcluida_itsi -= Perc_ParcExcl

                            listaComandos.AdicionarComando(gerFechamento.MontarInsertUpdateItemProcSI(_itemProcSI.GetInfoData, True))

                            _itemProcSIAdiant.Filter = String.Format("Item_itsi = '{0}' AND Contrato_itsi = {1} AND Prod_itsi = {2} AND Comp_itsi = '{3}' AND InsumoPL_itsi = '{4}' AND NumProc_itsi = {5} AND InsumoProc_itsi = '{6}' AND PLMes_itsi = '{7}'", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, Date.Parse(_siPendAdim.PlMes_si).ToString("dd/MM/yyyy"))
                            If _itemProcSIAdiant.DefaultView.EOF Then
                                ' Value-based destination rows always have quantity 1 and carry
                                ' the moved amount as their price. Here the row is appended in
                                ' memory before its insert is queued, with identical data.
                                _itemProcSIAdiant.AddNew(New ItemProcSIInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _siPendAdim.PlMes_si, 1, QtdeTransf, Nothing, Perc_Desc, Perc_Acres, Perc_ParcExcl, Nothing))
                                listaComandos.AdicionarComando(gerFechamento.MontarInsertUpdateItemProcSI(New ItemProcSIInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _siPendAdim.PlMes_si, 1, QtdeTransf, Nothing, Perc_Desc, Perc_Acres, Perc_ParcExcl, Nothing), False))
                                _procVinc.Filter = String.Format("Item_prvinc = '{0}' AND Contrato_prvinc = {1} AND Prod_prvinc = {2} AND Comp_prvinc = '{3}' AND InsumoPL_prvinc = '{4}' AND NumProc_prvinc = {5} AND InsumoProc_prvinc = '{6}'", _estoqueTemp.Item_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp)
                                While Not _procVinc.DefaultView.EOF
                                    listaComandos.AdicionarComando(gerFechamento.MontarInsertProcVinc(New ProcVincInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _siPendAdim.PlMes_si, _procVinc.NumProcVinc_PrVinc)))
                                    _procVinc.MoveNext()
                                End While
                            Else
                                ' The running price is kept rounded to two places after each
                                ' addition.
                                _itemProcSIAdiant.Preco_itsi = MetodosGerais.Round(CDec(_itemProcSIAdiant.Preco_itsi) + CDec(QtdeTransf), 2, MidpointRounding.AwayFromZero)
                                _itemProcSIAdiant.ValAcrescimo_itsi += Perc_Acres
                                _itemProcSIAdiant.ValDesconto_itsi += Perc_Desc
                                _itemProcSIAdiant.ValParcelaExcluida_itsi += Perc_ParcExcl

                                listaComandos.AdicionarComando(gerFechamento.MontarInsertUpdateItemProcSI(New ItemProcSIInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _siPendAdim.PlMes_si, 1, _itemProcSIAdiant.Preco_itsi, Nothing, _itemProcSIAdiant.ValDesconto_itsi, _itemProcSIAdiant.ValAcrescimo_itsi, _itemProcSIAdiant.ValParcelaExcluida_itsi, Nothing), True))
                            End If

                            ' Summary entries from this branch carry the amount in the price field
                            ' and leave quantity empty.
                            AddItemProcSITransf(New ItemProcSIInfo(empresa, obra, _estoqueTemp.NumProc_tmp, _estoqueTemp.InsumoProc_tmp, _estoqueTemp.Item_tmp, _estoqueTemp.Prod_tmp, _estoqueTemp.Contrato_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Ins_tmp, _estoqueTemp.Mes_tmp, Nothing, QtdeTransf, Nothing, Nothing, Nothing, Nothing, Nothing))
                            AddSIPendTransf(New SiPendInfo(empresa, obra, _estoqueTemp.Ins_tmp, _estoqueTemp.Comp_tmp, _estoqueTemp.Item_tmp, Nothing, QtdeTransf, _siPendAdim.PlMes_si, _estoqueTemp.Contrato_tmp, _estoqueTemp.Prod_tmp, Nothing, Nothing, Nothing, Nothing))
                            ' The remaining value is compared after rounding, so a remainder below
                            ' 0.005 ends the loop just as zero does.
                            If Math.Round(PrecoUnitEstoque, 2, MidpointRounding.AwayFromZero) <= 0 Then Exit While
                        End If
                        ' Reached only while the stock row still has something left, so the next
                        ' matching pending row is tried.
                        _siPendAdim.DefaultView.MoveNext()
                    End While
                    ' Each process is listed once, however many of its stock rows have QtdeAd > 0.
                    If (_estoqueTemp.DefaultView.Fields("QtdeAd").Value > 0) AndAlso (Not _processosAdiant.IndexOf(_estoqueTemp.NumProc_tmp) <> -1) Then
                        _processosAdiant.Add(_estoqueTemp.NumProc_tmp)
                    End If
                    ' Progress reports the stock row's position together with the recordset's
                    ' record count.
                    _EventosAcoesValue.onExecutarAcao(String.Format("Preparando para transferir estoque não acompanhado/aplicado - Insumo {0} - Processo {1}... ", _estoqueTemp.Ins_tmp, _estoqueTemp.NumProc_tmp) & CInt(_estoqueTemp.DefaultView.AbsolutePosition) & " datas geradas...", CInt(_estoqueTemp.DefaultView.AbsolutePosition), _estoqueTemp.DefaultView.RecordCount)

                End If
                _estoqueTemp.DefaultView.MoveNext()

            End While

            ' Runs all queued inserts and updates in one call; none of them has run before this
            ' point.
            listaComandos.ExecutarComandos("ItemProcSI", True, Nothing)
            ' aux still holds the check's successful result; its message is cleared so only
            ' success is reported.
            aux.Sucesso = True
            aux.LimparMensagem()
            Return aux

        Catch ex As Exception
            ' Exceptions reach the caller unchanged, and commands still in the local list are
            ' never run.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a comma-separated key "empresa-obra/processo" for each recorded process. Example:
    ''' empresa 1, obra "A10" and processes 5 and 7 give "1-A10/5,1-A10/7"; with no processes the
    ''' result is an empty string.
    ''' </summary>
    Public Function MontaChaveProcessos(ByVal empresa As Short, ByVal obra As String) As String
        Dim result = GetTodosProcessos.Select(Function(x) String.Format("{0}-{1}/{2}", empresa, obra, x)).Distinct()
        Try
            Return String.Join(",", result)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds only when no stock row with G1G2 = 2 matches a pending row that has positive
    ''' quantity and price. Otherwise it returns, without setting Sucesso, a message naming those
    ''' processes, their linked processes and the month as MM/yyyy. With fechamentoAutomatico the
    ''' stock comes from the query variant with paid accounts and the pending rows come from
    ''' mesSubsequente instead of mes.
    ''' </summary>
    Public Function VerificarEstoqueENaoAcompApropriacaoCustoDtPagtoFechaMes(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, Optional ByVal processo As Integer = 0, Optional ByVal fechamentoAutomatico As Boolean = False, Optional ByVal mesSubsequente As String = "") As ResultadoExecucao
        Dim gerFechamento As New GerFechamentoMes
        Dim aux As New ResultadoExecucao
        Dim G1G2 As Byte
        Dim _SiPends As SiPend
        Dim _estoque As EstoqueTemp
        Dim _procVinc As ProcVinc
        ' A single dedupe list serves both direct and linked processes, so a number appears in at
        ' most one of the two message strings.
        Dim listaProcs As New List(Of Integer)
        Dim proc = String.Empty
        Dim procVincs = String.Empty

        If Not fechamentoAutomatico Then
            _estoque = gerFechamento.ConsultarEstoqueNaoAcompanhadoProcApropCustoDtPagamento(empresa, obra, mes, processo)
        Else
            _estoque = gerFechamento.ConsultarEstNaoAcompProcApropCustoDtPagamentoComContasPagas(empresa, obra, mes, processo)
        End If

        If (fechamentoAutomatico) Then
            _SiPends = gerFechamento.ConsultarSiPendComEstoqueTempParaTransferencia(empresa, obra, mesSubsequente, 0, True)
        Else
            _SiPends = gerFechamento.ConsultarSiPendComEstoqueTempParaTransferencia(empresa, obra, mes, 0, False)
        End If

        _procVinc = gerFechamento.ConsultarProcVincComEstoqueTempParaTransferencia(empresa, obra, mes, processo)

        While Not _estoque.DefaultView.EOF
            G1G2 = _estoque.DefaultView.Fields("G1G2_tmp").Value
            _SiPends.Filter = String.Format("Item_si = '{0}' AND Contrato_si = {1} AND Prod_si = {2} AND Comp_si = '{3}' AND Ins_si = '{4}' AND Qdade_si > 0 AND Preco_si > 0", _estoque.Item_tmp, _estoque.Contrato_tmp, _estoque.Prod_tmp, _estoque.Comp_tmp, _estoque.Ins_tmp)
            While Not _SiPends.DefaultView.EOF
                ' Only the first matching pending row of a process does any work; later rows find
                ' the process already listed.
                If G1G2 = 2 AndAlso listaProcs.FindIndex(Function(x) x = _estoque.NumProc_tmp) = -1 Then
                    listaProcs.Add(_estoque.NumProc_tmp)
                    proc &= If(String.IsNullOrEmpty(proc), "", ", ") & _estoque.NumProc_tmp
                    _procVinc.Filter = String.Format("Item_prvinc = '{0}' AND Contrato_prvinc = {1} AND Prod_prvinc = {2} AND Comp_prvinc = '{3}' AND InsumoPL_prvinc = '{4}' AND NumProc_prvinc = {5} AND InsumoProc_prvinc = '{6}'", _estoque.Item_tmp, _estoque.Contrato_tmp, _estoque.Prod_tmp, _estoque.Comp_tmp, _estoque.Ins_tmp, _estoque.NumProc_tmp, _estoque.InsumoProc_tmp)
                    While Not _procVinc.DefaultView.EOF
                        ' A process already listed, directly or as another link, is not repeated.
                        ' Example: if process 12 is read first and links 15, and 15 also has its
                        ' own stock row, proc ends as "12" and procVincs as "15".
                        If listaProcs.FindIndex(Function(x) x = _procVinc.NumProcVinc_PrVinc) = -1 Then
                            listaProcs.Add(_procVinc.NumProcVinc_PrVinc)
                            procVincs &= If(String.IsNullOrEmpty(procVincs), "", ", ") & _procVinc.NumProcVinc_PrVinc
                        End If
                        _procVinc.MoveNext()
                    End While
                End If
                _SiPends.DefaultView.MoveNext()
            End While
            _estoque.DefaultView.MoveNext()
        End While

        ' CDate(mes) parses by the current culture and is only reached when a blocking process
        ' exists.
        If Not String.IsNullOrEmpty(proc) Then
            aux.Mensagem = "O sistema identificou a necessidade de transferir o custo para o mês subsequente dos processo listados, pois os mesmos estão aguardando acompanhamento de entrega ou ainda possuem estoque a ser aplicado. Porém estão configurados para apropriar o custo por data de pagamento." &
                                    "Neste caso, para prosseguir com o fechamento de mês, os processos devem ser acompanhados, terem o estoque aplicado ou os vencimentos das parcelas do mês " & CDate(mes).ToString("MM/yyyy") & " prorrogados para o mês subsequente." &
                                    If(Not String.IsNullOrEmpty(procVincs), " Deve prorrogar também o vencimento das parcelas do mês " & CDate(mes).ToString("MM/yyyy") & " dos processos vinculados.", "") & vbNewLine &
                                    "Processos: " & proc
            If (Not String.IsNullOrEmpty(procVincs)) Then
                aux.AddMensagem("Processos vinculados: " & procVincs)
            End If
            aux.AddMensagem("Mês: " & CDate(mes).ToString("MM/yyyy"))
            Return aux
        End If
        ' Nothing blocks the transfer, so a success with any message cleared is returned.
        aux.Sucesso = True
        aux.LimparMensagem()
        Return aux
    End Function

    ''' <summary>
    ''' Merges one move into the source summary. A row with the same item, contract, product,
    ''' component, input, process, input process and month gets its quantity and price increased;
    ''' otherwise the entry is appended. The month and process are each recorded once.
    ''' </summary>
    Public Sub AddItemProcSITransf(ByVal itsi As ItemProcSIInfo)
        ' On an empty table the entry is appended without filtering.
        If (_itemProcSITransf.RowCount > 0) Then
            _itemProcSITransf.Filter = String.Format("Item_itsi = '{0}' AND Contrato_itsi = {1} AND Prod_itsi = {2} AND Comp_itsi = '{3}' AND InsumoPL_itsi = '{4}' AND NumProc_itsi = {5} AND InsumoProc_itsi = '{6}' AND PLMes_itsi = '{7}'", itsi.Item_itsi, _
                                                    itsi.Contrato_itsi, _
                                                    itsi.Prod_itsi, _
                                                    itsi.Comp_itsi, _
                                                    itsi.InsumoPL_itsi, _
                                                    itsi.NumProc_itsi, _
                                                    itsi.InsumoProc_itsi, _
                                                    itsi.PLMes_itsi)
            ' The filter stays set after this call; the GetItemProcSITransf getter clears it.
            If (_itemProcSITransf.DefaultView.EOF) Then
                _itemProcSITransf.AddNew(itsi)
            Else
                _itemProcSITransf.Qtde_itsi += itsi.Qtde_itsi
                _itemProcSITransf.Preco_itsi += itsi.Preco_itsi
            End If
        Else
            _itemProcSITransf.AddNew(itsi)
        End If

        ' The month string is stored as given, so the same month written in two formats is counted
        ' twice.
        If (_listaMeses.IndexOf(itsi.PLMes_itsi) = -1) Then
            _listaMeses.Add(itsi.PLMes_itsi)
        End If

        If (_processos.IndexOf(itsi.NumProc_itsi) = -1) Then
            _processos.Add(itsi.NumProc_itsi)
        End If

    End Sub

    ''' <summary>
    ''' Same merge for the pending-month summary, keyed by item, contract, product, component, input
    ''' and month but not process; it records the month but no process number.
    ''' </summary>
    Public Sub AddSIPendTransf(ByVal si As SiPendInfo)
        If (_siPendTransf.RowCount > 0) Then
            _siPendTransf.Filter = String.Format("Item_si = '{0}' AND Contrato_si = {1} AND Prod_si = {2} AND Comp_si = '{3}' AND Ins_si = '{4}' AND PLMes_si = '{5}'", _
                                           si.Item_si, _
                                           si.Contrato_si, _
                                           si.Prod_si, _
                                           si.Comp_si, _
                                           si.Ins_si, _
                                           si.PlMes_si)
            If (_siPendTransf.DefaultView.EOF) Then
                _siPendTransf.AddNew(si)
            Else
                _siPendTransf.Qdade_si += si.Qdade_si
                _siPendTransf.Preco_si += si.Preco_si
            End If
        Else
            _siPendTransf.AddNew(si)
        End If

        If (_listaMeses.IndexOf(si.PlMes_si) = -1) Then
            _listaMeses.Add(si.PlMes_si)
        End If

    End Sub

End Class
