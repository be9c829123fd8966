Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members to COM clients, and COM creation relies on the public
''' parameterless constructor below.
''' </summary>
<ComClass()>
Public Class TransferenciaAdiantamento
    Implements IDisposable
    ''' <summary>
    ''' Emptied at the start of each transfer routine. It collects distinct ItemProcSI keys (source
    ''' and destination months) whose SIs must be regenerated once the transfers finish.
    ''' </summary>
    Private _listaVinculosGeracaoSI As List(Of ItemProcSIInfo)
    ''' <summary>
    ''' Filled by TransferirAdiantamentoEntreMedicoes. AtualizarValorVincAdiantMedicao lowers
    ''' ValorSaldoExcedente on its entries, so later entries of the same origin measurement and
    ''' advance see the reduced balance. The local of the same name in
    ''' TransferirCustoAdiantamentoPorNumeroProcesso hides this field inside that method.
    ''' </summary>
    Private vinculosAdiantamentoMedicao As List(Of VinculoAdiantamentoMedicao)
    ''' <summary>
    ''' Source AdContSi row currently being spread. The single-SI transfer puts it into the
    ''' GerSiAprovada payload and uses its insumo, contract and advance number to look up an
    ''' existing AdContSi. AtualizarListaItensContSI compares destination rows against it.
    ''' </summary>
    Private Property _adContSI As AdContSiInfo
    ''' <summary>
    ''' Source AdContSi rows of the between-measurements and between-items paths. Their Preco_AdSi
    ''' is decremented or set to zero in memory as value is placed. The single-SI transfer checks it
    ''' for Nothing before use.
    ''' </summary>
    Private listAdContSIorigem As List(Of AdContSiInfo)
    ''' <summary>
    ''' One instance serves the whole object. Its transfAdMed payload is replaced before every
    ''' TransferirSiAprovada call on it.
    ''' </summary>
    Private gerSIAprovada As New GerSiAprovada

    ''' <summary>
    ''' Written by each path just before its inner transfers, since the single-SI transfer copies it
    ''' into the payload's TipoTransferencia.
    ''' </summary>
    Private _tipoTransferencia As tipoTransf

    ''' <summary>
    ''' Recomputed for each source AdContSi from its process. When True, pending SIs of a different
    ''' month are anticipated into the source month, and an unplaced remainder produces a message.
    ''' </summary>
    Private _apropDataPgto As Boolean

    ''' <summary>
    ''' Not read by any code here. The transfers use the security-context user instead.
    ''' </summary>
    Private _usuario As String
    ''' <summary>
    ''' Passed as the currency to ProjecaoSI.GerarSI when SIs are regenerated.
    ''' </summary>
    Private _moedaAtiva As String

    ''' <summary>
    ''' Target measurement put into the transfer payload. Only the between-measurements and
    ''' between-items paths assign it.
    ''' </summary>
    Private _MedicaoDestino As Integer
    ''' <summary>
    ''' Advance number put into the transfer payload. It is assigned per link in the
    ''' between-measurements path and from the first source row in the between-items path.
    ''' </summary>
    Private _NumeroAdiantamento As Integer

    ''' <summary>
    ''' Leaves user, currency and transfer type at their defaults. PrepararAmbiente or the
    ''' write-only properties fill the first two before SIs are generated.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(usuario As String, moedaAtiva As String, tipoTransferencia As tipoTransf)
        _usuario = usuario
        _moedaAtiva = moedaAtiva
        _tipoTransferencia = tipoTransferencia
    End Sub

    ''' <summary>
    ''' Has the same effect as setting Usuario and MoedaAtiva. The Catch rethrows the exception
    ''' unchanged.
    ''' </summary>
    Public Sub PrepararAmbiente(usuario As String, moedaAtiva As String)
        Try
            _usuario = usuario
            _moedaAtiva = moedaAtiva
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exposes the flag computed for the most recent source AdContSi. Any transfer call overwrites
    ''' a value set from outside.
    ''' </summary>
    Public Property ApropDataPgto As Boolean
        Get
            Return _apropDataPgto
        End Get
        Set(value As Boolean)
            _apropDataPgto = value
        End Set
    End Property

    Public WriteOnly Property Usuario As String
        Set(value As String)
            _usuario = value
        End Set
    End Property

    Public WriteOnly Property MoedaAtiva As String
        Set(value As String)
            _moedaAtiva = value
        End Set
    End Property

    ''' <summary>
    ''' Internal copy of the target measurement, read when the transfer payload is built.
    ''' </summary>
    Private Property MedicaoDestino As Integer
        Get
            Return _MedicaoDestino
        End Get
        Set(value As Integer)
            _MedicaoDestino = value
        End Set
    End Property
    ''' <summary>
    ''' Internal copy of the advance number, read when the transfer payload is built.
    ''' </summary>
    Private Property NumeroAdiantamento As Integer
        Get
            Return _NumeroAdiantamento
        End Get
        Set(value As Integer)
            _NumeroAdiantamento = value
        End Set
    End Property

    ''' <summary>
    ''' Transfere custo do adiantamento linkado para itens do cronograma físico-financeiro.
    ''' </summary>
    ''' <param name="codigoEmpresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processo"></param>
    ''' <returns></returns>
    Public Function TransferirCustoAdiantamentoPorNumeroProcesso(codigoEmpresa As Integer, obra As String, processo As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim query As String = String.Empty
        ' Local VincAdiantMedicao used only to load the query below. It hides the field of the
        ' same name.
        Dim vinculosAdiantamentoMedicao As New VincAdiantMedicao

        Try
            ' Starting as successful makes the early return for a disabled flag mean "nothing to
            ' do" rather than failure.
            resultado.Sucesso = True
            'Verifica bloqueio do parâmetro
            Using gerConfiguracoesUAU As New GerConfiguracoesUAU
                ' Reads the general configuration key that allows excess per measurement item. The
                ' Using block disposes the manager even on the early return.
                Dim wPermitirExcedentePorItemMedicao As ConfigGerais = gerConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WPermitirExcedentePorItemMedicao")

                ' With no configuration row, or a value of "Nao", the method returns success
                ' without touching any data.
                If wPermitirExcedentePorItemMedicao.RowCount = 0 OrElse wPermitirExcedentePorItemMedicao.Valor_cfg = "Nao" Then Return resultado
            End Using

            ' Selects the links of this company, site and process whose CodMedOrigem_AdMed is
            ' filled, meaning they were generated from another measurement's excess. The inner
            ' join to Medicoes keeps only links whose measurement exists. The site is
            ' quote-escaped and the numbers are formatted directly.
            query = String.Format("SELECT vam.* 
                    FROM AdiantamentoContrato AS ac
                    INNER JOIN VincAdiantMedicao AS vam 
                    ON vam.Contrato_AdMed = ac.Contrato_AdCont 
                    AND vam.Empresa_AdMed = ac.Empresa_AdCont 
                    AND vam.NumAdiant_AdMed = ac.Num_AdCont
                    INNER JOIN Medicoes AS m 
                    ON m.Cod_med = vam.CodMed_AdMed 
                    AND m.Contrato_med = vam.Contrato_AdMed 
                    AND m.Empresa_med = vam.Empresa_AdMed
                    WHERE ac.Empresa_AdCont = {0}
                    AND ac.Obra_AdCont = '{1}'
                    AND ac.NumProc_AdCont = {2}
                    AND vam.CodMedOrigem_AdMed IS NOT NULL", codigoEmpresa, TratarAspasSql(obra), processo)

            'Busca as medições com vínculo de adiantamento em medição, e com item de contrato que excedeu o saldo de medição em medições anteriores ao vinculado.
            vinculosAdiantamentoMedicao.loadDefaultView(query)

            ' With no matching links, the initial successful result falls through to the final
            ' return.
            If vinculosAdiantamentoMedicao.RowCount > 0 Then
                ' Grouping by company, contract and measurement reruns each measurement once even
                ' when several advances point to it. Sorting by contract and then measurement
                ' reprocesses earlier measurements first, so later ones consume up-to-date excess.
                ' For example, rows (C10,M3,A1), (C10,M3,A2) and (C10,M2,A1) run M2 and then M3
                ' once.
                For Each medicao As VincAdiantMedicaoInfo In vinculosAdiantamentoMedicao.GetToList(Of VincAdiantMedicaoInfo) _
                                                                .GroupBy(Function(x) (x.Empresa_AdMed, x.Contrato_AdMed, x.CodMed_AdMed)) _
                                                                .Select(Function(y) y.First) _
                                                                .OrderBy(Function(z) z.Contrato_AdMed).ThenBy(Function(z) z.CodMed_AdMed).ToList
                    'Transfere custo de adiantamento para itens do cronograma físico-financeiro da Medicao
                    resultado = TransferirCustoAdiantamentoVinculado(medicao.Empresa_AdMed,
                                                                     medicao.Contrato_AdMed,
                                                                     medicao.CodMed_AdMed)

                    ' The first failing measurement ends the loop, and later measurements are not
                    ' processed.
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                Next

                ' Returns the result of the last measurement processed.
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Full recalculation for one measurement. The order is required: links generated by a previous
    ''' run are deleted first so they are not counted again, then excess inside the measurement is
    ''' placed, then excess left from earlier measurements is brought in, and finally the site's
    ''' planning limit is checked.
    ''' </summary>
    Public Function TransferirCustoAdiantamentoVinculado(codigoEmpresa As Integer, numeroContrato As Integer, codigoMedicao As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerContratos As New GerContratos
        Dim gerPlanejamento As New GerPlanejamento

        Try
            resultado.Sucesso = True
            Dim obra As String
            'Verifica bloqueio do parâmetro
            Using gerConfiguracoesUAU As New GerConfiguracoesUAU
                Dim wPermitirExcedentePorItemMedicao As ConfigGerais = gerConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WPermitirExcedentePorItemMedicao")

                If wPermitirExcedentePorItemMedicao.RowCount = 0 OrElse wPermitirExcedentePorItemMedicao.Valor_cfg = "Nao" Then Return resultado
            End Using

            ' Deletes this measurement's AdContSiMed and VincAdiantMedicao rows that came from
            ' another measurement's excess, so the steps below rebuild them instead of adding
            ' duplicates.
            EliminaAdiantamentoOriginadoExcedente(codigoEmpresa, numeroContrato, codigoMedicao)

            ' Set before the call because the single-SI transfer copies this field into the
            ' payload.
            _tipoTransferencia = tipoTransf.EntreItensDaMedicao

            'Busca as medições com vínculo de adiantamento em medição, e com item de contrato que excedeu o saldo de medição em medições anteriores ao vinculado.
            resultado = TransferirCustoAdiantamentoVinculadoAMedicao(codigoEmpresa, numeroContrato, codigoMedicao)

            ' A failure in the within-measurement step skips the between-measurements step and the
            ' limit check.
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' Switches the type for the between-measurements step before it builds any payload.
            _tipoTransferencia = tipoTransf.EntreMedicoes

            'Transferência linkada entre Medições
            resultado = TransferirAdiantamentoEntreMedicoes(codigoEmpresa, numeroContrato, codigoMedicao)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' The contract's site is needed because the planning limit is validated per site.
            obra = gerContratos.ConsultarContratoPorChave(codigoEmpresa, numeroContrato).Obra_cont

            'Valida valor limite do módulo de planejamento futuro.
            If Not gerPlanejamento.ValidarValorLimiteObra(codigoEmpresa, obra, 0, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, True, resultado.Mensagem, True, True) _
                AndAlso resultado.Mensagem.Trim() <> "" Then
                ' Failure is reported only when the validator returns False and
                ' resultado.Mensagem, passed to it, holds non-blank text. A False result with a
                ' blank message still returns success.
                resultado.Sucesso = False
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Transfere custo de adiantamento para itens do cronograma físico-financeiro da Medicao
    ''' </summary>
    ''' <param name="codigoEmpresa"></param>
    ''' <param name="numeroContrato"></param>
    ''' <param name="codigoMedicao"></param>
    ''' <returns></returns>
    Private Function TransferirCustoAdiantamentoVinculadoAMedicao(codigoEmpresa As Integer,
                                                                numeroContrato As Integer,
                                                                codigoMedicao As Integer) As ResultadoExecucao
        ' Handles each item of the measurement that has an excess value. It consumes the item's
        ' measured total across its advance links in order; any part of a link beyond the
        ' remaining total is excess. That excess is spread over other contract items' pending SIs,
        ' and whatever cannot be placed is totalled per item and insumo and returned as a warning
        ' text.
        Dim resultado As New ResultadoExecucao
        Dim gerMedicao As New GerMedicao

        Try
            resultado.Sucesso = True

            ' Items returned here are walked as a recordset through DefaultView, EOF and MoveNext.
            Dim itensMedicao As ItensMedicao = gerMedicao.ConsultarItensMedicaoComValorExcedente(codigoEmpresa, numeroContrato, codigoMedicao, False)

            ' No item with excess means nothing to move, so cleanup and SI regeneration are
            ' skipped as well.
            If itensMedicao.RowCount = 0 Then Return resultado

            Dim gerContratos As New GerContratos
            Dim gerItemProcSI As New GerItemProcSI

            Dim apropriacaoDataPagamento As New ApropriacaoDataPagamento

            Dim saldoExcedente As Double = 0
            Dim saldoAdiantamento As Double = 0
            Dim valorParaTransferenciaPorItemDestino As Double = 0

            Dim listaMsgErros As New Text.StringBuilder

            Dim listaItensExcedente As New List(Of ItemExcedente)

            ' Starts a fresh key list for the SIs touched in this measurement.
            _listaVinculosGeracaoSI = New List(Of ItemProcSIInfo)

            While Not itensMedicao.DefaultView.EOF
                saldoExcedente = 0
                valorParaTransferenciaPorItemDestino = 0

                ' The item's measured total is the budget that its advance links consume one after
                ' another.
                saldoAdiantamento = itensMedicao.Total_Item

                Dim linksAdiantamentosMedicoes As List(Of AdContSiMedInfo) = gerMedicao.ConsultarSiAdiantamentoMedicaoPorItemMedicao(codigoEmpresa, numeroContrato, codigoMedicao, itensMedicao.Ins_Item, itensMedicao.ItensCont_Item).GetToList(Of AdContSiMedInfo)()

                ' Example: a measured total of 1000 with links of 600 and 700. The first link
                ' leaves 400 and has no excess; the second exceeds 400, giving an excess of 300
                ' and a budget of 0. The excess is rounded to two decimals, with midpoints away
                ' from zero.
                For Each linkApropriacaoMedicao As AdContSiMedInfo In linksAdiantamentosMedicoes
                    If linkApropriacaoMedicao.Valor_AdSiMed > saldoAdiantamento Then
                        saldoExcedente = MetodosGerais.Round(CDec(linkApropriacaoMedicao.Valor_AdSiMed - saldoAdiantamento), 2, MidpointRounding.AwayFromZero)
                        saldoAdiantamento = 0
                    Else
                        saldoExcedente = 0
                        saldoAdiantamento -= linkApropriacaoMedicao.Valor_AdSiMed
                    End If

                    ' Only a link with positive excess starts a transfer. Its AdContSi becomes the
                    ' shared source for the inner calls.
                    If CDec(saldoExcedente) > 0 Then
                        _adContSI = gerContratos.ConsultarAdContSiPorChave(linkApropriacaoMedicao.NumAdContSi_AdSiMed).GetInfoData()

                        ' The appropriation mode comes from the source process. It decides below
                        ' whether pending SIs are anticipated and whether an unplaced remainder is
                        ' reported.
                        _apropDataPgto = apropriacaoDataPagamento.ApropriacaoPorDtPagamento(_adContSI.Empresa_AdSi, _adContSI.Obra_AdSi, _adContSI.NumProc_AdSi, True)

                        ' The source SI line supplies the month into which destination SIs may be
                        ' anticipated, and its key is recorded for regeneration.
                        Dim itemProcSI As ItemProcSIInfo = gerItemProcSI.ConsultaItemProcSIPorChave(_adContSI.Comp_AdSi, _adContSI.Contrato_AdSi, _adContSI.Empresa_AdSi, _adContSI.InsumoPL_AdSi, _adContSI.InsumoProc_AdSi, _adContSI.Item_AdSi, _adContSI.NumProc_AdSi, _adContSI.Obra_AdSi, _adContSI.PLMes_AdSi, _adContSI.Prod_AdSi).GetInfoData

                        ' Candidate destination rows for this measurement, taken from the
                        ' contract's items with the between-items filter and the source's contract
                        ' item.
                        Dim itensContSI As List(Of SIsItensContrato) = gerContratos.ConsultarVinculoItemContrato(_adContSI.Empresa_AdSi,
                                                                                        _adContSI.NumContrato_AdSi,
                                                                                        codigoMedicao,
                                                                                        _adContSI.ItemCont_AdSi,
                                                                                        _adContSI.NumProc_AdSi,
                                                                                        GerContratos.TipoWhereItemContrato.EntreItensContrato).GetToList(Of SIsItensContrato)

                        For Each siItemContrato In itensContSI
                            ' Stops walking destinations once the whole excess is placed.
                            If CDec(saldoExcedente) = 0 Then Exit For

                            ' Rows whose item has no measured room left are skipped.
                            If CDec(siItemContrato.TotalItemMedicao) > 0 Then
                                'Descontando o valor que foi vinculado do saldo apropriável.
                                Dim saldoPraUsoExcedente As Double = siItemContrato.Total_ItSi - (siItemContrato.ValorVinculado - siItemContrato.SaldoAdiantamento)

                                ' The room is the SI total minus the linked value net of the
                                ' advance balance, capped by what is still measured on the item.
                                ' Example: Total_ItSi 500, ValorVinculado 200 and
                                ' SaldoAdiantamento 50 give 500 - (200 - 50) = 350; with
                                ' TotalItemMedicao 300 the room is 300.
                                If siItemContrato.TotalItemMedicao < saldoPraUsoExcedente Then
                                    saldoPraUsoExcedente = siItemContrato.TotalItemMedicao
                                End If

                                ' Example: with a room of 300, an excess of 120 moves 120 and
                                ' leaves 0. An excess of 400 moves 300, and the remaining 100 goes
                                ' on to the next destination row.
                                If CDec(saldoPraUsoExcedente) >= CDec(saldoExcedente) Then
                                    '	Se o item do contrato tem um volume de SIs necessárias no planejamento, igual ou maior que o Valor do Excedente, 
                                    '   transfere somente o valor do excedente e fica sem saldo para o resto do planejamento.
                                    valorParaTransferenciaPorItemDestino = saldoExcedente
                                    saldoExcedente = 0
                                Else
                                    '   Caso contrário, se o volume de SIs necessárias no planejamento, é menor que o Valor do Excedente
                                    '   do adiantamento, ele, no mínimo, zera as ocorrências de SIs necessárias no planejamento e insere o valor do adiantamento 
                                    '   que sobrecede o valor de excedente até que zere o Adiantamento ou esgota o restante do planejamento.
                                    valorParaTransferenciaPorItemDestino = saldoPraUsoExcedente
                                    saldoExcedente -= CDec(valorParaTransferenciaPorItemDestino)
                                End If

                                ' Pending SIs of the destination's planning key, across all
                                ' months. The list overload picks among them.
                                Dim listaSIPend As List(Of SiPendInfo) = gerContratos.ConsultarSiPendPorSI(siItemContrato.Empresa_ItSi,
                                                                                                        siItemContrato.Obra_ItSi,
                                                                                                        siItemContrato.ContratoPl_ItSi,
                                                                                                        siItemContrato.Produto_ItSi,
                                                                                                        siItemContrato.ItemPl_ItSi,
                                                                                                        siItemContrato.Serv_ItSi,
                                                                                                        siItemContrato.Ins_ItSi).GetToList(Of SiPendInfo)

                                ' The amount is passed by value here, so the remainder the list
                                ' overload could not place does not reduce the local excess.
                                resultado = TransferirCustoAdiantamentoVinculadoAMedicao(itemProcSI, listaSIPend, valorParaTransferenciaPorItemDestino, siItemContrato.Item_ItSi)
                                If Not resultado.Sucesso Then
                                    Return resultado
                                End If

                                ' Every row of the same contract item loses the assigned amount,
                                ' so later rows of that item see the reduced measured room.
                                itensContSI.FindAll(Function(x) x.Item_ItSi = siItemContrato.Item_ItSi).ForEach(Sub(x) x.TotalItemMedicao -= valorParaTransferenciaPorItemDestino)
                            End If
                        Next

                        If CDec(saldoExcedente) > 0 Then
                            ' Unplaced excess is kept per contract item and insumo. A second link
                            ' on the same item adds to the existing entry; for example, 30 and
                            ' then 20 give one entry of 50.
                            Dim indexItemExcedente As Integer = listaItensExcedente.FindIndex(Function(x) x.Item = itensMedicao.ItensCont_Item AndAlso x.Insumo = itensMedicao.Ins_Item)

                            If indexItemExcedente = -1 Then
                                listaItensExcedente.Add(New ItemExcedente With {.Item = itensMedicao.ItensCont_Item, .Insumo = itensMedicao.Ins_Item, .Valor = saldoExcedente})
                            Else
                                listaItensExcedente(indexItemExcedente).Valor += saldoExcedente
                            End If
                        End If
                    End If
                Next

                ' Advances to the next item with excess after all of its links are handled.
                itensMedicao.MoveNext()
            End While

            ' Deletes this measurement's links that ended with no AdContSiMed value, then
            ' refreshes Valor_AdMed on the remaining links.
            AtualizarVincAdiantMedicaoSemSIsAdiant(codigoEmpresa, numeroContrato, codigoMedicao)

            ' Regenerates the recorded SIs and validates each affected process before the warnings
            ' are built.
            resultado = AtualizarEValidarVinculos()

            If Not resultado.Sucesso Then Return resultado

            ' Clears any text left by validation so that only the leftover warnings are returned,
            ' still marked as successful.
            resultado.LimparMensagem()


            ' Each unplaced item adds three lines and a blank line, with the value formatted to
            ' two decimals.
            For Each itemExcedente As ItemExcedente In listaItensExcedente
                listaMsgErros.AppendLine(String.Format("Não foi possível realizar a transferência de custo do total de adiantamento que excedeu o valor vinculado para o item {0} - {1}.", itemExcedente.Item, itemExcedente.Insumo))
                listaMsgErros.AppendLine(String.Format("Esse valor não transferido será gerado como excedente para este item na medição {0}, que poderá ser utilizado nas medições posteriores.", codigoMedicao))
                listaMsgErros.AppendLine(String.Format("Valor não transferido: {0}", itemExcedente.Valor.ToString("N2")))
                listaMsgErros.AppendLine("")
            Next

            resultado.Mensagem = listaMsgErros.ToString

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs after a set of transfers. It regenerates SIs for every recorded key, then checks each
    ''' distinct process in turn: it refreshes item percentages, validates cost by payment date, and
    ''' runs two SQL checks. The first failure stops the work and is returned.
    ''' </summary>
    Private Function AtualizarEValidarVinculos() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim processos As List(Of Processo)
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim gerSiAprov As New GerSiAprov

        Dim sqlClientEntity As New SqlClientEntity
        Dim recordset As New UAUADODB.Recordset

        Try
            ' A generation failure stops the run before any process is checked.
            resultado = GerarSIPorListaDeVinculos(_listaVinculosGeracaoSI)

            If Not resultado.Sucesso Then Return resultado

            ' Keys are reduced to distinct company, site and process triples. For example, five
            ' keys of one process produce one Processo.
            processos = _listaVinculosGeracaoSI.GroupBy(Function(x) (x.Empresa_itsi, x.Obra_itsi, x.NumProc_itsi)) _
                                               .Select(Function(y) New Processo With {.Empresa = y.First.Empresa_itsi,
                                                                                      .Obra = y.First.Obra_itsi,
                                                                                      .NumProcesso = y.First.NumProc_itsi}).ToList

            For Each infoProcesso As Processo In processos
                resultado = gerSiAprov.AtualizaPorcentItemProcSiPorProcesso(infoProcesso.Empresa, infoProcesso.Obra, infoProcesso.NumProcesso)

                If Not resultado.Sucesso Then Return resultado

                resultado = gerProcessoPagamento.ValidarCustoDesembolsoDataPgtoProcesso(infoProcesso.Empresa, infoProcesso.Obra, infoProcesso.NumProcesso, False)

                If Not resultado.Sucesso Then Return resultado

                'Bloqueio para não permitir que o item de processo de SI tenha o valor de vínculo superior ao valor da SI.
                recordset = sqlClientEntity.LoadSqlRecordset(MontarConsultaValidacaoItemProcSIXAdContSI(infoProcesso.Empresa, infoProcesso.Obra, infoProcesso.NumProcesso), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                ' Any row means some SI line of the process has more linked AdContSi value than
                ' its approved price. Only the first such row is described.
                If Not recordset.EOF Then
                    resultado.Sucesso = False

                    ' Builds one line of key fields separated by " | ". The month is shown as
                    ' MM/yyyy and the two amounts use pt-BR two-decimal format.
                    Dim msgErro As String = String.Join(" | ",
                                                       {String.Format("Empresa={0}", recordset.Fields("Empresa_itsi").Value),
                                                        String.Format("Obra={0}", recordset.Fields("Obra_itsi").Value),
                                                        String.Format("Contrato={0}", recordset.Fields("NumContrato_Adsi").Value),
                                                        String.Format("Contrato PL={0}", recordset.Fields("Contrato_itsi").Value),
                                                        String.Format("Produto PL={0}", recordset.Fields("Prod_itsi").Value),
                                                        String.Format("PL_Mês={0}", CDate(recordset.Fields("PLMes_itsi").Value).ToString("MM/yyyy")),
                                                        String.Format("Item={0}", recordset.Fields("Item_itsi").Value),
                                                        String.Format("Serviço={0}", recordset.Fields("Comp_itsi").Value),
                                                        String.Format("InsumoProc={0}", recordset.Fields("InsumoProc_itsi").Value),
                                                        String.Format("InsumoPL={0}", recordset.Fields("InsumoPL_itsi").Value),
                                                        String.Format("Processo={0}", recordset.Fields("NumProc_itsi").Value),
                                                        String.Format("SI_Aprovada(Preco_itsi)={0}", CDbl(recordset.Fields("Preco_itsi").Value).ToString("N2", System.Globalization.CultureInfo.GetCultureInfo("pt-BR"))),
                                                        String.Format("Total_SI_FatDireto(acs.Preco_AdSi)={0}", CDbl(recordset.Fields("Preco_AdSi").Value).ToString("N2", System.Globalization.CultureInfo.GetCultureInfo("pt-BR")))
                                                        })

                    resultado.Mensagem = "Bloqueio de atualização de valores adiantados: o total de SI vinculada ao contrato como faturamento direto excede a SI aprovada do processo." _
                                         & Environment.NewLine _
                                         & msgErro

                    Return resultado

                End If

                'Bloqueio não foi possível gerar uma quantidade de SI de adiantamento que venha a cobrir um vinculo feito com MaxExcedente.
                recordset = sqlClientEntity.LoadSqlRecordset(MontarConsultaValidacaoAdContSIXAdContSIMed(infoProcesso.Empresa, infoProcesso.Obra, infoProcesso.NumProcesso), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                ' Any row means some AdContSi of the process has a price below its net value
                ' already linked to measurements.
                If Not recordset.EOF Then
                    resultado.Sucesso = False

                    resultado.Mensagem = "A atualização dos valores adiantados não poderá ser feita, pois foi gerado valor de SI de adiantamento do contrato menor que o valor já vinculado em medição."

                    Return resultado

                End If
            Next

            ' When every process passes, the result of the last payment-date validation is
            ' returned. With no processes, the generation result is returned.
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal, and turns Nothing
    ''' into an empty string; for example, a'b becomes a''b.
    ''' </summary>
    Private Function TratarAspasSql(valor As String) As String
        Return If(valor, String.Empty).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Process-level check. OUTER APPLY sums the AdContSi prices on each SI line's full key, ISNULL
    ''' counts missing sums as 0, and the 0.01 margin ignores rounding differences.
    ''' </summary>
    Private Function MontarConsultaValidacaoItemProcSIXAdContSI(empresa As Short, obra As String, numProcesso As Integer) As String
        Try
            Return String.Format("SELECT acs.Preco_AdSi, acs.NumContrato_Adsi, ips.*
                    FROM ItemProcSI AS ips
                    OUTER APPLY (SELECT SUM(acs.Preco_AdSi) Preco_AdSi, MAX(NumContrato_Adsi) NumContrato_Adsi
                                 FROM AdContSi AS acs
                                 WHERE acs.PLMes_AdSi = ips.PLMes_itsi 
			                     AND acs.Empresa_AdSi = ips.Empresa_itsi 
			                     AND acs.Obra_AdSi = ips.Obra_itsi 
			                     AND acs.NumProc_AdSi = ips.NumProc_itsi 
			                     AND acs.InsumoProc_AdSi = ips.InsumoProc_itsi 
			                     AND acs.Item_AdSi = ips.Item_itsi 
			                     AND acs.Prod_AdSi = ips.Prod_itsi 
			                     AND acs.Contrato_AdSi = ips.Contrato_itsi 
			                     AND acs.Comp_AdSi = ips.Comp_itsi 
			                     AND acs.InsumoPL_AdSi = ips.InsumoPL_itsi
                    ) acs
                    WHERE ips.Empresa_itsi = {0} 
                    AND ips.Obra_itsi = '{1}' 
                    AND ips.NumProc_itsi = {2}
                    AND (ISNULL(acs.Preco_AdSi, 0) - ips.Preco_itsi) > 0.01",
                                 empresa,
                                 TratarAspasSql(obra),
                                 numProcesso)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Overload keyed on one full SI line. It returns SaldoSI, the approved price minus the
    ''' AdContSi prices already summed on that line. The month is written with the MM/dd/yyyy
    ''' format, and text fields are quote-escaped.
    ''' </summary>
    Private Function MontarConsultaValidacaoItemProcSIXAdContSI(Empresa_itsi As Short,
                                                            Obra_itsi As String,
                                                            NumProc_itsi As Integer,
                                                            InsumoProc_itsi As String,
                                                            Contrato_itsi As Integer,
                                                            Prod_itsi As Integer,
                                                            Item_itsi As String,
                                                            PlMes_itsi As Date,
                                                            Comp_itsi As String,
                                                            InsumoPL_itsi As String) As String
        Dim sqlSaldoSI As String

        Try
            sqlSaldoSI = String.Format("SELECT ips.Preco_itsi - ISNULL(acs.Preco_AdSi, 0) SaldoSI
                    FROM ItemProcSI AS ips
                    OUTER APPLY (SELECT SUM(acs.Preco_AdSi) Preco_AdSi
                                 FROM AdContSi AS acs
                                 WHERE acs.PLMes_AdSi = ips.PLMes_itsi 
			                     AND acs.Empresa_AdSi = ips.Empresa_itsi 
			                     AND acs.Obra_AdSi = ips.Obra_itsi 
			                     AND acs.NumProc_AdSi = ips.NumProc_itsi 
			                     AND acs.InsumoProc_AdSi = ips.InsumoProc_itsi 
			                     AND acs.Item_AdSi = ips.Item_itsi 
			                     AND acs.Prod_AdSi = ips.Prod_itsi 
			                     AND acs.Contrato_AdSi = ips.Contrato_itsi 
			                     AND acs.Comp_AdSi = ips.Comp_itsi 
			                     AND acs.InsumoPL_AdSi = ips.InsumoPL_itsi
                    ) acs
                    WHERE ips.Empresa_itsi = {0}
			        AND ips.Obra_itsi = '{1}'
			        AND ips.Prod_itsi = {2}
			        AND ips.Contrato_itsi = {3}
			        AND ips.Item_itsi = '{4}'
			        AND ips.Comp_itsi = '{5}'
			        AND ips.InsumoPL_itsi = '{6}'
					AND ips.PLMes_itsi = '{7}'
			        AND ips.NumProc_itsi = {8}
			        AND ips.InsumoProc_itsi = '{9}'",
                                 Empresa_itsi,
                                 TratarAspasSql(Obra_itsi),
                                 Prod_itsi,
                                 Contrato_itsi,
                                 TratarAspasSql(Item_itsi),
                                 TratarAspasSql(Comp_itsi),
                                 TratarAspasSql(InsumoPL_itsi),
                                 PlMes_itsi.ToString("MM/dd/yyyy"),
                                 NumProc_itsi,
                                 TratarAspasSql(InsumoProc_itsi))

            Return sqlSaldoSI
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds AdContSi rows of the process whose price is below the sum of their measurement links
    ''' minus the excess part. With no links the sum is NULL, the comparison is not true, and the
    ''' row is not reported. The tables are read WITH(NOLOCK).
    ''' </summary>
    Private Function MontarConsultaValidacaoAdContSIXAdContSIMed(empresa As Short, obra As String, numProcesso As Integer) As String
        Try
            Return String.Format("SELECT acs.Preco_AdSi, acsm.Valor_AdSiMed
                    FROM AdContSi AS acs WITH(NOLOCK)
                    OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed) - SUM(ISNULL(acsm.ValorExcedente_AdSiMed, 0)) Valor_AdSiMed
                                    FROM AdContSiMed AS acsm WITH(NOLOCK) 
                                    WHERE acsm.NumAdContSi_AdSiMed = acs.Num_AdSi) acsm 
                    WHERE acs.Empresa_AdSi = {0} AND acs.Obra_AdSi = '{1}' AND acs.NumProc_AdSi = {2}
                    AND acs.Preco_AdSi < acsm.Valor_AdSiMed",
                                empresa,
                                TratarAspasSql(obra),
                                numProcesso)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Places a value over a list of pending SIs. It first uses the SI of the source month, which
    ''' needs no anticipation, then the others from the smallest value (quantity times price)
    ''' upward. Each single-SI call lowers the remainder by reference until it reaches zero.
    ''' </summary>
    Private Function TransferirCustoAdiantamentoVinculadoAMedicao(infoItemProcSI As ItemProcSIInfo,
                                                                listaSIPend As List(Of SiPendInfo),
                                                                valorParaTransferenciaPorItemDestino As Double,
                                                                itemContrato As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim indexSI As Integer

        Try
            'Tentativa de transferencia simplificada.
            'Verificar a existencia de SI Pendente que tenha a mesma data de mês da SI de adiantamento, transferindo o valor de forma direta para esse item do contrato.
            indexSI = listaSIPend.FindIndex(Function(x) x.PlMes_si = infoItemProcSI.PLMes_itsi)

            If indexSI <> -1 Then
                resultado = TransferirCustoAdiantamentoVinculadoAMedicao(infoItemProcSI,
                                                                        listaSIPend(indexSI),
                                                                        valorParaTransferenciaPorItemDestino,
                                                                        itemContrato)

                If Not resultado.Sucesso Then Return resultado

                ' The same-month SI absorbed the whole amount, so no other SI is touched.
                If CDec(valorParaTransferenciaPorItemDestino) = 0 Then
                    'A transferência foi feita inteiramente com SI do mesmo mês, não sendo necessário trabalhar com mais SIs.
                    resultado.Sucesso = True
                    Return resultado
                End If

                ' Removes the used SI so the loop below does not place value on it twice.
                listaSIPend.RemoveAt(indexSI)
            End If

            ' Smallest first; for example, SIs worth 50, 200 and 80 are used in the order 50, 80,
            ' 200.
            For Each Si As SiPendInfo In listaSIPend.OrderBy(Function(x) (x.Qdade_si * x.Preco_si)).ToList

                If CDec(valorParaTransferenciaPorItemDestino) <= 0 Then Exit For
                resultado = TransferirCustoAdiantamentoVinculadoAMedicao(infoItemProcSI, Si, valorParaTransferenciaPorItemDestino, itemContrato)
                If Not resultado.Sucesso Then Return resultado
            Next
            ' A remainder is only reported under payment-date appropriation, and the method still
            ' returns success.
            If CDec(valorParaTransferenciaPorItemDestino) > 0 AndAlso _apropDataPgto Then
                resultado.Mensagem = String.Format("O valor execedente que foi originado do adiantamento vinculado, não pôde ser transferido para os outros itens do contrato por falta de planejamento a partir do mês {0}, verifique.", infoItemProcSI.PLMes_itsi.ToString("MM/yyyy"))
                resultado.Mensagem = String.Format("Empresa: {0}", listaSIPend.FirstOrDefault()?.Empresa_si)
                resultado.Mensagem = String.Format("Obra: {0}", listaSIPend.FirstOrDefault()?.Obra_si)
                resultado.Mensagem = String.Format("Produto: {0}", listaSIPend.FirstOrDefault()?.Prod_si)
                resultado.Mensagem = String.Format("Item: {0}", listaSIPend.FirstOrDefault()?.Item_si)
                resultado.Mensagem = String.Format("Serviço: {0}", listaSIPend.FirstOrDefault()?.Comp_si)
                resultado.Mensagem = String.Format("Insumo: {0}", listaSIPend.FirstOrDefault()?.Ins_si)
                resultado.Mensagem = String.Format("Valor gerado para transferência de custo: {0}", valorParaTransferenciaPorItemDestino.ToString("N2"))
                resultado.Mensagem = ""
                resultado.Mensagem = "Observação: Processo de adiantamento de contrato configurado para apropriação de custo por data de pagamento."
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Places as much of the remaining value as one pending SI can take, records it through
    ''' GerSiAprovada, and lowers the caller's remainder by reference.
    ''' </summary>
    Private Function TransferirCustoAdiantamentoVinculadoAMedicao(infoItemProcSI As ItemProcSIInfo,
                                                                SI As SiPendInfo,
                                                                ByRef valorParaTransferenciaPorItemDestino As Double,
                                                                itemContrato As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Dim msgErrorTransferirAdiantamentoEntreContrato As String = String.Empty

        Dim valorParaTransferirAdContSIMedExcedente As Double = 0

        Dim valorAposAjusteAdiantamento As Double = 0

        Dim adContSI As New AdContSi

        Dim gerSaida As New GerSaida

        Try
            msgErrorTransferirAdiantamentoEntreContrato = String.Empty

            ' Example: an SI of 10 × 15 = 150 with 200 remaining takes 150 and leaves 50. With 100
            ' remaining, it takes 100 and leaves 0.
            If SI.Qdade_si * SI.Preco_si > valorParaTransferenciaPorItemDestino Then
                valorParaTransferirAdContSIMedExcedente = valorParaTransferenciaPorItemDestino
                valorParaTransferenciaPorItemDestino = 0
            Else
                valorParaTransferirAdContSIMedExcedente = SI.Qdade_si * SI.Preco_si
                valorParaTransferenciaPorItemDestino = valorParaTransferenciaPorItemDestino - CDec(valorParaTransferirAdContSIMedExcedente)
            End If

            ' The amount is rounded to two decimals before it goes into the payload and the SI
            ' price.
            valorParaTransferirAdContSIMedExcedente = Comp.MetodosGerais.ArredN(valorParaTransferirAdContSIMedExcedente, 2)

            valorAposAjusteAdiantamento = valorParaTransferirAdContSIMedExcedente

            ' The payload is set on the shared GerSiAprovada before TransferirSiAprovada is called
            ' on the same object. It carries the source AdContSi, the destination item and
            ' measurement, the advance number and the transfer type.
            gerSIAprovada.transfAdMed = New GerSiAprovada.TransfAdiantMedicao With {
                .AdContSIOrigem = _adContSI,
                .ItemContratoDestino = itemContrato,
                .MedicaoDestino = MedicaoDestino,
                .NumeroAdiantamento = NumeroAdiantamento,
                .TipoTransferencia = _tipoTransferencia,
                .ValorTransferenciaAdcontSIMedExced = valorParaTransferirAdContSIMedExcedente
            }


            ' Checks for a stock application of the source insumo in the source month on the
            ' source process.
            Dim VerificaExisteAplicacaoEstoqueNoMes As Boolean = gerSaida.VerificaExisteAplicacaoEstoqueNoMes(SI.Empresa_si, _
                                                                                                               SI.Obra_si, _
                                                                                                               infoItemProcSI.NumProc_itsi, _
                                                                                                               infoItemProcSI.InsumoProc_itsi, _
                                                                                                               infoItemProcSI.PLMes_itsi)

            ' Under payment-date appropriation or with stock applied in that month, a pending SI
            ' from another month is first anticipated into the source month.
            If _apropDataPgto = True Or VerificaExisteAplicacaoEstoqueNoMes = True Then
                If Not infoItemProcSI.PLMes_itsi.Equals(SI.PlMes_si) Then
                    resultado = AnteciparSIPend(SI, infoItemProcSI.PLMes_itsi, valorParaTransferirAdContSIMedExcedente)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                End If
            End If

            'Verifica se já existe um AdContSi do adiantamento do item do contrato para o item do processo, mês e insumo de adiantmento
            '/====================================================================================================================================================/
            adContSI = gerSIAprovada.ExisteAdContSi(SI.Empresa_si, _
                                                    SI.Obra_si, _
                                                    infoItemProcSI.NumProc_itsi, _
                                                    _adContSI.InsumoProc_AdSi, _
                                                    SI.Contrato_si, _
                                                    SI.Prod_si, _
                                                    SI.Item_si, _
                                                    infoItemProcSI.PLMes_itsi, _
                                                    SI.Comp_si, _
                                                    SI.Ins_si, _
                                                    itemContrato, _
                                                    _adContSI.NumContrato_AdSi, _
                                                    _adContSI.NumAd_AdSi)

            ' When the destination key already has an AdContSi for this advance, the amount is
            ' replaced by the part that exceeds that line's free balance. That part is 0 when the
            ' row found is the source row itself. Matching rows in the origin list lose the full
            ' rounded amount.
            If adContSI.RowCount <> 0 Then
                valorAposAjusteAdiantamento = AtualizarValorTransferenciaPorSI(adContSI, valorParaTransferirAdContSIMedExcedente)

                If Not IsNothing(listAdContSIorigem) Then
                    listAdContSIorigem.FindAll(Function(x) x.Num_AdSi = adContSI.Num_AdSi).ForEach(Sub(w) w.Preco_AdSi -= valorParaTransferirAdContSIMedExcedente)
                End If
            End If

            ' The SI price becomes the adjusted value, and the quantity passed is 1, so the
            ' recorded value equals the price.
            SI.Preco_si = valorAposAjusteAdiantamento

            ' Stops only when the call returns False with a non-blank message. That message is
            ' returned without Sucesso being set to True.
            If Not gerSIAprovada.TransferirSiAprovada(infoItemProcSI, SI, 1, valorAposAjusteAdiantamento, infoItemProcSI.NumProc_itsi, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, msgErrorTransferirAdiantamentoEntreContrato, True) _
                AndAlso msgErrorTransferirAdiantamentoEntreContrato.Trim() <> "" Then

                resultado.Mensagem = msgErrorTransferirAdiantamentoEntreContrato

                Return resultado
            End If

            ' Records both the source SI line and the destination key at the source month, so both
            ' get their SIs regenerated.
            AddlistaVinculosGeracaoSI(infoItemProcSI)

            AddlistaVinculosGeracaoSI(RetornarInfoItemProcSIParaAntecipacao(SI, infoItemProcSI.PLMes_itsi))

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Moves a pending SI to the target month through GerSiAprov, passing the value and the SI's
    ''' current month. On success, the in-memory SI takes the new month.
    ''' </summary>
    Private Function AnteciparSIPend(SI As SiPendInfo,
                                    MesPL As Date,
                                    valorTransferenciaPorAdContSIMed As Double) As ResultadoExecucao
        Dim gerSiAprov As New GerSiAprov

        Try
            Dim resultadoGerSIAprov As ResultadoExecucao

            ' Set before the call so that only insumos with a coefficient are handled.
            gerSiAprov.RetornarSomenteInsumosComCoeficiente = True

            resultadoGerSIAprov = gerSiAprov.AnteciparSiPend(RetornarInfoItemProcSIParaAntecipacao(SI, MesPL),
                                                             valorTransferenciaPorAdContSIMed,
                                                             SI.PlMes_si,
                                                             2,
                                                             True,
                                                             True,
                                                             0,
                                                             1,
                                                             False,
                                                             0,
                                                             False)


            If Not resultadoGerSIAprov.Sucesso Then
                ' A failure without text gets a generic retry message, so the caller always has
                ' something to show.
                If resultadoGerSIAprov.Mensagem.Trim() = "" Then
                    resultadoGerSIAprov.Mensagem = String.Format("Falha ao tentar antecipar SI.{0}Tente novamente, e caso persista entre em contato com o suporte.", Environment.NewLine)
                End If

                Return resultadoGerSIAprov
            End If

            ' Updating the month keeps later steps in line with the anticipated SI.
            SI.PlMes_si = MesPL

            Return resultadoGerSIAprov

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns how much of the transfer exceeds the free balance of the destination SI line.
    ''' Example: a transfer of 300 against a SaldoSI of 120 returns 180; a transfer of 100 against
    ''' 120 returns 0.
    ''' </summary>
    Private Function AtualizarValorTransferenciaPorSI(AdContSiDest As AdContSi,
                                                    valorTransferenciaPorSI As Double) As Double
        Dim valor As Double = 0
        Dim recordset As UAUADODB.Recordset
        Dim sqlClientEntity As New SqlClientEntity
        Dim saldoSI As Double

        Try
            ' A destination that is the source row itself returns 0.
            If AdContSiDest.Num_AdSi = _adContSI.Num_AdSi Then
                Return valor
            End If

            'Validação para saber qual o saldo que está livre da SI aprovada (sem outros vinculos já feitos)
            recordset = sqlClientEntity.LoadSqlRecordset(MontarConsultaValidacaoItemProcSIXAdContSI(AdContSiDest.Empresa_AdSi,
                                                                                                AdContSiDest.Obra_AdSi,
                                                                                                AdContSiDest.NumProc_AdSi,
                                                                                                AdContSiDest.InsumoProc_AdSi,
                                                                                                AdContSiDest.Contrato_AdSi,
                                                                                                AdContSiDest.Prod_AdSi,
                                                                                                AdContSiDest.Item_AdSi,
                                                                                                AdContSiDest.PLMes_AdSi,
                                                                                                AdContSiDest.Comp_AdSi,
                                                                                                AdContSiDest.InsumoPL_AdSi), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            ' With no row, saldoSI stays 0, so the whole transfer value is returned.
            If Not recordset.EOF Then
                saldoSI = CDbl(recordset.Fields("SaldoSI").Value)
            End If

            If valorTransferenciaPorSI > saldoSI Then
                valor = valorTransferenciaPorSI - saldoSI
            End If

            Return valor

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds a key only when no entry has the same company, site, product, contract, item, service,
    ''' insumo and month. Process and process insumo are not compared.
    ''' </summary>
    Private Sub AddlistaVinculosGeracaoSI(info As ItemProcSIInfo)
        Try
            If _listaVinculosGeracaoSI.FindIndex(Function(x) x.Empresa_itsi = info.Empresa_itsi _
                                                        AndAlso x.Obra_itsi = info.Obra_itsi _
                                                        AndAlso x.Prod_itsi = info.Prod_itsi _
                                                        AndAlso x.Contrato_itsi = info.Contrato_itsi _
                                                        AndAlso x.Item_itsi = info.Item_itsi _
                                                        AndAlso x.Comp_itsi = info.Comp_itsi _
                                                        AndAlso x.InsumoPL_itsi = info.InsumoPL_itsi _
                                                        AndAlso x.PLMes_itsi = info.PLMes_itsi) = -1 Then
                _listaVinculosGeracaoSI.Add(info)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an SI line key from a pending SI at the given month. Only these eight fields are set,
    ''' and the rest keep their defaults.
    ''' </summary>
    Private Function RetornarInfoItemProcSIParaAntecipacao(infoSIPend As SiPendInfo, mesDestino As Date) As ItemProcSIInfo
        Try
            Return New ItemProcSIInfo With {.Empresa_itsi = infoSIPend.Empresa_si,
                                            .Obra_itsi = infoSIPend.Obra_si,
                                            .Prod_itsi = infoSIPend.Prod_si,
                                            .Contrato_itsi = infoSIPend.Contrato_si,
                                            .Item_itsi = infoSIPend.Item_si,
                                            .Comp_itsi = infoSIPend.Comp_si,
                                            .InsumoPL_itsi = infoSIPend.Ins_si,
                                            .PLMes_itsi = mesDestino}
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reuses one ProjecaoSI, overwriting its key fields for each entry, and generates its SI with
    ''' the security-context user and the active currency. An empty list returns success, and the
    ''' first failure ends the loop.
    ''' </summary>
    Private Function GerarSIPorListaDeVinculos(listaVinculosGeracaoSI As List(Of ItemProcSIInfo)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim projecaoSI As New ProjecaoSI

        Try

            resultado.Sucesso = True

            For Each vinculo As ItemProcSIInfo In listaVinculosGeracaoSI
                projecaoSI.empresa = vinculo.Empresa_itsi
                projecaoSI.obra = vinculo.Obra_itsi
                projecaoSI.produto = vinculo.Prod_itsi
                projecaoSI.contrato = vinculo.Contrato_itsi
                projecaoSI.item = vinculo.Item_itsi
                projecaoSI.servico = vinculo.Comp_itsi
                projecaoSI.mes = vinculo.PLMes_itsi
                projecaoSI.insumo = vinculo.InsumoPL_itsi

                resultado = projecaoSI.GerarSI(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, _moedaAtiva, False, False, False, False)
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
    ''' Transfere custo de adiantamento entre Medição de destivo e Medição de origem, se possuir vinculo com excedente.
    ''' </summary>
    ''' <param name="codigoEmpresa"></param>
    ''' <param name="numeroContrato"></param>
    ''' <param name="codigoMedicao"></param>
    ''' <returns></returns>
    Private Function TransferirAdiantamentoEntreMedicoes(codigoEmpresa As Integer,
                                                        numeroContrato As Integer,
                                                        codigoMedicao As Integer) As ResultadoExecucao
        ' Brings in excess left unused by earlier measurements. For each such link it creates a
        ' link on this measurement that points to the origin, spends the remaining excess through
        ' the origin's source AdContSi rows onto destination items, and then syncs the new link's
        ' value and reduces the origin's balance in memory.
        Dim resultado As New ResultadoExecucao
        Dim vinculoAdiantamentoMedicao As VincAdiantMedicao
        Dim linksAdiantamentosMedicoes As List(Of AdContSiMedInfo)
        Dim listaItensProcSI As List(Of SIsItensContrato)
        Dim listaSIPend As List(Of SiPendInfo)

        Dim gerContratos As New GerContratos
        Dim gerItemProcSI As New GerItemProcSI
        Dim infoItemProcSI As ItemProcSIInfo
        Dim apropriacaoDataPagamento As New ApropriacaoDataPagamento

        Dim valorAjustado As Double 'Dentro deste valor estará o valor já ajustado referente ao saldo de excedente e saldo do adiantamento
        Dim valorPraTransferir As Double
        Dim saldoAdiantamento As Double

        Dim validacoesContrato As New ValidacoesContrato

        Try
            ' Resets the recorded keys and fixes the target measurement for every payload built in
            ' this run.
            _listaVinculosGeracaoSI = New List(Of ItemProcSIInfo)
            MedicaoDestino = codigoMedicao
            resultado.Sucesso = True

            ' Links of earlier measurements of the contract whose excess is not fully used by
            ' links originating from them.
            vinculoAdiantamentoMedicao = RetornarVincAdiantMedicaoComSaldoDeExcedente(codigoEmpresa, numeroContrato, codigoMedicao)

            If vinculoAdiantamentoMedicao.RowCount = 0 Then Return resultado

            ' Kept in the field so AtualizarValorVincAdiantMedicao can reduce balances of entries
            ' still to come in this loop.
            vinculosAdiantamentoMedicao = vinculoAdiantamentoMedicao.GetToList(Of VinculoAdiantamentoMedicao)

            For Each vinculoAdiantamentoMedicao_Aux As VinculoAdiantamentoMedicao In vinculosAdiantamentoMedicao
                ' Set before the transfers so each payload carries this link's advance number.
                NumeroAdiantamento = vinculoAdiantamentoMedicao_Aux.NumAdiant_AdMed

                'Insere VinAdiantMedicao novo se não existir.
                gerContratos.InserirVincAdiantMedicao(New VincAdiantMedicaoInfo With {.Empresa_AdMed = codigoEmpresa,
                                                      .Contrato_AdMed = numeroContrato,
                                                      .CodMed_AdMed = codigoMedicao,
                                                      .NumAdiant_AdMed = vinculoAdiantamentoMedicao_Aux.NumAdiant_AdMed,
                                                      .Valor_AdMed = 0,
                                                      .CodMedOrigem_AdMed = vinculoAdiantamentoMedicao_Aux.CodMed_AdMed})

                ' The remaining excess of the origin link is the budget for this entry.
                saldoAdiantamento = vinculoAdiantamentoMedicao_Aux.ValorSaldoExcedente


                'Busca as medições com vínculo de adiantamento em medição, e com item de contrato que excedeu o saldo de medição em medições anteriores ao vinculado.
                linksAdiantamentosMedicoes = gerContratos.ConsultarAdContSiMedPorAdiantNaMedicao(vinculoAdiantamentoMedicao_Aux.Empresa_AdMed,
                                                                                                 vinculoAdiantamentoMedicao_Aux.Contrato_AdMed,
                                                                                                 vinculoAdiantamentoMedicao_Aux.CodMed_AdMed,
                                                                                                 vinculoAdiantamentoMedicao_Aux.NumAdiant_AdMed).GetToList(Of AdContSiMedInfo)()


                ' Links of the origin measurement's advance. Once the budget is spent, the rest
                ' are skipped.
                For Each linkApropriacaoMedicao As AdContSiMedInfo In linksAdiantamentosMedicoes
                    If CDec(saldoAdiantamento) > 0 Then
                        'Busca os AdContSi de Adiantamento vinculados ao contrato original com saldo menor igual ao valor para transferência
                        '/================================================================================================================================================/
                        listAdContSIorigem = validacoesContrato.RetornarListaAdContSIComSaldoAdiantamento(linkApropriacaoMedicao.NumAdContSi_AdSiMed)

                        ' Each source row gives up to its own price. Example: a budget of 250 with
                        ' prices of 100 and 200 takes 100, then 150.
                        For Each adContSI As AdContSiInfo In listAdContSIorigem
                            If CDec(saldoAdiantamento) = 0 Then Exit For
                            _adContSI = adContSI

                            If saldoAdiantamento > _adContSI.Preco_AdSi Then
                                valorPraTransferir = _adContSI.Preco_AdSi
                                saldoAdiantamento -= valorPraTransferir
                            Else
                                valorPraTransferir = saldoAdiantamento
                                saldoAdiantamento = 0
                            End If

                            ' The appropriation mode of the source process applies to every SI
                            ' placed from this row.
                            _apropDataPgto = apropriacaoDataPagamento.ApropriacaoPorDtPagamento(_adContSI.Empresa_AdSi, _adContSI.Obra_AdSi, _adContSI.NumProc_AdSi, True)

                            'Formatando BusinessEntity de ItemProcSI para Info
                            infoItemProcSI = gerItemProcSI.ConsultaItemProcSIPorChave(_adContSI.Comp_AdSi,
                                                                                      _adContSI.Contrato_AdSi,
                                                                                      _adContSI.Empresa_AdSi,
                                                                                      _adContSI.InsumoPL_AdSi,
                                                                                      _adContSI.InsumoProc_AdSi,
                                                                                      _adContSI.Item_AdSi,
                                                                                      _adContSI.NumProc_AdSi,
                                                                                      _adContSI.Obra_AdSi,
                                                                                      _adContSI.PLMes_AdSi,
                                                                                      _adContSI.Prod_AdSi).GetInfoData()

                            ' Destination rows from all contract items (item 0) for this
                            ' measurement.
                            listaItensProcSI = gerContratos.ConsultarVinculoItemContrato(_adContSI.Empresa_AdSi,
                                                                            _adContSI.NumContrato_AdSi,
                                                                            codigoMedicao,
                                                                            0,
                                                                            _adContSI.NumProc_AdSi,
                                                                            GerContratos.TipoWhereItemContrato.EntreItensContrato).GetToList(Of SIsItensContrato)

                            ' Rows with no room for excess are dropped before the walk.
                            listaItensProcSI = listaItensProcSI.FindAll(Function(x) x.SaldoPraUsoExcedente > 0)

                            For Each infoItemProcSI_Destino As SIsItensContrato In listaItensProcSI
                                ' Stops once this source row's share is fully placed.
                                If CDec(valorPraTransferir) = 0 Then Exit For
                                'Para cada item de destino do adiantamento, o valor poderá ser o máximo possível do saldo de adiantamento ou 
                                'máximo de saldo de SI solicitada no planejamento futuro.
                                If CDec(infoItemProcSI_Destino.SaldoPraUsoExcedente) > 0 Then
                                    'Descontando o valor que foi vinculado do saldo apropriável.
                                    Dim saldoPraUsoExcedente As Double = infoItemProcSI_Destino.Total_ItSi - (infoItemProcSI_Destino.ValorVinculado - infoItemProcSI_Destino.SaldoAdiantamento)

                                    ' The room is the SI total net of the linked value, capped by
                                    ' the room for excess. Example: 600 - (250 - 50) = 400, capped
                                    ' to 300 when SaldoPraUsoExcedente is 300.
                                    If infoItemProcSI_Destino.SaldoPraUsoExcedente < saldoPraUsoExcedente Then
                                        saldoPraUsoExcedente = infoItemProcSI_Destino.SaldoPraUsoExcedente
                                    End If

                                    listaSIPend = gerContratos.ConsultarSiPendPorSI(infoItemProcSI_Destino.Empresa_ItSi,
                                                                                     infoItemProcSI_Destino.Obra_ItSi,
                                                                                     infoItemProcSI_Destino.ContratoPl_ItSi,
                                                                                     infoItemProcSI_Destino.Produto_ItSi,
                                                                                     infoItemProcSI_Destino.ItemPl_ItSi,
                                                                                     infoItemProcSI_Destino.Serv_ItSi,
                                                                                     infoItemProcSI_Destino.Ins_ItSi).GetToList(Of SiPendInfo)

                                    ' A share of 120 against a room of 300 moves 120. A share of
                                    ' 500 moves 300 and keeps 200 for the next row.
                                    If CDec(saldoPraUsoExcedente) >= CDec(valorPraTransferir) Then
                                        '	Se o item do contrato tem um volume de SIs necessárias no planejamento, igual ou maior que o Valor do Excedente, 
                                        '   transfere somente o valor do excedente e fica sem saldo para o resto do planejamento.
                                        valorAjustado = valorPraTransferir
                                        valorPraTransferir = 0
                                    Else
                                        '   Caso contrário, se o volume de SIs necessárias no planejamento, é menor que o Valor do Excedente
                                        '   do adiantamento, ele, no mínimo, zera as ocorrências de SIs necessárias no planejamento e insere o valor do adiantamento 
                                        '   que sobrecede o valor de excedente até que zere o Adiantamento ou esgota o restante do planejamento.
                                        valorAjustado = saldoPraUsoExcedente
                                        valorPraTransferir -= CDec(valorAjustado)
                                    End If

                                    ' A zero room gives nothing to move, so the transfer and the
                                    ' list update are skipped.
                                    If valorAjustado <> 0 Then

                                        'TRANSFERE ENTRE MEDIÇÕES DIFERENTES
                                        resultado = TransferirCustoAdiantamentoVinculadoAMedicao(infoItemProcSI, listaSIPend, valorAjustado, infoItemProcSI_Destino.Item_ItSi)

                                        If Not resultado.Sucesso Then
                                            Return resultado
                                        End If

                                        ' Lowers room and balances in memory so the next
                                        ' destinations and source rows see what was used.
                                        AtualizarListaItensContSI(listaItensProcSI, infoItemProcSI_Destino, valorAjustado)
                                    End If
                                End If
                            Next
                        Next
                    End If
                Next

                ' After each origin link, the new link's value is recalculated from its
                ' AdContSiMed rows, the origin balance is reduced, and a link left at zero is
                ' deleted.
                AtualizarValorVincAdiantMedicao(vinculoAdiantamentoMedicao_Aux.Empresa_AdMed, vinculoAdiantamentoMedicao_Aux.Contrato_AdMed, codigoMedicao, vinculoAdiantamentoMedicao_Aux.NumAdiant_AdMed)
            Next

            ' Regenerates and validates only after every origin link has been processed.
            resultado = AtualizarEValidarVinculos()

            If Not resultado.Sucesso Then Return resultado

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Moves valorPraTransferir from the given source SIs onto the SIs of one destination contract
    ''' item. Every SI moved here is recorded as a move between contract items.
    ''' </summary>
    Public Function TransferirAdiantamentoEntreItensContrato(itemContratoDestino As Integer,
                                                            codigoMedicao As Integer,
                                                            listaAdContSIorigem As List(Of AdContSiInfo),
                                                            valorPraTransferir As Double) As ResultadoExecucao
        ' Works like the between-measurements walk, but limited to one destination contract item,
        ' and it returns without validating when the source list is empty.
        Dim resultado As New ResultadoExecucao
        Dim listaItensProcSI As List(Of SIsItensContrato)
        Dim listaSIPend As List(Of SiPendInfo)

        Dim gerContratos As New GerContratos
        Dim gerItemProcSI As New GerItemProcSI
        Dim infoItemProcSI As ItemProcSIInfo
        Dim apropriacaoDataPagamento As New ApropriacaoDataPagamento

        Dim valorAjustado As Double 'Dentro deste valor estará o valor já ajustado referente ao saldo de excedente e saldo do adiantamento
        Dim valorPraTransferirAux As Double

        Dim validacoesContrato As New ValidacoesContrato

        Try
            resultado.Sucesso = True

            ' An empty list returns success before any shared field is changed.
            If listaAdContSIorigem.Count = 0 Then Return resultado

            ' Keeps a reference to the caller's list, so the price decrements made below are
            ' visible to the caller.
            listAdContSIorigem = listaAdContSIorigem

            _listaVinculosGeracaoSI = New List(Of ItemProcSIInfo)
            MedicaoDestino = codigoMedicao
            ' The type, target measurement and advance number must be set before any payload is
            ' built.
            _tipoTransferencia = tipoTransf.EntreItensDoContrato
            NumeroAdiantamento = listAdContSIorigem.First.NumAd_AdSi

            For Each adContSI As AdContSiInfo In listAdContSIorigem
                If CDec(valorPraTransferir) = 0 Then Exit For
                _adContSI = adContSI

                ' Example: 250 to move with source prices of 100 and 200 takes 100 and then 150.
                If valorPraTransferir > _adContSI.Preco_AdSi Then
                    valorPraTransferirAux = _adContSI.Preco_AdSi
                    valorPraTransferir -= valorPraTransferirAux
                Else
                    valorPraTransferirAux = valorPraTransferir
                    valorPraTransferir = 0
                End If

                _apropDataPgto = apropriacaoDataPagamento.ApropriacaoPorDtPagamento(_adContSI.Empresa_AdSi, _adContSI.Obra_AdSi, _adContSI.NumProc_AdSi, True)

                'Formatando BusinessEntity de ItemProcSI para Info
                infoItemProcSI = gerItemProcSI.ConsultaItemProcSIPorChave(_adContSI.Comp_AdSi,
                                                                          _adContSI.Contrato_AdSi,
                                                                          _adContSI.Empresa_AdSi,
                                                                          _adContSI.InsumoPL_AdSi,
                                                                          _adContSI.InsumoProc_AdSi,
                                                                          _adContSI.Item_AdSi,
                                                                          _adContSI.NumProc_AdSi,
                                                                          _adContSI.Obra_AdSi,
                                                                          _adContSI.PLMes_AdSi,
                                                                          _adContSI.Prod_AdSi).GetInfoData()

                ' Only rows of the destination contract item are returned, using the per-item
                ' filter.
                listaItensProcSI = gerContratos.ConsultarVinculoItemContrato(_adContSI.Empresa_AdSi,
                                                                _adContSI.NumContrato_AdSi,
                                                                codigoMedicao,
                                                                itemContratoDestino,
                                                                _adContSI.NumProc_AdSi,
                                                                GerContratos.TipoWhereItemContrato.PorItemContrato).GetToList(Of SIsItensContrato)


                ' Rows with no room for excess cannot receive value, so they are dropped.
                listaItensProcSI = listaItensProcSI.FindAll(Function(x) x.SaldoPraUsoExcedente > 0)

                For Each infoItemProcSI_Destino As SIsItensContrato In listaItensProcSI
                    If CDec(valorPraTransferirAux) = 0 Then Exit For

                    If CDec(infoItemProcSI_Destino.SaldoPraUsoExcedente) > 0 Then
                        'Descontando o valor que foi vinculado do saldo apropriável.
                        Dim saldoPraUsoExcedente As Double = infoItemProcSI_Destino.Total_ItSi - (infoItemProcSI_Destino.ValorVinculado - infoItemProcSI_Destino.SaldoAdiantamento)

                        ' The room is capped by the remaining SaldoPraUsoExcedente, as in the
                        ' between-measurements path.
                        If infoItemProcSI_Destino.SaldoPraUsoExcedente < saldoPraUsoExcedente Then
                            saldoPraUsoExcedente = infoItemProcSI_Destino.SaldoPraUsoExcedente
                        End If

                        listaSIPend = gerContratos.ConsultarSiPendPorSI(infoItemProcSI_Destino.Empresa_ItSi,
                                                                                     infoItemProcSI_Destino.Obra_ItSi,
                                                                                     infoItemProcSI_Destino.ContratoPl_ItSi,
                                                                                     infoItemProcSI_Destino.Produto_ItSi,
                                                                                     infoItemProcSI_Destino.ItemPl_ItSi,
                                                                                     infoItemProcSI_Destino.Serv_ItSi,
                                                                                     infoItemProcSI_Destino.Ins_ItSi).GetToList(Of SiPendInfo)

                        ' The share moves whole when the room allows. Otherwise the room is filled
                        ' and the rest goes on to the next row.
                        If CDec(saldoPraUsoExcedente) >= CDec(valorPraTransferirAux) Then
                            '	Se o item do contrato tem um volume de SIs necessárias no planejamento, igual ou maior que o Valor do Excedente, 
                            '   transfere somente o valor do excedente e fica sem saldo para o resto do planejamento.
                            valorAjustado = valorPraTransferirAux
                            valorPraTransferirAux = 0
                        Else
                            '   Caso contrário, se o volume de SIs necessárias no planejamento, é menor que o Valor do Excedente
                            '   do adiantamento, ele, no mínimo, zera as ocorrências de SIs necessárias no planejamento e insere o valor do adiantamento 
                            '   que sobrecede o valor de excedente até que zere o Adiantamento ou esgota o restante do planejamento.
                            valorAjustado = saldoPraUsoExcedente
                            valorPraTransferirAux -= CDec(valorAjustado)
                        End If

                        If valorAjustado <> 0 Then

                            'TRANSFERE ENTRE MEDIÇÕES DIFERENTES
                            resultado = TransferirCustoAdiantamentoVinculadoAMedicao(infoItemProcSI, listaSIPend, valorAjustado, infoItemProcSI_Destino.Item_ItSi)

                            If Not resultado.Sucesso Then
                                Return resultado
                            End If

                            ' Keeps room and origin prices current in memory for the following
                            ' rows and source entries.
                            AtualizarListaItensContSI(listaItensProcSI, infoItemProcSI_Destino, valorAjustado)
                        End If
                    End If
                Next
            Next

            ' The recorded keys are regenerated and validated once, after all sources.
            resultado = AtualizarEValidarVinculos()

            If Not resultado.Sucesso Then Return resultado

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes everything a previous run generated from excess for this measurement. AdContSiMed
    ''' goes first, because its rows are identified by a join to VincAdiantMedicao rows that the
    ''' second statement removes.
    ''' </summary>
    Private Sub EliminaAdiantamentoOriginadoExcedente(codigoEmpresa As Integer,
                                                     numeroContrato As Integer,
                                                     codigoMedicao As Integer)
        Dim sqlClientEntity As New SqlClientEntity, query As String = String.Empty

        Try
            ' Only AdContSiMed rows whose link to the measurement has an origin measurement are
            ' deleted. Direct links stay.
            query = String.Format("DELETE AdContSiMed
                     FROM AdContSiMed 
                     INNER JOIN VincAdiantMedicao AS vam 
                     ON vam.NumAdiant_AdMed = AdContSiMed.NumAdiantVinc_AdSiMed 
                     AND vam.Empresa_AdMed = AdContSiMed.Empresa_AdSiMed 
                     AND vam.Contrato_AdMed = AdContSiMed.Contrato_AdSiMed 
                     AND vam.CodMed_AdMed = AdContSiMed.CodMed_AdSiMed
                     AND vam.CodMedOrigem_AdMed IS NOT NULL 
                     WHERE Empresa_AdSiMed = {0} 
                     AND Contrato_AdSiMed = {1} 
                     AND CodMed_AdSiMed = {2}",
                             codigoEmpresa,
                             numeroContrato,
                             codigoMedicao)

            sqlClientEntity.ExecuteSql(query, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' Then deletes the links that have an origin measurement for this company, contract
            ' and measurement.
            query = String.Format("DELETE VincAdiantMedicao WHERE Empresa_AdMed = {0} " _
                                & " AND Contrato_AdMed = {1} AND CodMed_AdMed = {2}" _
                                & " AND CodMedOrigem_AdMed IS NOT NULL",
                             codigoEmpresa,
                             numeroContrato,
                             codigoMedicao)

            sqlClientEntity.ExecuteSql(query, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates the in-memory rows after an amount is placed on a destination. Room is lowered on
    ''' every row of that contract item. When the destination is not the source's own key, the
    ''' source-key row loses linked value and advance balance. The matching origin AdContSi price is
    ''' set to zero.
    ''' </summary>
    Private Sub AtualizarListaItensContSI(listaItensContSI As List(Of SIsItensContrato), itensContSI As SIsItensContrato, valorParaTransferenciaPorItemDestino As Double)
        Dim indexItemContratoSI As Integer

        ' Computed before the Try, so _adContSI must already hold the current source.
        Dim mesmoVinculo As Boolean = _adContSI.Prod_AdSi = itensContSI.Produto_ItSi _
                                  AndAlso _adContSI.Contrato_AdSi = itensContSI.ContratoPl_ItSi _
                                  AndAlso _adContSI.Item_AdSi = itensContSI.ItemPl_ItSi _
                                  AndAlso _adContSI.Comp_AdSi = itensContSI.Serv_ItSi _
                                  AndAlso _adContSI.InsumoPL_AdSi = itensContSI.Ins_ItSi _
                                  AndAlso _adContSI.ItemCont_AdSi = itensContSI.Item_ItSi

        Try
            listaItensContSI.FindAll(Function(x) x.Item_ItSi = itensContSI.Item_ItSi).ForEach(Sub(x)
                                                                                                  x.SaldoPraUsoExcedente -= valorParaTransferenciaPorItemDestino
                                                                                              End Sub)

            ' A different key means the source key's own row gives up the moved value.
            If Not mesmoVinculo Then
                'Confere se ele contem outro vinculo após retirar o saldo deste vinculo, caso não contenha atualizar ItensMedicao
                indexItemContratoSI = listaItensContSI.FindIndex(Function(x) _adContSI.Prod_AdSi = x.Produto_ItSi _
                                                                        AndAlso _adContSI.Contrato_AdSi = x.ContratoPl_ItSi _
                                                                        AndAlso _adContSI.Item_AdSi = x.ItemPl_ItSi _
                                                                        AndAlso _adContSI.Comp_AdSi = x.Serv_ItSi _
                                                                        AndAlso _adContSI.InsumoPL_AdSi = x.Ins_ItSi _
                                                                        AndAlso _adContSI.ItemCont_AdSi = x.Item_ItSi)

                If indexItemContratoSI <> -1 Then
                    listaItensContSI(indexItemContratoSI).ValorVinculado -= valorParaTransferenciaPorItemDestino
                    listaItensContSI(indexItemContratoSI).SaldoAdiantamento -= valorParaTransferenciaPorItemDestino
                End If
            End If

            ' Finds the origin row with the destination's key and contract item.
            indexItemContratoSI = listAdContSIorigem.FindIndex(Function(x) x.Prod_AdSi = itensContSI.Produto_ItSi _
                                                                   AndAlso x.Contrato_AdSi = itensContSI.ContratoPl_ItSi _
                                                                   AndAlso x.Item_AdSi = itensContSI.ItemPl_ItSi _
                                                                   AndAlso x.Comp_AdSi = itensContSI.Serv_ItSi _
                                                                   AndAlso x.InsumoPL_AdSi = itensContSI.Ins_ItSi _
                                                                   AndAlso x.ItemCont_AdSi = itensContSI.Item_ItSi)

            If indexItemContratoSI <> -1 Then
                listAdContSIorigem(indexItemContratoSI).Preco_AdSi = 0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the links of earlier measurements with their ValorSaldoExcedente: summed excess
    ''' minus the values of links that have this measurement as their origin. Only links with a
    ''' positive balance are kept.
    ''' </summary>
    Private Function MontarConsultaMedicoesComSaldoDeExcedente(codigoEmpresa As Integer,
                                                              numeroContrato As Integer,
                                                              codigoMedicao As Integer) As String
        Try
            Return String.Format("SELECT vam.Empresa_AdMed, vam.Contrato_AdMed, vam.NumAdiant_AdMed,
                           vam.CodMed_AdMed, vam.Valor_AdMed, ISNULL(vam.CodMedOrigem_AdMed, 0) CodMedOrigem_AdMed, 
                           ISNULL(acsm.ValorExcedente_AdSiMed, 0) - ISNULL(AdiantamentoOriginadoDeExcedente.ExcedenteUtilizado, 0) ValorSaldoExcedente
                    FROM VincAdiantMedicao AS vam
                    CROSS APPLY (SELECT SUM(acsm.ValorExcedente_AdSiMed) ValorExcedente_AdSiMed 
                                 FROM AdContSiMed AS acsm 
			                     WHERE acsm.Empresa_AdSiMed = vam.Empresa_AdMed 
			                     AND acsm.Contrato_AdSiMed = vam.Contrato_AdMed 
			                     AND acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed 
			                     AND acsm.CodMed_AdSiMed = vam.CodMed_AdMed
			                     AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) <> 0) acsm
                    OUTER APPLY (SELECT SUM(vam2.Valor_AdMed) ExcedenteUtilizado  
                                 FROM VincAdiantMedicao AS vam2
                                 WHERE vam2.Empresa_AdMed = vam.Empresa_AdMed
			                     AND vam2.Contrato_AdMed = vam.Contrato_AdMed
			                     AND vam2.CodMedOrigem_AdMed = vam.CodMed_AdMed) AdiantamentoOriginadoDeExcedente
                    WHERE vam.Empresa_AdMed = {0}
                    AND vam.Contrato_AdMed = {1}
                    AND vam.CodMed_AdMed < {2}
                    AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) - ISNULL(AdiantamentoOriginadoDeExcedente.ExcedenteUtilizado, 0) > 0",
                                codigoEmpresa,
                                numeroContrato,
                                codigoMedicao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornarVincAdiantMedicaoComSaldoDeExcedente(codigoEmpresa As Integer,
                                                               numeroContrato As Integer,
                                                               codigoMedicao As Integer) As VincAdiantMedicao
        Dim resultado As New VincAdiantMedicao
        Dim query As String = String.Empty
        Dim vinculosAdiantamentoMedicao As New AdContSiMed

        Try
            ' First stage collects one AdContSi number (the MIN) per earlier link with unused
            ' excess, grouped so each number appears once.
            query = String.Format("SELECT NumAdContSi_AdSiMed
                    FROM VincAdiantMedicao AS vam
                    CROSS APPLY (SELECT SUM(acsm.ValorExcedente_AdSiMed) ValorExcedente_AdSiMed, MIN(acsm.NumAdContSi_AdSiMed) NumAdContSi_AdSiMed
                                 FROM AdContSiMed AS acsm 
			                     WHERE acsm.Empresa_AdSiMed = vam.Empresa_AdMed 
			                     AND acsm.Contrato_AdSiMed = vam.Contrato_AdMed 
			                     AND acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed 
			                     AND acsm.CodMed_AdSiMed = vam.CodMed_AdMed
			                     AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) <> 0) acsm
                    OUTER APPLY (SELECT SUM(vam2.Valor_AdMed) ExcedenteUtilizado  
                                 FROM VincAdiantMedicao AS vam2
                                 WHERE vam2.Empresa_AdMed = vam.Empresa_AdMed
			                     AND vam2.Contrato_AdMed = vam.Contrato_AdMed
                                 AND vam2.NumAdiant_AdMed = vam.NumAdiant_AdMed
			                     AND vam2.CodMedOrigem_AdMed = vam.CodMed_AdMed) AdiantamentoOriginadoDeExcedente
                    WHERE vam.Empresa_AdMed = {0}
                    AND vam.Contrato_AdMed = {1}
                    AND vam.CodMed_AdMed < {2}
                    AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) - ISNULL(AdiantamentoOriginadoDeExcedente.ExcedenteUtilizado, 0) > 0
                    GROUP BY NumAdContSi_AdSiMed",
                            codigoEmpresa,
                            numeroContrato,
                            codigoMedicao)

            'Busca as medições com vínculo de adiantamento em medição, e com item de contrato que excedeu o saldo de medição em medições anteriores a essa medição e que tem saldo de excedente não utilizado.
            vinculosAdiantamentoMedicao.loadDefaultView(query)

            ' With no rows, the unloaded VincAdiantMedicao is returned and the second query is not
            ' run.
            If vinculosAdiantamentoMedicao.RowCount <> 0 Then
                Dim lista As List(Of AdContSiMedInfo) = vinculosAdiantamentoMedicao.GetToList(Of AdContSiMedInfo)
                ' These numbers become a comma-separated IN list in the second query.
                Dim listaAdContSi As List(Of Integer) = (From y In lista
                                                         Select y.NumAdContSi_AdSiMed).ToList

                ' Second stage returns the earlier links with their remaining excess. Both the
                ' excess sum and the used part are matched on company, contract, measurement and
                ' advance number.
                query = String.Format("SELECT vam.Empresa_AdMed, vam.Contrato_AdMed, vam.NumAdiant_AdMed,
                                vam.CodMed_AdMed, vam.Valor_AdMed, ISNULL(vam.CodMedOrigem_AdMed, 0) CodMedOrigem_AdMed, 
                                ISNULL(acsm.ValorExcedente_AdSiMed, 0) - ISNULL(AdiantamentoOriginadoDeExcedente.ExcedenteUtilizado, 0) ValorSaldoExcedente
                        FROM VincAdiantMedicao AS vam
                        CROSS APPLY (SELECT SUM(acsm.ValorExcedente_AdSiMed) ValorExcedente_AdSiMed 
                                        FROM AdContSiMed AS acsm 
                                        LEFT JOIN (SELECT acs2.Num_AdSi
												    FROM vwDadosProc AS vdp2 
												    CROSS APPLY (SELECT vdp.Empresa_dproc, vdp.Obra_dproc, vdp.NumOc_dproc  
															    FROM AdContSi AS acs 
															    INNER JOIN vwDadosProc AS vdp 
															    ON vdp.Empresa_dproc = acs.Empresa_AdSi 
															    AND vdp.Obra_dproc = acs.Obra_AdSi
															    AND vdp.NumProc_dproc = acs.NumProc_AdSi
															    WHERE acs.Num_AdSi IN ({0})
															    GROUP BY vdp.Empresa_dproc, vdp.Obra_dproc, vdp.NumOc_dproc) vdp
												    INNER JOIN AdContSi AS acs2 
												    ON acs2.Empresa_AdSi = vdp2.Empresa_dproc
												    AND acs2.Obra_AdSi = vdp2.Obra_dproc
												    AND acs2.NumProc_AdSi = vdp2.NumProc_dproc
												    WHERE vdp2.Empresa_dproc = vdp.Empresa_dproc
												    AND vdp2.Obra_dproc = vdp.Obra_dproc
												    AND vdp2.NumOc_dproc = vdp.NumOc_dproc) acs 
                                        ON acs.Num_AdSi = acsm.NumAdContSi_AdSiMed
			                            WHERE acsm.Empresa_AdSiMed = vam.Empresa_AdMed 
			                            AND acsm.Contrato_AdSiMed = vam.Contrato_AdMed 
			                            AND acsm.CodMed_AdSiMed = vam.CodMed_AdMed
			                            AND acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed 
			                            AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) <> 0) acsm
                        OUTER APPLY (SELECT SUM(vam2.Valor_AdMed) ExcedenteUtilizado  
                                        FROM VincAdiantMedicao AS vam2
                                        WHERE vam2.Empresa_AdMed = vam.Empresa_AdMed
			                            AND vam2.Contrato_AdMed = vam.Contrato_AdMed
                                        AND vam2.NumAdiant_AdMed = vam.NumAdiant_AdMed
			                            AND vam2.CodMedOrigem_AdMed = vam.CodMed_AdMed) AdiantamentoOriginadoDeExcedente
                        WHERE vam.Empresa_AdMed = {1}
                        AND vam.Contrato_AdMed = {2}
                        AND vam.CodMed_AdMed < {3}
                        AND ISNULL(acsm.ValorExcedente_AdSiMed, 0) - ISNULL(AdiantamentoOriginadoDeExcedente.ExcedenteUtilizado, 0) > 0",
                                                    String.Join(", ", listaAdContSi.ToArray()),
                                                    codigoEmpresa,
                                                    numeroContrato,
                                                    codigoMedicao)

                resultado.loadDefaultView(query)
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recalculates the new link's value and subtracts it from the in-memory balance of the origin
    ''' entries with the same advance. Example: a balance of 250 with a link value of 80 leaves 170.
    ''' A link that ends at zero is deleted. The returned value is not used by the caller shown.
    ''' </summary>
    Private Function AtualizarValorVincAdiantMedicao(empresa As Short,
                                                contrato As Integer,
                                                medicao As Integer,
                                                numeroAdiantamento As Integer) As Double
        Dim valorAtualizado As Double
        Dim gerContratos As New GerContratos
        Dim vinculoAdiantamentoMedicao As VincAdiantMedicao = New VincAdiantMedicao

        Try
            ' Refreshes the stored value before it is read back.
            AtualizarVincAdiantMedicao(empresa, contrato, medicao, numeroAdiantamento)

            vinculoAdiantamentoMedicao = gerContratos.ConsultarVincAdiantMedicaoPorChave(empresa, contrato, numeroAdiantamento, medicao)

            If vinculoAdiantamentoMedicao.RowCount <> 0 Then
                valorAtualizado = vinculoAdiantamentoMedicao.Valor_AdMed

                vinculosAdiantamentoMedicao.FindAll(Function(w) w.CodMed_AdMed = vinculoAdiantamentoMedicao.CodMedOrigem_AdMed AndAlso w.NumAdiant_AdMed = vinculoAdiantamentoMedicao.NumAdiant_AdMed).ForEach(Sub(x) x.ValorSaldoExcedente -= valorAtualizado)

                ' A link that ended up with no value is deleted.
                If valorAtualizado = 0 Then
                    gerContratos.ExcluirVincAdiantMedicao(vinculoAdiantamentoMedicao.GetInfoData)
                End If
            End If


            Return valorAtualizado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets each link's Valor_AdMed to the sum of its AdContSiMed values, using 0 when there are
    ''' none. An advance number of 0 updates every advance of the measurement.
    ''' </summary>
    Private Sub AtualizarVincAdiantMedicao(empresa As Short,
                                          contrato As Integer,
                                          medicao As Integer,
                                          numeroAdiantamento As Integer)
        Dim sqlClientEntity As New SqlClientEntity, query As String = String.Empty

        Try
            query = String.Format("UPDATE vam
                    SET Valor_AdMed = ISNULL(acsm.Valor_AdSiMed, 0)
                    FROM VincAdiantMedicao AS vam
                    CROSS APPLY (SELECT SUM(acsm.Valor_AdSiMed) Valor_AdSiMed
                                    FROM AdContSiMed AS acsm
			                        WHERE acsm.Empresa_AdSiMed = vam.Empresa_AdMed 
			                        AND acsm.Contrato_AdSiMed = vam.Contrato_AdMed 
			                        AND acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed 
			                        AND acsm.CodMed_AdSiMed = vam.CodMed_AdMed) acsm
                    WHERE vam.Empresa_AdMed = {0}  
                    AND vam.Contrato_AdMed = {1}
                    AND vam.CodMed_AdMed = {2}", empresa, contrato, medicao)

            If numeroAdiantamento <> 0 Then
                query &= String.Format(" AND vam.NumAdiant_AdMed = {0} ", numeroAdiantamento)
            End If

            sqlClientEntity.ExecuteSql(query, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes this measurement's links whose AdContSiMed sum is null or zero, then refreshes the
    ''' values of all remaining links by passing advance number 0.
    ''' </summary>
    Private Sub AtualizarVincAdiantMedicaoSemSIsAdiant(empresa As Short,
                                                       contrato As Integer,
                                                       medicao As Integer)
        Dim sqlClientEntity As New SqlClientEntity

        Try
            sqlClientEntity.ExecuteSql(String.Format("DELETE VincAdiantMedicao
                             FROM VincAdiantMedicao AS vam
                             OUTER APPLY (SELECT SUM(acsm.Valor_AdSiMed) Valor_AdSiMed
                                             FROM AdContSiMed AS acsm
			                                 WHERE acsm.Empresa_AdSiMed = vam.Empresa_AdMed 
			                                 AND acsm.Contrato_AdSiMed = vam.Contrato_AdMed 
			                                 AND acsm.NumAdiantVinc_AdSiMed = vam.NumAdiant_AdMed 
			                                 AND acsm.CodMed_AdSiMed = vam.CodMed_AdMed) acsm
                             WHERE vam.Empresa_AdMed = {0}
                             AND vam.Contrato_AdMed = {1}
                             AND vam.CodMed_AdMed = {2}
                             AND ISNULL(acsm.Valor_AdSiMed, 0) = 0",
                                empresa,
                                contrato,
                                medicao), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            AtualizarVincAdiantMedicao(empresa, contrato, medicao, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Releases nothing and only marks the object as disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    Private disposedValue As Boolean

    ' Do not change or add Overrides procedure.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

    ''' <summary>
    ''' Grouping key for the per-process steps in AtualizarEValidarVinculos.
    ''' </summary>
    Private Structure Processo

        Public Property Empresa As Short
        Public Property Obra As String
        Public Property NumProcesso As Integer

    End Structure

    ''' <summary>
    ''' Unplaced excess for one contract item and insumo, shown in the warning text.
    ''' </summary>
    Private Class ItemExcedente

        Public Property Item As Integer
        Public Property Insumo As String
        Public Property Valor As Double

    End Class

    ''' <summary>
    ''' Destination row with in-memory balances. TotalItemMedicao is the measured room used by the
    ''' within-measurement path, and SaldoPraUsoExcedente the room used by the other paths. All four
    ''' properties are changed as value is placed.
    ''' </summary>
    Private Class SIsItensContrato
        Inherits ItensContSiInfo

        Public Property TotalItemMedicao As Double
        Public Property SaldoPraUsoExcedente As Double
        Public Property SaldoAdiantamento As Double
        Public Property ValorVinculado As Double
    End Class

    ''' <summary>
    ''' Link of an earlier measurement, together with the excess still available to later
    ''' measurements.
    ''' </summary>
    Private Class VinculoAdiantamentoMedicao
        Inherits VincAdiantMedicaoInfo

        Public Property ValorSaldoExcedente As Double
    End Class

    ''' <summary>
    ''' Mode written into each transfer payload: within one measurement, between measurements, or
    ''' between contract items.
    ''' </summary>
    Public Enum tipoTransf
        EntreItensDaMedicao
        EntreMedicoes
        EntreItensDoContrato
    End Enum
End Class
