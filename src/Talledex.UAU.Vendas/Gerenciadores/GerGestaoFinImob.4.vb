' Generates a financial-correction installment for each eligible real-estate sale under each
' configuration, one transaction per sale. ProcessamentoFinImob walks the configurations, then
' each sale they select. For each sale it writes a sale history entry, clears previously created
' open installments and totals the still-open financing installments. It nets those totals against
' amounts already received into a new balance and, if that balance is at least 0.01, inserts one
' installment of the configured correction type scaled by the balance-to-open-debt ratio. It
' records the result and commits, or rolls the sale back when the sale is skipped or nothing is
' created.
Imports Talledex.UAU.Fiscal.Validacoes
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.ObjetosDeNegocio


Namespace Gerenciadores
Partial Public Class GerGestaoFinImob
#Region "Processamento APP de Gestão Financeira Imobiliaria"

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is set True only after every configuration and
    ''' sale has been visited; any exception is rethrown rather than reported through the result.
    ''' Leaving empresasObras empty selects configurations by empresa and obra, and venda defaults
    ''' to 0 when passed on to the sales query.
    ''' </summary>
    Public Function ProcessamentoFinImob(usuarioLogado As String, _
        Optional empresa As Integer = 0, _
        Optional obra As String = "", _
        Optional venda As Integer = 0, _
        Optional empresasObras As String = "") As ResultadoExecucao

        Dim resultadoExec As New ResultadoExecucao
        Dim _cgfi As New ConfigGestaoFinImob
        ' Stays Nothing until the first sale opens a transaction, so the Catch block only rolls
        ' back when a sale's transaction has actually been started.
        Dim _tm As TransactionMgr = Nothing
        ' Used only for the pending-sale check that lets a sale be skipped before any transaction
        ' is opened for it.
        Dim validacao As New ValidacoesNotaFiscal

        Try
            ' A non-empty empresasObras takes precedence, and empresa and obra are then not used
            ' to pick configurations.
            If String.IsNullOrEmpty(empresasObras) = True Then
                _cgfi = BuscarListaDeConfiguracoes(empresa, obra)
            Else
                _cgfi = ConsultarConfiguracoesParaProcessamento(empresasObras)
            End If

            ' Configurations are walked through the EOF/MoveNext cursor of DefaultView, which is
            ' advanced only at the end of each pass.
            While Not _cgfi.DefaultView.EOF

                Dim rstVendasDaConfig As New UAUADODB.Recordset
                ' Sales are selected using the current configuration's company, obra and
                ' collection type together with the optional venda filter.
                rstVendasDaConfig = BuscarVendasDaEmpresaEObraDaConfiguracao(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi, _cgfi.TipoCobranca_cgf, venda)

                Do While Not rstVendasDaConfig.EOF

                    ' A sale or installment reported as pending is skipped before
                    ' BeginTransaction, so no transaction is opened and nothing is written for it.
                    If validacao.SeVendaOuParcelaPendente(rstVendasDaConfig.Fields("Empresa_ven").Value, rstVendasDaConfig.Fields("Obra_ven").Value, rstVendasDaConfig.Fields("Num_ven").Value) = True Then
                        rstVendasDaConfig.MoveNext()
                        Continue Do
                    End If

                    ' Each sale gets its own transaction on the thread's TransactionMgr. Every
                    ' path below either commits it or rolls it back before the next sale, so sales
                    ' processed earlier stay committed when a later sale fails.
                    _tm = TransactionMgr.ThreadTransactionMgr : _tm.BeginTransaction()

                    Dim fncVenda As New Comp.GerVenda
                    ' Writes a sale history entry stamped with the current time before any
                    ' installment work. The history lookup near the end reads the latest entry of
                    ' this sale.
                    fncVenda.GerenciarGravacaoHistVenda(rstVendasDaConfig.Fields("Empresa_ven").Value,
                            rstVendasDaConfig.Fields("Obra_ven").Value,
                            rstVendasDaConfig.Fields("Num_ven").Value,
                            usuarioLogado,
                            DateTime.Now, DateTime.Now, 4, -1, 0, 0, 0, , , )

                    'Monta a string dos tipos de parcela de financiamento
                    Dim strTiposDeParcela As String = String.Empty
                    strTiposDeParcela = BuscarTiposDeParcelasDeFinanciamentoConfiguradas(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi)

                    ' Open installments created by earlier runs are cleared before the totals are
                    ' computed, using the correction type and the configured financing types.
                    ExcluirParcelasCriadasEmAberto(rstVendasDaConfig.Fields("Empresa_ven").Value, rstVendasDaConfig.Fields("Obra_ven").Value, rstVendasDaConfig.Fields("Num_ven").Value, _cgfi.TipoParcelaCorrecao_cgfi, strTiposDeParcela, usuarioLogado)

                    ' The active-management check comes after the history write and the clearing
                    ' step, and the rollback here discards this sale's transaction before moving
                    ' on.
                    If VendaPossuiGestaoFinImobAtiva(rstVendasDaConfig.Fields("Empresa_ven").Value, rstVendasDaConfig.Fields("Obra_ven").Value, rstVendasDaConfig.Fields("Num_ven").Value) = True Then
                        _tm.RollbackTransaction()
                        rstVendasDaConfig.MoveNext()
                        Continue Do
                    End If

                    Dim listParcCalculadas As New List(Of Venda.Parcela)

                    'Monta a string dos tipos de parcela de financiamento
                    strTiposDeParcela = String.Empty
                    strTiposDeParcela = BuscarTiposDeParcelasDeFinanciamentoConfiguradas(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi)

                    'Recupera o vencimento da última parcela de financiamento
                    Dim datVencParc As Date = Nothing
                    ' Passed to the due-date lookup while still holding the default Date value;
                    ' the real calculation base date is chosen just below.
                    Dim dataBaseCalc As Date = New Date
                    datVencParc = BuscarDataVencimentoParcelaFinanciamento(rstVendasDaConfig.Fields("Empresa_ven").Value, _
                                                                            rstVendasDaConfig.Fields("Obra_ven").Value, _
                                                                            rstVendasDaConfig.Fields("Num_ven").Value, dataBaseCalc, _
                                                                            strTiposDeParcela, _cgfi.TipoParcelaCorrecao_cgfi)

                    'Recupera a data base do cálculo
                    If CDate(Day(Now) & "/" & Month(Now) & "/" & Year(Now)) > CDate(Day(datVencParc) & "/" & Month(datVencParc) & "/" & Year(datVencParc)) _
                        Then
                        dataBaseCalc = datVencParc
                    ElseIf Not String.IsNullOrEmpty(_cgfi.Frequencia_cgfi) Then
                        Dim gerTipoVenc As New GerTipoVencimento
                        Dim infoTipoVenc As New TipoVencInfo
                        Dim repTipoVenc As New TipoVenc

                        repTipoVenc.LoadByPrimaryKey(_cgfi.Frequencia_cgfi)
                        infoTipoVenc = repTipoVenc.GetInfoData

                        dataBaseCalc = DateTime.Today

                        dataBaseCalc = gerTipoVenc.ProximaData(dataBaseCalc, infoTipoVenc)
                    Else
                        dataBaseCalc = DateTime.Today
                    End If

                    ' Defaults used when no open installment qualifies in the loop below. In that
                    ' case the new installment keeps indexer 1, empty frequency and index, and the
                    ' due date found above.
                    Dim indexador As Integer = 1
                    Dim freqVenc As String = String.Empty
                    Dim indexReaj As String = String.Empty
                    Dim dataInicio As Date = Nothing
                    Dim txPrimeiroJuros As Double = 0
                    Dim DataInicioPrimeiroJuros As Date = Nothing
                    Dim dataPrimeiraParcelaGrupo As Date = Nothing
                    Dim diasCarenciaCorrecaoAtraso As Integer = 0
                    Dim diasCarenciaMultaJurosAtraso As Integer = 0
                    Dim amortizacao As Byte = 0
                    Dim beginEndPrice As Byte = 0

                    ' Running totals over the qualifying open installments: reajusted balance,
                    ' principal, correction and interest. They are recreated for every sale.
                    Dim dblSaldoDevedor As Double
                    dblSaldoDevedor = 0.0R
                    Dim dblVmp As Double
                    dblVmp = 0.0R
                    Dim dblValorCorrecao As Double
                    dblValorCorrecao = 0.0R
                    Dim dblValorJuros As Double
                    dblValorJuros = 0.0R

                    'Retorna parcelas calculadas
                    listParcCalculadas = RetornaParcelasCalculadas(rstVendasDaConfig.Fields("Empresa_ven").Value, rstVendasDaConfig.Fields("Obra_ven").Value, rstVendasDaConfig.Fields("Num_ven").Value, dataBaseCalc, strTiposDeParcela)

                    Dim listParcCrdAbtInfo As New List(Of GestaoFinImobParcelaCriadaEmAbertoInfo)
                    ' Only installments without active management are summed and queued for
                    ' recording. Each one also overwrites the indexer, frequency, dates, grace
                    ' days and amortization settings, so the new installment inherits these from
                    ' the last qualifying installment in list order.
                    For Each parcela As Venda.Parcela In listParcCalculadas
                        If ParcelaPossuiGestaoFinImobAtiva(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi, rstVendasDaConfig.Fields("Num_ven").Value, parcela.TipoParcela, parcela.NumeroParcela, parcela.NumeroParcelaGeral) = False Then
                            ' Caso não exista a parcela de ajuste deverá ser inserida
                            Dim parcelaCorrecao As New GestaoFinImobParcelaCriadaEmAbertoInfo

                            parcelaCorrecao.Empresa_gfea = _cgfi.Empresa_cgfi
                            parcelaCorrecao.Obra_gfea = _cgfi.Obra_cgfi
                            parcelaCorrecao.NumVen_gfea = rstVendasDaConfig.Fields("Num_ven").Value
                            parcelaCorrecao.TipoPar_gfea = parcela.TipoParcela
                            parcelaCorrecao.NumParc_gfea = parcela.NumeroParcela
                            parcelaCorrecao.NumParcGer_gfea = parcela.NumeroParcelaGeral
                            parcelaCorrecao.ValorReajustado_gfea = Convert.ToDouble(parcela.ValorPrincipal)
                            parcelaCorrecao.ValorPrincipal_gfea = Convert.ToDouble(parcela.ValorPrincipalConfirmado)
                            parcelaCorrecao.ValorJuros_gfea = Convert.ToDouble(parcela.ValorJurosContrato)
                            parcelaCorrecao.ValorCorrecao_gfea = Convert.ToDouble(parcela.ValorCorrecao)
                            parcelaCorrecao.DataCalculo_gfea = dataBaseCalc
                            parcelaCorrecao.Vencimento_gfea = parcela.DataVencimento.Value

                            listParcCrdAbtInfo.Add(parcelaCorrecao)

                            dblValorCorrecao += parcelaCorrecao.ValorCorrecao_gfea
                            dblValorJuros += parcelaCorrecao.ValorJuros_gfea
                            dblVmp += parcelaCorrecao.ValorPrincipal_gfea
                            dblSaldoDevedor += parcelaCorrecao.ValorReajustado_gfea

                            indexador = parcela.GrupoPlanoIndexador
                            freqVenc = parcela.FrequenciaVencimento
                            indexReaj = parcela.IndiceReajuste
                            dataInicio = parcela.DataInicioReajuste
                            ' datVencParc is overwritten by each qualifying installment, so the
                            ' new installment's due date is the due date of the last one summed.
                            datVencParc = parcela.DataVencimento
                            txPrimeiroJuros = parcela.TaxaPrimeiroJuros
                            DataInicioPrimeiroJuros = parcela.DataInicioPrimeiroJuros
                            dataPrimeiraParcelaGrupo = parcela.DataVencimento
                            diasCarenciaMultaJurosAtraso = parcela.DiasCarenciaMultaJurosAtraso
                            diasCarenciaCorrecaoAtraso = parcela.DiasCarenciaCorrecaoAtraso
                            amortizacao = parcela.Amortizacao
                            beginEndPrice = parcela.BeginEndPrice
                        End If
                    Next

                    ' Totals of what has already been received for this sale, built from the lists
                    ' filled below.
                    Dim dblValorJurosRecebido As Double
                    dblValorJurosRecebido = 0.0R
                    Dim dblValorCorrecaoRecebido As Double
                    dblValorCorrecaoRecebido = 0.0R
                    Dim dblVMPRecebido As Double
                    dblVMPRecebido = 0.0R

                    Dim listRecVendaDb As List(Of GestaoFinImobParcelaRecebidaInfo)
                    Dim listRecVendaJurosECorrecao As List(Of GestaoFinImobParcelaRecebidaInfo)
                    Dim listRecVendaPeloBanco As List(Of GestaoFinImobParcelaRecebidaInfo)

                    listRecVendaDb = New List(Of GestaoFinImobParcelaRecebidaInfo)
                    listRecVendaJurosECorrecao = New List(Of GestaoFinImobParcelaRecebidaInfo)
                    listRecVendaPeloBanco = New List(Of GestaoFinImobParcelaRecebidaInfo)

                    ' TipoCalculo_cgfi 1 collects receipts by installment type. Any other value
                    ' collects them by current account, keeps bank receipts separately and then
                    ' adds financing-type receipts missing from the account list.
                    If _cgfi.TipoCalculo_cgfi = 1 Then
                        Dim strTiposliquid As String = String.Empty
                        strTiposliquid = BuscarTiposDeParcelasRecebidasConfiguradas(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi)

                        Dim strTipParcela As String = String.Empty
                        strTipParcela = BuscarTodosTiposDeParcelasDeFinanciamentoConfiguradas(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi)

                        ' listRecVendaDb supplies received principal, listRecVendaJurosECorrecao
                        ' supplies received correction and interest, and listRecVendaPeloBanco
                        ' supplies the amount later subtracted as received by the bank.
                        listRecVendaDb = BuscaParcelasRecebidasDaVendaPorTipoDeParcela(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                                                 rstVendasDaConfig.Fields("Obra_ven").Value,
                                                                                 rstVendasDaConfig.Fields("Num_ven").Value,
                                                                                 strTipParcela)

                        listRecVendaJurosECorrecao = BuscaParcelasRecebidasDaVenda(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                                                rstVendasDaConfig.Fields("Obra_ven").Value,
                                                                                rstVendasDaConfig.Fields("Num_ven").Value,
                                                                                strTipParcela)

                        listRecVendaPeloBanco = BuscaParcelasRecebidasDaVenda(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                                                rstVendasDaConfig.Fields("Obra_ven").Value,
                                                                                rstVendasDaConfig.Fields("Num_ven").Value,
                                                                                strTiposliquid)

                    Else
                        Dim strTiposliquid As String = String.Empty
                        strTiposliquid = BuscarTiposDeParcelasRecebidasComTipoDeParcelaConfiguradas(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi)

                        Dim strTipParcelaComum As String = String.Empty
                        strTipParcelaComum = BuscarTodosTiposDeParcelasDeFinanciamentoConfiguradas(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi)

                        'busca Parcelas recebidas da venda com contacorrente
                        listRecVendaDb = BuscaParcelasRecebidasDaVendaPorContaCorrete(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                                                 rstVendasDaConfig.Fields("Obra_ven").Value,
                                                                                 rstVendasDaConfig.Fields("Num_ven").Value,
                                                                                 strTiposliquid)

                        'Busca parcelas recebidas pelo banco com contacorrente
                        listRecVendaPeloBanco = BuscaParcelasRecebidasPeloBancoDaVendaPorContaCorrete(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                                                rstVendasDaConfig.Fields("Obra_ven").Value,
                                                                                rstVendasDaConfig.Fields("Num_ven").Value,
                                                                                strTiposliquid)

                        'busca Parcelas recebidas da venda por tipo de parcela
                        listRecVendaJurosECorrecao = BuscaParcelasRecebidasDaVenda(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                                                rstVendasDaConfig.Fields("Obra_ven").Value,
                                                                                rstVendasDaConfig.Fields("Num_ven").Value,
                                                                                strTipParcelaComum)

                        ' strTiposliquid is reloaded here, but the financing-type lookup below
                        ' uses strTipParcelaComum.
                        strTiposliquid = BuscarTiposDeParcelasRecebidasConfiguradas(_cgfi.Empresa_cgfi, _cgfi.Obra_cgfi)

                        Dim listRecVendaPorTipoSoFinanciamento As New List(Of GestaoFinImobParcelaRecebidaInfo)
                        listRecVendaPorTipoSoFinanciamento = BuscaParcelasRecebidasDaVendaPorTipoDeParcela(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                                                rstVendasDaConfig.Fields("Obra_ven").Value,
                                                                                rstVendasDaConfig.Fields("Num_ven").Value,
                                                                                strTipParcelaComum)

                        ' A financing-type receipt is added only when no entry with the same type,
                        ' installment number and general number is already in listRecVendaDb.
                        ' Added items are checked by the following iterations as well, so a key is
                        ' never added twice.
                        For Each recebiveis In listRecVendaPorTipoSoFinanciamento
                            Dim itens As Boolean = True
                            For Each recebivel In listRecVendaDb
                                If recebiveis.TipoPar_gfrec = recebivel.TipoPar_gfrec And recebiveis.NumParc_gfrec = recebivel.NumParc_gfrec And recebiveis.NumParcGer_gfrec = recebivel.NumParcGer_gfrec Then
                                    itens = False
                                End If
                            Next

                            If itens = True Then
                                listRecVendaDb.Add(recebiveis)
                            End If
                        Next

                    End If

                    ' Received principal is the sum of reajusted values of the account or type
                    ' receipts, before the bank portion is taken out.
                    For Each Recebido In listRecVendaDb
                        dblVMPRecebido += Recebido.ValorReajustado_gfrec
                    Next

                    For Each Recebido In listRecVendaJurosECorrecao
                        dblValorCorrecaoRecebido += Recebido.ValorCorrecao_gfrec
                        dblValorJurosRecebido += Recebido.ValorJuros_gfrec
                    Next

                    Dim dblValorFinanciamento As Double
                    dblValorFinanciamento = 0.0R

                    ' The financing value is used only for the settled-contract test below.
                    dblValorFinanciamento = BuscaValorDeFinanciamentoDaVenda(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                             rstVendasDaConfig.Fields("Obra_ven").Value,
                                                             rstVendasDaConfig.Fields("Num_ven").Value
                                                                     )
                    Dim dblValorRecebidoPeloBanco As Double = 0.0R

                    For Each Recebido In listRecVendaPeloBanco
                        dblValorRecebidoPeloBanco += Recebido.ValorReajustado_gfrec
                    Next

                    ' Amounts received through the bank are taken out of received principal, so
                    ' they do not reduce the new balance.
                    dblVMPRecebido -= dblValorRecebidoPeloBanco

                    Dim dblSaldonovo As Double
                    Dim dblValorResFin As Double
                    dblValorResFin = 0.0R

                    ' The ResFin value of the sale is subtracted in full when computing the new
                    ' balance.
                    dblValorResFin = BuscaValorDeResFinDaVenda(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                             rstVendasDaConfig.Fields("Obra_ven").Value,
                                                             rstVendasDaConfig.Fields("Num_ven").Value, False)

                    Using vendasRep As New Repositorio.Vendas
                        vendasRep.ExecuteSql("SELECT " & dblValorRecebidoPeloBanco & " as dblValorTotalRecebidoPeloBanco")
                        vendasRep.ExecuteSql("SELECT " & dblValorFinanciamento & " as dblValorFinanciamento")
                        vendasRep.ExecuteSql("SELECT " & dblVmp & " as dblValorPrincipalTotal")
                        vendasRep.ExecuteSql("SELECT " & dblValorCorrecao & " as dblValorCorrecaoAReceber")
                        vendasRep.ExecuteSql("SELECT " & dblValorJuros & " as dblValorPrincipalTotal")
                        vendasRep.ExecuteSql("SELECT " & dblValorCorrecaoRecebido & " as dblValorCorrecaoRecebidas")
                        vendasRep.ExecuteSql("SELECT " & dblValorJurosRecebido & " as dblValorJurosRecebidas")
                        vendasRep.ExecuteSql("SELECT " & dblVMPRecebido & " as dblValorTotalRecebidas")
                    End Using

                    ' Example: correction 100 plus interest 50 plus correction received 20 plus
                    ' interest received 10, minus principal received 30 and ResFin 40, gives a new
                    ' balance of 110.
                    dblSaldonovo = dblValorCorrecao + dblValorJuros + dblValorCorrecaoRecebido + dblValorJurosRecebido - dblVMPRecebido - dblValorResFin

                    Dim valorJurosCorrigido As Double
                    Dim valorCorrecaoCorrigida As Double
                    Dim ValorPrincipalCorrigido As Double
                    Dim percentualCorrecao As Double = 0.0R

                    Using vendasRep As New Repositorio.Vendas
                        vendasRep.ExecuteSql("SELECT " & dblSaldoDevedor & " as dblValorReajustadoTotal")
                    End Using

                    ' With no qualifying open installments the debt is 0, the ratio stays 0 and
                    ' every corrected value is scaled to 0.
                    If dblSaldoDevedor > 0 Then
                        ' Example: new balance 110 over open debt 1000 gives 0.11, so open
                        ' principal 800 becomes a corrected principal of 88 before rounding.
                        percentualCorrecao = dblSaldonovo / dblSaldoDevedor
                    End If

                    Dim adicionaRecVencVenda As Boolean = False

                    ' A contract counts as settled when the bank-received amount, after ArredN
                    ' with 2, reaches the financing value after ArredN with 2.
                    If dblValorFinanciamento > 0 Then
                        Dim dblValorFinanciamentoArredondADO As Double = ArredN(dblValorFinanciamento, 2)
                        Dim dblValorRecebidoPeloBancoAArredondar As Double = ArredN(dblValorRecebidoPeloBanco, 2)

                        ' In the settled case the open principal, correction and interest are
                        ' taken unscaled, the new balance is reset to the open debt, and the flag
                        ' passed to PreencherParcelaCriadaGestaoFinImob is set.
                        If (dblValorRecebidoPeloBancoAArredondar >= dblValorFinanciamentoArredondADO) Then
                            ValorPrincipalCorrigido = ArredN(dblVmp, 2)
                            valorCorrecaoCorrigida = ArredN(dblValorCorrecao, 2)
                            valorJurosCorrigido = ArredN(dblValorJuros, 2)
                            dblSaldonovo = ArredN(dblSaldoDevedor, 2)
                            adicionaRecVencVenda = True
                        Else
                            ' In the unsettled case each open total is scaled by the same ratio,
                            ' so principal, correction and interest keep their proportions in the
                            ' new installment.
                            ValorPrincipalCorrigido = ArredN((dblVmp * percentualCorrecao), 2)
                            valorCorrecaoCorrigida = ArredN((dblValorCorrecao * percentualCorrecao), 2)
                            valorJurosCorrigido = ArredN((dblValorJuros * percentualCorrecao), 2)
                        End If

                    Else
                        ValorPrincipalCorrigido = ArredN((dblVmp * percentualCorrecao), 2)
                        valorCorrecaoCorrigida = ArredN((dblValorCorrecao * percentualCorrecao), 2)
                        valorJurosCorrigido = ArredN((dblValorJuros * percentualCorrecao), 2)
                    End If

                    Using vendasRep As New Repositorio.Vendas
                        vendasRep.ExecuteSql("SELECT " & IIf(adicionaRecVencVenda = True, "'TRUE'", "'FALSE'") & " as ContratoFinanciamentoQuitado")
                    End Using

                    Using vendasRep As New Repositorio.Vendas
                        vendasRep.ExecuteSql("SELECT " & dblSaldonovo & " as dblValorNovaParcelaCorrecao")
                    End Using

                    Using vendasRep As New Repositorio.Vendas
                        vendasRep.ExecuteSql("SELECT " & ValorPrincipalCorrigido & " as valorPinricpalNovaParcelaCorrecao")
                        vendasRep.ExecuteSql("SELECT " & dblValorCorrecao & " as dblValorCorrecaoAReceber")
                        vendasRep.ExecuteSql("SELECT " & dblValorJuros & " as dblValorJurosAReceber")
                    End Using

                    ' Below 0.01, including zero and negative balances, no installment is created
                    ' and the sale's transaction is rolled back.
                    If dblSaldonovo >= 0.01 Then

                        Dim vendaInfo As Venda.Venda = New GerVenda().PreencherObjetoVenda(rstVendasDaConfig.Fields("Empresa_ven").Value,
                                                                          rstVendasDaConfig.Fields("Obra_ven").Value,
                                                                          rstVendasDaConfig.Fields("Num_ven").Value)

                        Dim novaParcela As New Venda.Parcela
                        Dim vencimentoRegerado As New Date
                        vencimentoRegerado = dataBaseCalc

                        ' The new installment's principal is the corrected principal, not the new
                        ' balance, and its extension date is the calculation base date.
                        novaParcela.ValorPrincipal = ValorPrincipalCorrigido
                        novaParcela.DataProrrogacao = vencimentoRegerado
                        novaParcela.DataVencimento = datVencParc
                        novaParcela.DiasCarenciaCorrecaoAtraso = 0
                        novaParcela.DiasCarenciaMultaJurosAtraso = 0
                        novaParcela.PadraoCobranca = _cgfi.NumPcb_cgfi
                        ' The installment takes the configuration's correction type, the same type
                        ' passed to the clearing step at the start of each sale.
                        novaParcela.TipoParcela = _cgfi.TipoParcelaCorrecao_cgfi
                        novaParcela.GrupoPlanoIndexador = indexador
                        novaParcela.FrequenciaVencimento = freqVenc
                        novaParcela.IndiceReajuste = indexReaj
                        novaParcela.DataInicioReajuste = dataInicio
                        novaParcela.DataInicioPrimeiroJuros = DataInicioPrimeiroJuros
                        novaParcela.DataPrimeiraParcelaGrupo = dataPrimeiraParcelaGrupo
                        novaParcela.ValorJurosContrato = valorJurosCorrigido
                        novaParcela.ValorCorrecao = valorCorrecaoCorrigida
                        novaParcela.TaxaPrimeiroJuros = txPrimeiroJuros
                        novaParcela.DiasCarenciaCorrecaoAtraso = diasCarenciaCorrecaoAtraso
                        novaParcela.DiasCarenciaMultaJurosAtraso = diasCarenciaMultaJurosAtraso
                        novaParcela.Amortizacao = amortizacao
                        novaParcela.BeginEndPrice = beginEndPrice

                        If vencimentoRegerado > datVencParc Then
                            novaParcela.DataVencimento = datVencParc
                        Else
                            novaParcela.DataVencimento = datVencParc
                        End If

                        ' When PreencherParcelaDeCorrecao returns False the sale is rolled back
                        ' and nothing from this pass is kept.
                        If PreencherParcelaDeCorrecao(vendaInfo, _cgfi.ModeloVenda_cgfi, novaParcela) Then

                            Dim parcelaCriada As New Repositorio.GestaoFinImobParcelaCriadaInfo
                            parcelaCriada = PreencherParcelaCriadaGestaoFinImob(vendaInfo, novaParcela, dataBaseCalc, adicionaRecVencVenda, usuarioLogado)

                            Dim strComando As New System.Text.StringBuilder
                            ' The INSERT text is built here but runs only after the management
                            ' records and renegotiation link have been written, within the same
                            ' transaction.
                            strComando.Append(novaParcela.RetornaInsert(rstVendasDaConfig.Fields("Empresa_ven").Value, rstVendasDaConfig.Fields("Obra_ven").Value, rstVendasDaConfig.Fields("Num_ven").Value, vendaInfo.ClientePrincipal, usuarioLogado).ToString)

                            Dim fncVenda02 As New Comp.GerVenda
                            Dim fncAnexo As New GerAnexo
                            Dim _rfi As New GerRenegociacao

                            Dim infoParcelasCriadaNaRenegociacao As New ParcelasCriadasNaRenegociacaoInfo
                            Dim ultimoHistVenda As New VendaHist

                            ' Records the created installment together with the open installments
                            ' that were summed and the receipts in listRecVendaDb.
                            GravarGestaoFinImob(parcelaCriada, listParcCrdAbtInfo, listRecVendaDb)
                            ultimoHistVenda = fncVenda.ConsultarUltimohistoricoDeVenda(vendaInfo.Empresa, vendaInfo.Obra, vendaInfo.Numero)
                            ' Links the new installment to the sale's latest history entry so it
                            ' is registered as created by a renegotiation.
                            infoParcelasCriadaNaRenegociacao = _rfi.MontarInfoParcelasCriadasNarenegociacao(vendaInfo.Empresa, vendaInfo.Obra, vendaInfo.Numero, ultimoHistVenda.Num_vhist, novaParcela.TipoParcela, novaParcela.NumeroParcela, novaParcela.NumeroParcelaGeral)
                            _rfi.InserirParcelasCriadasNaRenegociacao(infoParcelasCriadaNaRenegociacao)

                            Using vendasExec As New Repositorio.Vendas
                                vendasExec.ExecuteSql(strComando.ToString)
                                ' Runs the stored installment INSERT and then CorrigeLogParcelas
                                ' for the sale, both before the commit.
                                fncVenda02.CorrigeLogParcelas(vendaInfo.Empresa, vendaInfo.Obra, vendaInfo.Numero)
                            End Using

                            ' The commit comes before the event comment is built, so the comment
                            ' and attachment link below are written outside this sale's
                            ' transaction.
                            _tm.CommitTransaction()

                            Dim tituloEvento As String = String.Empty
                            Dim comentario As String = String.Empty

                            ' Example: sale 12 in obra A01 gives the title "VENDAS 12-A01", which
                            ' is used both for the comment and for updating its links.
                            tituloEvento = String.Concat("VENDAS ", vendaInfo.Numero, "-", vendaInfo.Obra)

                            comentario = String.Concat("******************************************************************************", vbNewLine)
                            comentario = String.Concat(comentario, "Parcela gerada a partir do processamento da correção do financiamento imobiliário: ", vbNewLine)
                            comentario = String.Concat(comentario, "Empresa: ", vendaInfo.Empresa, vbNewLine)
                            comentario = String.Concat(comentario, "Obra: ", vendaInfo.Obra, vbNewLine)
                            comentario = String.Concat(comentario, "Venda: ", vendaInfo.Numero, vbNewLine)
                            comentario = String.Concat(comentario, "Tipo: ", novaParcela.TipoParcela, vbNewLine)
                            comentario = String.Concat(comentario, "Número da parcela: ", novaParcela.NumeroParcela, vbNewLine)
                            comentario = String.Concat(comentario, "Número geral da parcela: ", novaParcela.NumeroParcelaGeral, vbNewLine)
                            comentario = String.Concat(comentario, "Valor da parcela: ", novaParcela.ValorPrincipal, vbNewLine)
                            comentario = String.Concat(comentario, "Data de vencimento: ", novaParcela.DataVencimento, vbNewLine)
                            comentario += "******************************************************************************"

                            'Grava comentários
                            fncAnexo.InserirComentario(GerAnexo.TipoComentario.Evento, tituloEvento, comentario, Now, usuarioLogado, vendaInfo.Empresa)
                            ' The link update is called with the same title as the comment just
                            ' inserted.
                            fncAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, tituloEvento, vendaInfo.Empresa)
                        Else
                            _tm.RollbackTransaction()
                        End If
                    Else
                        _tm.RollbackTransaction()
                    End If
                    ' Every path that does not skip with Continue Do reaches this MoveNext, after
                    ' the transaction has been committed or rolled back.
                    rstVendasDaConfig.MoveNext()
                Loop

                ' Advances to the next configuration only after all of its sales have been
                ' visited.
                _cgfi.DefaultView.MoveNext()
            End While

            ' Success is reported only when every configuration completes without throwing.
            resultadoExec.Sucesso = True

            Return resultadoExec

        Catch ex As Exception
            ' Only the transaction of the sale in progress is rolled back; sales committed earlier
            ' stay committed, and Throw rethrows the original exception with its stack.
            If _tm IsNot Nothing Then _tm.RollbackTransaction()
            Throw
        End Try

    End Function

#End Region

End Class
End Namespace
