' Loads one payment process into in-memory repositories and records how much of each item was
' actually delivered, moving the undelivered quantity and value into a second process held in
' `_novoProcesso`. The public constructors fill the repositories, `AtualizarItem` is called once
' per input item, and `ConfirmarAcompanhamento` then writes the origin process and the new one.
' `AtualizarItem` passes the undelivered value down through `AtualizarAdiantamento`,
' `AtualizarSiAprovadas` (which calls `AtualizarSisAdiantamento`) and `AtualizarParcelas` (which
' calls `AtualizarDescontos`). Each step splits the value in proportion and pushes the rounding
' remainder into the last row, so origin and copy still add up to the original. All methods share
' the recordsets' cursors and filters and reset them when they finish. `_contratoPL` is filled
' only by `CarregarVinculosContrato`, and `_AdSiItem` only by `CarregarListaValorAdContSiPorItem`,
' so callers must run these before the updates that read them.
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas

''' <summary>
''' One instance wraps a single process, identified by `_empresa`, `_obra` and `_processo`. It may
''' own a second instance in `_novoProcesso`, built with the parameterless constructor, which
''' collects the copied rows and is saved as a new process.
''' </summary>
Public Class ProcessoAcompanhamento
    Private _empresa As Integer
    Private _obra As String
    Private _processo As Integer
    ''' <summary>
    ''' User code. It is written to the confirmation stamps, the history rows, the exclusion event
    ''' log and the save calls. It is also copied into `_novoProcesso`.
    ''' </summary>
    Private _usuario As String

    ''' <summary>
    ''' Set by `AtualizarParcelasDescartadas` when that method removes at least one parcel. Callers
    ''' read it to decide whether the parcel's link to the invoice must be removed.
    ''' </summary>
    Private _ExcluirVinculoDaParcelaComNF As Boolean
    ''' <summary>
    ''' Cleared at the start of the work in each `AtualizarItem` call. It is set only when the
    ''' delivered value exceeds the item's value and the difference is not zero. While it is True,
    ''' parcels, SIs and discounts are increased instead of reduced.
    ''' </summary>
    Private _acompanhaAMais As Boolean
    ''' <summary>
    ''' Nothing in this class clears this flag. Once any item is delivered above its current price,
    ''' it stays True for the rest of the instance's life.
    ''' </summary>
    Private _precoAcompanhadoAcimaDoAtual As Boolean

    Public Property ExcluirVinculoDaParcelaComNF() As Boolean
        Get
            Return _ExcluirVinculoDaParcelaComNF
        End Get
        Set(ByVal Value As Boolean)
            _ExcluirVinculoDaParcelaComNF = Value
        End Set
    End Property

    Public Property AcompanhaAMais() As Boolean
        Get
            Return _acompanhaAMais
        End Get
        Set(ByVal Value As Boolean)
            _acompanhaAMais = Value
        End Set
    End Property

    Public ReadOnly Property PrecoAcompanhadoAcimaDoAtual() As Boolean
        Get
            Return _precoAcompanhadoAcimaDoAtual
        End Get
    End Property

    ''' <summary>
    ''' Compares both prices after rounding to cents with `AwayFromZero`. For example, 10.005
    ''' against 10.00 becomes 10.01 &gt; 10.00 and sets the flag, while 10.004 rounds to 10.00 and
    ''' does not.
    ''' </summary>
    Private Sub AvaliarPrecoAcompanhadoAcimaDoAtual(precoAcompanhado As Double, precoAtualItem As Double)
        If MetodosGerais.Round(precoAcompanhado, 2, MidpointRounding.AwayFromZero) > MetodosGerais.Round(precoAtualItem, 2, MidpointRounding.AwayFromZero) Then
            _precoAcompanhadoAcimaDoAtual = True
        End If
    End Sub

    ''' <summary>
    ''' Creates empty repositories so the instance can receive copied rows through `AddNew`.
    ''' `AtualizarItem` uses this for `_novoProcesso`. `_contratoPL` is left as Nothing, and the key
    ''' fields are not set.
    ''' </summary>
    Public Sub New()

        _dadosProc = New Repositorio.Dados_Proc
        _parcProc = New Repositorio.Parc_Proc
        _dadosProcPar = New Repositorio.DadosProcParam
        _itensProc = New Repositorio.Itens_Proc
        _acrescDescProc = New Repositorio.AcrescDesc_Proc
        _itemProcSI = New Repositorio.ItemProcSI
        _procVinc = New Repositorio.ProcVinc
        _adiantamentoCont = New Repositorio.AdiantamentoContrato
        _adContSiProc = New Repositorio.AdContSi
        _parcProcMed = New Repositorio.ParcProcMedicao
    End Sub

    ''' <summary>
    ''' Full load of every repository the update and save methods touch. The load order does not
    ''' matter, because each loader reads only the key fields set just above.
    ''' </summary>
    Public Sub New(empresa As Integer, obra As String, processo As Integer, codigoUsuario As String)
        _empresa = empresa
        _obra = obra
        _processo = processo
        _usuario = codigoUsuario
        CarregarDadosProcesso()
        CarregarDadosParcelas()
        CarregarDadosItensProcesso()
        CarregarDadosDescontos()
        CarregarDadosSiAprovadas()
        CarregarDadosProcVinc()
        CarregarDadosParametro()
        CarregarDadosAdiantamento()
        CarregarDadosParcProcMedicao()
    End Sub

    ''' <summary>
    ''' The Boolean is not read. This overload only loads the smaller set (header, parcels, items,
    ''' parameters and SIs). Discounts, links, advances and measurement parcels stay Nothing, which
    ''' matches what `ConfirmarProcessoAcompAutomatico` writes.
    ''' </summary>
    Public Sub New(empresa As Integer, obra As String, processo As Integer, codigoUsuario As String, acompAutomatico As Boolean)
        _empresa = empresa
        _obra = obra
        _processo = processo
        _usuario = codigoUsuario
        CarregarDadosProcesso()
        CarregarDadosParcelas()
        CarregarDadosItensProcesso()
        CarregarDadosParametro()
        CarregarDadosSiAprovadas()
    End Sub

    Private _dadosProc As Repositorio.Dados_Proc
    Property dadosProc() As Repositorio.Dados_Proc
        Get
            Return _dadosProc
        End Get
        Set(ByVal Value As Repositorio.Dados_Proc)
            _dadosProc = Value
        End Set
    End Property


    Private _dadosProcPar As Repositorio.DadosProcParam
    Property dadosProcPar() As Repositorio.DadosProcParam
        Get
            Return _dadosProcPar
        End Get
        Set(ByVal Value As Repositorio.DadosProcParam)
            _dadosProcPar = Value
        End Set
    End Property


    Private _parcProc As Repositorio.Parc_Proc
    Property parcProc() As Repositorio.Parc_Proc
        Get
            Return _parcProc
        End Get
        Set(ByVal Value As Repositorio.Parc_Proc)
            _parcProc = Value
        End Set
    End Property


    Private _itensProc As Repositorio.Itens_Proc
    Property itensProc() As Repositorio.Itens_Proc
        Get
            Return _itensProc
        End Get
        Set(ByVal Value As Repositorio.Itens_Proc)
            _itensProc = Value
        End Set
    End Property

    Private _procVinc As Repositorio.ProcVinc
    Property procVinc() As Repositorio.ProcVinc
        Get
            Return _procVinc
        End Get
        Set(ByVal Value As Repositorio.ProcVinc)
            _procVinc = Value
        End Set
    End Property


    Private _acrescDescProc As Repositorio.AcrescDesc_Proc
    Property acrescDescProc() As Repositorio.AcrescDesc_Proc
        Get
            Return _acrescDescProc
        End Get
        Set(ByVal Value As Repositorio.AcrescDesc_Proc)
            _acrescDescProc = Value
        End Set
    End Property


    Private _itemProcSI As Repositorio.ItemProcSI
    Property itemProcSI() As Repositorio.ItemProcSI
        Get
            Return _itemProcSI
        End Get
        Set(ByVal Value As Repositorio.ItemProcSI)
            _itemProcSI = Value
        End Set
    End Property

    Private _adiantamentoCont As Repositorio.AdiantamentoContrato
    Property adiantamentoCont() As Repositorio.AdiantamentoContrato
        Get
            Return _adiantamentoCont
        End Get
        Set(ByVal Value As Repositorio.AdiantamentoContrato)
            _adiantamentoCont = Value
        End Set
    End Property

    Private _adContSiProc As Repositorio.AdContSi
    Property adContSiProc() As Repositorio.AdContSi
        Get
            Return _adContSiProc
        End Get
        Set(ByVal Value As Repositorio.AdContSi)
            _adContSiProc = Value
        End Set
    End Property

    Private _contratoPL As Repositorio.ContratoPl
    Property contratoPL() As Repositorio.ContratoPl
        Get
            Return _contratoPL
        End Get
        Set(ByVal Value As Repositorio.ContratoPl)
            _contratoPL = Value
        End Set
    End Property

    Private _parcProcMed As Repositorio.ParcProcMedicao
    Property parcProcMed() As Repositorio.ParcProcMedicao
        Get
            Return _parcProcMed
        End Get
        Set(ByVal Value As Repositorio.ParcProcMedicao)
            _parcProcMed = Value
        End Set
    End Property

    ''' <summary>
    ''' History rows for `_novoProcesso`, at most one per parcel number. `AtualizarParcelas` creates
    ''' them or adds to them, and `GravarNovoProcesso` hands them to the save.
    ''' </summary>
    Private _HistoricoProcesso As New List(Of Repositorio.HistoricoProcessoInfo)
    Property HistoricoProcesso() As List(Of Repositorio.HistoricoProcessoInfo)
        Get
            Return _HistoricoProcesso
        End Get
        Set(ByVal Value As List(Of Repositorio.HistoricoProcessoInfo))
            _HistoricoProcesso = Value
        End Set
    End Property

    ''' <summary>
    ''' Stock entries filled by the caller. Both save routines select the entries whose `Ins_Est`
    ''' equals the item's insumo and attach them to that item.
    ''' </summary>
    Private _ListaFestoque As New List(Of Repositorio.FEstoqueInfo)
    Property ListaFestoque As List(Of Repositorio.FEstoqueInfo)
        Get
            Return _ListaFestoque
        End Get
        Set(ByVal Value As List(Of Repositorio.FEstoqueInfo))
            _ListaFestoque = Value
        End Set
    End Property

    ''' <summary>
    ''' Delivery-date history passed unchanged to both `GravarNovoProcesso` and
    ''' `GravarDadosEstoqueProcessoAntecipado`.
    ''' </summary>
    Private _DadosHistoricoDTEntrega As New List(Of Repositorio.HistoricoDtEntregaInfo)
    Public Property DadosHistoricoDTEntrega As List(Of Repositorio.HistoricoDtEntregaInfo)
        Get
            Return _DadosHistoricoDTEntrega
        End Get
        Set(ByVal Of_DadosHistoricoDTEntrega As List(Of Repositorio.HistoricoDtEntregaInfo))
            _DadosHistoricoDTEntrega = Of_DadosHistoricoDTEntrega
        End Set
    End Property

    ''' <summary>
    ''' Advance amount per (advance number, insumo) pair, rebuilt by
    ''' `CarregarListaValorAdContSiPorItem`. `AtualizarAdiantamento` reads it to get each advance's
    ''' share of an item.
    ''' </summary>
    Private _AdSiItem As New List(Of AdSiItem)
    Public Property DadosAdSiPorItem As List(Of AdSiItem)
        Get
            Return _AdSiItem
        End Get
        Set(ByVal Of_DadosAdSiPorItem As List(Of AdSiItem))
            _AdSiItem = Of_DadosAdSiPorItem
        End Set
    End Property

    ''' <summary>
    ''' Sums `ValorParc_Proc` over every parcel, converting each term to Decimal so cent values add
    ''' without binary drift. For example, 100.10 + 200.20 gives 300.30. `processoNovo` = True reads
    ''' the parcels of `_novoProcesso`, which must then exist. The cursor is returned to the first
    ''' row, and callers that loop next depend on this.
    ''' </summary>
    Public ReadOnly Property valorTotalParcelas(Optional ByVal processoNovo As Boolean = False) As Double
        Get
            Dim total As Double = 0
            If processoNovo Then
                _novoProcesso._parcProc.UAURecordset.MoveFirst()
                Do While Not _novoProcesso._parcProc.UAURecordset.EOF()
                    total = CDec(total) + CDec(_novoProcesso._parcProc.ValorParc_Proc)
                    _novoProcesso._parcProc.UAURecordset.MoveNext()
                Loop
                _novoProcesso._parcProc.UAURecordset.MoveFirst()
            Else
                _parcProc.UAURecordset.MoveFirst()
                Do While Not _parcProc.UAURecordset.EOF()
                    total = CDec(total) + CDec(_parcProc.ValorParc_Proc)
                    _parcProc.UAURecordset.MoveNext()
                Loop
                _parcProc.UAURecordset.MoveFirst()
            End If

            Return total
        End Get
    End Property

    ''' <summary>
    ''' Same walk as `valorTotalParcelas`, but it sums the surcharge column `AcrescParc_Proc`. It
    ''' also ends with the cursor on the first row.
    ''' </summary>
    Public ReadOnly Property valorAcrescimoParcelas(Optional ByVal processoNovo As Boolean = False) As Double
        Get
            Dim total As Double = 0
            If processoNovo Then
                _novoProcesso._parcProc.UAURecordset.MoveFirst()
                Do While Not _novoProcesso._parcProc.UAURecordset.EOF()
                    total = CDec(total) + CDec(_novoProcesso._parcProc.AcrescParc_Proc)
                    _novoProcesso._parcProc.UAURecordset.MoveNext()
                Loop
                _novoProcesso._parcProc.UAURecordset.MoveFirst()
            Else
                _parcProc.UAURecordset.MoveFirst()
                Do While Not _parcProc.UAURecordset.EOF()
                    total = CDec(total) + CDec(_parcProc.AcrescParc_Proc)
                    _parcProc.UAURecordset.MoveNext()
                Loop
                _parcProc.UAURecordset.MoveFirst()
            End If
            Return total
        End Get
    End Property

    ''' <summary>
    ''' Sums the discount column `DescParc_Proc` stored on the parcels themselves. It does not read
    ''' the discount detail rows in `_acrescDescProc`.
    ''' </summary>
    Public ReadOnly Property valorTotalDescontos(ByVal processoNovo As Boolean) As Double
        Get
            Dim total As Double = 0
            If processoNovo Then
                _novoProcesso._parcProc.UAURecordset.MoveFirst()
                Do While Not _novoProcesso._parcProc.UAURecordset.EOF()
                    total = CDec(total) + CDec(_novoProcesso._parcProc.DescParc_Proc)
                    _novoProcesso._parcProc.UAURecordset.MoveNext()
                Loop
                _novoProcesso._parcProc.UAURecordset.MoveFirst()
            Else
                _parcProc.UAURecordset.MoveFirst()
                Do While Not _parcProc.UAURecordset.EOF()
                    total = CDec(total) + CDec(_parcProc.DescParc_Proc)
                    _parcProc.UAURecordset.MoveNext()
                Loop
                _parcProc.UAURecordset.MoveFirst()
            End If
            Return total
        End Get
    End Property

    ''' <summary>
    ''' Sums `Valor_acd` over the discount detail rows. The EOF test makes an empty recordset, or
    ''' one whose cursor was left at the end, count as zero. `AtualizarParcelas` uses this as the
    ''' total discount `totalD`.
    ''' </summary>
    Private ReadOnly Property valorTotalDescontos() As Object
        Get
            Dim total As Double = 0
            If Not _acrescDescProc.UAURecordset.EOF() Then
                _acrescDescProc.UAURecordset.MoveFirst()
                Do While Not _acrescDescProc.UAURecordset.EOF()
                    total = CDec(total) + CDec(_acrescDescProc.Valor_acd)
                    _acrescDescProc.UAURecordset.MoveNext()
                Loop
                _acrescDescProc.UAURecordset.MoveFirst()
            End If

            Return total
        End Get
    End Property

    ''' <summary>
    ''' Totals the discount rows of one parcel by filtering on `NumParc_acd`. For example, parcel 2
    ''' with rows 5.00 and 3.50 gives 8.50. The filter is cleared and the cursor rewound, so the
    ''' next parcel's call starts from the full set.
    ''' </summary>
    Private ReadOnly Property valorTotalDescontos(ByVal parcela As Integer) As Object
        Get
            Dim total As Double = 0
            If Not _acrescDescProc.UAURecordset.EOF() Then
                _acrescDescProc.Filter = "NumParc_acd = " & parcela
                Do While Not _acrescDescProc.UAURecordset.EOF()
                    total = CDec(total) + CDec(_acrescDescProc.Valor_acd)
                    _acrescDescProc.UAURecordset.MoveNext()
                Loop
                _acrescDescProc.Filter = ""
                _acrescDescProc.UAURecordset.MoveFirst()
            End If

            Return total
        End Get
    End Property

    ''' <summary>
    ''' Builds one `AdSiItem` per advance and insumo by adding up `Preco_AdSi`. For example, advance
    ''' 7 with rows A 10, A 5 and B 3 yields (7, A, 15) and (7, B, 3). The list replaces `_AdSiItem`
    ''' only after the loop completes. Both recordsets' filters are cleared and their cursors
    ''' rewound.
    ''' </summary>
    Public Sub CarregarListaValorAdContSiPorItem()
        Try
            Dim newList As New List(Of AdSiItem)
            Dim r As AdSiItem
            Dim posicaoNoArray As Integer = -1
            If _adiantamentoCont.UAURecordset.RecordCount > 0 Then
                _adiantamentoCont.UAURecordset.MoveFirst()
            End If
            While Not _adiantamentoCont.UAURecordset.EOF
                ' Restricts the SI advance rows to the advance under the outer cursor. The filter
                ' is rebuilt on every outer pass and cleared after the inner loop.
                _adContSiProc.Filter = "NumAd_adsi = " & _adiantamentoCont.Num_AdCont
                _adContSiProc.Sort = "InsumoProc_adsi"
                If _adContSiProc.UAURecordset.RecordCount > 0 Then
                    _adContSiProc.UAURecordset.MoveFirst()
                End If
                While Not _adContSiProc.UAURecordset.EOF
                    ' Looks for an existing entry for the same advance and insumo. When one is
                    ' found, the price is added to it instead of creating a duplicate.
                    posicaoNoArray = newList.FindIndex(Function(x) x.NumAd_adsiitem = _adContSiProc.NumAd_AdSi And x.InsumoProc_adsiitem = _adContSiProc.InsumoProc_AdSi)
                    If posicaoNoArray = -1 Then
                        r = New AdSiItem
                        r.NumAd_adsiitem = _adContSiProc.NumAd_AdSi
                        r.InsumoProc_adsiitem = _adContSiProc.InsumoProc_AdSi.Trim
                        r.Valor_adsiitem = _adContSiProc.Preco_AdSi
                        newList.Add(r)
                        r = Nothing
                    Else
                        newList(posicaoNoArray).Valor_adsiitem += _adContSiProc.Preco_AdSi
                    End If
                    _adContSiProc.UAURecordset.MoveNext()
                End While
                _adContSiProc.Filter = ""
                If _adContSiProc.UAURecordset.RecordCount > 0 Then
                    _adContSiProc.UAURecordset.MoveFirst()
                End If
                _adiantamentoCont.UAURecordset.MoveNext()
            End While
            If _adiantamentoCont.UAURecordset.RecordCount > 0 Then
                _adiantamentoCont.UAURecordset.MoveFirst()
            End If
            _AdSiItem = newList

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Created lazily by `AtualizarItem` the first time an item is partly delivered with the
    ''' remainder kept. Later items reuse it, so its rows are looked up by key and either added or
    ''' accumulated.
    ''' </summary>
    Private _novoProcesso As ProcessoAcompanhamento
    Public Property novoProcesso() As ProcessoAcompanhamento
        Get
            Return _novoProcesso
        End Get
        Set(ByVal Value As ProcessoAcompanhamento)
            _novoProcesso = Value
        End Set
    End Property

    Private _listaPatrimonio As New List(Of PatrimonioInfo)
    Public Property listaPatrimonio() As List(Of PatrimonioInfo)
        Get
            Return _listaPatrimonio
        End Get
        Set(ByVal Value As List(Of PatrimonioInfo))
            _listaPatrimonio = Value
        End Set
    End Property

    ''' <summary>
    ''' Compared with `TipoDoc_Proc`. `Transporte` skips the quotation due-date logic and the SI
    ''' percentage update. `Patrimonio` triggers the asset insertions and skips
    ''' `ExcluirRegistrosZerados`.
    ''' </summary>
    Private Enum TipoProcesso
        SemEstoque = 10
        Patrimonio = 11
        Transporte = 4
    End Enum

    ''' <summary>
    ''' Queues an asset record. `GravarProcessoAcompanhado` inserts the queue only when the process
    ''' type is `Patrimonio`.
    ''' </summary>
    Public Sub AdicionarPatrimonio(ByVal patrimonio As PatrimonioInfo)
        _listaPatrimonio.Add(patrimonio)
    End Sub

    ''' <summary>
    ''' Applies the delivered quantity and price to one item and redistributes whatever value was
    ''' not delivered. It returns a failed result only when the copied item would round to zero
    ''' quantity. Every other path succeeds, and exceptions propagate unchanged.
    ''' </summary>
    Public Function AtualizarItem(ByVal insumo As String, ByVal quantidadeAcompanhada As Double, ByVal precoAcompanhado As Double, _
                                  ByVal acompanhaRestante As Boolean, Optional ByVal quantidadeItemAntecipado As Double = 0) As Talledex.UAU.Comp.ResultadoExecucao
        Dim valorDiffPrecoNaoAcompOriginal As Double
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            ' Positions `_itensProc` on the item for this insumo. Every later `_itensProc` read in
            ' this method refers to that row until the filter is cleared.
            _itensProc.Filter = "CodInsProc_item = '" & insumo & "'"
            ' For an advance process without keeping the remainder, the quantity already
            ' anticipated is taken out and the new delivery added. For example, quantity 10 with 4
            ' anticipated and 3 delivered gives 9.
            If _dadosProcPar.Adiantamento_ProcPar And Not acompanhaRestante Then
                quantidadeAcompanhada = (_itensProc.QtdeProc_Item - quantidadeItemAntecipado) + quantidadeAcompanhada
            End If
            ' Goes negative when more than the item quantity is delivered. In that case the item
            ' quantity is raised to the delivered amount so the later totals cover it.
            Dim qtdeNaoAcompanhada As Double = _itensProc.QtdeProc_Item - quantidadeAcompanhada
            If _itensProc.QtdeProc_Item < quantidadeAcompanhada Then
                _itensProc.QtdeProc_Item = quantidadeAcompanhada
            End If

            ' Delivered value in cents. For example, 6 units at 4.50 gives 27.00.
            Dim valorAcompanhado As Double = Talledex.UAU.Comp.MetodosGerais.ArredN((quantidadeAcompanhada * precoAcompanhado), 2)
            Dim totalNaoAcompanhadoSemArredondamento As Double
            Dim valorDiff As Double = 0
            ' When the price is unchanged, or recalculating the item at the new price changes
            ' nothing, the undelivered value is simply the item total minus the delivered value.
            ' Otherwise the undelivered part is priced at the new price.
            If (_itensProc.ValUnitProc_Item = precoAcompanhado) Or Talledex.UAU.Comp.MetodosGerais.Dbl(CDec(Talledex.UAU.Comp.MetodosGerais.ArredN(_itensProc.QtdeProc_Item * precoAcompanhado + _itensProc.s_ValDiferenca_Item, 2)) - valorAcompanhado) = 0 Then
                totalNaoAcompanhadoSemArredondamento = Talledex.UAU.Comp.MetodosGerais.Dbl(CDec(_itensProc.Total_Item - valorAcompanhado))
                valorDiff = totalNaoAcompanhadoSemArredondamento
            Else
                ' Example: quantity 10 at old price 5.00, total 50.00, no difference, 6 delivered
                ' at 4.50. The delivered value is 27.00 and the undelivered value 45.00 − 27.00 =
                ' 18.00.
                totalNaoAcompanhadoSemArredondamento = Talledex.UAU.Comp.MetodosGerais.Dbl(CDec(Talledex.UAU.Comp.MetodosGerais.ArredN(_itensProc.QtdeProc_Item * precoAcompanhado + _itensProc.s_ValDiferenca_Item, 2) - valorAcompanhado))
                'Diferença de arredondamento do preço não acompanhado em relação ao total original do item
                valorDiff = Talledex.UAU.Comp.MetodosGerais.Dbl(CDec(Talledex.UAU.Comp.MetodosGerais.ArredN(_itensProc.QtdeProc_Item * precoAcompanhado, 2) - valorAcompanhado))
                ' The gap between the old total and the total at the new price. In the example,
                ' (50.00 − 27.00) − 18.00 = 5.00, which equals 10 × (5.00 − 4.50). The advance, SI
                ' and parcel steps remove this amount along with the undelivered value.
                valorDiffPrecoNaoAcompOriginal = Talledex.UAU.Comp.MetodosGerais.Dbl(CDec(_itensProc.Total_Item - valorAcompanhado)) - totalNaoAcompanhadoSemArredondamento
            End If
            AcompanhaAMais = False
            AvaliarPrecoAcompanhadoAcimaDoAtual(precoAcompanhado, _itensProc.ValUnitProc_Item)
            ' Nothing needs redistributing when an advance process keeps the remainder, or when
            ' everything was delivered at the same price. The method then returns with the filter
            ' cleared and no rows changed.
            If (_dadosProcPar.Adiantamento_ProcPar And acompanhaRestante) Or ((qtdeNaoAcompanhada = 0) And (_itensProc.ValUnitProc_Item = precoAcompanhado)) Then
                resultadoExecucao.Sucesso = True
                resultadoExecucao.Mensagem = ""
                _itensProc.Filter = ""
                Return resultadoExecucao
            End If
            ' A negative undelivered value means more was delivered than the item was worth. For
            ' example, quantity 10 at 5.00 with 12 delivered gives 50.00 − 60.00 = −10.00. The
            ' sign is flipped so later steps work on 10.00, and `AcompanhaAMais` tells them to add
            ' rather than subtract.
            If totalNaoAcompanhadoSemArredondamento < 0 Then
                If valorDiff <> 0 Then
                    AcompanhaAMais = True
                End If
                totalNaoAcompanhadoSemArredondamento = totalNaoAcompanhadoSemArredondamento * -1
            End If

            ' The total is unchanged but the unit price differs. Only the SIs and the item price
            ' are then touched: no new process, no advance update, no parcel update.
            Dim alteracaoSomentePreco As Boolean = (totalNaoAcompanhadoSemArredondamento = 0 And Not (_itensProc.ValUnitProc_Item = precoAcompanhado))
            If totalNaoAcompanhadoSemArredondamento > 0 Or alteracaoSomentePreco Then
                ' The copy process is started only when the undelivered quantity is positive, the
                ' remainder is kept, none exists yet and the process is not an advance. Header and
                ' parameters are cloned with number 0, and the NFe key, status and error fields
                ' are nulled.
                If acompanhaRestante And qtdeNaoAcompanhada > 0 And _novoProcesso Is Nothing And Not _dadosProcPar.Adiantamento_ProcPar And Not alteracaoSomentePreco Then
                    _novoProcesso = New ProcessoAcompanhamento()
                    _novoProcesso._usuario = _usuario
                    _novoProcesso.dadosProc.AddNew(DirectCast(Me.dadosProc, Repositorio.Dados_Proc).GetInfoData())
                    _novoProcesso.dadosProc.Num_Proc = 0
                    _novoProcesso.dadosProc.Anexos_proc = 0
                    _novoProcesso.dadosProcPar.AddNew(DirectCast(Me.dadosProcPar, Repositorio.DadosProcParam).GetInfoData())
                    _novoProcesso.dadosProcPar.NumProc_ProcPar = 0
                    _novoProcesso.dadosProcPar.SetColumnNull("ChaveNFe_ProcPar")
                    _novoProcesso.dadosProcPar.SetColumnNull("ObservacaoErro_ProcPar")
                    _novoProcesso.dadosProcPar.SetColumnNull("StatusNFe_ProcPar")
                End If

                'Atualiza o adiantamento
                If _adiantamentoCont.RowCount > 0 And Not AcompanhaAMais And Not alteracaoSomentePreco Then
                    ' Runs before the SI update, because `AtualizarSisAdiantamento` then works on
                    ' the advance SI rows of the same item.
                    AtualizarAdiantamento(totalNaoAcompanhadoSemArredondamento, acompanhaRestante,
                                          qtdeNaoAcompanhada, valorDiffNaoAcompOriginal:=valorDiffPrecoNaoAcompOriginal,
                                          insumoProc:=insumo, totalAcomp:=valorAcompanhado)
                End If

                ' The unit price is rounded to the process's price decimals before it is spread
                ' over the SIs, so the SI prices match the price stored on the item.
                Dim pcoAcompanhadoArredondado As Double = Talledex.UAU.Comp.MetodosGerais.ArredN(precoAcompanhado, _dadosProcPar.CasaDecPreco_ProcPar)
                AtualizarSiAprovadas(insumo, _itensProc.UnidProc_Item, qtdeNaoAcompanhada, totalNaoAcompanhadoSemArredondamento,
                                     acompanhaRestante, pcoAcompanhadoArredondado, AcompanhaAMais, valorDiffPrecoNaoAcompOriginal)
                ' In an advance process, parcels change only when more than the item value was
                ' delivered. Otherwise the advance rows already carry the change.
                If ((Not _dadosProcPar.Adiantamento_ProcPar) Or AcompanhaAMais) And Not alteracaoSomentePreco Then
                    AtualizarParcelas(totalNaoAcompanhadoSemArredondamento, acompanhaRestante, qtdeNaoAcompanhada, AcompanhaAMais, valorDiffPrecoNaoAcompOriginal)
                End If

                Dim totalAcompanhadoAntigo As Double = 0
                ' Copies the item into `_novoProcesso` with the remaining quantity and the new
                ' price. `ValDiferenca_Item` is set so that quantity × price + difference equals
                ' the undelivered value. For example, 4 at 4.50 = 18.00 gives a difference of 0.
                If acompanhaRestante And qtdeNaoAcompanhada > 0 And _novoProcesso IsNot Nothing And Not alteracaoSomentePreco Then
                    _novoProcesso.itensProc.AddNew(DirectCast(Me.itensProc, Repositorio.Itens_Proc).GetInfoData())
                    _novoProcesso.itensProc.NumProc_Item = 0
                    _novoProcesso.itensProc.QtdeProc_Item = Math.Round(CDec(_itensProc.QtdeProc_Item) - CDec(quantidadeAcompanhada), _dadosProcPar.CasaDecQtde_ProcPar, MidpointRounding.AwayFromZero)
                    _novoProcesso.itensProc.ValUnitProc_Item = Math.Round(CDec(precoAcompanhado), _dadosProcPar.CasaDecPreco_ProcPar, MidpointRounding.AwayFromZero)
                    _novoProcesso.itensProc.ValDiferenca_Item = Math.Round(CDec(totalNaoAcompanhadoSemArredondamento) -
                                                    Math.Round(CDec(_novoProcesso.itensProc.QtdeProc_Item) * CDec(_novoProcesso.itensProc.s_ValUnitProc_Item), 2, MidpointRounding.AwayFromZero), 2, MidpointRounding.AwayFromZero)
                    If _itensProc.ItemContProc_Item > 0 Then
                        _novoProcesso.itensProc.ItemContProc_Item = _itensProc.ItemContProc_Item
                    End If
                    ' Total of the copied item. The origin's difference below subtracts it, so
                    ' origin and copy together keep the value of the original item.
                    totalAcompanhadoAntigo = Math.Round(CDec(_novoProcesso.itensProc.QtdeProc_Item) * CDec(_novoProcesso.itensProc.ValUnitProc_Item), 2, MidpointRounding.AwayFromZero) + CDec(_novoProcesso.itensProc.ValDiferenca_Item)
                    ' With too few quantity decimals the remaining quantity can round to zero. For
                    ' example, 0.4 left with 0 decimals becomes 0. A zero-quantity item cannot be
                    ' saved, so the call fails.
                    If _novoProcesso.itensProc.QtdeProc_Item = 0 Then
                        resultadoExecucao.Sucesso = False
                        resultadoExecucao.Mensagem = "A quantidade acompanhada do item " + _itensProc.CodInsProc_Item + " irá produzir" + _
                        " um item zerado no novo processo." + vbCrLf + "Verifique a quantidade acompanhada e as casas decimais do processo!"
                        Return resultadoExecucao
                    End If
                Else
                    ' Without a copy, the undelivered value is not carried anywhere. Zeroing it
                    ' here keeps it out of the difference computed below.
                    totalNaoAcompanhadoSemArredondamento = 0
                End If

                'Atualiza item 
                _itensProc.QtdeProc_Item = Math.Round(CDec(quantidadeAcompanhada), _dadosProcPar.CasaDecQtde_ProcPar, MidpointRounding.AwayFromZero)
                ' Quantity and price are stored rounded to the process's decimals. The cents lost
                ' by rounding go into `ValDiferenca_Item` in the next step.
                _itensProc.ValUnitProc_Item = Math.Round(CDec(precoAcompanhado), _dadosProcPar.CasaDecPreco_ProcPar, MidpointRounding.AwayFromZero)

                If (Not alteracaoSomentePreco) Then
                    ' Difference that keeps the item total equal to the delivered value. For
                    ' example, 2.345 delivered at 10.00 with 2 quantity decimals: the quantity is
                    ' stored as 2.35 (23.50 at that price) but 23.45 was delivered, so the
                    ' difference is −0.05.
                    Dim valDiferencaNovoAcompanhadoArredondado As Double = Math.Round(CDec(valorAcompanhado) + CDec(totalNaoAcompanhadoSemArredondamento) -
                                            (CDec(totalAcompanhadoAntigo) + Math.Round(Math.Round(CDec(quantidadeAcompanhada), _dadosProcPar.CasaDecQtde_ProcPar, MidpointRounding.AwayFromZero) * CDec(precoAcompanhado), 2, MidpointRounding.AwayFromZero)), 2, MidpointRounding.AwayFromZero)
                    _itensProc.ValDiferenca_Item = valDiferencaNovoAcompanhadoArredondado
                End If


            End If

            _itensProc.Filter = ""
            resultadoExecucao.Sucesso = True
            resultadoExecucao.Mensagem = ""

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For one value-based SI, moves the fraction `valorNaoAcompSI / valorSI` of each matching SI
    ''' advance row, either into the copy process or off the contract's approved value. `valorAd`
    ''' and `sobraDifFormata` are ByVal: the caller's values are not changed, and `valorAd` is
    ''' recomputed here.
    ''' </summary>
    Private Sub AtualizarSisAdiantamento(insumoProc As String, produto As Integer, contrato As Integer, item As String, servico As String,
                                         insumo As String, mes As String, valorNaoAcompSI As Double, valorSI As Double,
                                         acompanhaRestante As Boolean, acompanhaAMais As Boolean, qtdeNaoAcompanhada As Double,
                                         sobraDifFormata As Double, valorDiffNaoAcompParcela As Double, valorAd As Double)


        Try
            Dim precoAcompanhadoArredondadoSI As Double = 0
            ' Fraction of the SI price that was not delivered. For example, 25 undelivered out of
            ' an SI price of 100 gives 0.25.
            Dim valorChange = valorNaoAcompSI / valorSI
            Dim valorDiffNaoAcompParcelaNovoProcesso As Double = 0
            ' Key fields that match the advance rows to the SI row under the caller's cursor.
            _adContSiProc.Filter = "InsumoProc_adsi = '" & insumoProc & "' AND " & _
            "Prod_adsi = " & produto & " AND " & _
            "Contrato_adsi = " & contrato & " AND " & _
            "Item_adsi = '" & item & "' AND " & _
            "Comp_adsi = '" & servico & "' AND " & _
            "InsumoPL_adsi = '" & insumo & "' AND " & _
            "PLMes_adsi = '" & mes & "'"
            ' Total of the matching advance rows. It is used to split `valorDiffNaoAcompParcela`
            ' in proportion to each row's price.
            valorAd = 0
            Do While Not _adContSiProc.UAURecordset.EOF
                valorAd += CDec(_adContSiProc.Preco_AdSi)
                _adContSiProc.UAURecordset.MoveNext()
            Loop
            If _adContSiProc.UAURecordset.RecordCount > 0 Then
                _adContSiProc.UAURecordset.MoveFirst()
            End If
            Do While Not _adContSiProc.UAURecordset.EOF
                valorDiffNaoAcompParcelaNovoProcesso = Math.Round((CDec(_adContSiProc.Preco_AdSi) / CDec(valorAd)) * valorDiffNaoAcompParcela, 2, MidpointRounding.AwayFromZero)
                ' Amount moved for this row, rounded to cents. For example, with a fraction of
                ' 1/3, rows of 10 and 20 move 3.33 and 6.67, which still add up to 10.00.
                precoAcompanhadoArredondadoSI = Comp.MetodosGerais.ArredN(valorChange * _adContSiProc.Preco_AdSi, 2)
                ' Carries the sub-cent rounding loss. Once it reaches a cent, or on the last row
                ' whenever it rounds to at least a cent, it is folded into the amount moved, and
                ' only the leftover fraction is kept.
                sobraDifFormata += CDec(valorChange * _adContSiProc.Preco_AdSi) - CDec(precoAcompanhadoArredondadoSI)
                If Math.Abs(sobraDifFormata) >= 0.01 Or (_adContSiProc.UAURecordset.RecordCount = _adContSiProc.UAURecordset.AbsolutePosition And
                                                         Math.Abs(Math.Round(sobraDifFormata, 2, MidpointRounding.AwayFromZero)) >= 0.01) Then
                    precoAcompanhadoArredondadoSI = Comp.MetodosGerais.ArredN(precoAcompanhadoArredondadoSI + sobraDifFormata, 2)
                    sobraDifFormata = CDec(sobraDifFormata) - CDec(Comp.MetodosGerais.ArredN(sobraDifFormata, 2))
                End If
                ' When more than the item value was delivered, the advance row is left as it is.
                If Not acompanhaAMais Then
                    _adContSiProc.Preco_AdSi = CDec(_adContSiProc.Preco_AdSi) - CDec(valorDiffNaoAcompParcelaNovoProcesso) - CDec(precoAcompanhadoArredondadoSI)
                End If
                ' The copy process receives the moved amount in a matching advance row. The row is
                ' created with process and advance numbers 0 when none exists, or the amount is
                ' added to the existing one.
                If acompanhaRestante And qtdeNaoAcompanhada > 0 And _novoProcesso IsNot Nothing Then
                    If _novoProcesso.adContSiProc.RowCount > 0 Then
                        _novoProcesso.adContSiProc.Filter = "InsumoProc_adsi = '" & _adContSiProc.InsumoProc_AdSi & "' AND " & _
                        "Prod_adsi = " & _adContSiProc.Prod_AdSi & " AND " & _
                        "Contrato_adsi = " & _adContSiProc.Contrato_AdSi & " AND " & _
                        "Item_adsi = '" & _adContSiProc.Item_AdSi & "' AND " & _
                        "Comp_adsi = '" & _adContSiProc.Comp_AdSi & "' AND " & _
                        "InsumoPL_adsi = '" & _adContSiProc.s_InsumoPL_AdSi & "' AND " & _
                        "PLMes_adsi = '" & Format(_adContSiProc.PLMes_AdSi, "dd/MM/yyyy") & "' AND " & _
                        "NumContrato_adsi = " & _adContSiProc.NumContrato_AdSi & " AND " & _
                        "NumAd_adsi = " & _adContSiProc.NumAd_AdSi
                    End If
                    If _novoProcesso.adContSiProc.RowCount = 0 Then
                        Dim stNewADSi As New AdContSiInfo
                        stNewADSi = PreencherInfoAdContSi(_adContSiProc)
                        _novoProcesso.adContSiProc.AddNew(stNewADSi)
                        _novoProcesso.adContSiProc.NumProc_AdSi = 0
                        _novoProcesso.adContSiProc.NumAd_AdSi = 0
                        _novoProcesso.adContSiProc.Preco_AdSi = precoAcompanhadoArredondadoSI
                    Else
                        _novoProcesso.adContSiProc.Preco_AdSi = _novoProcesso.adContSiProc.Preco_AdSi + precoAcompanhadoArredondadoSI
                    End If
                    _novoProcesso.adContSiProc.Filter = ""
                Else
                    ' Without a copy, the moved amount is taken off the contract line's approved
                    ' value. This is skipped when more was delivered on a process that has
                    ' advances. `_contratoPL` must have been loaded by `CarregarVinculosContrato`,
                    ' because its filter is cleared on this path in any case.
                    If _contratoPL.RowCount > 0 And Not (acompanhaAMais And _adiantamentoCont.RowCount > 0) Then
                        _contratoPL.Filter = "CodCont_contpl = " & _adContSiProc.NumContrato_AdSi & " AND " & _
                        "Produto_contpl = " & produto & " AND " & _
                        "Contrato_contpl = " & contrato & " AND " & _
                        "Item_contpl = '" & item & "' AND " & _
                        "Serv_contpl = '" & servico & "' AND " & _
                        "Ins_contpl = '" & insumo & "'"
                        ' `RowCount` is read again after filtering, so the approved value changes
                        ' only when a matching contract line exists.
                        If _contratoPL.RowCount > 0 Then
                            _contratoPL.ValorAprov_ContPl -= precoAcompanhadoArredondadoSI
                        End If
                    End If
                    _contratoPL.Filter = ""
                End If
                _adContSiProc.UAURecordset.MoveNext()
            Loop
            _adContSiProc.Filter = ""
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Walks the advance rows from the current cursor and takes each advance's share of the
    ''' undelivered value off `Total_AdCont`. With a copy process, the same share goes into that
    ''' process's advance row for the same contract. The cursor is rewound at the end.
    ''' </summary>
    Private Sub AtualizarAdiantamento(valorNaoAcompanhado As Double, acompanhaRestante As Boolean,
                                      qtdeNaoAcompanhada As Double, valorDiffNaoAcompOriginal As Double, insumoProc As String, totalAcomp As Double)
        Try
            Dim precoNovoAcompanhado As Double = 0
            Dim sobraDifPorDesconto As Double = 0
            Dim percentual As Double = -1
            Do While Not _adiantamentoCont.UAURecordset.EOF
                ' When SI advance rows exist, the share is the advance's amount for this insumo
                ' over the item's original total. For example, 40 over 200 gives 0.2. This needs
                ' `_AdSiItem` to be built, or the sum is 0. Otherwise `Valor_AdCont` is used as a
                ' percentage, so 20 gives 0.2.
                If _adContSiProc.RowCount > 0 Then
                    Dim listaAdSiComInsumoProc = _AdSiItem.Where(Function(x) x.NumAd_adsiitem = _adiantamentoCont.Num_AdCont And x.InsumoProc_adsiitem = insumoProc).ToList()
                    percentual = (listaAdSiComInsumoProc.Sum(Function(s) s.Valor_adsiitem) / (MetodosGerais.Dec(totalAcomp) + MetodosGerais.Dec(valorNaoAcompanhado) + MetodosGerais.Dec(valorDiffNaoAcompOriginal)))
                Else
                    percentual = (_adiantamentoCont.Valor_AdCont / 100)
                End If
                ' Share in cents with a carried remainder. For example, 0.2 of 50.00 moves 10.00.
                ' Sub-cent losses accumulate in `sobraDifPorDesconto` and are added once they
                ' reach a cent.
                precoNovoAcompanhado = MetodosGerais.ArredN(valorNaoAcompanhado * percentual, 2)
                sobraDifPorDesconto += CDec(valorNaoAcompanhado * percentual) - CDec(precoNovoAcompanhado)
                If Math.Abs(sobraDifPorDesconto) >= 0.01 Then
                    precoNovoAcompanhado = precoNovoAcompanhado + MetodosGerais.ArredN(sobraDifPorDesconto, 2)
                    sobraDifPorDesconto = CDec(sobraDifPorDesconto) - CDec(Comp.MetodosGerais.ArredN(sobraDifPorDesconto, 2))
                End If
                ' Each advance row is reduced by the price difference rounded to cents and by its
                ' moved share.
                _adiantamentoCont.Total_AdCont = (CDec(_adiantamentoCont.Total_AdCont) - CDec(Math.Round(valorDiffNaoAcompOriginal, 2, MidpointRounding.AwayFromZero))) - CDec(precoNovoAcompanhado)
                ' Only positive shares are copied. A new advance row for the copy starts with
                ' percentage 0, which `AtualizarPorcentagemAdiantamentoContrato` recalculates
                ' later.
                If acompanhaRestante And qtdeNaoAcompanhada > 0 And _novoProcesso IsNot Nothing And precoNovoAcompanhado > 0 Then
                    If _novoProcesso.adiantamentoCont.RowCount > 0 Then
                        _novoProcesso.adiantamentoCont.Filter = "Contrato_adcont = " & _adiantamentoCont.Contrato_AdCont
                    End If
                    If _novoProcesso.adiantamentoCont.RowCount = 0 Then
                        _novoProcesso.adiantamentoCont.AddNew(DirectCast(_adiantamentoCont, Repositorio.AdiantamentoContrato).GetInfoData())
                        _novoProcesso.adiantamentoCont.NumProc_AdCont = 0
                        _novoProcesso.adiantamentoCont.Num_AdCont = 0
                        _novoProcesso.adiantamentoCont.Valor_AdCont = 0
                        _novoProcesso.adiantamentoCont.Total_AdCont = precoNovoAcompanhado
                    Else
                        _novoProcesso.adiantamentoCont.Total_AdCont = _novoProcesso.adiantamentoCont.Total_AdCont + precoNovoAcompanhado
                    End If
                    _novoProcesso.adiantamentoCont.Filter = ""
                End If
                _adiantamentoCont.UAURecordset.MoveNext()
            Loop
            _adiantamentoCont.UAURecordset.MoveFirst()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Spreads one item's undelivered quantity or value over its approved SI rows. Rows whose
    ''' `G1G2_ins` is 1 are changed by quantity and unit price. The other rows are changed by value,
    ''' through `AtualizarSisAdiantamento`. Matching copies are written to `_novoProcesso` when the
    ''' remainder is kept.
    ''' </summary>
    Public Sub AtualizarSiAprovadas(insumo As String, unidadeIns As String, quantidadeNaoAcompanhada As Double, _
                              valorNaoAcompanhado As Double, ByVal acompanhaRestante As Boolean, ByVal PrecoNovoItem As Double,
                              Optional ByVal acompanhaAMais As Boolean = False, Optional ByVal valorDiffNaoAcompOriginal As Double = 0)
        Try

            Dim precoAcompanhadoArredondado As Double
            Dim QtdeNaoAcompanhadaNaSi As Double
            Dim QtdeNaoAcompanhadaNaSi1 As Double
            'Somatório do não acompanhado já distribuído nas SIs do item
            Dim somatorioNaoAcompanhado As Double = 0
            ' Running total of what has already been given to this item's SI rows. The last row
            ' receives whatever is still missing, so rounding never loses or adds value.
            Dim GerConversaoUnid As New Comp.GerConversaoUnid
            Dim valorDiffNaoAcompNovoProcesso As Double = 0
            ' Keeps the signed original quantity. Even after a negative quantity is flipped for
            ' over-delivery, this stays negative, so no copy rows are created in that case.
            Dim nQtdeNaoAcompanhadaSI As Double = quantidadeNaoAcompanhada
            Dim sobraDifPorDesconto As Double = 0
            Dim valorSaldoAntesTotalA As Double = 0
            Dim valorQtdeNaoAcompFormatada As Double = 0

            ' The advance rows are summed here, but `AtualizarSisAdiantamento` recomputes its own
            ' total for the rows it filters.
            If adiantamentoCont.RowCount > 0 Then
                Do While Not _adContSiProc.UAURecordset.EOF
                    valorSaldoAntesTotalA += CDec(_adContSiProc.Preco_AdSi)
                    _adContSiProc.UAURecordset.MoveNext()
                Loop
                If _adContSiProc.UAURecordset.RecordCount > 0 Then
                    _adContSiProc.UAURecordset.MoveFirst()
                End If
            End If

            ' Walks only this insumo's SI rows. The filter is cleared on the recordset after the
            ' loop.
            _itemProcSI.Filter = "InsumoProc_itsi = '" + insumo + "'"
            Do While Not _itemProcSI.UAURecordset.EOF()
                If _itemProcSI.UAURecordset.Fields("G1G2_ins").Value = 1 Then
                    If acompanhaAMais And quantidadeNaoAcompanhada < 0 Then
                        quantidadeNaoAcompanhada = quantidadeNaoAcompanhada * -1
                    End If
                    ' The SI's share of the quantity is the quantity times `PorcItem_itsi`,
                    ' computed in the item's unit. It is then converted to the SI insumo's unit,
                    ' and the price is converted the same way.
                    QtdeNaoAcompanhadaNaSi = quantidadeNaoAcompanhada * _itemProcSI.PorcItem_itsi
                    QtdeNaoAcompanhadaNaSi1 = QtdeNaoAcompanhadaNaSi
                    GerConversaoUnid.Converter(0, QtdeNaoAcompanhadaNaSi, QtdeNaoAcompanhadaNaSi, unidadeIns, _itemProcSI.UAURecordset.Fields("Unid_ins").Value, 0, False, True, "", "")
                    GerConversaoUnid.Converter(1, PrecoNovoItem, valorQtdeNaoAcompFormatada, unidadeIns, _itemProcSI.UAURecordset.Fields("Unid_ins").Value, 0, False, True, "", "")

                    ' The unconverted share is accumulated, so the last-row check compares like
                    ' with like against the undelivered quantity.
                    somatorioNaoAcompanhado += QtdeNaoAcompanhadaNaSi1
                    'A diferença é ajustada apenas na última SI do mesmo item
                    If _itemProcSI.UAURecordset.AbsolutePosition = _itemProcSI.UAURecordset.RecordCount And CDec(quantidadeNaoAcompanhada) - CDec(somatorioNaoAcompanhado) <> 0 Then
                        ' On the last SI row, whatever quantity the shares did not cover is added,
                        ' so all the shares together equal the undelivered quantity.
                        QtdeNaoAcompanhadaNaSi += CDec(quantidadeNaoAcompanhada) - CDec(somatorioNaoAcompanhado)
                    End If
                    If QtdeNaoAcompanhadaNaSi = 0 Then
                        precoAcompanhadoArredondado = valorQtdeNaoAcompFormatada
                    Else
                        ' The price is scaled by the inverse of the conversion ratio and rounded
                        ' to the price decimals. For example, 3 units converted to 30 gives a
                        ' ratio of 10, so a price of 50 becomes 5.00.
                        precoAcompanhadoArredondado = Math.Round(PrecoNovoItem / (QtdeNaoAcompanhadaNaSi / QtdeNaoAcompanhadaNaSi1), _dadosProcPar.CasaDecPreco_ProcPar, MidpointRounding.AwayFromZero)
                        'Caso o preço arredondado seja igual ao preço convertido arredondado, utiliza o preço convertido sem arredondamento
                        If precoAcompanhadoArredondado = Math.Round(valorQtdeNaoAcompFormatada, _dadosProcPar.CasaDecPreco_ProcPar, MidpointRounding.AwayFromZero) Then
                            ' When the scaled price rounds to the same value as the converted
                            ' price, the unrounded converted price is kept, which avoids stacking
                            ' a second rounding.
                            precoAcompanhadoArredondado = valorQtdeNaoAcompFormatada
                        End If
                    End If

                    ' Over-delivery adds the share to the SI quantity, and normal delivery removes
                    ' it. Either way the SI takes the new price.
                    If acompanhaAMais Then
                        _itemProcSI.Qtde_itsi = _itemProcSI.Qtde_itsi + QtdeNaoAcompanhadaNaSi
                        _itemProcSI.Preco_itsi = precoAcompanhadoArredondado
                    Else
                        _itemProcSI.Qtde_itsi = _itemProcSI.Qtde_itsi - QtdeNaoAcompanhadaNaSi
                        _itemProcSI.Preco_itsi = precoAcompanhadoArredondado
                    End If
                    ' Looks up this SI's copy in `_novoProcesso` by its full key. A new copy
                    ' starts with the share, and an existing copy has the share and price added.
                    If acompanhaRestante And nQtdeNaoAcompanhadaSI > 0 And Not IsNothing(_novoProcesso) Then
                        If _novoProcesso.itemProcSI.RowCount > 0 Then
                            _novoProcesso.itemProcSI.Filter = "InsumoProc_itsi = '" & _itemProcSI.InsumoProc_itsi & "' AND " & _
                            "Prod_itsi = " & _itemProcSI.Prod_itsi & " AND " & _
                            "Contrato_itsi = " & _itemProcSI.Contrato_itsi & " AND " & _
                            "Item_itsi = '" & _itemProcSI.Item_itsi & "' AND " & _
                            "Comp_itsi = '" & _itemProcSI.Comp_itsi & "' AND " & _
                            "InsumoPL_itsi = '" & _itemProcSI.InsumoPL_itsi & "' AND " & _
                            "PLMes_itsi = '" & Format(_itemProcSI.PLMes_itsi, "MM/dd/yyyy") & "'"
                        End If
                        If _novoProcesso.itemProcSI.RowCount = 0 Then
                            _novoProcesso.itemProcSI.AddNew(DirectCast(_itemProcSI, Repositorio.ItemProcSI).GetInfoData())
                            _novoProcesso.itemProcSI.NumProc_itsi = 0
                            _novoProcesso.itemProcSI.Preco_itsi = precoAcompanhadoArredondado
                            _novoProcesso.itemProcSI.Qtde_itsi = QtdeNaoAcompanhadaNaSi
                        Else
                            _novoProcesso.itemProcSI.Qtde_itsi = _novoProcesso.itemProcSI.Qtde_itsi + QtdeNaoAcompanhadaNaSi
                            _novoProcesso.itemProcSI.Preco_itsi = _novoProcesso.itemProcSI.Preco_itsi + precoAcompanhadoArredondado
                        End If
                        _novoProcesso.itemProcSI.Filter = ""
                    End If
                Else
                    ' Value-based SI: its share of the price difference and of the undelivered
                    ' value, each rounded to cents. For example, 10.00 over three rows at 1/3
                    ' gives 3.33 each, and the last row gets 3.34.
                    valorDiffNaoAcompNovoProcesso = Comp.MetodosGerais.ArredN(valorDiffNaoAcompOriginal * _itemProcSI.PorcItem_itsi, 2)
                    precoAcompanhadoArredondado = valorNaoAcompanhado * _itemProcSI.PorcItem_itsi
                    precoAcompanhadoArredondado = MetodosGerais.ArredN(precoAcompanhadoArredondado, 2)
                    somatorioNaoAcompanhado += precoAcompanhadoArredondado
                    If _itemProcSI.UAURecordset.AbsolutePosition = _itemProcSI.UAURecordset.RecordCount And CDec(valorNaoAcompanhado) - CDec(somatorioNaoAcompanhado) <> 0 Then
                        precoAcompanhadoArredondado += CDec(valorNaoAcompanhado) - CDec(somatorioNaoAcompanhado)
                    End If

                    ' Called before the SI price is changed, because it reads `Preco_itsi` as the
                    ' SI value that the moved fraction is measured against.
                    AtualizarSisAdiantamento(_itemProcSI.InsumoProc_itsi, _itemProcSI.Prod_itsi, _itemProcSI.Contrato_itsi, _itemProcSI.Item_itsi, _
                                                _itemProcSI.Comp_itsi, _itemProcSI.InsumoPL_itsi, _itemProcSI.PLMes_itsi, _
                                                precoAcompanhadoArredondado, _itemProcSI.Preco_itsi, acompanhaRestante, acompanhaAMais, nQtdeNaoAcompanhadaSI, _
                                                sobraDifPorDesconto, valorDiffNaoAcompNovoProcesso, valorSaldoAntesTotalA)
                    ' The SI price is read from the current view, then increased for over-delivery
                    ' or reduced by both shares, and rounded to cents.
                    If acompanhaAMais Then
                        _itemProcSI.Preco_itsi = MetodosGerais.ArredN(Double.Parse(_itemProcSI.DefaultView.Fields("Preco_itsi").Value) + valorDiffNaoAcompNovoProcesso + precoAcompanhadoArredondado, 2)
                    Else
                        _itemProcSI.Preco_itsi = MetodosGerais.ArredN(Double.Parse(_itemProcSI.DefaultView.Fields("Preco_itsi").Value) - valorDiffNaoAcompNovoProcesso - precoAcompanhadoArredondado, 2)
                    End If
                    ' A price that went negative is set to zero by taking cents from earlier rows.
                    ' The negative part is also taken off the amount moved to the copy, so no
                    ' value is created.
                    If _itemProcSI.Preco_itsi < 0 Then
                        precoAcompanhadoArredondado += _itemProcSI.Preco_itsi
                        AjustarSiPrecoNegativoProcessoOrigem()
                    End If
                    ' The copy SI keeps only a price, rounded to cents. It is created from the
                    ' origin row or added to an existing copy.
                    If acompanhaRestante And nQtdeNaoAcompanhadaSI > 0 And _novoProcesso IsNot Nothing Then
                        If _novoProcesso.itemProcSI.RowCount > 0 Then
                            _novoProcesso.itemProcSI.Filter = "InsumoProc_itsi = '" & _itemProcSI.InsumoProc_itsi & "' AND " & _
                            "Prod_itsi = " & _itemProcSI.Prod_itsi & " AND " & _
                            "Contrato_itsi = " & _itemProcSI.Contrato_itsi & " AND " & _
                            "Item_itsi = '" & _itemProcSI.Item_itsi & "' AND " & _
                            "Comp_itsi = '" & _itemProcSI.Comp_itsi & "' AND " & _
                            "InsumoPL_itsi = '" & _itemProcSI.InsumoPL_itsi & "' AND " & _
                            "PLMes_itsi = '" & _itemProcSI.PLMes_itsi & "'"
                        End If
                        If _novoProcesso.itemProcSI.RowCount = 0 Then
                            _novoProcesso.itemProcSI.AddNew(DirectCast(_itemProcSI, Repositorio.ItemProcSI).GetInfoData())
                            _novoProcesso.itemProcSI.NumProc_itsi = 0
                            _novoProcesso.itemProcSI.Preco_itsi = Comp.MetodosGerais.ArredN(precoAcompanhadoArredondado, 2)
                        Else
                            _novoProcesso.itemProcSI.Preco_itsi = Comp.MetodosGerais.ArredN(_novoProcesso.itemProcSI.Preco_itsi + precoAcompanhadoArredondado, 2)
                        End If
                        _novoProcesso.itemProcSI.Filter = ""
                    End If
                End If

                _itemProcSI.UAURecordset.MoveNext()
            Loop

            _itemProcSI.UAURecordset.Filter = ""
            If _itemProcSI.RowCount <> 0 Then
                _itemProcSI.UAURecordset.MoveFirst()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gives one cent to the copy SI whose key matches the origin SI under `_itemProcSI`'s cursor.
    ''' This mirrors the cent taken from that origin row.
    ''' </summary>
    Private Sub AjustarSiPrecoNegativoProcessoNovo(infoItemProcSI As ItemProcSIInfo)
        Try
            ' The filter is applied only when the copy has rows. The `RowCount` test after it
            ' tells whether a matching copy exists.
            If _novoProcesso.itemProcSI.RowCount <> 0 Then
                _novoProcesso.itemProcSI.Filter = "InsumoProc_itsi = '" & _itemProcSI.InsumoProc_itsi & "' AND " & _
                "Prod_itsi = " & _itemProcSI.Prod_itsi & " AND " & _
                "Contrato_itsi = " & _itemProcSI.Contrato_itsi & " AND " & _
                "Item_itsi = '" & _itemProcSI.Item_itsi & "' AND " & _
                "Comp_itsi = '" & _itemProcSI.Comp_itsi & "' AND " & _
                "InsumoPL_itsi = '" & _itemProcSI.InsumoPL_itsi & "' AND " & _
                "PLMes_itsi = '" & _itemProcSI.PLMes_itsi & "'"
            End If
            If _novoProcesso.itemProcSI.RowCount <> 0 Then
                _novoProcesso.itemProcSI.Preco_itsi += 0.01
            End If
            _novoProcesso.itemProcSI.Filter = ""
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the negative SI price under the cursor to zero and covers the deficit by stepping back
    ''' through earlier rows, taking one cent from each row that still has a positive price. For
    ''' example, −0.02 with two earlier positive rows costs each of them 0.01. The walk stops at the
    ''' first row even if cents are still owed, and the bookmark puts the cursor back.
    ''' </summary>
    Private Sub AjustarSiPrecoNegativoProcessoOrigem()
        Dim valorPrecoParaComplementar As Double = 0
        Dim bookmark As Double = 0

        Try

            valorPrecoParaComplementar = _itemProcSI.Preco_itsi
            _itemProcSI.Preco_itsi = 0
            bookmark = _itemProcSI.DefaultView.Bookmark
            Do While CDec(valorPrecoParaComplementar) < 0 AndAlso _
            Not _itemProcSI.DefaultView.EOF AndAlso _
            Not _itemProcSI.DefaultView.BOF
                _itemProcSI.DefaultView.MovePrevious()
                If Not _itemProcSI.DefaultView.EOF AndAlso _
                Not _itemProcSI.DefaultView.BOF AndAlso _
                _itemProcSI.Preco_itsi > 0 Then
                    _itemProcSI.Preco_itsi -= 0.01
                    valorPrecoParaComplementar += 0.01
                    'O centavo retirado da SI de origem é acrescentado na SI correspondente do novo processo
                    If _novoProcesso IsNot Nothing Then
                        ' Each cent taken from an origin row is given to that row's copy, so the
                        ' copy's total rises by the same amount the origin lost.
                        AjustarSiPrecoNegativoProcessoNovo(_itemProcSI.GetInfoData())
                    End If
                End If
            Loop
            _itemProcSI.DefaultView.Bookmark = bookmark
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Splits the undelivered value and the matching discounts over the parcels in proportion to
    ''' their values. Origin parcels are reduced, or increased for over-delivery, and copies with
    ''' history and measurement rows are built for `_novoProcesso`. The rounding remainder goes into
    ''' the last parcel. The loop starts from the row left first by `valorTotalParcelas` and rewinds
    ''' at the end.
    ''' </summary>
    Private Sub AtualizarParcelas(valorNaoAcompanhado As Double, acompanhaRestante As Boolean, qtdeNaoAcompanhada As Double,
                                  Optional ByVal acompanhaAMais As Boolean = False, Optional ByVal valorDiffNaoAcompOriginal As Double = 0)
        Try

            Dim porcentagemParcela As Double
            Dim totalA As Double = 0
            Dim percentualDescontoParc As Double
            Dim totalD As Double = 0
            Dim porcAparecer As Double = 0
            Dim totalCredito As Double = 0
            Dim qtdeNovoProcesso As Double = 0
            Dim valorNaoAcompanhadoDesc As Double = 0
            Dim totalAcompanhadoNaoArredondado As Double = 0
            Dim totalDescontoNaoAcompanhadoNaoArredondado As Double = 0
            Dim valorDiffNaoAcompParcProc As Double = 0
            Dim totalCreditoNovoProcesso As Double = 0
            Dim gerConfig As New GerConfiguracoesUAU
            totalA = CDec(valorTotalParcelas())
            ' Both totals are taken before any parcel changes, so the proportions use the original
            ' values. The undelivered discount is that value's share of all discounts. For
            ' example, 250 over 1000 with 20 of discounts gives 5.00.
            totalD = CDec(valorTotalDescontos)
            'Total de descontos proporcional ao valor não acompanhado
            totalCredito = MetodosGerais.ArredN(CDec(valorNaoAcompanhado) / CDec(totalA) * CDec(totalD), 2)

            'Indica se os descontos são provisionados na parcela 0
            Dim MetodoProvisionamentoParcela0 As Integer
            ' The configuration answer "Sim" marks discounts as provisioned on parcel 0. The
            ' copy's parcels then have `ProvParc_Proc` reset from 1 to 0.
            If gerConfig.ConsultarConfigGerais("ConfGeral", "WProvisionamentoDocFiscal", "-1") = "Sim" Then
                MetodoProvisionamentoParcela0 = 1
            Else
                MetodoProvisionamentoParcela0 = 0
            End If
            Dim provisionamentoParcela0 As Boolean = MetodoProvisionamentoParcela0 <> 0
            Do While Not _parcProc.UAURecordset.EOF
                'Total de descontos da parcela
                porcAparecer = CDec(valorTotalDescontos(CInt(_parcProc.NumParc_Proc)))

                'O percentual da parcela é calculado sobre o total original
                porcentagemParcela = CDec(_parcProc.ValorParc_Proc) / CDec(totalA)
                ' Without any discounts the discount share is zero, which also avoids dividing by
                ' zero.
                If totalD = 0 Then
                    percentualDescontoParc = 0
                Else
                    percentualDescontoParc = CDec(porcAparecer) / CDec(totalD)
                End If

                ' For example, parcels of 300 and 700 with 250 undelivered receive 75 and 175 and
                ' become 225 and 525. The discount of 5.00 splits by each parcel's share of the
                ' discounts. A parcel with 8 of the 20 gets 2.00.
                valorDiffNaoAcompParcProc = CDec(MetodosGerais.ArredN(CDec(valorDiffNaoAcompOriginal) * porcentagemParcela, 2))
                qtdeNovoProcesso = CDec(MetodosGerais.ArredN(CDec(valorNaoAcompanhado) * porcentagemParcela, 2))
                valorNaoAcompanhadoDesc = CDec(MetodosGerais.ArredN(CDec(totalCredito) * percentualDescontoParc, 2))
                If acompanhaAMais Then
                    _parcProc.ValorParc_Proc = Math.Round(CDec(_parcProc.ValorParc_Proc) + CDec(valorDiffNaoAcompParcProc) + CDec(qtdeNovoProcesso), 2, MidpointRounding.AwayFromZero)
                Else
                    _parcProc.ValorParc_Proc = Math.Round(CDec(_parcProc.ValorParc_Proc) - CDec(valorDiffNaoAcompParcProc) - CDec(qtdeNovoProcesso), 2, MidpointRounding.AwayFromZero)
                End If
                If valorNaoAcompanhadoDesc > 0 Then
                    'Ajusta os descontos da parcela
                    AtualizarDescontos(_parcProc.NumParc_Proc, CDec(valorNaoAcompanhadoDesc), CDec(porcAparecer), acompanhaRestante, acompanhaAMais)
                    ' The parcel's own discount column is reduced only for normal delivery,
                    ' matching the detail rows that `AtualizarDescontos` reduced.
                    If Not acompanhaAMais Then
                        _parcProc.DescParc_Proc = Math.Round(CDec(_parcProc.DescParc_Proc) - CDec(valorNaoAcompanhadoDesc), 2, MidpointRounding.AwayFromZero)
                    End If
                End If
                totalAcompanhadoNaoArredondado = CDec(totalAcompanhadoNaoArredondado) + CDec(qtdeNovoProcesso)
                totalDescontoNaoAcompanhadoNaoArredondado = CDec(totalDescontoNaoAcompanhadoNaoArredondado) + CDec(valorNaoAcompanhadoDesc)
                'Adiciona a diferença de arredondamento à última parcela
                If _parcProc.UAURecordset.AbsolutePosition = _parcProc.UAURecordset.RecordCount Then
                    ' On the last parcel, whatever the rounded shares missed is applied to its
                    ' value and discount. For example, three parcels of 1/3 with 10.00 get 3.33,
                    ' 3.33 and 3.34. The discount remainder also goes into
                    ' `valorNaoAcompanhadoDesc`, so the copy parcel receives it.
                    If CDec(valorNaoAcompanhado) - CDec(totalAcompanhadoNaoArredondado) <> 0 Then
                        If acompanhaAMais Then
                            _parcProc.ValorParc_Proc = Math.Round(CDec(_parcProc.ValorParc_Proc) + (CDec(valorNaoAcompanhado) - CDec(totalAcompanhadoNaoArredondado)), 2, MidpointRounding.AwayFromZero)
                        Else
                            _parcProc.ValorParc_Proc = Math.Round(CDec(_parcProc.ValorParc_Proc) - (CDec(valorNaoAcompanhado) - CDec(totalAcompanhadoNaoArredondado)), 2, MidpointRounding.AwayFromZero)
                        End If
                    End If
                    If CDec(totalCredito) - CDec(totalDescontoNaoAcompanhadoNaoArredondado) <> 0 Then
                        valorNaoAcompanhadoDesc += CDec(totalCredito - totalDescontoNaoAcompanhadoNaoArredondado)
                        AtualizarDescontos(_parcProc.NumParc_Proc, CDec(totalCredito - totalDescontoNaoAcompanhadoNaoArredondado), CDec(porcAparecer), acompanhaRestante, acompanhaAMais)
                        If acompanhaAMais Then
                            _parcProc.DescParc_Proc = Math.Round(CDec(_parcProc.DescParc_Proc) + (totalCredito - totalDescontoNaoAcompanhadoNaoArredondado), 2, MidpointRounding.AwayFromZero)
                        Else
                            _parcProc.DescParc_Proc = Math.Round(CDec(_parcProc.DescParc_Proc) - (totalCredito - totalDescontoNaoAcompanhadoNaoArredondado), 2, MidpointRounding.AwayFromZero)
                        End If
                    End If
                End If

                'Atualiza a parcela da medição
                If _dadosProc.CodMed_Proc > 0 And _dadosProc.Contrato_Proc > 0 Then
                    ' For measurement-based processes, the measurement parcel with the same number
                    ' is given the parcel's new value and discount, rounded to cents.
                    _parcProcMed.Filter = "Contrato_proc = " & _dadosProc.Contrato_Proc & " AND " & _
                    "CodMed_proc = " & _dadosProc.CodMed_Proc & " AND " & _
                    "NumParc_proc = " & _parcProc.NumParc_Proc
                    If _parcProcMed.RowCount > 0 Then
                        _parcProcMed.ValorParc_Proc = Math.Round(CDec(_parcProc.ValorParc_Proc), 2, MidpointRounding.AwayFromZero)
                        _parcProcMed.DescParc_Proc = Math.Round(CDec(_parcProc.DescParc_Proc), 2, MidpointRounding.AwayFromZero)
                    End If
                    _parcProcMed.Filter = ""
                End If
                ' The copy uses its own running total, so its last parcel also takes whatever the
                ' rounded shares missed.
                If acompanhaRestante And qtdeNaoAcompanhada > 0 And _novoProcesso IsNot Nothing Then
                    totalCreditoNovoProcesso = CDec(totalCreditoNovoProcesso) + CDec(qtdeNovoProcesso)
                    If _parcProc.UAURecordset.AbsolutePosition = _parcProc.UAURecordset.RecordCount And CDec(valorNaoAcompanhado) - CDec(totalCreditoNovoProcesso) <> 0 Then
                        qtdeNovoProcesso = CDec(qtdeNovoProcesso) + (CDec(valorNaoAcompanhado) - CDec(totalCreditoNovoProcesso))
                    End If
                    If _novoProcesso.parcProc.RowCount > 0 Then
                        _novoProcesso.parcProc.Filter = "NumParc_proc = " & _parcProc.NumParc_Proc
                    End If
                    ' A new copy parcel keeps the origin's dates and number but drops the barcode,
                    ' fiscal document data and surcharge. It holds only the moved value and
                    ' discount.
                    If _novoProcesso.parcProc.RowCount = 0 Then
                        _novoProcesso.parcProc.AddNew(DirectCast(_parcProc, Repositorio.Parc_Proc).GetInfoData())
                        _novoProcesso.parcProc.Num_Proc = 0
                        DirectCast(_novoProcesso.parcProc, Repositorio.Parc_Proc).SetColumnNull("CodigoBarra_Proc")
                        _novoProcesso.parcProc.DocFiscal_Proc = ""
                        _novoProcesso.parcProc.VlDocFisc_Proc = 0
                        DirectCast(_novoProcesso.parcProc, Repositorio.Parc_Proc).SetColumnNull("DtDocFisc_Proc")
                        _novoProcesso.parcProc.AcrescParc_Proc = 0
                        _novoProcesso.parcProc.ValorParc_Proc = Math.Round(CDec(qtdeNovoProcesso), 2, MidpointRounding.AwayFromZero)
                        _novoProcesso.parcProc.DescParc_Proc = Math.Round(CDec(valorNaoAcompanhadoDesc), 2, MidpointRounding.AwayFromZero)
                        If _novoProcesso.parcProc.ProvParc_Proc = 1 And provisionamentoParcela0 Then
                            _novoProcesso.parcProc.ProvParc_Proc = 0
                        End If
                    Else
                        _novoProcesso.parcProc.ValorParc_Proc = Math.Round(CDec(_novoProcesso.parcProc.ValorParc_Proc) + CDec(qtdeNovoProcesso), 2, MidpointRounding.AwayFromZero)
                        _novoProcesso.parcProc.DescParc_Proc = Math.Round(CDec(_novoProcesso.parcProc.DescParc_Proc) + CDec(valorNaoAcompanhadoDesc), 2, MidpointRounding.AwayFromZero)
                    End If

                    'Atualiza o histórico do novo processo
                    Dim stNewHProc As New HistoricoProcessoInfo
                    ' One history row per parcel number in the copy. Later items add to
                    ' `Preco_Hpro` instead of adding rows. The activity date is today without a
                    ' time.
                    If _novoProcesso.HistoricoProcesso.FindAll(Function(item As HistoricoProcessoInfo) item.NumParc_Hpro = _parcProc.NumParc_Proc).Count = 0 Then
                        stNewHProc.Empresa_Hpro = _parcProc.Empresa_proc
                        stNewHProc.Obra_Hpro = _parcProc.Obra_Proc
                        stNewHProc.Codigo_Hpro = 0
                        stNewHProc.NumOc_Hpro = _dadosProc.OrdemCompra_Proc
                        stNewHProc.Usuario_Hpro = _usuario
                        stNewHProc.NumProc_Hpro = 0
                        stNewHProc.NumParc_Hpro = _parcProc.NumParc_Proc
                        stNewHProc.Preco_Hpro = qtdeNovoProcesso
                        stNewHProc.DtAtividade_Hpro = CDate(Now.ToString("d"))
                        _novoProcesso.HistoricoProcesso.Add(stNewHProc)
                    Else
                        _novoProcesso.HistoricoProcesso(_novoProcesso.HistoricoProcesso.FindIndex(Function(item As HistoricoProcessoInfo) item.NumParc_Hpro = _parcProc.NumParc_Proc)).Preco_Hpro += qtdeNovoProcesso
                    End If
                    ' The copy's measurement parcel is cloned from the origin's row for this
                    ' parcel number, with the moved value and discount and the copy parcel's
                    ' dates. If it already exists, it is set to the copy parcel's totals.
                    If _parcProcMed.RowCount > 0 Then
                        If _novoProcesso.parcProcMed.RowCount > 0 Then
                            _novoProcesso.parcProcMed.Filter = "NumParc_proc = " & _parcProc.NumParc_Proc
                        End If
                        If _novoProcesso.parcProcMed.RowCount = 0 Then
                            _parcProcMed.Filter = "NumParc_proc = " & _parcProc.NumParc_Proc
                            If _parcProcMed.RowCount > 0 Then
                                _novoProcesso.parcProcMed.AddNew(_parcProcMed.GetInfoData())
                                _novoProcesso.parcProcMed.Num_Proc = 0
                                _novoProcesso.parcProcMed.AcrescParc_Proc = 0
                                _novoProcesso.parcProcMed.ValorParc_Proc = Math.Round(CDec(qtdeNovoProcesso), 2, MidpointRounding.AwayFromZero)
                                _novoProcesso.parcProcMed.DescParc_Proc = Math.Round(CDec(valorNaoAcompanhadoDesc), 2, MidpointRounding.AwayFromZero)
                                _novoProcesso.parcProcMed.DtPagParc_Proc = _novoProcesso.parcProc.DtPagParc_Proc
                                _novoProcesso.parcProcMed.DtVencParc_Proc = _novoProcesso.parcProc.DtVencParc_Proc
                            End If
                            _parcProcMed.Filter = ""
                        Else
                            _novoProcesso.parcProcMed.ValorParc_Proc = Math.Round(CDec(_novoProcesso.parcProc.ValorParc_Proc), 2, MidpointRounding.AwayFromZero)
                            _novoProcesso.parcProcMed.DescParc_Proc = Math.Round(CDec(_novoProcesso.parcProc.DescParc_Proc), 2, MidpointRounding.AwayFromZero)
                        End If
                    End If
                    _novoProcesso.parcProc.Filter = ""
                    _novoProcesso.parcProcMed.Filter = ""
                End If
                _parcProc.UAURecordset.MoveNext()
            Loop

            _parcProc.UAURecordset.MoveFirst()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends "Q" to the confirmation flags of every parcel that lacks it, for example "DV"
    ''' becomes "DVQ", and stamps the user and time. This only changes the in-memory rows, which
    ''' `GravarProcessoAcompanhado` saves.
    ''' </summary>
    Public Sub AtualizarConfQParcelas()
        Try

            If _parcProc.RowCount > 0 Then
                _parcProc.UAURecordset.MoveFirst()
            End If
            While Not _parcProc.UAURecordset.EOF
                If InStr(1, _parcProc.Conf_Proc, "Q") = 0 Then
                    _parcProc.Conf_Proc = _parcProc.Conf_Proc & "Q"
                    _parcProc.UsrConfQdade_Proc = _usuario
                    _parcProc.DataConfQdade_Proc = Date.Now
                End If
                _parcProc.UAURecordset.MoveNext()
            End While
            _parcProc.UAURecordset.MoveFirst()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces `_parcProc` with the single parcel for this key and saves the stamp immediately.
    ''' Any later method on this instance sees only that parcel. An unknown parcel returns without
    ''' changes.
    ''' </summary>
    Public Sub AtualizarConfQParcela(empresa As Short, obra As String, processo As Integer, parcela As Integer, usuario As String)
        Dim gerProcPag As New GerProcessoPagamento
        Try
            _parcProc = gerProcPag.ConsultarParcProcPorChave(empresa, obra, processo, parcela)
            If _parcProc.RowCount = 0 Then
                Return
            End If
            If InStr(1, _parcProc.Conf_Proc, "Q") = 0 Then
                _parcProc.Conf_Proc = _parcProc.Conf_Proc & "Q"
                _parcProc.UsrConfQdade_Proc = usuario
                _parcProc.DataConfQdade_Proc = Date.Now
                _parcProc.Alter(_parcProc.GetInfoData())
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates the due and payment dates of the copy process's parcels from the new delivery
    ''' date. `_novoProcesso` must already exist. When the confirmed quotation simulation sets
    ''' `EfetPgtoParc_cfc` to 0 or 2, no parcel is changed.
    ''' </summary>
    Public Sub AtualizarVencimentoNovoProcesso(novaEntrega As Date)
        Dim primeiraParcela As Boolean
        Dim impedirAlteracaoDataVencimento As Boolean
        Try
            primeiraParcela = False
            Dim EhPrimeiroDiaUtil As Boolean
            Dim ComentFornCotSimulado As New Repositorio.ComentFornCot
            Dim gerComentFornCot As New Comp.GerComentFornCot
            Dim gerPermissoes As New GerPermissoes
            Dim gerTipoVigencia As New GerTipoVencimento

            'Se a segunda ou terceira parcela não for liberada,
            'a data base de vencimento será a data da primeira parcela liberada
            If dadosProc.NumCot_Proc > 0 And Not dadosProc.TipoDoc_Proc = TipoProcesso.Transporte Then
                ' A missing confirmed simulation blocks due-date changes. Processes without a
                ' quotation, or of type `Transporte`, keep the empty repository, so only payment
                ' dates are recalculated.
                ComentFornCotSimulado = gerComentFornCot.ConsultarComentFornCotPorSimulacaoConfirmada(_empresa, _obra, dadosProc.NumCot_Proc, dadosProc.CodForn_Proc)
                If Not ComentFornCotSimulado.DefaultView.EOF Then
                    impedirAlteracaoDataVencimento = False
                    If ComentFornCotSimulado.EfetPgtoParc_cfc = 0 Or ComentFornCotSimulado.EfetPgtoParc_cfc = 2 Then
                        primeiraParcela = True
                    End If
                Else
                    impedirAlteracaoDataVencimento = True
                End If
            End If

            Dim tipoValidaFeriado As Byte = gerTipoVigencia.RetornarTipoValidaFeriado(_empresa, _obra)
            'Se for a primeira parcela liberada, data de vencimento = data de entrega e pagamento = venc + prazo
            If Not primeiraParcela Then
                ' Walks the copy's parcels from the current cursor and rewinds them at the end.
                Do While Not _novoProcesso.parcProc.UAURecordset.EOF()
                    If (Not impedirAlteracaoDataVencimento And Not _novoProcesso.dadosProc.TipoDoc_Proc = TipoProcesso.Transporte) AndAlso (_novoProcesso.dadosProc.NumCot_Proc > 0 And ComentFornCotSimulado.RowCount > 0) Then

                        ' `TipoCarencia_cfc` = 1 makes the due date fall on the first business
                        ' day. The parcel's position and the simulation's start day and interval
                        ' give each due date from the delivery date.
                        If MetodosGerais.Dbl(ComentFornCotSimulado.TipoCarencia_cfc) = 1 Then
                            EhPrimeiroDiaUtil = True
                        Else
                            EhPrimeiroDiaUtil = False
                        End If
                        'a data base será a data de entrega do processo respeitando os demais quesitos de vencimento
                        _novoProcesso.parcProc.DtVencParc_Proc = gerComentFornCot.RetornaDtVencimentoSobreEntrega(True, _obra, _empresa, _
                                novaEntrega, _novoProcesso.parcProc.UAURecordset.AbsolutePosition, CInt(MetodosGerais.Dbl(ComentFornCotSimulado.DiaIniVenc_cfc)), _
                                  CInt(MetodosGerais.Dbl(ComentFornCotSimulado.IntevParc_cfc)), 1, 0, EhPrimeiroDiaUtil)
                    End If

                    ' The payment date is moved to a business day, following the company and site
                    ' holiday rule read before the loop.
                    _novoProcesso.parcProc.DtPagParc_Proc = gerTipoVigencia.RetornaDataUtil(_novoProcesso.parcProc.DtVencParc_Proc, tipoValidaFeriado, _empresa, _obra, 0)

                    ' For users with alteration permission on `FIDATAPROC`, both dates are moved
                    ' forward to the first date the fiscal closing allows for payment, when that
                    ' date is later than the due date.
                    If Not primeiraParcela AndAlso gerPermissoes.UsuarioPossuiPermissao(_usuario, "FIDATAPROC", EnumPermissaoUAU.Alteracao).TemPermissao Then
                        Dim disponivelPagamento As Date = Format(New Comp.GerFechamFiscal().VerificaDisponibilidadeParaDataPagamento(_novoProcesso.parcProc.DtVencParc_Proc, _empresa), "dd/MM/yyyy")
                        If disponivelPagamento > _novoProcesso.parcProc.DtVencParc_Proc Then
                            _novoProcesso.parcProc.DtVencParc_Proc = disponivelPagamento
                            _novoProcesso.parcProc.DtPagParc_Proc = disponivelPagamento
                        End If
                    End If

                    _novoProcesso.parcProc.UAURecordset.MoveNext()
                Loop
                _novoProcesso.parcProc.UAURecordset.MoveFirst()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Splits a parcel's undelivered discount over its discount rows in proportion to their values.
    ''' Each origin row is reduced, unless more was delivered, and the same amounts are copied into
    ''' `_novoProcesso`. For example, 3.00 over rows of 6 and 4 takes 1.80 and 1.20.
    ''' </summary>
    Private Sub AtualizarDescontos(parcela As Integer, valorNaoAcompanhadoDesc As Double, _
                                   valorDescParc As Double, acompanhaRestante As Boolean, acompanhaAMais As Boolean)
        Try

            Dim totalPercentual As Double = 0
            Dim valorNaoAcompanhadoTotal As Double = 0
            Dim totalNaoAcompanhadoArredondado As Double = 0

            _acrescDescProc.Filter = "NumParc_acd = " & parcela
            Do While Not _acrescDescProc.UAURecordset.EOF()
                ' `valorDescParc` is the parcel's discount total captured by the caller, so each
                ' row's share is measured against the total before any reduction.
                totalPercentual = MetodosGerais.Dbl(_acrescDescProc.Valor_acd / valorDescParc)
                valorNaoAcompanhadoTotal = MetodosGerais.ArredN(valorNaoAcompanhadoDesc * totalPercentual, 2)
                totalNaoAcompanhadoArredondado += valorNaoAcompanhadoTotal

                If Not acompanhaAMais Then
                    _acrescDescProc.Valor_acd = _acrescDescProc.Valor_acd - valorNaoAcompanhadoTotal
                End If

                'A diferença de arredondamento entra no valor não acompanhado do último desconto da parcela
                If _acrescDescProc.UAURecordset.AbsolutePosition = _acrescDescProc.UAURecordset.RecordCount And CDec(valorNaoAcompanhadoDesc) - CDec(totalNaoAcompanhadoArredondado) <> 0 Then
                    ' The last row absorbs the rounding remainder, both in the origin row's
                    ' reduction and in the amount given to the copy.
                    If Not acompanhaAMais Then
                        _acrescDescProc.Valor_acd = MetodosGerais.ArredN((_acrescDescProc.Valor_acd - (CDec(valorNaoAcompanhadoDesc) - CDec(totalNaoAcompanhadoArredondado))), 2)
                    End If
                    valorNaoAcompanhadoTotal = MetodosGerais.ArredN(valorNaoAcompanhadoTotal + (CDec(valorNaoAcompanhadoDesc) - CDec(totalNaoAcompanhadoArredondado)), 2)
                End If

                ' Copy rows are matched by parcel, number and mode. A new row gets process number
                ' 0 and the share, and an existing one has the share added.
                If acompanhaRestante And Not IsNothing(_novoProcesso) Then
                    If _novoProcesso.acrescDescProc.RowCount > 0 Then
                        _novoProcesso.acrescDescProc.Filter = "NumParc_acd = " & _acrescDescProc.NumParc_acd & " And " & _
                        "Numero_acd = " & _acrescDescProc.Numero_acd & " And " & _
                        "Modo_acd = " & _acrescDescProc.Modo_acd
                    End If
                    If _novoProcesso.acrescDescProc.RowCount = 0 Then
                        _novoProcesso.acrescDescProc.AddNew(DirectCast(_acrescDescProc, Repositorio.AcrescDesc_Proc).GetInfoData())
                        _novoProcesso.acrescDescProc.NumProc_acd = 0
                        _novoProcesso.acrescDescProc.Valor_acd = valorNaoAcompanhadoTotal
                    Else
                        _novoProcesso.acrescDescProc.Valor_acd = _novoProcesso.acrescDescProc.Valor_acd + valorNaoAcompanhadoTotal
                    End If
                    _novoProcesso.acrescDescProc.Filter = ""
                End If

                _acrescDescProc.UAURecordset.MoveNext()
            Loop

            _acrescDescProc.Filter = ""
            If _acrescDescProc.RowCount <> 0 Then
                _acrescDescProc.UAURecordset.MoveFirst()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Writes everything prepared by the `AtualizarItem` calls. Advance processes first update
    ''' stock and remove discarded parcels, then the origin is written, then the copy. A failed copy
    ''' returns its result after the origin is already written. Zeroed rows are removed only for
    ''' non-asset processes without advances that did not come from the central warehouse.
    ''' </summary>
    Public Function ConfirmarAcompanhamento(ValorDescarte As Double, Optional origemAlmoxCentral As Boolean = False) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            If _dadosProcPar.Adiantamento_ProcPar Then
                GravarDadosEstoqueProcessoAntecipado()
                AtualizarParcelasDescartadas(ValorDescarte)
            End If
            GravarProcessoAcompanhado()

            If Not _novoProcesso Is Nothing Then
                resultado = GravarNovoProcesso()
                If resultado.Sucesso = False Then
                    Return resultado
                End If
            End If
            If Not _dadosProc.TipoDoc_Proc = TipoProcesso.Patrimonio And _adiantamentoCont.RowCount = 0 And Not origemAlmoxCentral Then
                ExcluirRegistrosZerados()
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves only the header, the parameters and the parcels, from the current parcel cursor. These
    ''' are the repositories the five-argument constructor loads.
    ''' </summary>
    Public Sub ConfirmarProcessoAcompAutomatico()
        Try
            _dadosProc.Alter(_dadosProc.GetInfoData())
            _dadosProcPar.Alter(_dadosProcPar.GetInfoData())
            Do While Not _parcProc.UAURecordset.EOF()
                _parcProc.Alter(_parcProc.GetInfoData())
                _parcProc.UAURecordset.MoveNext()
            Loop
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consumes the discarded value from the parcels with the latest payment date first, skipping
    ''' parcels flagged "DVQ". For example, 150 against 100 and then 80: the first parcel is logged
    ''' and deleted, leaving 50, and the second becomes 30. The loop stops once nothing is left.
    ''' </summary>
    Public Sub AtualizarParcelasDescartadas(ValorDescarte As Double)
        Dim totalParcs As Integer = _parcProc.RowCount
        Dim notaFiscal As New Fiscal.GerNotaFiscal
        Dim provProc As New GerProcessoPagamento

        Try
            _parcProc.UAURecordset.Sort = "Empresa_proc, Obra_proc, Num_proc, DtPagParc_Proc DESC"

            Do While Not _parcProc.DefaultView.EOF()
                If Not ValorDescarte > 0 Then
                    Exit Do
                End If

                If _parcProc.Conf_Proc <> "DVQ" Then
                    Dim ValorParc As Double
                    ValorParc = _parcProc.ValorParc_Proc
                    ' A parcel larger than the remaining discard is reduced and the cursor
                    ' advances. Otherwise the parcel is deleted without `MoveNext`, because the
                    ' next row takes its place.
                    If ValorDescarte < ValorParc Then
                        _parcProc.ValorParc_Proc -= ValorDescarte
                        _parcProc.UAURecordset.MoveNext()
                    Else
                        provProc.RegistroEventoExclusaoProc(_parcProc.Empresa_proc, _parcProc.Obra_Proc, _parcProc.Num_Proc, _
                                                            _parcProc.NumParc_Proc, "Acomp. Entrega - Descarte item", _usuario)
                        _parcProc.Delete(_parcProc.GetInfoData())
                    End If
                    ValorDescarte -= ValorParc
                Else
                    _parcProc.UAURecordset.MoveNext()
                End If
            Loop
            If _parcProc.RowCount <> 0 Then
                _parcProc.UAURecordset.MoveFirst()
            End If
            ' True when any parcel was deleted, compared with the count taken before the loop.
            _ExcluirVinculoDaParcelaComNF = Not (_parcProc.RowCount = totalParcs)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a `ProcessoPagamento` aggregate from `_novoProcesso` and saves it as a new process.
    ''' The aggregate holds the header, parameters, advances, items with their SIs, advance SIs and
    ''' stock entries, the parcels, the history, the measurement parcels and the discounts. It then
    ''' updates the SI percentages and copies the order items. It returns the save failure, or the
    ''' SI update result.
    ''' </summary>
    Private Function GravarNovoProcesso() As Comp.ResultadoExecucao
        Try

            Dim gerProc As New Comp.ProcessoPagamento
            Dim gerDescDev As New DescontoCreditoDevolucao

            gerProc.Dados_proc = DirectCast(_novoProcesso.dadosProc, Repositorio.Dados_Proc).GetInfoData()
            gerProc.DadosProcParam = DirectCast(_novoProcesso.dadosProcPar, Repositorio.DadosProcParam).GetInfoData()
            'Adiciona os dados do histórico de Entrega (avaliação de custo)
            gerProc.DadosHistoricoDTEntrega = _DadosHistoricoDTEntrega

            ' Advance rows are added only when the copy has any, starting from the first row.
            If _novoProcesso.adiantamentoCont.RowCount > 0 Then
                _novoProcesso.adiantamentoCont.UAURecordset.MoveFirst()
                Do While Not _novoProcesso.adiantamentoCont.UAURecordset.EOF
                    gerProc.AdicionarAdiantamento(_novoProcesso.adiantamentoCont.GetInfoData())
                    _novoProcesso.adiantamentoCont.UAURecordset.MoveNext()
                Loop
            End If

            'Adiciona Itens do Processo
            _novoProcesso.itensProc.UAURecordset.MoveFirst()

            ' Each item gets its SI and advance SI rows by insumo filter, and the origin's stock
            ' entries for the same insumo.
            Do While Not _novoProcesso.itensProc.UAURecordset.EOF()

                Dim item As New Comp.ItensProcessoPagamento
                item.Itens_proc = _novoProcesso.itensProc.GetInfoData()

                If _novoProcesso.itemProcSI.RowCount <> 0 Then
                    _novoProcesso.itemProcSI.Filter = "InsumoProc_itsi = '" + _novoProcesso.itensProc.CodInsProc_Item + "'"
                    Do While Not _novoProcesso.itemProcSI.UAURecordset.EOF()
                        item.AdicionarItemProcSI(_novoProcesso.itemProcSI.GetInfoData())
                        _novoProcesso.itemProcSI.UAURecordset.MoveNext()
                    Loop
                    If _novoProcesso.itemProcSI.RowCount <> 0 Then
                        _novoProcesso.itemProcSI.UAURecordset.MoveFirst()
                    End If
                End If

                _novoProcesso.adContSiProc.Filter = "InsumoProc_adsi = '" + _novoProcesso.itensProc.CodInsProc_Item + "'"
                If _novoProcesso.adContSiProc.RowCount > 0 Then
                    Do While Not _novoProcesso.adContSiProc.UAURecordset.EOF

                        Dim stNewADSi As New AdContSiInfo
                        stNewADSi = PreencherInfoAdContSi(_novoProcesso.adContSiProc)

                        item.AdicionarAdContSi(stNewADSi)
                        _novoProcesso.adContSiProc.UAURecordset.MoveNext()
                    Loop
                End If

                gerProc.AdicionarItensProcesso(item)

                item.ListaFEstoque.AddRange(
                    From lista As FEstoqueInfo In _ListaFestoque
                    Where lista.Ins_Est = _novoProcesso.itensProc.CodInsProc_Item
                    Select lista)

                _novoProcesso.itensProc.UAURecordset.MoveNext()
            Loop

            'Adicionar Parcelas
            Do While Not _novoProcesso.parcProc.UAURecordset.EOF()
                gerProc.AdicionarParcProc(_novoProcesso.parcProc.GetInfoData())
                _novoProcesso.parcProc.UAURecordset.MoveNext()
            Loop

            'Adiciona Historico do Proc
            For Each stHProc As HistoricoProcessoInfo In _novoProcesso.HistoricoProcesso
                gerProc.AdicionarHistoricoProcesso(stHProc)
            Next
            If _novoProcesso.parcProcMed.RowCount > 0 Then
                Do While Not _novoProcesso.parcProcMed.UAURecordset.EOF()
                    gerProc.AdicionarParcProcMedicao(_novoProcesso.parcProcMed.GetInfoData())
                    _novoProcesso.parcProcMed.UAURecordset.MoveNext()
                Loop
            End If
            If _novoProcesso.acrescDescProc.RowCount > 0 Then
                Do While Not _novoProcesso.acrescDescProc.UAURecordset.EOF()
                    ' Discounts tied to a devolution extract get a new debit entry for the
                    ' supplier, dated today, for the copy's value. The new entry number replaces
                    ' the copied one.
                    If Not IsDBNull(_novoProcesso.acrescDescProc.NumEdm_acd) AndAlso _novoProcesso.acrescDescProc.NumEdm_acd <> 0 Then
                        _novoProcesso.acrescDescProc.NumEdm_acd = gerDescDev.InserirDebitoExtratoDevolucao(_novoProcesso.dadosProc.CodForn_Proc, Now.Date,
                                                                                                           _usuario,
                                                                                                           _novoProcesso.acrescDescProc.Valor_acd,
                                                                                        DescontoCreditoDevolucao.EnTipoMovimento.eDebito)
                    End If
                    gerProc.AdicionarDescontoProcesso(_novoProcesso.acrescDescProc.GetInfoData())
                    _novoProcesso.acrescDescProc.UAURecordset.MoveNext()
                Loop
            End If

            Dim gerProcPagSimples As New GerProcessoPagamentoSimplificado
            Dim resultado As New Comp.ResultadoExecucao
            'Codigo efetivação de dados no banco
            resultado = gerProcPagSimples.GravarProcessoPagamento(gerProc, _usuario, False, False, False, False, Nothing)
            ' On failure nothing else is done. The process number is known only after a successful
            ' save, and the SI and order steps need it.
            If resultado.Sucesso = False Then
                Return resultado
            End If

            'O número do novo processo só é conhecido após a gravação
            _novoProcesso.dadosProc.Num_Proc = gerProc.Dados_proc.Num_Proc
            'Recupera a moeda para gerar no SI
            Dim setupMoeda As Repositorio.ConfigUsuarios
            ' The user's active currency from the `WMoedaAtiva` setting is passed to the SI
            ' update, with "R$" when the setting is missing.
            setupMoeda = New GerConfiguracoesUAU().ConsultarConfigUsuariosPorChave("WMoedaAtiva", _usuario)
            Dim moedaSI As String = "R$"
            If setupMoeda.RowCount > 0 Then
                moedaSI = setupMoeda.Valor_cfg
            End If


            Dim gerSiAprov As New Obras.GerSiAprov
            ' `Transporte` processes skip the SI percentage update and return the save result.
            If _novoProcesso.dadosProc.TipoDoc_Proc <> TipoProcesso.Transporte Then
                resultado = gerSiAprov.AtualizaPorcentItemProcSi(gerProc.Dados_proc.Empresa_proc, gerProc.Dados_proc.Obra_Proc, gerProc.Dados_proc.Num_Proc, moedaSI, gerProc.Dados_proc.User_Proc,
                                                                 False, False, True, 0, CType(2, Obras.GerSiAprov.FechamentoAutomatico), False, False)
            End If
            'Atualiza o item de pedido do novo processo (caso tenha copia do processo original)
            CriarNovoItemPedProcesso(_novoProcesso.dadosProc.Num_Proc)
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For advance processes, sends every item with its stock entries to the stock and
    ''' delivery-history updates. It also marks each item's material, and the supplier's evaluation,
    ''' as delivered. Keys are built as "ITENS_PROC process-insumo-site-company" and "DADOS_PROC
    ''' company-site-process". Items are walked from the current cursor and rewound.
    ''' </summary>
    Private Sub GravarDadosEstoqueProcessoAntecipado()
        Try
            Dim gerProc As New Comp.ProcessoPagamento
            Dim item As Comp.ItensProcessoPagamento
            Dim GerFvm As New GerFVM
            Dim gerAval As New Comp.GerAvaliacaoFornecedor

            gerProc.Dados_proc = DirectCast(_dadosProc, Repositorio.Dados_Proc).GetInfoData()
            gerProc.DadosProcParam = DirectCast(_dadosProcPar, Repositorio.DadosProcParam).GetInfoData()
            'Adiciona os dados do histórico de Entrega (avaliação de custo)
            gerProc.DadosHistoricoDTEntrega = _DadosHistoricoDTEntrega

            Do While Not _itensProc.UAURecordset.EOF()
                item = New Comp.ItensProcessoPagamento
                item.Itens_proc = _itensProc.GetInfoData()

                gerProc.AdicionarItensProcesso(item)

                item.ListaFEstoque.AddRange(
                   From lista As FEstoqueInfo In _ListaFestoque
                   Where lista.Ins_Est = _itensProc.CodInsProc_Item
                   Select lista)

                'Muda o estado do material entregue para Material Entregue
                GerFvm.AlterarFVMEntregue(_empresa, _obra, "ITENS_PROC " & _processo & "-" & _itensProc.CodInsProc_Item & "-" & _obra & "-" & _empresa)
                _itensProc.UAURecordset.MoveNext()
            Loop
            Dim gerProcPag As New GerProcessoPagamento
            gerProcPag.AtualizarFEstoqueDoItemDoProcesso(gerProc)
            gerProcPag.AtualizarHistoricoDTEntregaDoItemDoProcesso(gerProc.DadosHistoricoDTEntrega, gerProc.Dados_proc.Num_Proc, _usuario)


            'Muda o estado do fornecedor de A Buscar Material(A) para Fornecedor Entregou Material(D)
            gerAval.AlterarAvalFornMaterialEntregue(dadosProc.CodForn_Proc, "DADOS_PROC " & _empresa & "-" & _obra & "-" & _processo)

            _itensProc.UAURecordset.MoveFirst()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a value for a quoted SQL literal. Nothing becomes "" and each single quote is
    ''' doubled, so "a'b" becomes "a''b".
    ''' </summary>
    Private Shared Function TextoSql(valor As Object) As String
        If valor Is Nothing Then
            Return ""
        End If
        Return valor.ToString().Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes every in-memory change of the origin process: header, parameters, parcels,
    ''' measurement parcels, discounts, items, SIs, advances and advance SIs, then the queued
    ''' assets. Loops without a `MoveFirst` start from the current cursor, which the update methods
    ''' leave on the first row.
    ''' </summary>
    Private Sub GravarProcessoAcompanhado()
        Dim comandos As New Text.StringBuilder
        Dim gerComando As New DAL.SqlClientEntity
        Dim gerDescDev As New DescontoCreditoDevolucao
        Try

            'Atualiza _Dados_Proc
            DirectCast(_dadosProc, Repositorio.Dados_Proc).Alter(_dadosProc.GetInfoData())
            DirectCast(_dadosProcPar, Repositorio.DadosProcParam).Alter(_dadosProcPar.GetInfoData())
            'Atualiza _Parc_Proc
            Do While Not _parcProc.UAURecordset.EOF()
                DirectCast(_parcProc, Repositorio.Parc_Proc).Alter(_parcProc.GetInfoData())
                _parcProc.UAURecordset.MoveNext()
            Loop
            Do While Not _parcProcMed.UAURecordset.EOF()
                DirectCast(_parcProcMed, Repositorio.ParcProcMedicao).Alter(_parcProcMed.GetInfoData())
                _parcProcMed.UAURecordset.MoveNext()
            Loop

            Do While Not _acrescDescProc.UAURecordset.EOF()
                DirectCast(_acrescDescProc, Repositorio.AcrescDesc_Proc).Alter(_acrescDescProc.GetInfoData())
                ' Discounts tied to a devolution extract replace the extract's debit value with
                ' the row's new value.
                If Not IsDBNull(_acrescDescProc.NumEdm_acd) AndAlso _acrescDescProc.NumEdm_acd <> 0 Then
                    gerDescDev.AlterarDebitoExtratoDevolucao(_acrescDescProc.NumEdm_acd, _acrescDescProc.Valor_acd, DescontoCreditoDevolucao.TipoAlteracaoDescontoExtrato.substituicao)
                End If
                _acrescDescProc.UAURecordset.MoveNext()
            Loop

            Do While Not _itensProc.UAURecordset.EOF()
                'Atualiza Itens do Processo
                DirectCast(_itensProc, Repositorio.Itens_Proc).Alter(_itensProc.GetInfoData())

                _itensProc.UAURecordset.MoveNext()
            Loop

            'Atualiza Item_Proc_SI
            Do While Not _itemProcSI.UAURecordset.EOF()
                ' SI rows are written as text `UPDATE` statements keyed on all their identifying
                ' columns. `Str` formats numbers with a period as the decimal separator whatever
                ' the culture, and dates are written as MM/dd/yyyy.
                comandos.Append(
                String.Format("UPDATE itemProcSI
                                  SET Qtde_itsi = {0},
  	                                Preco_itsi = {1},
  	                                Porc_itsi = {2},
  	                                ValDesconto_itsi = {3},
  	                                ValAcrescimo_itsi = {4},
  	                                ValParcelaExcluida_itsi = {5},
  	                                PorcItem_itsi = {6}
                            WHERE Empresa_itsi = {7}
                                    And Obra_itsi = '{8}'
                                    And NumProc_itsi = {9}	
                                    And InsumoProc_itsi = '{10}'
                                    And Item_itsi = '{11}'
                                    And Prod_itsi = '{12}'
                                    And Contrato_itsi = '{13}'
                                    And Comp_itsi = '{14}'
                                    And InsumoPL_itsi = '{15}'
                                    And PLMes_itsi = '{16}';",
                                  Str(_itemProcSI.Qtde_itsi),
                                  Str(_itemProcSI.Preco_itsi),
                                  Str(_itemProcSI.Porc_itsi),
                                  Str(_itemProcSI.ValDesconto_itsi),
                                  Str(_itemProcSI.ValAcrescimo_itsi),
                                  Str(_itemProcSI.ValParcelaExcluida_itsi),
                                  Str(_itemProcSI.PorcItem_itsi),
                                  _itemProcSI.Empresa_itsi,
                                  TextoSql(_itemProcSI.Obra_itsi),
                                  _itemProcSI.NumProc_itsi,
                                  TextoSql(_itemProcSI.InsumoProc_itsi),
                                  TextoSql(_itemProcSI.Item_itsi),
                                  _itemProcSI.Prod_itsi,
                                  _itemProcSI.Contrato_itsi,
                                  TextoSql(_itemProcSI.Comp_itsi),
                                  TextoSql(_itemProcSI.InsumoPL_itsi),
                                  _itemProcSI.PLMes_itsi.ToString("MM/dd/yyyy")))
                _itemProcSI.UAURecordset.MoveNext()
            Loop

            If _itemProcSI.RowCount <> 0 Then
                _itemProcSI.UAURecordset.MoveFirst()
            End If

            If comandos.Length() <> 0 Then
                ' Each statement ends with ';', so splitting yields a trailing empty piece, which
                ' the trim test skips. Each statement is run separately.
                For Each itemComando As String In comandos.ToString().Split(";"c).ToList()
                    If itemComando.Trim() <> "" Then
                        gerComando.ExecuteSql(itemComando, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    End If
                Next
                comandos.Clear()
            End If

            'Atualiza _AdiantamentoCont
            If _adiantamentoCont.RowCount > 0 Then
                _adiantamentoCont.UAURecordset.MoveFirst()
            End If
            Do While Not _adiantamentoCont.UAURecordset.EOF()
                DirectCast(_adiantamentoCont, Repositorio.AdiantamentoContrato).Alter(_adiantamentoCont.GetInfoData())
                _adiantamentoCont.UAURecordset.MoveNext()
            Loop
            If _adiantamentoCont.RowCount > 0 Then
                _adiantamentoCont.UAURecordset.MoveFirst()
            End If

            If _adContSiProc.RowCount > 0 Then
                _adContSiProc.UAURecordset.MoveFirst()
            End If
            Do While Not _adContSiProc.UAURecordset.EOF()
                ' Advance SI rows are updated by their `Num_AdSi` key. A null or zero
                ' `ItemCont_AdSi` is written as SQL NULL.
                comandos.Append(
                String.Format("UPDATE AdContSi
                                SET NumProc_AdSi = {0},
  	                            InsumoProc_AdSi = '{1}',
  	                            Item_AdSi = '{2}',
  	                            Prod_AdSi = {3},
  	                            Contrato_AdSi = {4},
  	                            Comp_AdSi = '{5}',
  	                            InsumoPL_AdSi = '{6}',
  	                            PLMes_AdSi = '{7}',
  	                            NumAd_AdSi = {8},
  	                            Preco_AdSi = {9},
  	                            ItemCont_AdSi = {10}
                                WHERE Num_AdSi = {11};",
                          _adContSiProc.NumProc_AdSi,
                          TextoSql(_adContSiProc.InsumoProc_AdSi),
                          TextoSql(_adContSiProc.Item_AdSi),
                          _adContSiProc.Prod_AdSi,
                          _adContSiProc.Contrato_AdSi,
                          TextoSql(_adContSiProc.Comp_AdSi),
                          TextoSql(_adContSiProc.InsumoPL_AdSi),
                          _adContSiProc.PLMes_AdSi.ToString("MM/dd/yyyy"),
                          _adContSiProc.NumAd_AdSi,
                          Str(_adContSiProc.Preco_AdSi),
                          If(Not _adContSiProc.IsColumnNull("ItemCont_AdSi") AndAlso _adContSiProc.ItemCont_AdSi <> 0, CObj(_adContSiProc.ItemCont_AdSi), "NULL"),
                          _adContSiProc.Num_AdSi))
                _adContSiProc.UAURecordset.MoveNext()
            Loop
            If _adContSiProc.RowCount > 0 Then
                _adContSiProc.UAURecordset.MoveFirst()
            End If

            If comandos.Length() <> 0 Then
                For Each itemComando As String In comandos.ToString().Split(";"c).ToList()
                    If itemComando.Trim() <> "" Then
                        gerComando.ExecuteSql(itemComando, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    End If
                Next
                comandos.Clear()
            End If

            ' Queued assets are inserted only for `Patrimonio` processes, after the other writes.
            If _dadosProc.TipoDoc_Proc = TipoProcesso.Patrimonio Then
                Dim gerPatrimonio As New GerPatrimonio
                For Each patrimonio As PatrimonioInfo In _listaPatrimonio
                    Dim r As Integer = 0
                    gerPatrimonio.InserirPatrimonio(patrimonio, r)
                Next
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes the zero-valued rows the delivery left behind: advance SIs, links and SIs, then the
    ''' temporary stock for each SI month. Items with zero quantity are deleted with their SIs,
    ''' order items and temporary stock, and finally the zeroed stock records.
    ''' </summary>
    Public Sub ExcluirRegistrosZerados()
        Dim gerSiAprovada As New Comp.GerSiAprovada
        Dim gerEstoque As New Comp.GerEstoque
        Try

            gerSiAprovada.ExcluirAdContSiZero(_empresa, _obra, _processo, 0)
            gerSiAprovada.ExcluirProcVincZero(_empresa, _obra, _processo)
            gerSiAprovada.ExcluirItemProcSIZero(_empresa, _obra, _processo)
            ExcluirEstoqueTemp(_empresa, _obra, _itemProcSI)

            _itensProc.DefaultView.MoveFirst()
            ' The cursor advances only when the item is kept, because deleting the current row
            ' brings the next one under the cursor.
            While Not _itensProc.UAURecordset.EOF
                If _itensProc.QtdeProc_Item = 0 Then
                    gerSiAprovada.ExcluirItemProcSIPorItemProc(_empresa, _obra, _processo, _itensProc.CodInsProc_Item, True)
                    gerSiAprovada.ExcluirItemPedProcesso(_empresa, _obra, _processo, _itensProc.CodInsProc_Item)
                    ExcluirEstoqueTempPorInsumoProc(_empresa, _obra, _processo, itensProc.CodInsProc_Item)
                    _itensProc.Delete(_itensProc.GetInfoData())
                Else
                    _itensProc.UAURecordset.MoveNext()
                End If
            End While
            gerEstoque.ExcluirFEstoqueZerados(_empresa, _obra, _processo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes temporary stock for the month of each SI row from the current cursor. Several SIs in
    ''' the same month repeat the same delete. The cursor is rewound afterwards.
    ''' </summary>
    Public Sub ExcluirEstoqueTemp(empresa As Integer, obra As String, itemProcSi As Repositorio.ItemProcSI)
        Try
            Dim gerEstoque As New Comp.GerEstoque
            Do While Not itemProcSi.UAURecordset.EOF
                gerEstoque.ExcluirEstoqueTempPorMes(empresa, obra, itemProcSi.PLMes_itsi)
                itemProcSi.UAURecordset.MoveNext()
            Loop

            If itemProcSi.RowCount <> 0 Then
                itemProcSi.UAURecordset.MoveFirst()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the temporary stock rows matching all four keys, combined with AND.
    ''' </summary>
    Public Sub ExcluirEstoqueTempPorInsumoProc(empresa As Integer, obra As String, processo As Integer, insumoProc As String)
        Try
            Dim Estoquetemp As New Repositorio.EstoqueTemp
            Estoquetemp.Where.Empresa_tmp.Value = empresa
            Estoquetemp.Where.Obra_tmp.Value = obra
            Estoquetemp.Where.NumProc_tmp.Value = processo
            Estoquetemp.Where.InsumoProc_tmp.Value = insumoProc
            Estoquetemp.Query.DeleteFromQuery("AND")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies one advance SI row into a new info object, keeping null price and null contract item
    ''' as null. `Num_AdSi` is not copied.
    ''' </summary>
    Private Function PreencherInfoAdContSi(adContSiProc As Repositorio.AdContSi) As AdContSiInfo
        Dim stNewADSi As New AdContSiInfo
        Try
            With stNewADSi
                'Preenche o ADSi 
                .Empresa_AdSi = adContSiProc.Empresa_AdSi
                .Obra_AdSi = adContSiProc.Obra_AdSi
                .NumProc_AdSi = adContSiProc.NumProc_AdSi
                .InsumoProc_AdSi = adContSiProc.InsumoProc_AdSi
                .Item_AdSi = adContSiProc.Item_AdSi
                .Prod_AdSi = adContSiProc.Prod_AdSi
                .Contrato_AdSi = adContSiProc.Contrato_AdSi
                .Comp_AdSi = adContSiProc.Comp_AdSi
                .InsumoPL_AdSi = adContSiProc.InsumoPL_AdSi
                .PLMes_AdSi = adContSiProc.PLMes_AdSi
                .NumContrato_AdSi = adContSiProc.NumContrato_AdSi
                If adContSiProc.IsColumnNull("Preco_AdSi") = True Then
                    .SetColumnNull("Preco_AdSi")
                Else
                    .Preco_AdSi = adContSiProc.Preco_AdSi
                End If

                If adContSiProc.IsColumnNull("ItemCont_AdSi") = True Then
                    .SetColumnNull("ItemCont_AdSi")
                Else
                    .ItemCont_AdSi = adContSiProc.ItemCont_AdSi
                End If
            End With
            Return stNewADSi

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recalculates each advance's percentage as its total over the process's net value. The net
    ''' value is parcels − discounts + surcharges + amount already paid. For example, 50 over 1000
    ''' gives 5. For the copy the paid amount is not added. A net value of zero leaves the
    ''' percentages as they were and returns.
    ''' </summary>
    Public Sub AtualizarPorcentagemAdiantamentoContrato()
        Dim totalParcela As Double
        Dim gerProcessoPagamento As New GerProcessoPagamento

        Try
            If Not _adiantamentoCont.RowCount <= 0 Then
                'Recupera o total das parcelas descontando os descontos e acrescendo os acréscimos
                totalParcela = (valorTotalParcelas() - valorTotalDescontos(False) + valorAcrescimoParcelas(False))
                'Soma o total já pago no contas a pagar do processo
                totalParcela += CDec(Comp.MetodosGerais.ArredN(gerProcessoPagamento.ConsultarTotalContasPagasProcExisteContasAPagar(_empresa, _obra, _processo), 2))

                If totalParcela = 0 Then
                    Exit Sub
                End If

                _adiantamentoCont.UAURecordset.MoveFirst()
                Do While Not _adiantamentoCont.UAURecordset.EOF()
                    _adiantamentoCont.Valor_AdCont = (_adiantamentoCont.Total_AdCont / totalParcela * 100)
                    _adiantamentoCont.UAURecordset.MoveNext()
                Loop
                _adiantamentoCont.UAURecordset.MoveFirst()

                If Not IsNothing(_novoProcesso) Then
                    totalParcela = (valorTotalParcelas(True) - valorTotalDescontos(True) + valorAcrescimoParcelas(True))
                    If _novoProcesso._adiantamentoCont.RowCount > 0 Then
                        _novoProcesso._adiantamentoCont.UAURecordset.MoveFirst()
                        If totalParcela = 0 Then
                            Exit Sub
                        End If
                        Do While Not _novoProcesso._adiantamentoCont.UAURecordset.EOF()
                            _novoProcesso._adiantamentoCont.Valor_AdCont = (_novoProcesso._adiantamentoCont.Total_AdCont / totalParcela * 100)
                            _novoProcesso._adiantamentoCont.UAURecordset.MoveNext()
                        Loop
                        _novoProcesso._adiantamentoCont.UAURecordset.MoveFirst()
                    End If
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the origin's order items into the new process number for each insumo the copy has
    ''' with positive quantity and does not have yet. The process number is changed on the origin
    ''' row in memory before it is copied. Exceptions propagate, and the result is returned only on
    ''' success.
    ''' </summary>
    Private Function CriarNovoItemPedProcesso(novoProcesso As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim gerProc As New Comp.GerProcessoPagamento
        Dim itemPedItemN As New Repositorio.ItemPedProcesso
        Dim itemPedProcessoOrigem As Repositorio.ItemPedProcesso
        Dim itensProcProcessoAtual As List(Of Repositorio.Itens_ProcInfo)
        itensProcProcessoAtual = _novoProcesso.itensProc.GetToList(Of Repositorio.Itens_ProcInfo)()
        Try

            itemPedProcessoOrigem = gerProc.ConsultarItemPedProcesso(_empresa, _obra, _processo)

            Do While Not itemPedProcessoOrigem.DefaultView.EOF()
                ' Verifica se o insumo está no novo processo e se ainda não está no pedido do novo processo
                If itensProcProcessoAtual.FindIndex(Function(x) x.CodInsProc_Item = itemPedProcessoOrigem.Insumo_ItemProc And x.QtdeProc_Item > 0) <> -1 AndAlso
                   gerProc.ConsultarItemPedProcessoPorInsumo(_empresa, _obra, novoProcesso, itemPedProcessoOrigem.Insumo_ItemProc).RowCount = 0 Then
                    itemPedProcessoOrigem.NumProc_ItemProc = novoProcesso
                    itemPedItemN.AddNew(DirectCast(itemPedProcessoOrigem, Repositorio.ItemPedProcesso).GetInfoData())
                End If
                itemPedProcessoOrigem.DefaultView.MoveNext()
            Loop

            itemPedItemN.Save()

            resultado.Sucesso = True
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade durante o processo de criar novo item de pedido." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
        Return resultado
    End Function

    Private Sub CarregarDadosProcesso()
        Dim gerProc As New GerProcessoPagamento
        _dadosProc = gerProc.ConsultarDadosProcessoPorChave(_empresa, _obra, _processo)
    End Sub

    Private Sub CarregarDadosParcelas()
        Dim gerProc As New GerProcessoPagamento
        _parcProc = gerProc.ConsultarParcProc(_empresa, _obra, _processo, False)

    End Sub

    Private Sub CarregarDadosDescontos()
        Dim gerProc As New GerProcessoPagamento
        _acrescDescProc = gerProc.ConsultarAcrescDescProc(_empresa, _obra, _processo, 0, 1, -1)
    End Sub

    Public Sub CarregarDadosSiAprovadas()
        Dim gerSI As New Comp.GerSiAprovada
        _itemProcSI = gerSI.ConsultarItemProcSI(_empresa, _obra, _processo, "")
    End Sub

    Public Sub CarregarDadosProcVinc()
        Dim gerSI As New Comp.GerSiAprovada
        _procVinc = gerSI.ConsultarProcVinc(_empresa, _obra, _processo)
    End Sub

    ''' <summary>
    ''' The only loader of `_contratoPL`. It must run before `AtualizarItem` reaches
    ''' `AtualizarSisAdiantamento` without a copy process.
    ''' </summary>
    Public Sub CarregarVinculosContrato()
        Dim gerContrato As New GerContratos
        _contratoPL = gerContrato.ConsultarContratoPLPorProcessoAdiantamento(CShort(_empresa), _obra, _processo)
    End Sub

    Private Sub CarregarDadosItensProcesso()
        Dim gerProc As New GerProcessoPagamento
        _itensProc = gerProc.ConsultarItensProc(_empresa, _obra, _processo)
    End Sub

    Private Sub CarregarDadosParametro()
        Dim gerParam As New GerProcessoPagamento
        _dadosProcPar = gerParam.ConsultarDadosProcParamPorChave(_empresa, _obra, _processo)
    End Sub

    ''' <summary>
    ''' Loads both advance repositories together. `CarregarListaValorAdContSiPorItem` needs both of
    ''' them.
    ''' </summary>
    Public Sub CarregarDadosAdiantamento()
        Dim gerProc As New GerContratos
        _adiantamentoCont = gerProc.ConsultarAdiantamentoContrato(CShort(_empresa), _obra, _processo)
        _adContSiProc = gerProc.ConsultarAdContSiPorProcesso(CShort(_empresa), _obra, _processo)
    End Sub

    Private Sub CarregarDadosParcProcMedicao()
        Dim gerProc As New GerProcessoPagamento
        _parcProcMed = gerProc.ConsultarParcProcMedicaoPorProcesso(_empresa, _processo, _obra)
    End Sub

    ''' <summary>
    ''' `MemberwiseClone` makes a shallow copy. The duplicate shares every repository, list and
    ''' `_novoProcesso` with this instance, so a change made through either one shows in the other.
    ''' </summary>
    Public Function Duplicar() As ProcessoAcompanhamento
        Return DirectCast(MemberwiseClone(), ProcessoAcompanhamento)
    End Function
End Class
