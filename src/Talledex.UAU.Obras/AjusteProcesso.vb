' Applies caller-supplied changes to a payment process that already exists: new quantities and
' prices for some of its items, new values for some of its instalments, and then the advance
' payments tied to it. Callers queue item and instalment changes with AddListaItensAlterados and
' AddListaParcelasAlteradas, then call GravarAjusteProcesso. That method rebuilds the process from
' the stored one, spreads each changed item over its linked SI rows and passes the result to
' ProjecaoSI.GerarSI. It leaves the rebuilt process in the Processo field and empties both queues,
' so AjustarAdiantamentoContrato must run after it on the same instance, with Empresa, Obra,
' NumeroProcesso and ValorProcessoAlterado set. EfetivarAlteracaoAdiantamento shares the running
' balance saldoValorDaSI with AjustarAdiantamentoContrato.
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices

''' <summary>
''' Esta classe é responsável pelas alterações necessárias quando um processo já foi gerado, e deve sofrer alterações de quantidade,
''' preços dos itens e de valor ou quantidade de suas parcelas.
''' </summary>
<ComClass()> _
Public Class AjusteProcesso

    ''' <summary>
    ''' Pending item changes keyed by input code; GravarAjusteProcesso reads them and then clears
    ''' the list.
    ''' </summary>
    Dim listaItensAlterados As New List(Of ItemAlterado)
    Dim listaParcelasAlteradas As New List(Of ParcelaAlterada)
    ''' <summary>
    ''' Advance payments of the process, loaded by AjustarAdiantamentoContrato; when none are
    ''' loaded, that method returns before it reads Processo.
    ''' </summary>
    Dim listaAdiantamentoContrato As New List(Of AdiantamentoContratoInfo)
    ''' <summary>
    ''' Process rebuilt by GravarAjusteProcesso; AjustarAdiantamentoContrato walks its items, so it
    ''' needs this set first.
    ''' </summary>
    Dim Processo As Comp.ProcessoPagamento
    Dim apropDataPagamento As ApropriacaoDataPagamento

    ''' <summary>
    ''' Remaining value of the SI row being handled, set per row in AjustarAdiantamentoContrato and
    ''' drawn down row by row in EfetivarAlteracaoAdiantamento.
    ''' </summary>
    Dim saldoValorDaSI As Double = 0

    ''' <summary>
    ''' Upper bound of the contador array in GravarAjusteProcesso, giving three slots indexed 0 to 2
    ''' by EContador.
    ''' </summary>
    Const QTDE_CONTADORES As Byte = 2
    ''' <summary>
    ''' itensProcesso counts the changed items handled so far, SisProcesso holds the SI row count of
    ''' the current item, and QtdeRegistros holds the number of changed items; these values feed the
    ''' progress events.
    ''' </summary>
    Private Enum EContador
        itensProcesso
        SisProcesso

        QtdeRegistros
    End Enum


    Private Enum EnumItemProc
        insumo
        valorSolicitado
        qtdeAnterior
        precoAnterior
        qtdeSolicitada
        precoSolicitado
    End Enum
    ''' <summary>
    ''' Compared with InsumosInfo.G1G2_ins: 1 (quantidade) selects unit conversion and a new
    ''' quantity for each SI row, and 2 (verba) selects a new value per row.
    ''' </summary>
    Private Enum G1G2
        quantidade = 1
        verba
    End Enum

    ''' <summary>
    ''' Receives the progress messages that GravarAjusteProcesso raises through onExecutarAcao, with
    ''' current and total counts where they are known.
    ''' </summary>
    Dim _EventosAcoesValue As New Eventos.ObrasEventos
    Public ReadOnly Property EventosAcoesValue As Eventos.ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

	Private Enum EParcelas
		numero
		valor
	End Enum
	Private Property _casaDecQtde As Integer
	''' <summary>
	''' Number of decimal places passed to the quantity and price unit conversions in
	''' GravarAjusteProcesso.
	''' </summary>
	Public Property casaDecQtde As Integer
		Get
			Return _casaDecQtde
		End Get
		Set(ByVal value As Integer)
			_casaDecQtde = value
		End Set
	End Property
	Public Property Empresa As Short
	Public Property Obra As String
	Public Property NumeroProcesso As Integer
	''' <summary>
	''' Altered total of the process; AjustarAdiantamentoContrato uses it to cap advances of
	''' contracts without ContratoPl rows and to work out each advance's percentage.
	''' </summary>
	Public Property ValorProcessoAlterado As Double

    ''' <summary>
    ''' Parameterless constructor for COM clients, which must then set Empresa, Obra and
    ''' NumeroProcesso before calling AjustarAdiantamentoContrato.
    ''' </summary>
    Public Sub New()

        MyBase.New()
    End Sub
    Public Sub New(ByVal empresa As Short, ByVal obra As String, ByVal numeroProcesso As Integer)
        MyBase.New()

        Me.Empresa = empresa
        Me.Obra = obra
        Me.NumeroProcesso = numeroProcesso
    End Sub

    ''' <summary>
    ''' Queues one changed item. A later call with an input code that is already queued is ignored,
    ''' so the first values win. GravarAjusteProcesso reads only the code, the changed quantity and
    ''' price, the applied quantity and the difference value.
    ''' </summary>
    Public Sub AddListaItensAlterados(ByVal insumo As String, ByVal valorSolicitado As Double,ByVal qtdeAnterior As Double, ByVal precoAnterior As Double, ByVal qtdeAlterada As Double, ByVal precoAlterado As Double,ByVal qtdeAplicada As Double, ByVal valDiferenca As Double)
        Try
            If listaItensAlterados.FindIndex(Function(x) x.CodigoInsumo = insumo) = -1 Then

                listaItensAlterados.Add(New ItemAlterado With {.CodigoInsumo = insumo,
                                                               .ValorSolicitado = valorSolicitado,
                                                               .QtdeAnterior = qtdeAnterior,
                                                               .PrecoAnterior = precoAnterior,
                                                               .QtdeAlterada = qtdeAlterada,
                                                               .PrecoAlterado = precoAlterado,
                                                               .QtdeAplicada = qtdeAplicada,
                                                               .ValDiferenca = valDiferenca})
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Queues a changed instalment with no duplicate check; each entry is loaded and added to the
    ''' process separately.
    ''' </summary>
    Public Sub AddListaParcelasAlteradas(ByVal numeroParcela As Integer, ByVal valorParcela As Double)
        Try
            listaParcelasAlteradas.Add(New ParcelaAlterada With {.NumeroParcela = numeroParcela, .ValorParcela = valorParcela})
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Sum of the queued instalment values, 0 when the queue is empty.
    ''' </summary>
    Public Function ValorTotalDasParcelas() As Double
        Try
            Return listaParcelasAlteradas.Sum(Function(x) x.ValorParcela)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Adds the difference to the queued instalment with that number, e.g. 250.00 and -0.01 give
    ''' 249.99. The number must already be queued, because Find returns Nothing otherwise and the
    ''' property access throws.
    ''' </summary>
    Public Sub AjustarValorParcela(ByVal numeroParcela As Integer, ByVal valorAjusteDiferenca As Double)
        Try
            With listaParcelasAlteradas.Find(Function(x) x.NumeroParcela = numeroParcela)
                .ValorParcela = .ValorParcela + valorAjusteDiferenca
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns the result of ProjecaoSI.GerarSI, or a result that carries only the message when a
    ''' unit conversion reports an error. The Finally block empties both queues on success, on error
    ''' and on early return, so every call needs freshly queued changes.
    ''' </summary>
    Public Function GravarAjusteProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal numProcesso As Integer, ByVal usuario As String, ByVal moedaAtiva As String, Optional ByVal ajusteDeDevolucao As Boolean = False) As Comp.ResultadoExecucao
        
        Dim resultado As New Comp.ResultadoExecucao
        Dim gerSolicitaItemProcSi As New Comp.GerItemProcSI
        Dim gerPlan As New Comp.GerPlanejamento
        Dim gerProcesso As New Comp.GerProcessoPagamento(), itemProcessoPagamento As Comp.ItensProcessoPagamento
        Dim siDoItem As ItemProcSI, parcProcInfo As Parc_ProcInfo
        Dim contador(QTDE_CONTADORES) As Integer
        Dim gerConvUnid As New Comp.GerConversaoUnid, erro As String = "",
            infoInsumo As New InsumosInfo()
        Dim itensProc As New List(Of Itens_ProcInfo)
        Dim itemSi As New List(Of ItemProcSIInfo)
        Dim diferenca As Double = 0
        Dim qtdeConvertida As Double, precoConvertido As Double

        Try
            Processo = New Comp.ProcessoPagamento
            ' Loads the stored header of the process and records the user making the adjustment.
            Processo.Dados_proc = CType(gerProcesso.ConsultarDadosProcPorChave(empresa, obra, numProcesso), _Dados_Proc).GetInfoData
            Processo.Dados_proc.User_Proc = usuario

            contador(EContador.QtdeRegistros) = listaItensAlterados.Count

            Dim qtdeTotalItensProc As Double = 0
            ' Loads all items and all SI links of the process once; unchanged items take their
            ' links from itemSi, while changed items query their own links below.
            itensProc = CType(gerProcesso.ConsultarItensProcPorProcesso(empresa, obra, numProcesso), DAL.BusinessEntity).GetToList(Of Itens_ProcInfo)
            Using gerSi As New Comp.GerSiAprovada
                itemSi = CType(gerSi.ConsultarItemProcSI(empresa, obra, numProcesso, ""), DAL.BusinessEntity).GetToList(Of ItemProcSIInfo)
            End Using

            '//itens do processo que não sofreram alterações
            For Each itens As Itens_ProcInfo In itensProc.FindAll(Function(x) Not listaItensAlterados.Any(Function(y) y.CodigoInsumo = x.CodInsProc_Item))

                ' Unchanged items go into the new process as stored, together with their SI links,
                ' so the rebuilt process holds the whole item set.
                itemProcessoPagamento = New Comp.ItensProcessoPagamento
                itemProcessoPagamento.Itens_proc = itens
                '//caso tenha itens de SI mas as mesmas não sofram alterações
                For Each item As ItemProcSIInfo In itemSi.FindAll(Function(x) x.InsumoProc_itsi = itens.CodInsProc_Item)
                    itemProcessoPagamento.AdicionarItemProcSI(item)
                Next

                Processo.AdicionarItensProcesso(itemProcessoPagamento)
            Next

            For Each itemProc As ItemAlterado In listaItensAlterados
                
                contador(EContador.itensProcesso) += 1
                EventosAcoesValue.onExecutarAcao("Preenchendo os itens do processo",contador(EContador.itensProcesso),contador(EContador.QtdeRegistros))

                itemProcessoPagamento = New Comp.ItensProcessoPagamento()
                ' The changed item must exist in the process; a code that is not found leaves
                ' Itens_proc as Nothing and the next assignment throws.
                itemProcessoPagamento.Itens_proc = itensProc.Find(Function(x) x.CodInsProc_Item = itemProc.CodigoInsumo)

                itemProcessoPagamento.Itens_proc.QtdeProc_Item = itemProc.QtdeAlterada
                itemProcessoPagamento.Itens_proc.ValUnitProc_Item = itemProc.PrecoAlterado
                itemProcessoPagamento.QtdeAplicada = itemProc.QtdeAplicada

                ' For a return adjustment, the caller's difference value is used as given;
                ' otherwise the rounding residue is spread as below.
                If (ajusteDeDevolucao) Then
                    itemProcessoPagamento.Itens_proc.ValDiferenca_Item = itemProc.ValDiferenca
                Else

                    ' Accumulates the cent fractions gained or lost when each item total is
                    ' rounded to two places. When they reach a cent, or at the last item, the
                    ' rounded sum becomes this item's difference and is removed from the running
                    ' residue. E.g. totals 10.006, 5.007 and 3.005 round to 10.01, 5.01 and 3.01,
                    ' giving residues of about 0.004, 0.003 and 0.005. The third brings the sum to
                    ' 0.012, so that item gets 0.01 and 0.002 carries forward.
                    qtdeTotalItensProc += Math.Round((itemProc.QtdeAlterada * itemProc.PrecoAlterado), 2, MidpointRounding.AwayFromZero) - (itemProc.QtdeAlterada * itemProc.PrecoAlterado)

                    ' ItemAlterado does not override Equals, so the second test holds only for the
                    ' final queued entry.
                    If Math.Abs(qtdeTotalItensProc) >= 0.01 Or listaItensAlterados.Last.Equals(itemProc) Then
                        itemProcessoPagamento.Itens_proc.ValDiferenca_Item = Math.Round(qtdeTotalItensProc, 2, MidpointRounding.AwayFromZero)
                        qtdeTotalItensProc = qtdeTotalItensProc - Math.Round(qtdeTotalItensProc, 2, MidpointRounding.AwayFromZero)
                    End If
                End If

                ' Each changed item reloads its SI rows; their count is the total reported in the
                ' progress events.
                siDoItem = gerSolicitaItemProcSi.ConsultarSiItemProcessoPorProcesso(empresa, obra, numProcesso, itemProc.CodigoInsumo)
                contador(EContador.SisProcesso) = siDoItem.RowCount

                While Not siDoItem.DefaultView.EOF

                    EventosAcoesValue.onExecutarAcao($"Preenchendo as Si's dos vínculos do item '{itemProc.CodigoInsumo}'",CType(siDoItem.DefaultView.AbsolutePosition,Integer),contador(EContador.SisProcesso))

                    infoInsumo = gerPlan.ConsultarInsumosPorChave(empresa, obra, siDoItem.InsumoPL_itsi).GetInfoData
                    '//verificando se o insumo possui g1g2, e multiplicando na tabela itemprocsi.preco_itsi * itemprocesso.valUnitProc_item
                    If (infoInsumo.G1G2_ins = G1G2.quantidade) And (itemProcessoPagamento.Itens_proc.UnidProc_Item <> infoInsumo.Unid_ins) Then
                        If gerConvUnid.Converter(0, itemProc.QtdeAlterada, qtdeConvertida, itemProcessoPagamento.Itens_proc.UnidProc_Item, infoInsumo.Unid_ins,casaDecQtde, True, True, erro, "") Then
                            gerConvUnid.Converter(1, itemProc.PrecoAlterado, precoConvertido, itemProcessoPagamento.Itens_proc.UnidProc_Item, infoInsumo.Unid_ins,casaDecQtde, True, True, erro, "")
                        End If
                    Else
                        qtdeConvertida = itemProc.QtdeAlterada
                        precoConvertido = itemProc.PrecoAlterado
                    End If

                    ' Any message left in erro by a conversion stops the whole adjustment before
                    ' GerarSI runs.
                    If erro.Trim <> "" Then
                        resultado.Mensagem = erro
                        Return resultado
                    End If

                    '//multiplicando a quantidade do item pelo percentual do item
                    Select Case infoInsumo.G1G2_ins

                        Case G1G2.quantidade
                            ' Gives the row a new quantity: its share of the item value divided by
                            ' its unit price, with the price kept. E.g. quantity 10, price 5,
                            ' PorcItem 0.4 and Preco_itsi 2 give 10 * 5 * 0.4 / 2 = 10.
                            qtdeConvertida = (qtdeConvertida * precoConvertido * siDoItem.PorcItem_itsi / siDoItem.Preco_itsi)
                            siDoItem.Qtde_itsi = Math.Abs(qtdeConvertida)

                        Case G1G2.verba
                            ' For amount inputs, each row's value is its share rounded to two
                            ' places, and the rounding residue collects in diferenca; the last row
                            ' absorbs it so the rows match the item total. E.g. 100.00 split over
                            ' three rows of 1/3 gives 33.33 each with about 0.0033 left over, and
                            ' the last row becomes 33.33 plus ArredN of about 0.01.
                            diferenca += (qtdeConvertida * precoConvertido * siDoItem.PorcItem_itsi) - Math.Round(qtdeConvertida * precoConvertido * siDoItem.PorcItem_itsi, 2)
                            precoConvertido = Math.Round(qtdeConvertida * precoConvertido * siDoItem.PorcItem_itsi, 2)

                            ' Steps ahead to see whether this is the last row, then steps back so
                            ' that the current row is the one updated.
                            siDoItem.MoveNext()
                            If siDoItem.DefaultView.EOF Then
                                precoConvertido = precoConvertido + Comp.MetodosGerais.ArredN(diferenca, 2)
                            End If
                            siDoItem.DefaultView.MovePrevious()

                            siDoItem.Preco_itsi = Math.Abs(precoConvertido)
                    End Select
                    itemProcessoPagamento.AdicionarItemProcSI(siDoItem.GetInfoData)

                    siDoItem.DefaultView.MoveNext()
                End While
                Processo.AdicionarItensProcesso(itemProcessoPagamento)

                ' The residue belongs to one item, so it restarts before the next changed item.
                diferenca = 0

            Next

            EventosAcoesValue.onExecutarAcao("Verificando as parcelas que foram alteradas.")
            '//adicionando as parcelas que foram alteradas no processo
            For Each parc As ParcelaAlterada In listaParcelasAlteradas

                ' Each queued instalment is reloaded from storage and only its value is replaced,
                ' rounded half away from zero to two places, e.g. 99.996 becomes 100.00.
                parcProcInfo = New Parc_ProcInfo
                parcProcInfo = CType(gerProcesso.ConsultarParcProcPorChave(empresa, obra, numProcesso, parc.NumeroParcela), _Parc_Proc).GetInfoData
                parcProcInfo.ValorParc_Proc = Math.Round(parc.ValorParcela, 2, MidpointRounding.AwayFromZero)
                Processo.AdicionarParcProc(parcProcInfo)
            Next

            Dim projSi As New ProjecaoSI
            ' Passes the rebuilt process to GerarSI with the user and active currency, and returns
            ' its result unchanged.
            resultado = projSi.GerarSI(Processo, usuario,moedaAtiva)
            Return resultado
        Catch ex As Exception
            Throw
        Finally
            listaItensAlterados.Clear()
            listaParcelasAlteradas.Clear()
        End Try

    End Function

    ''' <summary>
    ''' Needs GravarAjusteProcesso to have run on this instance, since it walks
    ''' Processo.ListaItensProcesso. It first trims the advance rows tied to each SI row of the
    ''' rebuilt process, then resets each advance's total and percentage.
    ''' </summary>
    Public Sub AjustarAdiantamentoContrato()
        apropDataPagamento = New ApropriacaoDataPagamento()
        Dim gerContratos As New Comp.GerContratos, adContSiConsulta As AdContSi,adCont As AdiantamentoContrato
        Dim dsConverter As New Comp.DataSetConverter

        Dim listaAdcontSi As New List(Of AdContSiInfo), listaAdcontSiSemLinha1 As New List(Of AdContSiInfo)
        ' Both advance tables of the process are loaded as lists; when there are no advances, the
        ' method ends below.
        adContSiConsulta = gerContratos.ConsultarAdContSiPorProcesso(Empresa, Obra, NumeroProcesso)
        listaAdcontSi = dsConverter.DataTableToList(Of AdContSiInfo)(adContSiConsulta.GetDataSet.Tables(0))

        adCont = gerContratos.ConsultarAdiantamentoContrato(Empresa, Obra, NumeroProcesso)
        listaAdiantamentoContrato = dsConverter.DataTableToList(Of AdiantamentoContratoInfo)(adCont.GetDataSet.Tables(0))

        If listaAdiantamentoContrato.Count = 0 Then
            Exit Sub
        End If

        Try

            'CALCULA O VALOR DA(S) SI(S) DO(S) ITEM(NS) DO PROCESSO
            For Each _i As Comp.ItensProcessoPagamento In Processo.ListaItensProcesso
                For Each _csi As ItemProcSIInfo In _i.ListaItemProcSi

                    ' Value of the SI row after the adjustment; the matching advance rows draw
                    ' down this balance.
                    saldoValorDaSI = (_csi.Qtde_itsi * _csi.Preco_itsi)
                    'Verifica a existencia de adiantamentos referentes a(s) si(s) do(s) itens do processo
                    listaAdcontSiSemLinha1 = listaAdcontSi.FindAll(Function(x) x.InsumoProc_AdSi = _csi.InsumoProc_itsi And
                                                                    x.Prod_AdSi = _csi.Prod_itsi And
                                                                    x.Contrato_AdSi = _csi.Contrato_itsi And
                                                                    x.Item_AdSi = _csi.Item_itsi And
                                                                    x.Comp_AdSi = _csi.Comp_itsi And
                                                                    x.InsumoPL_AdSi = _csi.InsumoPL_itsi And
                                                                    x.PLMes_AdSi = _csi.PLMes_itsi)

                    ' Only advance rows matching all seven key fields of this SI row are used,
                    ' highest contract number first, which is the order in which the balance is
                    ' spent.
                    listaAdcontSiSemLinha1 = listaAdcontSiSemLinha1.OrderByDescending(Function(x) x.NumContrato_AdSi).ToList

                    If listaAdcontSiSemLinha1.Count <> 0 Then EfetivarAlteracaoAdiantamento(listaAdcontSiSemLinha1)
                Next
            Next

            'ALTERA AS LINHAS 2 (ADCONTCONT)
            Dim valorRestante As Object = ValorProcessoAlterado
            ' Walks the advances with valorRestante, which starts at ValorProcessoAlterado.
            ' Advances whose contract has no ContratoPl rows are capped in turn by what remains:
            ' e.g. with 1000 and advances of 600 and 700, the first stays 600, the second drops to
            ' 400 and any later one drops to 0. Other advances take the sum of their AdContSi
            ' rows.
            For Each adContCont As AdiantamentoContratoInfo In listaAdiantamentoContrato

                If gerContratos.ConsultarContratoPl(adContCont.Empresa_AdCont, adContCont.Contrato_AdCont).RowCount = 0 Then
                    If adContCont.Total_AdCont > valorRestante Then
                        adContCont.Total_AdCont = valorRestante
                        valorRestante = 0
                    Else
                        valorRestante = valorRestante - adContCont.Total_AdCont
                    End If
                Else
                    adContCont.Total_AdCont = listaAdcontSi.FindAll(Function(x) x.NumAd_AdSi = adContCont.Num_AdCont And
                                                                            x.NumContrato_AdSi = adContCont.Contrato_AdCont).Sum(Function(x) x.Preco_AdSi)
                End If

                ' Percentage of the process value, e.g. 400 of 1000 gives 40; it stays 0 when the
                ' process value is 0, which avoids a division by zero.
                adContCont.Valor_AdCont = 0
                If ValorProcessoAlterado <> 0 Then
                    adContCont.Valor_AdCont = (adContCont.Total_AdCont / ValorProcessoAlterado) * 100
                End If

                ' Advances left without a positive total are deleted; the rest are saved.
                If adContCont.Total_AdCont <= 0 Then
                    adCont.Delete(adContCont)
                Else
                    adCont.Alter(adContCont)
                End If

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Kept out of the COM interface. Spends saldoValorDaSI over the given advance rows in list
    ''' order. A row worth more than what is left is cut to the balance, deleted if that is zero or
    ''' less and updated otherwise, and the cut amount goes to AtualizarContratoPLDoAdiantamento.
    ''' E.g. balance 150 with rows 100, 80 and 40: 100 stays, 80 becomes 50 (30 passed on), and 40
    ''' becomes 0 and is deleted (40 passed on).
    ''' </summary>
    <ComVisible(False)>
    Public Sub EfetivarAlteracaoAdiantamento(ByVal listaAdContSI As List(Of AdContSiInfo))
        Dim sql As New DAL.SqlClientEntity, gerContratos As New Comp.GerContratos
        Dim valorDiferenca As Double
        Try
            For Each adc As AdContSiInfo In listaAdContSI
                'DIMINUI O VALOR DA(S) SI(S) DO(S) ADIANTAMENTO(s) REFERENTE(s)
                If saldoValorDaSI < adc.Preco_AdSi Then
                    valorDiferenca = adc.Preco_AdSi - saldoValorDaSI
                    adc.Preco_AdSi = saldoValorDaSI
                    If adc.Preco_AdSi <= 0 Then
                        sql.ExecuteSql($"DELETE AdContSi WHERE Num_AdSi = {adc.Num_AdSi}", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    Else
                        ' Str writes the number with a period as the decimal separator whatever
                        ' the culture.
                        sql.ExecuteSql($"UPDATE AdContSi SET Preco_AdSi = {Str(adc.Preco_AdSi)} WHERE Num_AdSi = {adc.Num_AdSi}", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    End If
                    'ATUALIZA O CONTRATOPL
                    gerContratos.AtualizarContratoPLDoAdiantamento(adc.Empresa_AdSi, adc.NumContrato_AdSi, adc.Obra_AdSi,
                                                                   adc.Contrato_AdSi, adc.Prod_AdSi, adc.Comp_AdSi, adc.Item_AdSi,
                                                                   adc.InsumoPL_AdSi, valorDiferenca)
                End If
                ' Subtracts the row's value after any cut, so after a cut the balance is 0 for the
                ' remaining rows.
                saldoValorDaSI -= adc.Preco_AdSi
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' One queued item change, filled by AddListaItensAlterados.
    ''' </summary>
    Private Class ItemAlterado
        Public Property CodigoInsumo As String
        Public Property ValorSolicitado As Double
        Public Property QtdeAnterior As Double
        Public Property PrecoAnterior As Double
        Public Property QtdeAlterada As Double
        Public Property PrecoAlterado As Double
        Public Property QtdeAplicada As Double
        Public Property ValDiferenca As Double
    End Class

    ''' <summary>
    ''' One queued instalment change; AjustarValorParcela edits ValorParcela in place.
    ''' </summary>
    Private Class ParcelaAlterada
        Public Property NumeroParcela As Double
        Public Property ValorParcela As Double
    End Class
    
End Class
