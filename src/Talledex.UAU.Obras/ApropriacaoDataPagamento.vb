' Decides whether a process books its cost by payment date, and moves a process's planned SI cost
' from an origin month to a destination month. ValidarAlteracao walks the process's item-proc-SI
' rows and debits each one in _listaOrigem. It credits the same amount to a matching entry in
' _listaDestino and registers the destination-month SIs for a planning balance check.
' AjustarCustoApropriacaoDtPgto runs the full change: it skips same-month changes and reopens a
' closed origin month, then validates and calls EfetivarAlteracao, removes zeroed items and
' recloses any reopened month. The option flags, the two lists and the per-month cache are
' instance fields, so they carry over between calls on the same object.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio


<ComClass()>
Partial Public Class ApropriacaoDataPagamento
    Implements IDisposable

    ''' <summary>
    ''' Receives the progress messages that ValidarAlteracao reports through onExecutarAcao while it
    ''' prepares and checks the planning.
    ''' </summary>
    Private _EventosAcoesValue As New Eventos.ObrasEventos

    Public ReadOnly Property EventosAcoesValue As Eventos.ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

    Private _ProcessoVinculado As Boolean = False
    ''' <summary>
    ''' When True, ValidarAlteracao keeps the number it was given in _numeroProcVinc and does all
    ''' further work on the parent process.
    ''' </summary>
    Public Property ProcessoVinculado() As Boolean
        Get
            ProcessoVinculado = _ProcessoVinculado
        End Get
        Set(ByVal value As Boolean)
            _ProcessoVinculado = value
        End Set
    End Property

    Private _numeroProcVinc As Integer
    Private _existeDescontoVinculado As Boolean
    Private _mesesValidacao As New List(Of MesValidacao)
    Private _valoresMesOrigem As New List(Of ValorMesOrigem)
    Private _parcelasOrigem As New List(Of parcela)
    Private _parcelasDestino As New List(Of parcela)
    ''' <summary>
    ''' Starts as True, so item-proc-SI updates run unless a caller turns them off;
    ''' AjustarCustoApropriacaoDtPgto overwrites it with its own optional argument.
    ''' </summary>
    Private _executarAtualizarItemProcSI As Boolean = True
    Private _manutencaoParcelas As Boolean
    Private _verificarSeEhFatDireto As Boolean
    Private _anteciparCusto As Boolean
    Private _valoresDescontoNasSIsSemRegistroDescontoPorMes As New List(Of ValorDescontoEAcrescimoDasSIsPorMes)
    Private ListDadosPgto As New List(Of DadosPagamento)
    Private ListItensSel As New List(Of ItensSelecionados)
    Private ListItensVinc As New List(Of ItensVinculadosPl)
    Private ListDescProc As New List(Of DescontoProc)
    ''' <summary>
    ''' Caches, per origin month, whether GerVolta holds a record for that month, so each month is
    ''' looked up only once per instance; True selects verba usage by obra instead of by month.
    ''' </summary>
    Private _mesesOrigem As New Dictionary(Of Date, Boolean)
    Private _eliminarItemProcSIZerado As Boolean
    ''' <summary>
    ''' Origin and destination working copies of the item-proc-SI rows; repeated rows for the same
    ''' item reuse and keep changing the same entry.
    ''' </summary>
    Private _listaOrigem As New List(Of ItemProcSIInfo)
    Private _listaDestino As New List(Of ItemProcSIInfo)
    Private _apropriacaoPorData As Boolean
    Private disposedValue As Boolean

    ''' <summary>
    ''' Public so the caller can read it afterwards; it collects SIs only when manutencaoParcelas is
    ''' True.
    ''' </summary>
    Public Property validarSIPendMntParcela As SiPendente.SiPendenteValidacao = New SiPendente.SiPendenteValidacao

    Private _DicEmpObrFechamentoAuto As New Dictionary(Of String, Boolean)
    Private _DicApropDataPgProcesso As New Dictionary(Of String, Boolean)
    Private _DescontoAprop As New Dictionary(Of String, Double)
    Private _DicProcPai As New Dictionary(Of String, Integer)
    Private _DicItemProcSI As New Dictionary(Of String, ItemProcSI)
    Private _repItemProcSi As New ItemProcSI
    Private _ListaAcrescDesc As New List(Of AcrescDesc_ProcInfo)

    Public Property executarAtualizarItemProcSI() As Boolean
        Get
            executarAtualizarItemProcSI = _executarAtualizarItemProcSI
        End Get
        Set(ByVal value As Boolean)
            _executarAtualizarItemProcSI = value
        End Set
    End Property

    Public Property manutencaoParcelas() As Boolean
        Get
            manutencaoParcelas = _manutencaoParcelas
        End Get
        Set(ByVal value As Boolean)
            _manutencaoParcelas = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only; ValidarAlteracao reads it to decide whether a failed planning check may be
    ''' covered by anticipating cost instead of failing.
    ''' </summary>
    Public WriteOnly Property AnteciparCusto() As Boolean
        Set(ByVal value As Boolean)
            _anteciparCusto = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only; when set, a process with contract advance rows is validated with the
    ''' faturamento-direto check turned off.
    ''' </summary>
    Public WriteOnly Property VerificarSeEhFatDireto() As Boolean
        Set(ByVal value As Boolean)
            _verificarSeEhFatDireto = value
        End Set
    End Property

    Public Property EliminarItemProcSIZerado() As Boolean
        Get
            EliminarItemProcSIZerado = _eliminarItemProcSIZerado
        End Get
        Set(ByVal value As Boolean)
            _eliminarItemProcSIZerado = value
        End Set
    End Property

    ''' <summary>
    ''' The Boolean fields already start as False; the real non-default here is that zeroed
    ''' item-proc-SI entries are removed unless a caller says otherwise.
    ''' </summary>
    Public Sub New()
        _ProcessoVinculado = False
        _apropriacaoPorData = False
        _manutencaoParcelas = False
        _eliminarItemProcSIZerado = True
    End Sub


    ''' <summary>
    ''' Returns False when the parameter row is missing or its flag column is null. When
    ''' considerarFechaAuto is True the flag is combined with the automatic-closing check. VB's And
    ''' does not short-circuit, so VerificarFechamentoAutomatico runs even when the flag is False.
    ''' The result is also kept in _apropriacaoPorData.
    ''' </summary>
    Public Function ApropriacaoPorDtPagamento(ByVal empresa As Short,
                                              ByVal obra As String,
                                              ByVal processo As Integer,
                                              Optional ByVal considerarFechaAuto As Boolean = True) As Boolean

        Dim GerProcPgto As New GerProcessoPagamento
        Dim dadosProcParam As DadosProcParam

        Try

            dadosProcParam = GerProcPgto.ConsultarDadosProcParamPorChave(empresa, obra, processo)

            ' Reset before the lookup so a True left over from an earlier call on this instance
            ' cannot leak into the result.
            _apropriacaoPorData = False

            If dadosProcParam.RowCount > 0 Then
                If Not dadosProcParam.IsColumnNull("ApropDataPgto_procpar") Then
                    Dim gerObras As New GerObras
                    If considerarFechaAuto Then
                        _apropriacaoPorData = dadosProcParam.ApropDataPgto_procpar And
                            gerObras.VerificarFechamentoAutomatico(empresa, obra)
                    Else
                        _apropriacaoPorData = dadosProcParam.ApropDataPgto_procpar
                    End If

                End If
            End If

            Return _apropriacaoPorData

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Ends at once with success when the process does not book cost by payment date. Otherwise it
    ''' spreads the net amount over the origin rows and mirrors it into the destination month. It
    ''' then checks the planning balance for that month, and may anticipate cost and check again.
    ''' </summary>
    Public Function ValidarAlteracao(
                        ByVal empresa As Short,
                        ByVal obra As String,
                        ByVal processo As Integer,
                        ByVal mesorig As String,
                        ByVal mesdest As String,
                        ByVal valorTransferir As Double,
                        ByVal possuiDesconto As Boolean,
                        ByVal parcelas As String,
                        ByVal calcularCustoFecharMes As Boolean) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao
        Dim listaItemProcSI As ItemProcSI
        Dim itemProcSIInfo As ItemProcSIInfo
        Dim siss As New SiPendente.SiPendenteValidacao
        Dim validPlanejamento As Comp.ValidacaoPlanejamento

        Dim gerSiAprov As New GerSiAprov
        Dim gerProcPagto As New GerProcessoPagamento

        Dim valDescontoproc As Double
        Dim valAcrescimoProc As Double
        Dim idx As Integer
        Dim valorAbater As Double = 0
        Dim resto As Double = 0
        Dim valorCalculadoAposAbate As Double
        Dim valorAdicionar As Double

        Dim verificarFatDireto As Boolean = True



        Try
            resultado.Sucesso = True

            _apropriacaoPorData = ValidarSeProcessoApropriaPorDataDePagto(empresa, obra, processo)

            If Not _apropriacaoPorData Then
                Return resultado
            End If
            'obter os desconto da parcela original 
            _EventosAcoesValue.onExecutarAcao("Apropriação por data de pagamento: preparando validação do planejamento ... ")

            ' With no parcelas, only the discount is fetched, by origin month. With parcelas, type
            ' 1 fills the discount and type 2 fills the acrescimo, both filtered by parcelas.
            ' Without possuiDesconto both stay zero.
            If possuiDesconto Then

                If parcelas.Trim() = "" Then

                    valDescontoproc = gerProcPagto.ConsultarDescontoPorProcesso(empresa, obra, processo, 1, mesorig, "")
                    valAcrescimoProc = 0

                Else

                    valDescontoproc = CDec(gerProcPagto.ConsultarDescontoPorProcesso(empresa, obra, processo, 1, "", parcelas))
                    valAcrescimoProc = CDec(gerProcPagto.ConsultarDescontoPorProcesso(empresa, obra, processo, 2, "", parcelas))

                End If

            Else
                valDescontoproc = 0
                valAcrescimoProc = 0
            End If

            ' Both amounts reduce the amount moved, e.g. 1000 with a discount of 50 and an
            ' acrescimo of 0 leaves 950.
            valorTransferir = Dec(valorTransferir) - Dec(valDescontoproc) - CDec(valAcrescimoProc)

            _existeDescontoVinculado = valDescontoproc > 0

            ' The original number must be saved before processo is replaced, because every query
            ' below uses the parent process.
            If _ProcessoVinculado Then
                _numeroProcVinc = processo
                processo = gerSiAprov.BuscarProcessoPai(empresa, obra, processo)
            End If

            ' Missing links are inserted before the item rows are read, so the query below already
            ' sees them.
            If _ProcessoVinculado Or _existeDescontoVinculado Then
                InserirProcVincVinculosFaltantes(empresa, obra, processo)
            End If

            'Validação
            '1. Determinar o valor de custo que poderá ser transferido (item 1.1 do documento 
            'sobre o impacto da alteração data de pgto) respeitando o procVinc quando preenchido.
            'obtém os itens_procSi com acrescimos e  a nova coluna PL_mesRef_itsi com valor da coluna PL_mes_itsi
            listaItemProcSI = gerSiAprov.ConsultarItemProcSiPorProcesso(empresa, obra, processo, mesorig, valorTransferir, "")

            ' Running total of the rounded row values moved so far; on the last row the remainder
            ' absorbs rounding so the rows add up exactly to valorTransferir.
            valorCalculadoAposAbate = 0

            While Not listaItemProcSI.UAURecordset.EOF

                idx = IndiceItemProcSi(TpLista.origem, listaItemProcSI.GetInfoData(), Date.MinValue)

                valorAbater = 0

                ' Last row: its share is its own rounded value plus whatever the total still
                ' lacks. Example: three rows of 333.333 and valorTransferir 1000 give 333.33,
                ' 333.33, then 333.33 + (1000 − 999.99) = 333.34. The running total is then
                ' cleared.
                If CInt(listaItemProcSI.DefaultView.AbsolutePosition) = listaItemProcSI.DefaultView.RecordCount Then

                    valorCalculadoAposAbate = CDec(valorCalculadoAposAbate) + Comp.MetodosGerais.Round(Dec(listaItemProcSI.DefaultView.Fields("ValorSiCalc_itsi").Value), 2, MidpointRounding.AwayFromZero)
                    valorAdicionar = Comp.MetodosGerais.Round(Comp.MetodosGerais.Round(Dec(listaItemProcSI.DefaultView.Fields("ValorSiCalc_itsi").Value), 2, MidpointRounding.AwayFromZero) + (CDec(valorTransferir) - CDec(valorCalculadoAposAbate)), 2, MidpointRounding.AwayFromZero)
                    valorCalculadoAposAbate = 0

                    ' A negative last share, when earlier rows already passed the target, is
                    ' handed to AjustarValorCalculadoNegativo before it is used.
                    If valorAdicionar < 0 Then
                        AjustarValorCalculadoNegativo(valorAdicionar)
                    End If
                Else

                    valorAdicionar = Comp.MetodosGerais.Round(Dec(listaItemProcSI.DefaultView.Fields("ValorSiCalc_itsi").Value), 2, MidpointRounding.AwayFromZero)
                    valorCalculadoAposAbate = CDec(valorCalculadoAposAbate) + Comp.MetodosGerais.Round(Dec(listaItemProcSI.DefaultView.Fields("ValorSiCalc_itsi").Value), 2, MidpointRounding.AwayFromZero)

                End If

                'Adiciona o ItemProcSi à lista se não esta ainda. Este será o ItemProcSi de origem.
                If idx = -1 Then
                    ' The first time an item is seen it is copied from the current row into
                    ' _listaOrigem; later rows for the same item keep debiting that same entry.
                    itemProcSIInfo = listaItemProcSI.GetInfoData()
                    _listaOrigem.Add(itemProcSIInfo)
                Else
                    itemProcSIInfo = _listaOrigem(idx)
                End If

                'Ajusta o valor da SI de origem
                itemProcSIInfo.Preco_itsi = CDec(itemProcSIInfo.Preco_itsi) - CDec(valorAdicionar)

                ' resto holds a negative shortfall carried from earlier items. If this item's
                ' price can absorb it, the price drops and valorAbater records the amount, e.g.
                ' resto −30 on price 100 leaves 70. If not, a positive price is used up
                ' completely, e.g. price 20 leaves resto −10 and price 0. Whatever was abated here
                ' is added to the destination below.
                If resto <> 0 Then

                    If CDec(itemProcSIInfo.Preco_itsi + resto) >= 0 Then

                        itemProcSIInfo.Preco_itsi += CDec(resto)
                        valorAbater += CDec(Math.Abs(resto))
                        resto = 0

                    ElseIf itemProcSIInfo.Preco_itsi > 0 Then
                        resto += CDec(itemProcSIInfo.Preco_itsi)
                        valorAbater += CDec(itemProcSIInfo.Preco_itsi)
                        itemProcSIInfo.Preco_itsi = 0
                    End If

                End If

                ' The helper receives valorAbater, and any shortfall it returns is carried on to
                ' the next rows.
                resto += AtualizarPrecoSINegativoOuInconsistenteNaInfo(itemProcSIInfo, valorAbater)

                'Obter os dados da SI no mês destino
                idx = IndiceItemProcSi(TpLista.destino, listaItemProcSI.GetInfoData(), CDate(mesdest))

                ' A new destination entry copies the row, moves it to mesdest, and starts at the
                ' moved amount plus the abated amount, floored at zero. Its excluded-parcel value
                ' is cleared only when the months differ.
                If idx = -1 Then
                    'Não existe. Criar no mês destino
                    itemProcSIInfo = listaItemProcSI.GetInfoData()
                    itemProcSIInfo.PLMes_itsi = CDate(mesdest)
                    itemProcSIInfo.Preco_itsi = Comp.MetodosGerais.Round(CDec(valorAdicionar) + CDec(valorAbater), 2, MidpointRounding.AwayFromZero)

                    If CDate(mesorig) <> CDate(mesdest) Then
                        itemProcSIInfo.ValParcelaExcluida_itsi = 0
                    End If

                    If itemProcSIInfo.Preco_itsi < 0 Then
                        itemProcSIInfo.Preco_itsi = 0.0
                    End If

                    _listaDestino.Add(itemProcSIInfo)
                Else

                    ' An existing destination entry accumulates the amount, and a negative sum is
                    ' floored at zero.
                    itemProcSIInfo = _listaDestino(idx)
                    _listaDestino(idx).Preco_itsi += Comp.MetodosGerais.Round(CDec(valorAdicionar) + CDec(valorAbater), 2, MidpointRounding.AwayFromZero)

                    If _listaDestino(idx).Preco_itsi < 0 Then
                        _listaDestino(idx).Preco_itsi = 0.0
                    End If

                End If

                ' Only a real month change outside month closing needs planning approval; the SI
                ' is queued for mesdest with the same amount credited above. The same SI is queued
                ' a second time for parcel maintenance when manutencaoParcelas is on.
                If mesorig <> mesdest AndAlso Not calcularCustoFecharMes Then

                    'acrescentar a alteração no planejamento se mesorig <> mesdest
                    siss.AdicionarSIGerar(empresa, obra, itemProcSIInfo.Item_itsi, itemProcSIInfo.Contrato_itsi, itemProcSIInfo.Prod_itsi, itemProcSIInfo.Comp_itsi, itemProcSIInfo.InsumoPL_itsi, CDate(mesdest), Comp.MetodosGerais.Round(CDec(valorAdicionar) + CDec(valorAbater), 2, MidpointRounding.AwayFromZero), 2, 0, "")
                    If _manutencaoParcelas Then
                        'acrescentado para obter si mntParcela
                        validarSIPendMntParcela.AdicionarSIGerar(empresa, obra, itemProcSIInfo.Item_itsi, itemProcSIInfo.Contrato_itsi, itemProcSIInfo.Prod_itsi, itemProcSIInfo.Comp_itsi, itemProcSIInfo.InsumoPL_itsi, CDate(mesdest), Comp.MetodosGerais.Round(CDec(valorAdicionar) + CDec(valorAbater), 2, MidpointRounding.AwayFromZero), 2, 0, "")

                    End If

                End If

                listaItemProcSI.MoveNext()

            End While

            ' Any shortfall still left after the last row could not be absorbed by the origin
            ' items and is passed on with the destination month.
            If CDec(resto) < 0 Then
                AjusteDiferencaDeRestoDeSINegativa(resto, mesdest)
            End If

            ' For a process that is not linked, any acrescimo/discount row found by this query
            ' marks a linked discount even when the net discount above was zero.
            If Not _ProcessoVinculado Then
                If gerProcPagto.ConsultarAcrescDescProc(empresa, obra, processo, 1, 1, -1).RowCount > 0 Then
                    _existeDescontoVinculado = True
                End If

            End If

            ' The planning balance check is skipped entirely while calculating cost for month
            ' closing.
            If Not calcularCustoFecharMes Then

                ' verificarFatDireto stays True unless the option is on and the contract has
                ' advance rows, in which case the check runs without it.
                If _verificarSeEhFatDireto Then
                    Using ctt As New GerContratos
                        verificarFatDireto = ctt.ConsultarAdiantamentoContrato(empresa, obra, processo).RowCount = 0
                    End Using
                End If

                ' The GerVolta lookup runs once per origin month for this instance; a record found
                ' there switches the check from monthly verba to obra verba.
                If Not _mesesOrigem.ContainsKey(CDate(mesorig)) Then

                    _mesesOrigem.Add(CDate(mesorig), False)

                    Dim volta = New Comp.GerVolta().ConsultarVoltaPorChave(empresa, obra, CDate(mesorig))

                    If volta.RowCount <> 0 Then
                        _mesesOrigem.Item(CDate(mesorig)) = True
                    End If

                End If

                'valida o planejamento
                _EventosAcoesValue.onExecutarAcao("Apropriação por data de pagamento: validando saldo no planejamento ... ")
                validPlanejamento = siss.Validar(verificarFatDireto, True, False, If(_mesesOrigem(CDate(mesorig)), SiPendente.SiPendenteValidacao.EnUtilizacaoVerba.obra, SiPendente.SiPendenteValidacao.EnUtilizacaoVerba.mes))

                ' An empty validation message means the planning has enough balance and the change
                ' is accepted.
                If siss.MensagemValidacao.Trim = "" Then
                    Return resultado
                End If

                ' Without cost anticipation a shortfall fails the change with the planning
                ' message.
                If Not _anteciparCusto Then
                    resultado.Sucesso = False
                    resultado.Mensagem = siss.MensagemValidacao
                    Return resultado
                End If

                ' Anticipation uses the approvals reported by the first check; if it fails, the
                ' original planning message is returned rather than its own.
                resultado = AnteciparCustoNavalidacao(mesorig, mesdest, validPlanejamento.ListaAprovacaoPlanej)

                If Not resultado.Sucesso Then
                    resultado.Mensagem = siss.MensagemValidacao
                    Return resultado
                End If

                ' After anticipating, the balance is checked again against the monthly verba with
                ' the faturamento-direto check off; a remaining message still fails the change.
                validPlanejamento = siss.Validar(False, True, False,
                     SiPendente.SiPendenteValidacao.EnUtilizacaoVerba.mes)

                If siss.MensagemValidacao.Trim <> "" Then
                    'verificar a questão de antecipar e se no mesmo mes não se estorna
                    resultado.Sucesso = False
                    resultado.Mensagem = siss.MensagemValidacao
                    Return resultado
                End If

            End If

        Catch ex As Exception
            ' Rethrows keeping the original stack trace.
            Throw
        End Try

        Return resultado

    End Function

    ''' <summary>
    ''' Applies a payment-date change to a parcel's cost. It leaves success untouched when the month
    ''' is the same or the process does not book by payment date. Otherwise it reopens the closed
    ''' origin month unless it is already closing, validates, commits and cleans zero items, then
    ''' recloses the months it reopened.
    ''' </summary>
    Public Function AjustarCustoApropriacaoDtPgto(ByVal empresa As Short,
                   ByVal obra As String,
                   ByVal dtOrigem As String,
                   ByVal dtDestino As String,
                   ByVal procVinc As Boolean,
                   ByVal numProc As Integer,
                   ByVal numParcelas As String,
                   ByVal valProc As Double,
                   ByVal moeda As String,
                   ByVal usuario As String,
                   Optional ByVal executarAtualItemProcSI As Boolean = True,
                   Optional ByVal calcularCustoFecharMes As Boolean = False,
                   Optional ByVal fechandoMes As Boolean = False) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao
        Dim msg As String
        Dim gerFechamentoMes As New GerFechamentoMes
        Dim paramExclusaoFechamentoMes As New ParamExclusaoFechamentoMes
        Dim gerSiAprov As New GerSiAprov

        Try
            ' Success is set first so the early exits below, for same month or for a process not
            ' booking by payment date, report success without changing anything.
            resultado.Sucesso = True

            ' These are forced on for this instance and stay set for later calls on it.
            AnteciparCusto = True
            VerificarSeEhFatDireto = True       'caso o processo possua fatDireto não permite acertar custo mesmo no mes.

            '* verificar se início do apropmes e da apropdtpgto são diferentes
            If CDate(dtOrigem).ToString("MM/yyyy") = CDate(dtDestino).ToString("MM/yyyy") Then
                'deixar passar
                Return resultado
            End If

            If Not VerificarApropDataPagto(empresa, obra, numProc) Then
                Return resultado
            End If

            ' While a month closing is in progress, the reopen and reclose steps are skipped;
            ' otherwise the origin month's closing is removed first.
            If Not fechandoMes Then

                gerFechamentoMes.usuario = usuario

                'verificar fechamento do mês de origem
                paramExclusaoFechamentoMes = gerFechamentoMes.MontarParamsFechamento(empresa, obra, numProc, _
                                                                     "Apropriação por data de Pgto.", usuario, False, _
                                                                     CDate(CDate(dtOrigem).ToString("MM/yyyy")))
                resultado = gerFechamentoMes.ExcluiFechamentoMes(paramExclusaoFechamentoMes)

                ' A failed reopen keeps the closing messages and adds an explanation of the
                ' permissions needed to reopen the month.
                If Not resultado.Sucesso Then

                    resultado.AddMensagem(" ")
                    resultado.AddMensagem("O custo atual da parcela está apropriado no mês que está fechado." & vbNewLine & _
                            "Para realizar qualquer atualização nesse custo, será necessário obter permissão de reabertura. " & vbNewLine & _
                            "Com permissão em OBVOLTAAUTOMATICO, o mês será reaberto e fechado automaticamente. Já com permissão em OBVOLTA, o mês será apenas reaberto.")

                    Return resultado
                End If

            End If

            ' Instance options are set before validation, which reads them. Both dates are passed
            ' as the first day of their month, and numParcelas must convert to an integer.
            ProcessoVinculado = procVinc
            executarAtualizarItemProcSI = executarAtualItemProcSI
            EliminarItemProcSIZerado = False

            'validar se alteração é válida de acordo com o desconto no mês e com o saldo do planejamento.
            resultado = ValidarAlteracaoAprop(empresa, obra, numProc,
                 "01/" + CDate(dtOrigem).ToString("MM/yyyy"), "01/" + CDate(dtDestino).ToString("MM/yyyy"), valProc, True, CInt(numParcelas), calcularCustoFecharMes)

            ' The change is committed only after validation succeeds, using the same origin month
            ' string.
            If resultado.Sucesso Then
                resultado = EfetivarAlteracao(moeda, usuario, False, calcularCustoFecharMes, "01/" + CDate(dtOrigem).ToString("MM/yyyy"))
            End If

            ' Any failure is rewritten into a single message naming the parcel, process and obra,
            ' followed by the original text.
            If Not resultado.Sucesso Then
                msg = "Data de prorrogação da parcela " & numParcelas & " Do processo " & numProc & ", obra " & obra & " não foi alterada." & resultado.Mensagem
                resultado.LimparMensagem()
                resultado.AddMensagem(msg)
                Return resultado

            End If

            ' Zeroed item-proc-SI rows for the process are removed here because
            ' EliminarItemProcSIZerado was turned off for this run.
            gerSiAprov.EliminarItemProcSIZero(empresa, obra, numProc, 0, False, "")

            If Not fechandoMes Then

                ' Months reopened above are closed again; a failure here returns with the closing
                ' error.
                If gerFechamentoMes.PossuiMesObraFechado Then

                    If gerFechamentoMes.ListSIMesReaberto.Count <> 0 Then

                        resultado = gerFechamentoMes.FecharMesesReabertos()

                        If Not resultado.Sucesso Then

                            msg = "Não foi possível refechar o mês automaticamente. " & vbNewLine & vbNewLine & resultado.Mensagem
                            resultado.LimparMensagem()
                            resultado.Mensagem = msg
                            Return resultado

                        End If

                    End If

                    ' A successful run that touched a closed month is returned as an alert
                    ' carrying the closing's return message.
                    resultado.LimparMensagem()
                    resultado.Tipo = Comp.ResultadoExecucao.TipoMensagemResultadoExecucao.Alerta
                    resultado.Mensagem = paramExclusaoFechamentoMes.MensagemRetorno
                    resultado.Sucesso = True

                End If

            End If

        Catch ex As Exception
            Throw
        End Try

        Return resultado

    End Function

End Class
