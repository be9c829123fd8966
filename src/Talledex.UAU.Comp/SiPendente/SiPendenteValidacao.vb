' Collects requests for planning consumption and checks them against the pending planning stored
' in the database, reporting any shortfall. Each request is keyed by company, obra, item,
' contract, product, service, input and planning month. Callers fill the accumulator in one of two
' ways: entry by entry through the Sub AdicionarSIGerar, or from a process-items array through the
' Function overload. The overload works out each linked input's requested amount and then drops
' input/month totals that net to zero or less. Validar must run after the list is filled: it sorts
' the entries, loads each key's pending planning once, consumes it month by month, and builds a
' ValidacaoPlanejamento plus a readable message left in MensagemValidacao. The per-key insumoProc
' list is read only when that message is composed.
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Newtonsoft.Json
Imports System.Web

Namespace SiPendente
    ''' <summary>
    ''' Exposes the class to COM with an automatically generated dual interface, so its public
    ''' members can be called both early-bound and late-bound.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
    Public Class SiPendenteValidacao
        ''' <summary>
        ''' Accumulated requests, one entry per
        ''' company/obra/item/contract/product/service/input/month. Physical requests add into
        ''' Qdade_si and financial ones into Preco_si. Validar reads this list, and
        ''' EliminarListaSIPorInsumoMes prunes it.
        ''' </summary>
        Private _listaSIGerar As New List(Of SiPendInfo)
        ''' <summary>
        ''' Records which process input (insumoProc_si) fed each key and month, one row per distinct
        ''' pair. It only supplies the related-items line built by MontaMensagemPlanejamento.
        ''' </summary>
        Private _listaPorInsumoProc As New List(Of SiPendenteInfo)
        ''' <summary>
        ''' Concatenated shortfall blocks from the last Validar run. Each run replaces it rather
        ''' than appending, and it ends up empty when no shortfall is found.
        ''' </summary>
        Private MensagemValidacaoValue As String = ""
        Private MensagemErroArredondamentoValue As String = ""

        Public Property MensagemValidacao() As String
            Get
                Return MensagemValidacaoValue
            End Get
            Set(ByVal Value As String)
                MensagemValidacaoValue = Value
            End Set
        End Property

        Public Property MensagemErroArredondamento() As String
            Get
                Return MensagemErroArredondamentoValue
            End Get
            Set(ByVal Value As String)
                MensagemErroArredondamentoValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Merges one request into _listaSIGerar. A new key creates an entry; an existing key sums
        ''' valor into the field chosen by G1G2. With G1G2 = 1 the value is a quantity, and any
        ''' other G1G2 treats it as money in Preco_si. Example: two calls for the same key with G1G2
        ''' = 1 and valor 3 then 4 leave Qdade_si = 7. precomaoobra is stored only when the entry is
        ''' created and the price is positive.
        ''' </summary>
        Public Sub AdicionarSIGerar(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer, ByVal servico As String, ByVal insumo As String, ByVal mes As Date, ByVal valor As Double, ByVal G1G2 As Byte, Optional ByVal precomaoobra As Double = 0, Optional ByVal insumoProc As String = "")

            Try
                Dim lista = IndiceSIGerar(empresa, obra, item, contrato, produto, servico, insumo, mes)
                If lista = -1 Then
                    Dim si As New SiPendInfo
                    si.Empresa_si = empresa
                    si.Obra_si = obra
                    si.Item_si = item
                    si.Contrato_si = contrato
                    si.Prod_si = produto
                    si.Comp_si = servico
                    si.Ins_si = insumo
                    si.PlMes_si = mes
                    ' Physical entry. A positive labour price kept beside the quantity makes
                    ' Validar pass Preco_si to the message, which then values the quantities in
                    ' money.
                    If G1G2 = 1 Then
                        si.Qdade_si = valor
                        If precomaoobra > 0 Then
                            si.Preco_si = precomaoobra
                        End If
                    Else
                        si.Preco_si = valor
                    End If
                    Me._listaSIGerar.Add(si)
                Else
                    ' Existing entry: only the amount grows, and any price already stored stays as
                    ' it was.
                    If G1G2 = 1 Then
                        Me._listaSIGerar(lista).Qdade_si = Me._listaSIGerar(lista).Qdade_si + valor
                    Else
                        Me._listaSIGerar(lista).Preco_si = Me._listaSIGerar(lista).Preco_si + valor
                    End If
                End If

                ' The source input is tracked separately, so repeated calls with the same key and
                ' insumoProc add it only once. An empty insumoProc skips tracking.
                If insumoProc <> "" Then
                    lista = Me._listaPorInsumoProc.FindIndex(Function(x) x.sipendente.Empresa_si = empresa And _
                                                                           x.sipendente.Obra_si = obra And _
                                                                           x.sipendente.Item_si = item And _
                                                                           x.sipendente.Contrato_si = contrato And _
                                                                           x.sipendente.Prod_si = produto And _
                                                                           x.sipendente.Comp_si = servico And _
                                                                           x.sipendente.Ins_si = insumo And _
                                                                           x.sipendente.PlMes_si = mes And _
                                                                           x.insumoProc_si = insumoProc)
                    If lista = -1 Then
                        Dim spendente As New SiPendenteInfo
                        spendente.sipendente.Empresa_si = empresa
                        spendente.sipendente.Obra_si = obra
                        spendente.sipendente.Item_si = item
                        spendente.sipendente.Contrato_si = contrato
                        spendente.sipendente.Prod_si = produto
                        spendente.sipendente.Comp_si = servico
                        spendente.sipendente.Ins_si = insumo
                        spendente.sipendente.PlMes_si = mes
                        spendente.insumoProc_si = insumoProc
                        Me._listaPorInsumoProc.Add(spendente)
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Turns a process-items array into requests. itens is two-dimensional: the first index is
        ''' a row from EnumItemProc and the second is one process item, so
        ''' itens(EnumItemProc.insumo, i) is item i's input. Only items whose quantity or price
        ''' changed are processed. Each of their linked SI item records produces a request for its
        ''' planning input and month, passed to the Sub overload. If a unit conversion reports an
        ''' error, the method returns at once with Mensagem set and Sucesso not set; otherwise
        ''' Sucesso is True.
        ''' </summary>
        Public Function AdicionarSIGerar(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal itens As Object) As ResultadoExecucao
            Try
                Dim _itemProc As New ItemProcSI
                Dim itensProc As New GerItemProcSI
                Dim InsumoMes As New GerPlanejamento
                Dim valorSolicitado As Double
                Dim readerInsumoMes As Recordset
                ' Net requested amount per input and month, keyed as insumo|month. It is used
                ' after the loop to drop inputs whose requests cancel out.
                Dim dicionarioInsumos As New Dictionary(Of String, Double)
                Dim gProcessoPagamento As New GerProcessoPagamento
                Dim rProcessoPagamento As New Itens_ProcInfo
                Dim rInsumo As New InsumosInfo
                Dim conversaoUnid As New GerConversaoUnid
                Dim valorcalculadoG1 As Double
                Dim valorCalculadoG2 As Double
                Dim descrErroConversao As String = ""
                Dim errors As New ResultadoExecucao


                ' LBound and UBound on dimension 2 walk the items, while dimension 1 holds each
                ' item's fields.
                For i As Long = LBound(itens, 2) To UBound(itens, 2)
                    ' Unchanged items add nothing. Comparing both quantity and price catches a
                    ' change in either one.
                    If itens(EnumItemProc.qtdeSolicitada, i) <> itens(EnumItemProc.qtdeAnterior, i) Or _
                       itens(EnumItemProc.precoSolicitado, i) <> itens(EnumItemProc.precoAnterior, i) Then
                        ' The process item's own unit is needed below to convert the solicited
                        ' quantity into the input's planning unit.
                        rProcessoPagamento = gProcessoPagamento.ConsultarItensProcPorChave(empresa, processo, obra, itens(EnumItemProc.insumo, i)).GetInfoData

                        _itemProc = itensProc.ConsultarSiItemProcessoPorProcesso(empresa, obra, processo, itens(EnumItemProc.insumo, i))
                        ' One pass per SI item record linked to this process input. Each record
                        ' may point at a different planning input, month, service or contract.
                        While Not _itemProc.DefaultView.EOF
                            rInsumo = InsumoMes.ConsultarInsumosPorChave(empresa, obra, _itemProc.InsumoPL_itsi).GetInfoData()
                            If rInsumo.G1G2_ins = 1 Then
                                'Criado para fazer conversão de Unidade para Insumo e Processo 
                                If rProcessoPagamento.UnidProc_Item <> rInsumo.Unid_ins Then
                                    ' The conversion result is read from valorcalculadoG1 just
                                    ' below, and descrErroConversao is checked after the
                                    ' calculation.
                                    conversaoUnid.Converter(0, itens(EnumItemProc.qtdeSolicitada, i), valorcalculadoG1, rProcessoPagamento.UnidProc_Item, rInsumo.Unid_ins, 0, True, True, descrErroConversao, "")
                                Else
                                    valorcalculadoG1 = itens(EnumItemProc.qtdeSolicitada, i)
                                End If

                                ' Values the solicited quantity at the solicited price, scales it
                                ' by PorcItem_itsi over the SI record's price, and subtracts the
                                ' quantity already recorded, giving the change in planning
                                ' quantity. Example: 10 units at 5 with PorcItem_itsi 1,
                                ' Preco_itsi 50 and Qtde_itsi 0.8 gives 10 * 5 * 1 / 50 - 0.8 =
                                ' 0.2.
                                valorcalculadoG1 = valorcalculadoG1 * itens(EnumItemProc.precoSolicitado, i) * _itemProc.PorcItem_itsi / _itemProc.Preco_itsi - _itemProc.Qtde_itsi
                            Else

                                ' Financial input: the change in total value, new quantity times
                                ' price minus old quantity times price. Example: 10 x 5 against 8
                                ' x 5 gives 10. The item's share is applied below.
                                valorCalculadoG2 = (itens(EnumItemProc.qtdeSolicitada, i) * itens(EnumItemProc.precoSolicitado, i)) - ((itens(EnumItemProc.qtdeAnterior, i) * itens(EnumItemProc.precoAnterior, i)))
                            End If
                            ' A conversion error stops the whole run, but requests already merged
                            ' into the list by earlier records stay there.
                            If descrErroConversao.Trim() <> "" Then
                                errors.Mensagem = descrErroConversao
                                Return errors
                            End If

                            ' Example for a financial input: a change of 10 with PorcItem_itsi 0.5
                            ' requests 5.
                            Select Case rInsumo.G1G2_ins
                                Case 1
                                    valorSolicitado = valorcalculadoG1
                                Case 2
                                    valorSolicitado = valorCalculadoG2 * _itemProc.PorcItem_itsi
                            End Select

                            ' Merged without insumoProc, so these requests do not appear in the
                            ' related-items line of the message.
                            AdicionarSIGerar(empresa, obra, _itemProc.Item_itsi, _itemProc.Contrato_itsi, _
                                                _itemProc.Prod_itsi, _itemProc.Comp_itsi, _itemProc.InsumoPL_itsi, _
                                                _itemProc.PLMes_itsi, valorSolicitado, rInsumo.G1G2_ins)


                            ' Sums by input and month across all process items and SI records, so
                            ' a decrease on one item can offset an increase on another.
                            If dicionarioInsumos.Where(Function(insumos) insumos.Key = (_itemProc.InsumoPL_itsi & "|" & _itemProc.PLMes_itsi)).Count = 0 Then
                                dicionarioInsumos.Add(_itemProc.InsumoPL_itsi & "|" & _itemProc.PLMes_itsi, valorSolicitado)
                            Else
                                dicionarioInsumos(_itemProc.InsumoPL_itsi & "|" & _itemProc.PLMes_itsi) += valorSolicitado
                            End If

                            _itemProc.MoveNext()
                        End While
                    End If
                Next

                ' An input/month whose net is zero or negative is removed from the list entirely.
                ' This includes entries merged by earlier calls for any key with that input and
                ' month.
                For Each item As KeyValuePair(Of String, Double) In dicionarioInsumos
                    If Double.Parse(item.Value) <= 0 Then
                        ' The key is split back on the pipe, and the month is rebuilt by
                        ' Date.Parse from the text the concatenation produced.
                        EliminarListaSIPorInsumoMes(Split(item.Key, "|")(0), Date.Parse(Split(item.Key, "|")(1)))
                    End If
                Next
                errors.Sucesso = True
                Return errors
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Removes every accumulated entry for the input and month, whatever the company, obra,
        ''' item, contract, product or service. _listaPorInsumoProc is left as it is.
        ''' </summary>
        Public Sub EliminarListaSIPorInsumoMes(ByVal insumo As String, ByVal mes As Date)
            Dim instrocarInsumos As New List(Of String)
            Try

                Me._listaSIGerar.RemoveAll(Function(x) x.Ins_si = insumo And x.PlMes_si = mes)

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Linear search for the exact eight-part key. It returns -1 when the key is absent, which
        ''' AdicionarSIGerar takes as a new entry.
        ''' </summary>
        Private Function IndiceSIGerar(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer, ByVal servico As String, ByVal insumo As String, ByVal mes As Date) As Integer
            Dim indice As Integer

            indice = Me._listaSIGerar.FindIndex(Function(x) x.Empresa_si = empresa And _
                                                                   x.Obra_si = obra And _
                                                                   x.Item_si = item And _
                                                                   x.Contrato_si = contrato And _
                                                                   x.Prod_si = produto And _
                                                                   x.Comp_si = servico And _
                                                                   x.Ins_si = insumo And _
                                                                   x.PlMes_si = mes)

            Return indice
        End Function
        ''' <summary>
        ''' Checks every accumulated request against the pending planning and returns the
        ''' shortfalls. Entries are grouped by their key without month. The first month seen for a
        ''' key loads that key's pending planning, usage type and contract total, and later months
        ''' of the same key reuse them, so planning consumed by an earlier month is no longer
        ''' available to a later one. validarVerbaEmContrato adds the contract check for financial
        ''' entries, and considerarComprometidoPedidos deducts quotation quantities from physical
        ''' planning. porDataPagamento can force the forward-looking mode for financial entries, and
        ''' tipoUtilizacaoPlanejObra above -1 overrides the obra's usage type.
        ''' </summary>
        Public Function Validar(Optional ByVal validarVerbaEmContrato As Boolean = True, Optional ByVal considerarComprometidoPedidos As Boolean = False, Optional ByVal porDataPagamento As Boolean = False, Optional tipoUtilizacaoPlanejObra As Integer = -1) As ValidacaoPlanejamento
            Try
                Dim listaPlAdicionar As New List(Of SiPendenteInfo)
                Dim listaPendenteFiltrada As New List(Of SiPendenteInfo)
                Dim listaPendenteAux As New List(Of SiPendenteInfo)
                Dim SiPend As SiPendenteInfo
                Dim itensProcessados As New List(Of String)
                Dim objGerObras As New GerObras
                Dim verbaCalculada As Double
                Dim ContratoVerba As Double
                Dim somaSIPermitidoClassificarMaiorMes As Double
                Dim somaSIPermitidoClassificarIgualMes As Double
                Dim decAcertoPlanejamento As Double
                Dim ValidacaoPlanejamento As New ValidacaoPlanejamento
                Dim MensagemValidacao As String = ""
                Dim tipoUtilizacaoPlanObra As Integer
                Dim G1G2 As Byte
                Dim valorPago As Double

                ' Sorting puts all months of a key together in ascending month order, which the
                ' reuse of listaPlAdicionar across months depends on.
                Dim listaComAcertosOrdenadaPorMedicao As List(Of Talledex.UAU.Repositorio.SiPendInfo) = _
                                                                    (From sp As Talledex.UAU.Repositorio.SiPendInfo _
                                                                     In Me._listaSIGerar _
                                                                     Order By sp.Empresa_si, sp.Obra_si, sp.Contrato_si, sp.Prod_si, sp.Item_si, sp.Comp_si, sp.Ins_si, sp.PlMes_si).ToList()


                ' G1G2 is inferred from the amounts. A price with no quantity means financial (2);
                ' anything else, including a quantity valued with a labour price, is physical (1).
                For Each spendente In listaComAcertosOrdenadaPorMedicao
                    If spendente.Preco_si > 0 And spendente.Qdade_si = 0 Then
                        G1G2 = 2
                    Else
                        G1G2 = 1
                    End If
                    ' Reloads only for the first month of a key. The check matches stored key
                    ' strings by containment and ignores the month.
                    If itensProcessados.Count = 0 Or itensProcessados.FindIndex(Function(x) x.Contains(spendente.Empresa_si & "-" & spendente.Obra_si & "-" & spendente.Item_si & "-" & spendente.Contrato_si & "-" & spendente.Prod_si & "-" & spendente.Comp_si & "-" & spendente.Ins_si)) = -1 Then

                        ' Usage type 0 means only the same month may be used; any other value lets
                        ' the request draw on the same or later months.
                        If tipoUtilizacaoPlanejObra > -1 Then
                            tipoUtilizacaoPlanObra = tipoUtilizacaoPlanejObra
                        Else
                            If porDataPagamento And G1G2 = 2 And objGerObras.ConsultarSeApropriacaoPorDataPagamento(spendente.Empresa_si, spendente.Obra_si) Then
                                tipoUtilizacaoPlanObra = 1
                            Else
                                tipoUtilizacaoPlanObra = objGerObras.ConsultarTipoUtilizacaoPlanejamentoObra(G1G2, spendente.Empresa_si, spendente.Obra_si)
                            End If
                        End If

                        ' Pending planning for every month of the key, in the order the query
                        ' returns it. The consumption loop below modifies these entries in place.
                        listaPlAdicionar = CarregarListaSIPendente(spendente.Empresa_si, spendente.Obra_si, spendente.Item_si, spendente.Contrato_si, spendente.Prod_si, spendente.Comp_si, spendente.Ins_si, G1G2, considerarComprometidoPedidos)
                        ContratoVerba = 0
                        ' The contract total is fetched only for financial entries with contract
                        ' validation; otherwise it is reset to 0 and the contract steps below are
                        ' skipped. For later months of the same key, the value left by the earlier
                        ' month, possibly lowered below, is kept.
                        If G1G2 = 2 And validarVerbaEmContrato Then
                            ContratoVerba = BuscarTotalEmContrato(spendente.Empresa_si, spendente.Obra_si, spendente.Item_si, spendente.Contrato_si, spendente.Prod_si, spendente.Comp_si, spendente.Ins_si)
                        End If
                    End If

                    somaSIPermitidoClassificarIgualMes = 0

                    If listaPlAdicionar.Count > 0 Then
                        If tipoUtilizacaoPlanObra <> 0 Then
                            'Todos os planejamentos do mês e maiores
                            listaPendenteFiltrada = listaPlAdicionar.Where(Function(s) s.sipendente.PlMes_si >= spendente.PlMes_si).ToList

                        Else
                            'Todos os planejamentos do mês
                            listaPendenteFiltrada = listaPlAdicionar.Where(Function(s) s.sipendente.PlMes_si = spendente.PlMes_si).ToList
                        End If
                        ' Available amount in the months this request may draw from, before this
                        ' month's consumption.
                        somaSIPermitidoClassificarIgualMes = listaPendenteFiltrada.Sum(Function(s) s.sipendente.Qdade_si)
                    Else
                        listaPendenteFiltrada.Clear()
                    End If

                    ' The amount to cover: the quantity for physical entries, the money in
                    ' Preco_si for financial ones. It is consumed below, and whatever is left is
                    ' the shortfall.
                    If G1G2 = 1 Then
                        verbaCalculada = Dbl(spendente.Qdade_si)
                    Else
                        verbaCalculada = Dbl(spendente.Preco_si)
                    End If
                    'variável auxiliar para exibir o valor solicitado em validacao
                    valorPago = verbaCalculada


                    ' Without a contract total, the available amount shown is simply the filtered
                    ' sum.
                    If ContratoVerba = 0 Then
                        somaSIPermitidoClassificarMaiorMes = somaSIPermitidoClassificarIgualMes
                    Else
                        ' Builds listaPendenteAux from new SiPendenteInfo objects made from each
                        ' pending entry's values. Its results feed only
                        ' somaSIPermitidoClassificarMaiorMes, the available amount shown in the
                        ' message. Contract money is taken from measurement-type months other than
                        ' this one, in list order, until it runs out. Example: a contract of 100
                        ' against later measurement months of 60 and 70 leaves them at 0 and 30.
                        decAcertoPlanejamento = ContratoVerba
                        listaPendenteAux.Clear()
                        For Each allPend In listaPlAdicionar.ToList
                            SiPend = New SiPendenteInfo(allPend.sipendente.Empresa_si, allPend.sipendente.Obra_si, allPend.sipendente.Item_si, allPend.sipendente.Contrato_si, allPend.sipendente.Prod_si, allPend.sipendente.Comp_si, allPend.sipendente.Ins_si, allPend.sipendente.PlMes_si, allPend.sipendente.Qdade_si, allPend.medicao_si, allPend.g1g2_si)
                            If SiPend.medicao_si Then
                                If decAcertoPlanejamento > 0 And spendente.PlMes_si <> SiPend.sipendente.PlMes_si Then
                                    If SiPend.sipendente.Qdade_si >= decAcertoPlanejamento Then
                                        SiPend.sipendente.Qdade_si = SiPend.sipendente.Qdade_si - decAcertoPlanejamento
                                        decAcertoPlanejamento = 0
                                    Else
                                        decAcertoPlanejamento = decAcertoPlanejamento - SiPend.sipendente.Qdade_si
                                        SiPend.sipendente.Qdade_si = 0
                                    End If
                                End If
                            End If
                            listaPendenteAux.Add(SiPend)
                        Next

                        Dim ExisteRegistro As Integer
                        ' Contract money left over after the other measurement months comes off
                        ' this month's entry when one exists. Otherwise it is subtracted from the
                        ' forward total below.
                        If decAcertoPlanejamento > 0 Then
                            ExisteRegistro = listaPendenteAux.FindIndex(Function(s) s.sipendente.PlMes_si = spendente.PlMes_si)
                            If ExisteRegistro <> -1 Then
                                listaPendenteAux(ExisteRegistro).sipendente.Qdade_si = listaPendenteAux(ExisteRegistro).sipendente.Qdade_si - decAcertoPlanejamento
                            End If
                        End If

                        ' Continuing the example, with this month at 200 the forward sum is 200 +
                        ' 0 + 30 = 230. In same-month mode only this month's adjusted amount is
                        ' shown.
                        If tipoUtilizacaoPlanObra <> 0 Then
                            'Todos os planejamentos do mês e maiores
                            somaSIPermitidoClassificarMaiorMes = listaPendenteAux.Where(Function(s) s.sipendente.PlMes_si >= spendente.PlMes_si).Sum(Function(s) s.sipendente.Qdade_si)
                            If ExisteRegistro = -1 Then
                                somaSIPermitidoClassificarMaiorMes = somaSIPermitidoClassificarMaiorMes - decAcertoPlanejamento
                            End If
                        Else
                            'Apenas planejamentos do mês atual
                            somaSIPermitidoClassificarMaiorMes = listaPendenteAux.Where(Function(s) s.sipendente.PlMes_si = spendente.PlMes_si).Sum(Function(s) s.sipendente.Qdade_si)
                        End If

                    End If

                    ' Consumes the request from the filtered planning in list order, writing the
                    ' reduced amounts back into listaPlAdicionar so later months of the key see
                    ' them. Example: a request of 50 against entries of 30 and 40 leaves 0 and 20
                    ' and nothing to cover; a request of 80 leaves 0 and 0 with 10 uncovered.
                    For Each PlAux In listaPendenteFiltrada.ToList
                        If Dec(listaPlAdicionar((listaPlAdicionar.IndexOf(PlAux))).sipendente.Qdade_si) - Dec(verbaCalculada) < 0 Then
                            verbaCalculada = Dec(verbaCalculada) - Dec(listaPlAdicionar((listaPlAdicionar.IndexOf(PlAux))).sipendente.Qdade_si)
                            listaPlAdicionar((listaPlAdicionar.IndexOf(PlAux))).sipendente.Qdade_si = 0
                        Else
                            listaPlAdicionar((listaPlAdicionar.IndexOf(PlAux))).sipendente.Qdade_si = Dec(listaPlAdicionar((listaPlAdicionar.IndexOf(PlAux))).sipendente.Qdade_si) - Dec(verbaCalculada)
                            verbaCalculada = 0
                        End If

                        If verbaCalculada = 0 Then
                            Exit For
                        End If
                    Next

                    ' Contract check for financial entries. The contract total is compared with
                    ' the measurement planning still left from this month on plus the measurement
                    ' planning of earlier months. Any excess counts as uncovered, and the contract
                    ' total is lowered to that sum for the next months of the key. Example: a
                    ' contract of 100 with 30 remaining and 50 earlier adds 20 to the shortfall
                    ' and leaves the contract total at 80.
                    If G1G2 = 2 And validarVerbaEmContrato Then
                        Dim planejContrato, medicaoTotal As Double
                        'Obtem o total de planejamentos do item na obra
                        'Verifica se a verba disponivel para medicoes é maior do que o que foi apropriado em medições
                        planejContrato = Dec(listaPlAdicionar.Where(Function(s) s.sipendente.PlMes_si >= spendente.PlMes_si And s.medicao_si).Sum(Function(s) s.sipendente.Qdade_si))
                        medicaoTotal = Dec(listaPlAdicionar.Where(Function(s) s.sipendente.PlMes_si < spendente.PlMes_si And s.medicao_si).Sum(Function(s) s.sipendente.Qdade_si))
                        If ContratoVerba > (planejContrato + medicaoTotal) Then
                            verbaCalculada = Dec(verbaCalculada + (ContratoVerba - (planejContrato + medicaoTotal)))
                            'em caso de o valor a ser adicionado ser maior que o contrato, o valor do contrato é considerado
                            ContratoVerba = Dec(ContratoVerba - (ContratoVerba - (planejContrato + medicaoTotal)))
                        End If

                    End If

                    ' Any amount left uncovered is reported twice: once in the returned result and
                    ' once in the message text.
                    If verbaCalculada > 0 Then
                        ValidacaoPlanejamento.Adicionar(spendente.Empresa_si, _
                                                        spendente.Obra_si, _
                                                        spendente.Ins_si, _
                                                        spendente.PlMes_si.ToString(), _
                                                        spendente.Comp_si, _
                                                        spendente.Item_si, _
                                                        spendente.Contrato_si, _
                                                        spendente.Prod_si, _
                                                        verbaCalculada)

                        ' A physical entry that carries a labour price passes it on, so the
                        ' message values the amounts in money.
                        If spendente.Qdade_si * spendente.Preco_si > 0 Then
                            MensagemValidacao &= MontaMensagemPlanejamento(spendente.Empresa_si, spendente.Obra_si, _
                                                                           spendente.PlMes_si, spendente.Comp_si, _
                                                                           spendente.Ins_si, spendente.Item_si, _
                                                                           spendente.Contrato_si, spendente.Prod_si, _
                                                                           tipoUtilizacaoPlanObra, G1G2, verbaCalculada, _
                                                                           somaSIPermitidoClassificarMaiorMes, valorPago, spendente.Preco_si)
                        Else
                            MensagemValidacao &= MontaMensagemPlanejamento(spendente.Empresa_si, spendente.Obra_si, _
                                                                           spendente.PlMes_si, spendente.Comp_si, _
                                                                           spendente.Ins_si, spendente.Item_si, _
                                                                           spendente.Contrato_si, spendente.Prod_si, _
                                                                           tipoUtilizacaoPlanObra, G1G2, verbaCalculada, _
                                                                           somaSIPermitidoClassificarMaiorMes, valorPago)
                        End If

                    End If

                    ' Marks the key (without month) as processed so later months of it skip the
                    ' reload.
                    itensProcessados.Add(spendente.Empresa_si & "-" & _
                                         spendente.Obra_si & "-" & _
                                         spendente.Item_si & "-" & _
                                         spendente.Contrato_si & "-" & _
                                         spendente.Prod_si & "-" & _
                                         spendente.Comp_si & "-" & _
                                         spendente.Ins_si)

                Next
                ' Replaces the message of any earlier run.
                MensagemValidacaoValue = MensagemValidacao
                Return ValidacaoPlanejamento

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds one entry per pending planning row of the key, covering all months. For financial
        ''' entries the row's Preco_si is stored in Qdade_si, so the rest of the validation reads
        ''' one amount field whatever the type, and each month is flagged as measurement or not.
        ''' Physical entries take Qdade_si, less the quantity already in quotations when
        ''' considerarPedidos is set, and are never flagged as measurement.
        ''' </summary>
        Private Function CarregarListaSIPendente(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer, ByVal servico As String, ByVal insumo As String, ByVal G1G2 As Byte, ByVal considerarPedidos As Boolean) As List(Of SiPendenteInfo)
            Try

                Dim objGerObras As New GerObras
                Dim objGerPlanTotal As New GerPlanejamento
                Dim objGerCotacao As New GerCotacao
                Dim listaPendente As List(Of SiPendenteInfo)
                Dim rsSIPend As Recordset

                rsSIPend = objGerPlanTotal.ConsultarSiPend(empresa, obra, contrato, produto, item, "", servico, insumo, 0, "", _
                                                           3, 0, False, False, WhereParameter.Operand.EQUAL, "", 0, False, _
                                                           "")

                listaPendente = New List(Of SiPendenteInfo)

                ' An empty result gives an empty list. Validar's filtered sum then stays 0, and
                ' the whole request is left to be reported as uncovered.
                While Not rsSIPend.EOF

                    Dim sipend As New SiPendenteInfo

                    sipend.sipendente.Empresa_si = empresa
                    sipend.sipendente.Obra_si = obra
                    sipend.sipendente.Contrato_si = contrato
                    sipend.sipendente.Prod_si = produto
                    sipend.sipendente.Item_si = item
                    sipend.sipendente.Comp_si = servico
                    sipend.sipendente.Ins_si = insumo
                    sipend.sipendente.PlMes_si = rsSIPend.Fields("PLMes_si").Value
                    sipend.g1g2_si = G1G2

                    If G1G2 = 2 Then
                        sipend.sipendente.Qdade_si = rsSIPend.Fields("Preco_si").Value
                        sipend.medicao_si = VerificaSeInsumoMedicao(empresa, obra, insumo, rsSIPend.Fields("PLMes_si").Value)
                    Else
                        sipend.sipendente.Qdade_si = rsSIPend.Fields("Qdade_si").Value
                        If considerarPedidos Then
                            sipend.sipendente.Qdade_si = sipend.sipendente.Qdade_si - objGerCotacao.BuscarQtEmCotacaoPorInsumoPL(empresa, obra, rsSIPend.Fields("PLMes_si").Value, servico, insumo, item, contrato, produto, WhereParameter.Operand.EQUAL, False)
                        End If
                        sipend.medicao_si = False
                    End If

                    listaPendente.Add(sipend)
                    rsSIPend.MoveNext()
                End While

                Return listaPendente
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Total contract money for the key as returned by GerContratos. Validar uses it only for
        ''' financial entries.
        ''' </summary>
        Private Function BuscarTotalEmContrato(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer, ByVal servico As String, ByVal insumo As String) As Double
            Try
                Dim objGerContratos As New GerContratos
                Dim verbaTotalEmContrato As Double = 0
                verbaTotalEmContrato = objGerContratos.BuscarVerbaEmContrato(empresa, obra, servico, insumo, item, contrato, produto, 0)
                Return verbaTotalEmContrato
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' True only when an input-month record exists and its Tpagto_insm is 1. AndAlso keeps the
        ''' field from being read when no record came back.
        ''' </summary>
        Private Function VerificaSeInsumoMedicao(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal mes As Date) As Boolean
            Try
                Dim rsInsumoMes As InsumoMes
                Dim objGerPlanTotal As New GerPlanejamento

                rsInsumoMes = objGerPlanTotal.ConsultarInsumoMesPorChave(empresa, obra, insumo, mes)
                Return rsInsumoMes.DefaultView.RecordCount > 0 AndAlso rsInsumoMes.Tpagto_insm = 1
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Composes one shortfall block in Portuguese for the user. Codes are shown with
        ''' descriptions looked up on the spot: the input first from the obra and then from the
        ''' general register, contract and product -3 as indirect, and a fixed not-found text when a
        ''' lookup comes back empty. bytGeral is the usage type (0 shows a single month, other
        ''' values show "from" the month). valorFalta is the uncovered amount, valorDisponivel the
        ''' available amount and valorSolicitado the original request. The block starts with a line
        ''' break so that blocks concatenated by Validar stay separate.
        ''' </summary>
        Public Function MontaMensagemPlanejamento(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal strMesPl As String, ByVal strServico As String, ByVal strInsumo As String, ByVal strItem As String, ByVal intContrato As Integer, ByVal intProduto As Integer, ByVal bytGeral As Byte, ByVal G1G2 As Integer, ByVal valorFalta As Double, ByVal valorDisponivel As Double, ByVal valorSolicitado As Double, Optional ByVal precoMaoObra As Double = 0) As String
            Dim strProduto As String
            Dim strContrato As String
            Dim strDescrBanco As String
            Dim strItemsProc As String
            Dim valorDisponivelStr As String

            Try
                Dim objGerPlanTotal As New GerPlanTotal
                Dim objGerPlanejamento As New GerPlanejamento
                Dim objGerInsumosGeral As New GerInsumosGeral
                strItemsProc = ""
                ' Lists the process inputs recorded for this exact key and month, each followed by
                ' ", ".
                If _listaPorInsumoProc.Count > 0 Then
                    Dim listaPorProc = _listaPorInsumoProc.Where(Function(x) x.sipendente.Empresa_si = intEmpresa And _
                                              x.sipendente.Obra_si = strObra And _
                                              x.sipendente.Item_si = strItem And _
                                              x.sipendente.Contrato_si = intContrato And _
                                              x.sipendente.Prod_si = intProduto And _
                                              x.sipendente.Comp_si = strServico And _
                                              x.sipendente.Ins_si = strInsumo And _
                                              x.sipendente.PlMes_si = strMesPl).ToList
                    For Each itemProc In listaPorProc
                        strItemsProc &= itemProc.insumoProc_si & " - " & objGerInsumosGeral.BuscarDescrInsumosGeral(itemProc.insumoProc_si) & ", "
                    Next
                End If

                strDescrBanco = objGerPlanejamento.BuscarDescrInsumosDaObra(intEmpresa, strObra, strInsumo)

                If strDescrBanco <> "" Then
                    strInsumo = strInsumo & " - " & strDescrBanco
                Else
                    strDescrBanco = objGerInsumosGeral.BuscarDescrInsumosGeral(strInsumo)
                    strInsumo = strInsumo & " - " & IIf(strDescrBanco = "", "Registro não encontrado", strDescrBanco)
                End If

                strServico = strServico & " - " & objGerPlanTotal.BuscarDescrServicoObra(intEmpresa, strObra, intContrato, intProduto, strItem, strServico)
                If intContrato = -3 Then
                    strContrato = intContrato & " - " & "Indireto"
                Else
                    strDescrBanco = objGerPlanejamento.BuscarClienteProdutoObra(intEmpresa, strObra, intProduto, intContrato)
                    If strDescrBanco <> "" Then
                        strContrato = intContrato & " - " & strDescrBanco
                    Else
                        strContrato = intContrato & " - " & "Registro não encontrado"
                    End If
                End If
                If intProduto = -3 Then
                    strProduto = intProduto & " - " & "Indireto"
                Else
                    strDescrBanco = objGerPlanejamento.BuscarDescrProdutoObra(intEmpresa, strObra, intProduto, intContrato)
                    If strDescrBanco <> "" Then
                        strProduto = intProduto & " - " & strDescrBanco
                    Else
                        strProduto = intProduto & " - " & "Registro não encontrado"
                    End If
                End If

                MontaMensagemPlanejamento = "Não existe planejamento disponível:                                                    " & vbCrLf & vbCrLf

                MontaMensagemPlanejamento &= "DADOS:" & vbCrLf
                MontaMensagemPlanejamento &= " " & Chr(187) & "   Configuração da obra [" & strObra & "]:" & vbCrLf
                MontaMensagemPlanejamento &= "   " & Chr(7) & "   Tipo de planejamento " & IIf(G1G2 = 1, "físico ", "financeiro") & ": " & IIf(bytGeral <> 0, "Antecipado ou Geral", "Mês") & vbCrLf
                MontaMensagemPlanejamento &= " " & Chr(187) & "   Planejamento necessário: " & vbCrLf
                MontaMensagemPlanejamento &= "   " & Chr(7) & "   Produto: " & strProduto & "         " & vbCrLf
                MontaMensagemPlanejamento &= "   " & Chr(7) & "   Contrato: " & strContrato & "         " & vbCrLf
                MontaMensagemPlanejamento &= "   " & Chr(7) & "   Item: " & strItem & vbCrLf
                MontaMensagemPlanejamento &= "   " & Chr(7) & "   Serviço: " & strServico & "         " & vbCrLf
                MontaMensagemPlanejamento &= "   " & Chr(7) & "   Insumo Vinculado: " & strInsumo & "         " & vbCrLf
                MontaMensagemPlanejamento &= "   " & Chr(7) & "   Mês de Planejamento (" & IIf(bytGeral <> 0, "Apartir de " & Format(CDate(strMesPl), "MM/yyyy"), Format(CDate(strMesPl), "MM/yyyy")) & ") da obra (" & strObra & ")" & vbCrLf & vbCrLf

                ' With a labour price, the amounts are multiplied by it and shown as money with
                ' six decimals. Otherwise physical amounts show six decimals and financial ones
                ' use the standard number format. Example: 2.5 available at a price of 10 shows
                ' 25.000000.
                If precoMaoObra > 0 Then
                    MontaMensagemPlanejamento &= " " & Chr(187) & "   Valor disponível:   (" & Format(valorDisponivel * precoMaoObra, "##0.000000") & ")" & vbCrLf
                    MontaMensagemPlanejamento &= " " & Chr(187) & "   Valor solicitado:   (" & Format(valorSolicitado * precoMaoObra, "##0.000000") & ")" & vbCrLf
                    MontaMensagemPlanejamento &= " " & Chr(187) & "   Valor que falta:    (" & Format(valorFalta * precoMaoObra, "##0.000000") & ")" & vbCrLf & vbCrLf
                Else
                    If G1G2 = 1 Then
                        MontaMensagemPlanejamento &= " " & Chr(187) & "   Quantidade disponível:   (" & Format(valorDisponivel, "##0.000000") & ")" & vbCrLf
                        MontaMensagemPlanejamento &= " " & Chr(187) & "   Quantidade solicitada:   (" & Format(valorSolicitado, "##0.000000") & ")" & vbCrLf
                        MontaMensagemPlanejamento &= " " & Chr(187) & "   Quantidade que falta:    (" & Format(valorFalta, "##0.000000") & ")" & vbCrLf & vbCrLf
                    Else
                        MontaMensagemPlanejamento &= " " & Chr(187) & "   Verba disponível:   (" & Format(valorDisponivel, "standard") & ")" & vbCrLf
                        MontaMensagemPlanejamento &= " " & Chr(187) & "   Verba solicitada:   (" & Format(valorSolicitado, "standard") & ")" & vbCrLf
                        MontaMensagemPlanejamento &= " " & Chr(187) & "   Verba que falta:    (" & Format(valorFalta, "standard") & ")" & vbCrLf & vbCrLf
                    End If
                End If

                MontaMensagemPlanejamento &= "Favor, verificar valores vinculados em cotações e contratos." & vbCrLf & vbCrLf
                If strItemsProc <> "" Then
                    ' Drops the final ", " appended after the last input.
                    MontaMensagemPlanejamento &= "Itens da cotação/pagamento relacionados: " & vbCrLf & "   " & strItemsProc.Remove(strItemsProc.Length - 2, 2) & vbCrLf
                End If
                MontaMensagemPlanejamento &= "-------------------------------------------------------------------------------------" & vbCrLf
                MontaMensagemPlanejamento = vbCrLf & MontaMensagemPlanejamento

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds a grouped number mask ending in the given count of decimal zeros, made by
        ''' left-padding an empty string with zeros. Example: 3 gives ###,###,###,###,##0.000, while
        ''' 0 or less gives no decimal part.
        ''' </summary>
        Public Function ObterMascaraFormatacaoNumerica(ByVal CasasDecimais As Integer) As String
            Dim Resultado As String
            Dim Mascara As String = ""

            Try
                If CasasDecimais > 0 Then
                    Resultado = "###,###,###,###,##0." & Mascara.PadLeft(CasasDecimais, "0"c)
                Else
                    Resultado = "###,###,###,###,##0"
                End If

                Return Resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the decimal-places setting through GerConfiguracoesUAU, which the Using block
        ''' disposes before the method returns.
        ''' </summary>
        Public Function ObterCasasDecimais() As CasaDecimal

            Dim Resultado As New CasaDecimal

            Try
                Using Gerenciador As New GerConfiguracoesUAU
                    Resultado = Gerenciador.ObterConfiguracaoDeCasasDecimais
                End Using
                Return Resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Row indexes of the first dimension of the itens array passed to AdicionarSIGerar.
        ''' Members take the default values 0 to 5 in the order listed, so reordering them changes
        ''' which row each name reads.
        ''' </summary>
        Enum EnumItemProc
            insumo
            valorSolicitado
            qtdeAnterior
            precoAnterior
            qtdeSolicitada
            precoSolicitado

        End Enum

    End Class
End Namespace
