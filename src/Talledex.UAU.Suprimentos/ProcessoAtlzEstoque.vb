' Stages the stock effects of accompanying purchase-process items, then writes them in one pass.
' For each item, AtualizarEstoque loads the item's stock rows and queues the following: an entry,
' delivery histories and, when the stock record is not stock-controlled, a requisition with its
' items and an exit. It then either splits off a partial remainder or adjusts advance-payment
' stock rows. AcompanharQtdeAMais and AcompanharComPrecoMaiorOuMenor queue order-item changes and
' check planning budgets when quantity or price differ. Everything stays in the instance's
' repository objects and lists until EfetivarProcessoEstoque saves it, so one instance serves one
' batch, and the dadosProc, dadosProcPar and itemProcSI setters should be assigned before the
' first item.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Public Class ProcessoAtlzEstoque
  ''' <summary>
  ''' Pending stock entries. InserirEstoqueEntrada adds new rows, the advance path adds merged rows,
  ''' and all of them are saved at the start of EfetivarProcessoEstoque.
  ''' </summary>
  Private _Entrada As New Entrada
  ''' <summary>
  ''' Pending stock rows built by CarregarDadosFEstoque. The AtualizarFEstoque and
  ''' AtualizarStatusFEstoque overloads later adjust them in place through filters.
  ''' </summary>
  Private _FEstoque As New FEstoque
  Private _Requisicoes As New Requisicoes
  Private _ItensRequisicoes As New ItensRequisicoes
  Private _ItensOrdemCompra As New ItensOrdemCompra
  Private _ItensOrdemCompraHist As New ItensOrdemCompraHist
  ''' <summary>
  ''' Holds one delivery-history entry per insumo code; later items with the same code add to that
  ''' entry's quantity instead of adding a row.
  ''' </summary>
  Private _listaHistoricoEntrega As New List(Of HistoricoEntregaInfo)
  Private _Saida As New Saida
  ''' <summary>
  ''' Item counter within the single requisition this instance creates; it only grows, so items are
  ''' numbered 1, 2, 3 in call order.
  ''' </summary>
  Private _NumItemRequisicao As Integer = 0
  ''' <summary>
  ''' Zero means no requisition yet; AtualizarEstoque generates a number on the first non-controlled
  ''' item and reuses it for every later item.
  ''' </summary>
  Private _NumeroRequisicao As Integer = 0
  ''' <summary>
  ''' Number of the most recent exit; InserirSaida sets it and InserirItensRequisicoes copies it, so
  ''' the exit has to be inserted first.
  ''' </summary>
  Private _NumSaida As Integer = 0
  ''' <summary>
  ''' Set from the stock record by each CarregarDadosFEstoque call, so after several items it
  ''' reflects the item loaded last, and EfetivarProcessoEstoque uses that value.
  ''' </summary>
  Private _ControlaEstoque As Boolean
  ''' <summary>
  ''' Only the constructor that takes a user sets this; with the other constructor it stays Nothing.
  ''' </summary>
  Private _usuario As String
  ''' <summary>
  ''' SI links of the process; ValidarAlteracaoPrecoItemProcSI filters this set by insumo and walks
  ''' it.
  ''' </summary>
  Private _itemProcSI As New ItemProcSI
  ''' <summary>
  ''' Second view over the SI links, used to sum other insumos' values on the same planning key and
  ''' to write the new approved value.
  ''' </summary>
  Private _itemProcSI2 As New ItemProcSI
  Private _procVinc As New ProcVinc
  Private _dadosProc As Dados_Proc
  Private _dadosProcPar As DadosProcParam
  Private _listaHistoricoDTEntrega As New List(Of HistoricoDtEntregaInfo)
  ''' <summary>
  ''' New stock rows for remainders; nothing in this class saves them, and the caller reads them
  ''' through ListaFestoqueNovo.
  ''' </summary>
  Private _ListaFestoqueNovo As New List(Of FEstoqueInfo)

  ''' <summary>
  ''' CarregarDadosFEstoque overwrites this, so a value set here only lasts until the next item is
  ''' loaded.
  ''' </summary>
  Public Property ControlaEstoque() As Boolean
    Get
      Return _ControlaEstoque
    End Get
    Set(ByVal value As Boolean)
      _ControlaEstoque = value
    End Set
  End Property

  ''' <summary>
  ''' Creates empty process data, parameters, SI link and linked-process objects so the methods can
  ''' read them before the setters run; the user stays unset.
  ''' </summary>
  Public Sub New()
    _dadosProc = New Dados_Proc
    _dadosProcPar = New DadosProcParam
    _itemProcSI = New ItemProcSI
    _procVinc = New ProcVinc
  End Sub

  ''' <summary>
  ''' Keeps the user for the confirmation and price-history fields but leaves _dadosProc and
  ''' _dadosProcPar as Nothing, so dadosProc and dadosProcPar must be assigned before any item is
  ''' processed.
  ''' </summary>
  Public Sub New(ByVal Usuario As String)
    _usuario = Usuario
  End Sub

  Public WriteOnly Property itemProcSI() As ItemProcSI
    Set(ByVal value As ItemProcSI)
      _itemProcSI = value
    End Set
  End Property

  Public WriteOnly Property itemProcSI2() As ItemProcSI
    Set(ByVal value As ItemProcSI)
      _itemProcSI2 = value
    End Set
  End Property

  Public WriteOnly Property procVinc() As ProcVinc
    Set(ByVal value As ProcVinc)
      _procVinc = value
    End Set
  End Property

  Public WriteOnly Property dadosProc() As Dados_Proc
    Set(ByVal value As Dados_Proc)
      _dadosProc = value
    End Set
  End Property

  Public WriteOnly Property dadosProcPar() As DadosProcParam
    Set(ByVal value As DadosProcParam)
      _dadosProcPar = value
    End Set
  End Property

  ''' <summary>
  ''' Holds both new expected-date records (process 0) and confirmed-delivery records;
  ''' EfetivarProcessoEstoque only writes the latter, so the caller handles the former through this
  ''' list.
  ''' </summary>
  Public Property ListaHistoricoDTEntrega() As List(Of HistoricoDtEntregaInfo)
    Get
      Return _listaHistoricoDTEntrega
    End Get
    Set(ByVal value As List(Of HistoricoDtEntregaInfo))
      _listaHistoricoDTEntrega = value
    End Set
  End Property

  Public Property ListaFestoqueNovo() As List(Of FEstoqueInfo)
    Get
      Return _ListaFestoqueNovo
    End Get
    Set(ByVal value As List(Of FEstoqueInfo))
      _ListaFestoqueNovo = value
    End Set
  End Property

  ''' <summary>
  ''' Queues every stock effect of one accompanied item; a missing stock record stops it before
  ''' anything is queued. The steps run in a fixed order because later ones read state set earlier:
  ''' CarregarDadosFEstoque sets _ControlaEstoque, and InserirSaida sets _NumSaida before the
  ''' requisition item reads it. A dataRealEntrega left at Nothing means today.
  ''' </summary>
  Public Function AtualizarEstoque(ByVal Item As ItemAcompanhado, Optional ByVal dataRealEntrega As Date = Nothing) As ResultadoExecucao
    Dim resultado As New ResultadoExecucao
    Try
      resultado = Me.CarregarDadosFEstoque(Item)
      If Not resultado.Sucesso Then
        Return resultado
      End If
      ' Advance-payment processes add to an existing entry instead of creating a new one.
      Me.InserirEstoqueEntrada(Item, _dadosProcPar.Adiantamento_ProcPar)
      InserirHistoricoEntrega(Item, dataRealEntrega)
      ' False marks this as the real-delivery confirmation of the current date-history record, not
      ' a new expected date.
      InserirHistoricoDTEntrega(Item, False, dataRealEntrega)
      If Not _ControlaEstoque Then
        ' The requisition header is created once per instance; later non-controlled items only add
        ' items and exits to it.
        If _NumeroRequisicao = 0 Then
          Using num As New GerNumControl
            _NumeroRequisicao = num.GeraNumControl("REQUISICOES", Item.ItensProcesso.Empresa_item)
          End Using
          Me.InserirRequisicao(Item)
        End If
        Me.InserirSaida(Item, CDbl(Item.quantidadeAcompanhada))
        ' Document type 4 takes the planning month from the linked process; any other type takes
        ' it from the SI link.
        If _dadosProc.TipoDoc_Proc = 4 Then
          Me.InserirItensRequisicoes(Item, _procVinc.PLMes_PrVinc)
        Else
          Me.InserirItensRequisicoes(Item, _itemProcSI.PLMes_itsi)
        End If
      End If

      ' Without advance payment the remainder of a partial delivery is split off; with it, the
      ' existing stock rows are adjusted.
      If Not _dadosProcPar.Adiantamento_ProcPar Then
        Me.AcompanharQuantidadeParcial(Item)
      Else
        GerarFEstoqueProcessoAntecipado(Item)
      End If
      resultado.Sucesso = True
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Handles a partial delivery whose remainder is still expected. Nothing happens unless the
  ''' processed quantity exceeds the accompanied one and the item is flagged to accompany the
  ''' remainder. Example: 10 processed and 6 accompanied gives a new status-1 stock row of 4 at the
  ''' new price. When stock is controlled the pending row is also set to 6, and a new expected-date
  ''' record is added.
  ''' </summary>
  Public Function AcompanharQuantidadeParcial(ByVal Item As ItemAcompanhado) As ResultadoExecucao
    Dim resultado As New ResultadoExecucao
    Try
      If Item.ItensProcesso.QtdeProc_Item > Item.quantidadeAcompanhada And Item.AcompanhaRestante Then
        If Item.AcompanhaRestante Then
          GerarFEstoqueNovoProcesso(Item, Item.ItensProcesso.QtdeProc_Item - Item.quantidadeAcompanhada, 1, Item.PrecoNovo)
        End If

        If _ControlaEstoque Then
          ' The pending row keeps only what arrived; the remainder lives on the new row.
          Me.AtualizarFEstoque(Item.ItensProcesso.Empresa_item, Item.ItensProcesso.ObraProc_Item, Item.ItensProcesso.NumProc_Item, Item.ItensProcesso.CodInsProc_Item, Item.quantidadeAcompanhada)
        End If
        InserirHistoricoDTEntrega(Item, True)
      End If
      resultado.Sucesso = True
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Accumulates one delivery history per insumo code. An existing entry for the code only gains
  ''' the rounded quantity and keeps its first price and date. A new entry takes its number from
  ''' GerEstoque, the date from dataRealEntrega or today, and quantity and price rounded to the
  ''' process decimal settings.
  ''' </summary>
  Public Sub InserirHistoricoEntrega(ByVal item As ItemAcompanhado, Optional ByVal dataRealEntrega As Date = Nothing)
    Dim itemHistorico As New HistoricoEntregaInfo
    Dim ger As New GerEstoque
    Try
      Dim ind As Integer = _listaHistoricoEntrega.FindIndex(Function(x As HistoricoEntregaInfo) x.NumIns_Hen = item.ItensProcesso.CodInsProc_Item)
      If ind > -1 Then
        _listaHistoricoEntrega.Item(ind).Qtde_Hen += MetodosGerais.ArredN(item.quantidadeAcompanhada, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
      Else
        itemHistorico.Empresa_Hen = item.ItensProcesso.Empresa_item
        itemHistorico.Obra_Hen = item.ItensProcesso.ObraProc_Item
        itemHistorico.NumIns_Hen = item.ItensProcesso.CodInsProc_Item
        itemHistorico.Entrega_Hen = ger.BuscarProximoNumeroParaHistoricoDeEntrega(item.ItensProcesso.Empresa_item, item.ItensProcesso.ObraProc_Item, _dadosProc.OrdemCompra_Proc)
        With itemHistorico
          ' An omitted optional Date holds Date.MinValue, which here stands for no date given; the
          ' value is stored as a short date string.
          .DtAtividade_Hen = If(dataRealEntrega = Date.MinValue, Now.ToString("d"), dataRealEntrega.ToString("d"))
          .NumOC_Hen = _dadosProc.OrdemCompra_Proc
          .Qtde_Hen = MetodosGerais.ArredN(item.quantidadeAcompanhada, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
          .Preco_Hen = MetodosGerais.ArredN(item.PrecoNovo, CInt(_dadosProcPar.CasaDecPreco_ProcPar))
          .NumProc_Hen = item.ItensProcesso.NumProc_Item
          .Usuario_Hen = _dadosProc.User_Proc
          .QtdeCancelada_Hen = 0
        End With
        _listaHistoricoEntrega.Add(itemHistorico)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Builds a delivery-date history record and adds it to the shared list. With NovoProcesso True
  ''' it creates an expected-date record for process number 0, numbered one past the last history
  ''' found. With False it reloads that last record and stamps the real delivery date, today as
  ''' confirmation date, and the user. Each branch skips when the list already holds a matching
  ''' record (process 0, or an empty UsrAlt_HDt column).
  ''' </summary>
  Public Sub InserirHistoricoDTEntrega(ByVal item As ItemAcompanhado, ByVal NovoProcesso As Boolean, Optional ByVal dataRealEntrega As Date = Nothing)
    Dim atualizada As Boolean = True
    Dim ger As New GerEstoque
    Dim itemDTEntrega As New HistoricoDtEntregaInfo
    ' Number of the latest date-history record for this order and process; the new record gets the
    ' next number, and the confirmation reloads this one.
    Dim QtdeHistorico As Integer = ger.BuscarUltimoHistoricoDTEntrega(_dadosProc.Empresa_proc, _dadosProc.Obra_Proc, _dadosProc.OrdemCompra_Proc, item.ItensProcesso.NumProc_Item, False)
    Try
      ' atualizada is True, so this branch runs for NovoProcesso True.
      Select Case NovoProcesso
        Case atualizada
          If Not _listaHistoricoDTEntrega.FindIndex(Function(x As HistoricoDtEntregaInfo) x.GetValueColumn("NumProc_HDt") = 0) > -1 Then
            With itemDTEntrega
              .Empresa_HDt = item.ItensProcesso.Empresa_item
              .Obra_HDt = item.ItensProcesso.ObraProc_Item
              .NumOC_HDt = _dadosProc.OrdemCompra_Proc
              .NumProc_HDt = 0
              .DataEntrega_HDt = CDate(item.NovaDataEntrega)
              .Num_HDt = QtdeHistorico + 1
            End With
          End If
        Case Else
          If Not _listaHistoricoDTEntrega.FindIndex(Function(x As HistoricoDtEntregaInfo) x.GetValueColumn("UsrAlt_HDt") = "") > -1 Then
            itemDTEntrega = DirectCast(ger.ConsultarHistoricoDTEntregaPorChave(_dadosProc.Empresa_proc, _dadosProc.Obra_Proc, _dadosProc.OrdemCompra_Proc, item.ItensProcesso.NumProc_Item, QtdeHistorico), HistoricoDtEntrega).GetInfoData
            itemDTEntrega.DataRealEnt_HDt = If(dataRealEntrega = Date.MinValue, Now.ToString("d"), dataRealEntrega.ToString("d"))
            itemDTEntrega.DataConf_HDT = Now.ToString("d")
            itemDTEntrega.UsrRealEnt_HDT = _usuario
          End If
      End Select

      ' A record is added only when its company column is positive; both branches fill that
      ' column, either from the item or from the loaded record.
      If itemDTEntrega.GetValueColumn("Empresa_HDt") > 0 Then
        _listaHistoricoDTEntrega.Add(itemDTEntrega)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Queues a price-history row that keeps the process's original unit price. The row number comes
  ''' from the next number for the empresa, obra, item, insumo and order; CByte throws
  ''' OverflowException if that number exceeds 255.
  ''' </summary>
  Private Sub InserirItemOrdemCompraHist(ByVal item As ItemAcompanhado, ByVal ordemCompra As Integer, ByVal itemOC As Integer)
    Dim itemOrdemCompraHist As New ItensOrdemCompraHistInfo
    Try
      With itemOrdemCompraHist
        .Empresa_IocH = item.ItensProcesso.Empresa_item
        .Obra_IocH = item.ItensProcesso.ObraProc_Item
        .NumeroOC_IocH = ordemCompra
        .Item_IocH = itemOC
        .CodInsumo_IocH = item.ItensProcesso.CodInsProc_Item
        .Preco_IocH = item.ItensProcesso.ValUnitProc_Item
        .UsrCad_IocH = _usuario
        .DataCad_IocH = Now.ToString("d")
        Using ger As New GerEstoque
          .Num_IocH = CByte(ger.ConsultarProxNumItemOrdemCompraHist(.Empresa_IocH, .Obra_IocH, .Item_IocH, .CodInsumo_IocH, .NumeroOC_IocH))
        End Using
      End With
      _ItensOrdemCompraHist.AddNew(itemOrdemCompraHist)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Records an over-quantity delivery on the order item. Unless the process is document type 4, it
  ''' also checks that planning can absorb the change, and the check's result becomes the result.
  ''' </summary>
  Public Function AcompanharQtdeAMais(ByVal ordemCompra As Integer, ByVal Item As ItemAcompanhado) As ResultadoExecucao
    Try
      Dim resultado As New ResultadoExecucao
      Dim gerAcomp As New GerAcompEntrega

      resultado.Sucesso = True

      Me.AtualizarAcompItensOrdemCompra(Item, ordemCompra)

      If _dadosProc.TipoDoc_Proc <> 4 Then
        resultado = ValidarAlteracaoPrecoItemProcSI(Item)
      End If

      Return resultado
    Catch Ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Runs the same steps as AcompanharQtdeAMais; AtualizarAcompItensOrdemCompra itself decides
  ''' whether quantity, price or both changed.
  ''' </summary>
  Public Function AcompanharComPrecoMaiorOuMenor(ByVal ordemCompra As Integer, ByVal Item As ItemAcompanhado) As ResultadoExecucao
    Try
      Dim resultado As New ResultadoExecucao
      Dim gerAcomp As New GerAcompEntrega

      resultado.Sucesso = True

      Me.AtualizarAcompItensOrdemCompra(Item, ordemCompra)
      If _dadosProc.TipoDoc_Proc <> 4 Then
        resultado = ValidarAlteracaoPrecoItemProcSI(Item)
      End If

      Return resultado
    Catch Ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Chooses between merging into an existing entry (advance payment) and creating a new one.
  ''' </summary>
  Public Sub InserirEstoqueEntrada(ByVal item As ItemAcompanhado, ByVal antecipado As Boolean)
    Dim itemEntrada As New EntradaInfo
    Try
      If Not antecipado Then
        Me.InserirEstoqueEntrada(item)
      Else
        Me.InserirEstoqueEntradaProcAntecipado(item)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Creates a new stock entry with a fresh ESTENT control number, quantity and price rounded to
  ''' the process decimal settings, and the stock-control flag as 1 or 0.
  ''' </summary>
  Public Sub InserirEstoqueEntrada(ByVal item As ItemAcompanhado)
    Dim itemEntrada As New EntradaInfo
    Try
      With itemEntrada
        Using num As New GerNumControl
          .NumEnt_ent = num.GeraNumControl("ESTENT", item.ItensProcesso.Empresa_item)
        End Using
        .Empresa_ent = item.ItensProcesso.Empresa_item
        .Obra_ent = item.ItensProcesso.ObraProc_Item
        .Ins_ent = item.ItensProcesso.CodInsProc_Item
        .NumProc_ent = item.ItensProcesso.NumProc_Item
        .NumOC_ent = _dadosProc.OrdemCompra_Proc
        .NumCot_ent = item.ItensProcesso.NumCotProc_Item
        ' Reads _ControlaEstoque, so CarregarDadosFEstoque must have run for this item first.
        .ControlaEst_ent = CByte(If(_ControlaEstoque, 1, 0))
        .Qtde_ent = MetodosGerais.ArredN(item.quantidadeAcompanhada, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
        .ValPrecoUnit_ent = MetodosGerais.ArredN(item.PrecoNovo, CInt(_dadosProcPar.CasaDecPreco_ProcPar))
        .DataCad_ent = Now.ToString("d")
        .UsrCad_ent = _dadosProc.User_Proc
      End With
      _Entrada.AddNew(itemEntrada)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' For advance-payment processes the entry may already exist. If so, its quantity grows by the
  ''' rounded accompanied quantity and it is queued as an alteration (existing 5 plus 3 accompanied
  ''' gives 8). Only the current row of the lookup is merged; without one, a new entry is created.
  ''' </summary>
  Public Sub InserirEstoqueEntradaProcAntecipado(ByVal item As ItemAcompanhado)
    Dim itemEntrada As New EntradaInfo
    Dim gerEst As New GerEstoque
    Dim ent As New Entrada
    Try
      ent = gerEst.ConsultarEntradaEstoquePorItemProcesso(item.ItensProcesso)
      If ent.RowCount > 0 Then
        itemEntrada = ent.GetInfoData
        itemEntrada.Qtde_ent += MetodosGerais.ArredN(item.quantidadeAcompanhada, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
        _Entrada.Alter(itemEntrada)
      Else
        Me.InserirEstoqueEntrada(item)
      End If
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Adds an item to the requisition. Quantity and price are copied without the rounding used for
  ''' exits and entries; Mes is the planning month, which later drives the EstoqueTemp cleanup.
  ''' </summary>
  Public Sub InserirItensRequisicoes(ByVal item As ItemAcompanhado, ByVal Mes As String)
    Dim itemObj As New ItensRequisicoesInfo
    Try
      _NumItemRequisicao += 1
      With itemObj
        .Empresa_ireq = item.ItensProcesso.Empresa_item
        .NumRequisicao_ireq = _NumeroRequisicao
        .NumItem_ireq = _NumItemRequisicao
        .Ins_ireq = item.ItensProcesso.CodInsProc_Item
        .NumProc_ireq = item.ItensProcesso.NumProc_Item
        .NumOC_ireq = _dadosProc.OrdemCompra_Proc
        .NumCot_ireq = item.ItensProcesso.NumCotProc_Item
        .Qtde_ireq = item.quantidadeAcompanhada
        .ValPreco_ireq = item.PrecoNovo
        ' Links to the exit created just before by InserirSaida.
        .NumEst_ireq = _NumSaida
        .Status_ireq = 0
        .MESPL_IREQ = Mes
      End With
      _ItensRequisicoes.AddNew(itemObj)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Header for _NumeroRequisicao with type 0; it must run after that number is generated.
  ''' </summary>
  Public Sub InserirRequisicao(ByVal item As ItemAcompanhado)
    Dim objReq As New RequisicoesInfo
    Try
      With objReq
        .Empresa_req = item.ItensProcesso.Empresa_item
        .NumRequisicao_req = _NumeroRequisicao
        .UsrCad_req = _dadosProc.User_Proc
        .Obra_req = item.ItensProcesso.ObraProc_Item
        .Tipo_req = CByte(0)
        .DataCad_req = Now.ToString("d")
      End With
      _Requisicoes.AddNew(objReq)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Creates an exit for the given quantity, taking a fresh ESTSAIDA number on every call and
  ''' recording it for the requisition item that follows. Exits are only built for non-controlled
  ''' stock, hence ControlaEst_sai 0.
  ''' </summary>
  Public Sub InserirSaida(ByVal item As ItemAcompanhado, ByVal QtdeSaida As Double)
    Dim itemSaida As New SaidaInfo
    Try
      Using num As New GerNumControl
        _NumSaida = num.GeraNumControl("ESTSAIDA", item.ItensProcesso.Empresa_item)
      End Using
      With itemSaida
        .Empresa_sai = item.ItensProcesso.Empresa_item
        .NumSai_sai = _NumSaida
        .Obra_sai = item.ItensProcesso.ObraProc_Item
        .Ins_sai = item.ItensProcesso.CodInsProc_Item
        .NumProc_sai = item.ItensProcesso.NumProc_Item
        .NumRequisicao_Sai = _NumeroRequisicao
        .NumOC_sai = _dadosProc.OrdemCompra_Proc
        .NumCot_sai = item.ItensProcesso.NumCotProc_Item
        .ControlaEst_sai = CByte(0)
        .Qtde_sai = MetodosGerais.ArredN(QtdeSaida, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
        .ValPrecoUnit_sai = MetodosGerais.ArredN(item.PrecoNovo, CInt(_dadosProcPar.CasaDecPreco_ProcPar))
        .DataCad_sai = Now.ToString("d")
        .UsrCad_sai = _dadosProc.User_Proc
      End With
      _Saida.AddNew(itemSaida)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Loads the order item for the insumo and applies this delivery's differences. Quantity above
  ''' the processed one adds to QtdeAMais: 10 processed and 12 accompanied adds 2. A different unit
  ''' price, compared after MetodosGerais.Dec, replaces the order price with a weighted average
  ''' across the order's processes and queues a history row. The item is queued even when nothing
  ''' changed.
  ''' </summary>
  Public Sub AtualizarAcompItensOrdemCompra(ByVal item As ItemAcompanhado, ByVal ordemCompra As Integer)
    Dim gerOC As New GerOrdemCompra
    Dim itemOC As New ItensOrdemCompraInfo
    Try
      itemOC = DirectCast(gerOC.ConsultarOrdemCompraPorInsumo(item.ItensProcesso.Empresa_item, item.ItensProcesso.ObraProc_Item, ordemCompra, item.ItensProcesso.CodInsProc_Item), ItensOrdemCompra).GetInfoData
      With itemOC
        If item.quantidadeAcompanhada > item.ItensProcesso.QtdeProc_Item Then
          .QtdeAMais_Ioc = .QtdeAMais_Ioc + (item.quantidadeAcompanhada - item.ItensProcesso.QtdeProc_Item)
        End If

        If MetodosGerais.Dec(item.PrecoNovo) <> MetodosGerais.Dec(item.ItensProcesso.ValUnitProc_Item) Then
          ' Passes the accompanied quantity only when it exceeds the processed one; 0 makes the
          ' average use the process's own quantity.
          .Preco_Ioc = MetodosGerais.ArredN(RetornaMediaPrecoItemOC(item.ItensProcesso.Empresa_item, item.ItensProcesso.ObraProc_Item,
                                                                   ordemCompra, item.ItensProcesso.NumProc_Item,
                                                                   item.ItensProcesso.CodInsProc_Item,
                                                                   If(item.quantidadeAcompanhada > item.ItensProcesso.QtdeProc_Item, item.quantidadeAcompanhada, 0),
                                                                   item.PrecoNovo), CInt(_dadosProcPar.CasaDecPreco_ProcPar))
          ' The history keeps the process unit price, not the averaged one.
          InserirItemOrdemCompraHist(item, ordemCompra, .Item_Ioc)
        End If
      End With
      ' EfetivarProcessoEstoque writes these as alterations of the existing order items.
      _ItensOrdemCompra.AddNew(itemOC)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Computes a weighted average unit price for one insumo over all processes of an order. The
  ''' accompanied process contributes its quantity times precoAcomp, using qtdeAcomp when positive
  ''' and otherwise its processed quantity; the others contribute processed quantity times their
  ''' unit price. Example: accompanied 10 at new price 6 and another 10 at 4 give (60+40)/20 = 5;
  ''' with qtdeAcomp 12 the result is (72+40)/22 ≈ 5.09.
  ''' </summary>
  Private Function RetornaMediaPrecoItemOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer, ByVal processoAcomp As Integer,
                                           insumo As String, qtdeAcomp As Double, precoAcomp As Double) As Double
    Dim ItensOC As New ItensOrdemCompra
    Try
      ' Numbers go through Str, which writes a period as the decimal separator, and text values
      ' have single quotes doubled before being placed in the SQL.
      ItensOC.loadDefaultView(String.Format("SELECT SUM(CASE WHEN NumProc_Item = {0} THEN {1} * {2} ELSE Itens_proc.QtdeProc_Item * Itens_proc.ValUnitProc_Item END)  
                                          / SUM(CASE WHEN NumProc_Item = {3} AND {4} > 0 THEN {5} ELSE Itens_proc.QtdeProc_Item END) AS MediaPreco
                                     FROM vwDadosProc AS vdp
                               INNER JOIN Itens_proc 
                                       ON vdp.Empresa_dproc = Itens_proc.Empresa_item
                                      AND vdp.Obra_dproc = Itens_proc.ObraProc_Item
                                      AND vdp.NumProc_dproc = Itens_proc.NumProc_Item
                                    WHERE vdp.Empresa_dproc = {6}
                                      AND vdp.Obra_dproc = '{7}'
                                      AND vdp.NumOc_dproc = {8}
                                      AND CodInsProc_Item = '{9}'", processoAcomp,
                                                                  If(qtdeAcomp > 0, Str(qtdeAcomp), "Itens_proc.QtdeProc_Item"), Str(precoAcomp),
                                                                  processoAcomp, Str(qtdeAcomp), Str(qtdeAcomp),
                                                                  empresa, Replace(obra, "'", "''"), ordemCompra, Replace(insumo, "'", "''")))
      Return MetodosGerais.Dbl(ItensOC.GetColumn("MediaPreco"))
    Catch Ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Checks, for each SI link of the item's insumo, whether planning can absorb this delivery's
  ''' value change. Each link's share (mat_aprov) is compared with the pending cost of its planning
  ''' key, and shortfalls are gathered into one message. A zero coefficient under payment-date
  ''' appropriation, or an insufficient service budget, fails at once. On success the filter is
  ''' cleared and the view rewound; the early returns leave _itemProcSI filtered by insumo.
  ''' </summary>
  Public Function ValidarAlteracaoPrecoItemProcSI(ByVal item As ItemAcompanhado) As ResultadoExecucao
    Dim resultado As New ResultadoExecucao
    Dim ali As New GerObras
    Dim mat_aprov As Double
    Dim insumo As InsumosInfo
    Dim valor_total_proc As Double
    Dim valor_total_proc_OLD As Double
    Dim vlr_tot_acomp_OLD As Double
    Dim custo_pendente As Boolean
    Dim msg As String
    Dim rs As UAUADODB.Recordset
    Dim geraPlan As New GerPlanejamento
    Dim geraConv As New GerConversaoUnid
    Dim valor_total_proc_outros_itens As Double = 0
    Dim MensagemTotal As String = ""

    Dim vlrSaldoPendentePrimeiraSI As Double = 0

    Try
      _itemProcSI.DefaultView.MoveFirst()
      _itemProcSI.Filter = "InsumoProc_itsi = '" & item.ItensProcesso.CodInsProc_Item & "'"

      While Not _itemProcSI.DefaultView.EOF
        Dim dadosInsumoProc As InsumosInfo = New GerPlanejamento().ConsultarTipoSi(_itemProcSI.Empresa_itsi, _itemProcSI.Obra_itsi, _itemProcSI.InsumoPL_itsi)

        vlr_tot_acomp_OLD = item.quantidadeAcompanhada
        ' For G1G2_ins 1 the comparison uses the SI link's quantity. The accompanied quantity is
        ' converted to the insumo's unit, falling back to the raw quantity when conversion yields
        ' 0, or the whole SI quantity is used when the remainder is accompanied.
        If dadosInsumoProc.G1G2_ins = 1 Then
          valor_total_proc_OLD = _itemProcSI.Preco_itsi
          valor_total_proc = _itemProcSI.Qtde_itsi
          If item.AcompanhaRestante Then
            vlr_tot_acomp_OLD = valor_total_proc
          Else
            geraConv.Converter(0, item.quantidadeAcompanhada, vlr_tot_acomp_OLD, item.ItensProcesso.UnidProc_Item,
                 dadosInsumoProc.Unid_ins, 0, False, True, "", "")
            If vlr_tot_acomp_OLD = 0 Then
              vlr_tot_acomp_OLD = item.quantidadeAcompanhada
            End If
          End If
          vlrSaldoPendentePrimeiraSI = valor_total_proc - vlr_tot_acomp_OLD
        Else
          ' Otherwise it is a value difference: new price times accompanied quantity minus old
          ' price times processed quantity; 12 at 6 against 10 at 5 gives 72 - 50 = 22.
          valor_total_proc_OLD = item.ItensProcesso.ValUnitProc_Item
          valor_total_proc = item.ItensProcesso.QtdeProc_Item
          If item.AcompanhaRestante Then
            vlr_tot_acomp_OLD = valor_total_proc
          End If
          vlrSaldoPendentePrimeiraSI = CDec(item.PrecoNovo) * vlr_tot_acomp_OLD - CDec(valor_total_proc_OLD) * valor_total_proc
        End If

        ' The link's percentage gives its share; for example, 22 at 0.5 becomes 11.
        mat_aprov = vlrSaldoPendentePrimeiraSI * _itemProcSI.PorcItem_itsi
        rs = geraPlan.ConsultarCustoPendente(_itemProcSI.Empresa_itsi, _itemProcSI.Obra_itsi, _itemProcSI.Prod_itsi, _itemProcSI.Contrato_itsi,
                                             _itemProcSI.Item_itsi, _itemProcSI.Comp_itsi, _itemProcSI.InsumoPL_itsi, _itemProcSI.PLMes_itsi)
        custo_pendente = False
        If Not rs.EOF Then
          ' A zero coefficient is refused only when the obra appropriates by payment date.
          If ali.ConsultarSeApropriacaoPorDataPagamento(rs.Fields("Empresa").Value, rs.Fields("Obra").Value) AndAlso rs.Fields("Coef_cins").Value = 0 Then
            resultado.Mensagem = "O coeficiente do insumo está zerado. Antes de prosseguir é necessário ajustar o planejamento. "
            resultado.Sucesso = False
            Return resultado
          End If
          ' Sums the values of SI links on the same planning key that belong to other insumos,
          ' since they draw on the same pending cost.
          _itemProcSI2.Filter = "Empresa_itsi = " & _itemProcSI.Empresa_itsi & " AND Obra_itsi = '" & _itemProcSI.Obra_itsi & "' AND Prod_itsi = " & CStr(_itemProcSI.Prod_itsi) &
                      " AND Contrato_itsi = " & CStr(_itemProcSI.Contrato_itsi) & " AND Item_itsi = '" & _itemProcSI.Item_itsi & "' AND Comp_itsi = '" & _itemProcSI.Comp_itsi &
                      "' AND InsumoPL_itsi = '" & _itemProcSI.InsumoPL_itsi & "' AND PLMes_itsi = '" & CStr(_itemProcSI.PLMes_itsi) &
                      "' AND InsumoProc_itsi <> '" & _itemProcSI.InsumoProc_itsi & "'"
          While Not _itemProcSI2.DefaultView.EOF
            valor_total_proc_outros_itens += _itemProcSI2.Preco_itsi
            _itemProcSI2.DefaultView.MoveNext()
          End While
          ' Coverage holds when pending cost minus approved, this share and the other insumos'
          ' values is not negative; the difference is formatted to two decimals before the
          ' comparison.
          custo_pendente = Format(rs.Fields("CustoPendente").Value - (rs.Fields("Aprovado").Value + mat_aprov + valor_total_proc_outros_itens), "###,###,###,###,##0.00") >= 0

          ' Narrows to the link for this insumo and stores its new share as its value.
          _itemProcSI2.Filter = "Empresa_itsi = " & _itemProcSI.Empresa_itsi & " AND Obra_itsi = '" & _itemProcSI.Obra_itsi & "' AND Prod_itsi = " & CStr(_itemProcSI.Prod_itsi) &
          " AND Contrato_itsi = " & CStr(_itemProcSI.Contrato_itsi) & " AND Item_itsi = '" & _itemProcSI.Item_itsi & "' AND Comp_itsi = '" & _itemProcSI.Comp_itsi &
          "' AND InsumoPL_itsi = '" & _itemProcSI.InsumoPL_itsi & "' AND PLMes_itsi = '" & CStr(_itemProcSI.PLMes_itsi) &
          "' AND InsumoProc_itsi = '" & _itemProcSI.InsumoProc_itsi & "'"
          If _itemProcSI2.DefaultView.RecordCount > 0 Then
            _itemProcSI2.Preco_itsi = mat_aprov
          End If

          ' Shortfalls are collected rather than returned, so every link is reported in one
          ' message; product or contract -3 is shown as Indireto.
          If Not custo_pendente Then
            Dim geraPlanejamento As New GerPlanejamento
            Dim planTotal As New GerPlanTotal
            MensagemTotal += "Produto:          " & _itemProcSI.Prod_itsi & " - " & IIf(_itemProcSI.Prod_itsi = -3, "Indireto", geraPlanejamento.BuscarDescrProdutoObra(_itemProcSI.Empresa_itsi, _itemProcSI.Obra_itsi, _itemProcSI.Prod_itsi, _itemProcSI.Contrato_itsi)) & vbCrLf &
                       "Contrato:         " & _itemProcSI.Contrato_itsi & " - " & IIf(_itemProcSI.Contrato_itsi = -3, "Indireto", geraPlanejamento.BuscarClienteProdutoObra(_itemProcSI.Empresa_itsi, _itemProcSI.Obra_itsi, _itemProcSI.Prod_itsi, _itemProcSI.Contrato_itsi)) & vbCrLf &
                       "Item:               " & _itemProcSI.Item_itsi & vbCrLf &
                       "Serviço:          " & _itemProcSI.Comp_itsi & " - " & planTotal.BuscarDescrServicoObra(_itemProcSI.Empresa_itsi, _itemProcSI.Obra_itsi, _itemProcSI.Contrato_itsi, _itemProcSI.Prod_itsi, _itemProcSI.Item_itsi, _itemProcSI.Comp_itsi) & vbCrLf &
                       "Insumo:           " & _itemProcSI.InsumoPL_itsi & " - " & geraPlanejamento.BuscarDescrInsumosDaObra(_itemProcSI.Empresa_itsi, _itemProcSI.Obra_itsi, _itemProcSI.InsumoPL_itsi) & vbCrLf &
                       "Mês PL:           " & _itemProcSI.PLMes_itsi.ToString("MM/yyyy") & vbCrLf &
                       "Saldo pendente:   R$ " & Format(rs.Fields("CustoPendente").Value - rs.Fields("Aprovado").Value, "###,###,###,###,##0.00") & vbCrLf &
                       "Valor solicitado: R$ " & Format(Math.Abs(mat_aprov + valor_total_proc_outros_itens), "###,###,###,###,##0.00") & vbCrLf & vbCrLf

            ' Keeps a nonzero figure for the example in the final message.
            If vlrSaldoPendentePrimeiraSI = 0 Then
              vlrSaldoPendentePrimeiraSI = Format(Math.Abs(mat_aprov + valor_total_proc_outros_itens), "###,###,###,###,##0.00")
            End If
          End If
        End If

        ' Reset so the next link's sum starts from zero.
        valor_total_proc_outros_itens = 0
        msg = ""
        Dim geraPlanej As New GerPlanejamento
        ' The budget check uses approved plus this share, with approved taken as 0 when the
        ' pending-cost query returned no row; a failure returns its message immediately.
        If Not geraPlanej.VerificarVerbaSuficienteNoServico(_itemProcSI.Empresa_itsi, _itemProcSI.Obra_itsi, _itemProcSI.Contrato_itsi, _itemProcSI.Prod_itsi, _itemProcSI.Item_itsi,
                                                            _itemProcSI.Comp_itsi, _itemProcSI.PLMes_itsi, If(rs.EOF, 0.0, rs.Fields("Aprovado").Value) + mat_aprov, msg, 0, False) Then
          resultado.Mensagem = msg
          resultado.Sucesso = False
          Return resultado
        End If

        _itemProcSI.DefaultView.MoveNext()
      End While

      ' Trims the trailing blank line of the last block to a single line break; the example lines
      ' use the old value of the last link visited.
      If MensagemTotal <> "" Then
        MensagemTotal = System.Text.RegularExpressions.Regex.Replace(MensagemTotal, "(\r?\n){2}$", vbCrLf)

        resultado.Mensagem = "Custo pendente insuficiente para cobrir SI Aprovada! Antes de prosseguir é necessário ajustar o planejamento." & vbCrLf &
          "Dados do planejamento: " & vbCrLf & MensagemTotal

        resultado.AddMensagem("O valor solicitado refere‑se ao excedente necessário para aumentar as SIs aprovadas do processo.")
        resultado.AddMensagem($"Por exemplo, foi acompanhado um valor a maior de R$ {Format(valor_total_proc_OLD, "###,###,###,###,##0.00")}. De acordo com a proporcionalidade entre as ")
        resultado.AddMensagem($"SIs vinculadas, para a primeira SI o impacto financeiro será de R$ {Format(vlrSaldoPendentePrimeiraSI, "###,###,###,###,##0.00")}.")
        resultado.Sucesso = False
        Return resultado
      End If

      _itemProcSI.Filter = ""
      _itemProcSI.DefaultView.MoveFirst()
      resultado.Sucesso = True
      Return resultado
    Catch Ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Deletes EstoqueTemp rows for one empresa, obra and month, with the three conditions joined by
  ''' AND.
  ''' </summary>
  Public Sub ExcluirMesEstoqueTemp(ByVal Empresa As Short, ByVal Obra As String, ByVal Mes As String)
    Dim objFiltro As New EstoqueTemp
    Try
      With objFiltro
        .Where.Empresa_tmp.Value = Empresa
        .Where.Obra_tmp.Value = Obra
        .Where.Mes_tmp.Value = Mes
        .Query.DeleteFromQuery("AND")
      End With
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Queues deletion of the current stock row found for the item's process.
  ''' </summary>
  Public Sub ExcluirFEstoque(ByVal item As ItemAcompanhado)
    Dim estoqueExclusao As New FEstoque
    Dim gerEstoq As New GerEstoque
    Try
      estoqueExclusao = gerEstoq.ConsultarEstoquePorItemProcesso(item.ItensProcesso)
      _FEstoque.Delete(estoqueExclusao.GetInfoData)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Loads the stock rows of the item's process, reads the stock-control flag from the current row,
  ''' and queues rows into _FEstoque with the accompanied quantity and new price. With advance
  ''' payment every row is queued. Otherwise only the first row is queued, with status reset to 0
  ''' when stock is controlled. If no row exists, it returns only a message and queues nothing.
  ''' </summary>
  Public Function CarregarDadosFEstoque(ByVal item As ItemAcompanhado) As ResultadoExecucao
    Dim gerEstoq As New GerEstoque,
        estoque As FEstoque,
        estoqueItem As FEstoqueInfo
    Dim resultado As New ResultadoExecucao
    Try
      estoque = gerEstoq.ConsultarEstoquePorItemProcesso(item.ItensProcesso)
      If estoque.RowCount = 0 Then
        resultado.Mensagem = String.Format("Registro de estoque não encontrado para o item {0}, verifique.", item.ItensProcesso.CodInsProc_Item)
        Return resultado
      End If

      _ControlaEstoque = estoque.ControlaEst_Est = 1

      If _dadosProcPar.Adiantamento_ProcPar Then
        While Not estoque.DefaultView.EOF
          estoque.Qtde_Est = MetodosGerais.ArredN(item.quantidadeAcompanhada, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
          estoque.ValPrecoUnit_Est = MetodosGerais.ArredN(item.PrecoNovo, CInt(_dadosProcPar.CasaDecPreco_ProcPar))
          _FEstoque.AddNew(estoque.GetInfoData)
          estoque.DefaultView.MoveNext()
        End While
      Else
        estoqueItem = estoque.GetInfoData
        ' The loop advances only on rows with the same NumEst, so it relies on Delete removing the
        ' current row from the view.
        While Not estoque.DefaultView.EOF
          If Not estoqueItem.NumEst_Est = estoque.NumEst_Est Then
            estoque.Delete(estoque.GetInfoData)
          Else
            estoque.MoveNext()
          End If
        End While

        estoqueItem.Qtde_Est = MetodosGerais.ArredN(item.quantidadeAcompanhada, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
        estoqueItem.ValPrecoUnit_Est = MetodosGerais.ArredN(item.PrecoNovo, CInt(_dadosProcPar.CasaDecPreco_ProcPar))
        If _ControlaEstoque Then
          estoqueItem.Status_Est = 0
        End If
        _FEstoque.AddNew(estoqueItem)
      End If
      resultado.Sucesso = True
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Writes everything the item methods queued, in this order: entries; for non-controlled stock,
  ''' requisition headers before their items, the EstoqueTemp cleanup per item month, then exits;
  ''' stock-row deletions and alterations; delivery histories; confirmed date records; order items;
  ''' order price history. Rows in ListaFestoqueNovo and new expected-date records are left to the
  ''' caller.
  ''' </summary>
  Public Function EfetivarProcessoEstoque(ByVal AcompanharRestante As Dictionary(Of String, Boolean)) As ResultadoExecucao

    Dim resultado As New ResultadoExecucao
    Dim HistoricoEntrega As New Repositorio.HistoricoEntrega
    Dim HistoricoDTEntrega As New Repositorio.HistoricoDtEntrega
    Dim listaHistoricoDtEntrega As New List(Of HistoricoDtEntregaInfo)

    Try
      _Entrada.Save(False)

      ' Uses the stock-control flag of the item loaded last.
      If Not _ControlaEstoque Then
        _Requisicoes.Save(False)
        _ItensRequisicoes.Save(False)

        ' Walks the saved requisition items so that each item's month is cleared from EstoqueTemp.
        While Not _ItensRequisicoes.DefaultView.EOF
          Me.ExcluirMesEstoqueTemp(_ItensRequisicoes.Empresa_ireq, _dadosProc.Obra_Proc, _ItensRequisicoes.MESPL_IREQ)
          _ItensRequisicoes.DefaultView.MoveNext()
        End While

        _Saida.Save(False)
      End If

      _FEstoque.DefaultView.MoveFirst()

      While Not _FEstoque.DefaultView.EOF
        ' Or evaluates both sides, so AcompanharRestante must hold every insumo code in _FEstoque
        ' even when advance payment is off. Status-1 rows are deleted unless the process is
        ' advance-paid and its insumo accompanies the remainder.
        If Not AcompanharRestante(_FEstoque.Ins_Est) Or Not _dadosProcPar.Adiantamento_ProcPar Then
          If _FEstoque.Status_Est = 1 Then
            ' Delete removes the current row, so the cursor is not moved here.
            _FEstoque.Delete(_FEstoque.GetInfoData)
          Else
            _FEstoque.Alter(_FEstoque.GetInfoData)
            _FEstoque.DefaultView.MoveNext()
          End If
        Else
          _FEstoque.Alter(_FEstoque.GetInfoData)
          _FEstoque.DefaultView.MoveNext()
        End If
      End While

      For Each itemInserir As HistoricoEntregaInfo In _listaHistoricoEntrega
        HistoricoEntrega.AddNew(itemInserir)
      Next

      HistoricoEntrega.Save(False)

      ' Only records with a real-delivery user are written, and only the confirmation branch of
      ' InserirHistoricoDTEntrega sets that user.
      listaHistoricoDtEntrega.AddRange(From lista As HistoricoDtEntregaInfo In _listaHistoricoDTEntrega
                                       Where lista.GetValueColumn("UsrRealEnt_HDT") <> ""
                                       Select lista)

      For Each itemAlterar As HistoricoDtEntregaInfo In listaHistoricoDtEntrega
        HistoricoDTEntrega.Alter(itemAlterar)
      Next

      If _ItensOrdemCompra.RowCount > 0 Then
        _ItensOrdemCompra.DefaultView.MoveFirst()
        While Not _ItensOrdemCompra.DefaultView.EOF
          _ItensOrdemCompra.Alter(_ItensOrdemCompra.GetInfoData)
          _ItensOrdemCompra.DefaultView.MoveNext()
        End While
      End If
      _ItensOrdemCompraHist.Save(False)
      resultado.Sucesso = True
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Copies the item's current stock row into a new remainder row with the given quantity, price
  ''' and status and today as registration date, and keeps it in ListaFestoqueNovo.
  ''' </summary>
  Private Sub GerarFEstoqueNovoProcesso(ByVal item As ItemAcompanhado, ByVal quantidade As Double, ByVal status As Integer, ByVal precoNovo As Double)
    Dim FE As New FEstoqueInfo
    Dim gerEst As New GerEstoque
    Try
      FE = gerEst.ConsultarEstoquePorItemProcesso(item.ItensProcesso).GetInfoData
      FE.Qtde_Est = MetodosGerais.ArredN(quantidade, _dadosProcPar.CasaDecQtde_ProcPar)
      FE.ValPrecoUnit_Est = MetodosGerais.ArredN(precoNovo, _dadosProcPar.CasaDecPreco_ProcPar)
      FE.Status_Est = status
      FE.DataCad_Est = Now.ToString("d")
      _ListaFestoqueNovo.Add(FE)
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Adjusts the stock rows of an advance-paid process. With stock control, a status-0 row grows by
  ''' the accompanied quantity (5 plus 3 gives 8). If no status-0 row exists and the remainder is
  ''' accompanied, a new status-1 row of stored minus accompanied is prepared instead. The status-1
  ''' row then receives its new balance, and with stock control the matching pending row is set to
  ''' status 0.
  ''' </summary>
  Private Sub GerarFEstoqueProcessoAntecipado(ByVal item As ItemAcompanhado)
    Dim FE As New FEstoqueInfo
    Dim gerEst As New GerEstoque
    Dim FEst As New FEstoque
    Dim Atualizada As Boolean
    Dim saldoSaida As Double

    Try
      FEst = gerEst.ConsultarEstoquePorItemProcesso(item.ItensProcesso)

      If _ControlaEstoque Then
        FEst.Filter = " Status_Est = 0 "
        If FEst.RowCount > 0 Then
          FE = FEst.GetInfoData
          FE.Qtde_Est = MetodosGerais.ArredN(FE.Qtde_Est + item.quantidadeAcompanhada, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
          FE.ValPrecoUnit_Est = MetodosGerais.ArredN(item.PrecoNovo, _dadosProcPar.CasaDecPreco_ProcPar)
          ' The status-0 row inside _FEstoque is found by empresa and stock number.
          Me.AtualizarFEstoque(FE.Empresa_est, FE.NumEst_Est, FE.Qtde_Est)

          Atualizada = True
        Else 'NÃO ENCONTROU REGISTRO NO FEstoque COM STATUS 0
          Dim feEntrada As New FEstoqueInfo
          If item.AcompanhaRestante Then
            FEst.Filter = ""
            FE = FEst.GetInfoData
            feEntrada = FE
            With feEntrada
              .Qtde_Est = MetodosGerais.ArredN(FE.Qtde_Est - item.quantidadeAcompanhada, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
              .ValPrecoUnit_Est = MetodosGerais.ArredN(item.PrecoNovo, CInt(_dadosProcPar.CasaDecPreco_ProcPar))
              .Status_Est = 1
              .DataCad_Est = Now.ToString("d")
            End With
            _ListaFestoqueNovo.Add(feEntrada)
          End If
        End If
      End If

      FEst.Filter = " Status_Est = 1"
      FE = FEst.GetInfoData
      If Atualizada Or Not _ControlaEstoque Then
        ' Balance left on the status-1 row: 10 stored and 3 accompanied gives 7; when less is
        ' stored than accompanied, it drops to 0.
        saldoSaida = If(FE.Qtde_Est < item.quantidadeAcompanhada, 0, MetodosGerais.ArredN(FE.Qtde_Est - CDbl(item.quantidadeAcompanhada), CInt(_dadosProcPar.CasaDecQtde_ProcPar)))
        Me.AtualizarFEstoque(FE.Empresa_est, FE.NumEst_Est, saldoSaida)
      Else
        ' With stock control and no status-0 row, the status-1 row takes the accompanied quantity
        ' instead.
        Me.AtualizarFEstoque(FE.Empresa_est, FE.NumEst_Est, MetodosGerais.ArredN(CDbl(item.quantidadeAcompanhada), CInt(_dadosProcPar.CasaDecQtde_ProcPar)))
      End If

      If _ControlaEstoque Then
        Me.AtualizarStatusFEstoque(FE.Empresa_est, FE.Obra_Est, FE.NumProc_Est, FE.Ins_Est, 0, FE.ControlaEst_Est)
      End If

      ' A remainder still expected gets a new expected-date record.
      If item.ItensProcesso.QtdeProc_Item > CDbl(item.quantidadeAcompanhada) And item.AcompanhaRestante Then
        InserirHistoricoDTEntrega(item, True)
      End If

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Sets the quantity of the _FEstoque row that is current after filtering by empresa and stock
  ''' number, storing the value as passed. The filter is then cleared so later walks see every row.
  ''' </summary>
  Private Sub AtualizarFEstoque(ByVal CodEmpresa As Short, ByVal NumEst As Integer, ByVal Quantidade As Double)
    Try
      _FEstoque.Filter = " Empresa_est = " & CodEmpresa & " And NumEst_Est = " & NumEst
      _FEstoque.Qtde_Est = Quantidade
      _FEstoque.Filter = ""
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Works like the other overload but is keyed by empresa, obra, process and insumo, and rounds
  ''' the quantity to the process decimal settings.
  ''' </summary>
  Private Sub AtualizarFEstoque(ByVal CodEmpresa As Short, ByVal CodObra As String, ByVal NumProcesso As Integer, ByVal CodInsumo As String, ByVal Quantidade As Double)
    Try
      _FEstoque.Filter = " Empresa_est = " & CodEmpresa & " And  Obra_est = '" & CodObra & "' AND  NumProc_est = " & NumProcesso & " AND  Ins_Est = '" & CodInsumo & "'"
      _FEstoque.Qtde_Est = MetodosGerais.ArredN(Quantidade, CInt(_dadosProcPar.CasaDecQtde_ProcPar))
      _FEstoque.Filter = ""
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Sets status and stock-control flag on the matching _FEstoque row; CByte throws
  ''' OverflowException for values outside 0 to 255.
  ''' </summary>
  Private Sub AtualizarStatusFEstoque(ByVal CodEmpresa As Short, ByVal CodObra As String, ByVal NumProcesso As Integer, ByVal CodInsumo As String, ByVal status As Integer, ByVal controlaEstoque As Integer)
    Try
      _FEstoque.Filter = " Empresa_est = " & CodEmpresa & " AND  Obra_est = '" & CodObra & "' AND  NumProc_est = " & NumProcesso & " AND  Ins_Est = '" & CodInsumo & "'"
      _FEstoque.Status_Est = CByte(status)
      _FEstoque.ControlaEst_Est = CByte(controlaEstoque)
      _FEstoque.Filter = ""
    Catch ex As Exception
      Throw
    End Try
  End Sub
End Class
