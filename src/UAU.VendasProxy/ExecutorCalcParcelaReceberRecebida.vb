' Works out one sale installment row for a receivable/received view and queues the result for a
' bulk insert. CalcularParcela chooses by Calculado_ven: a row with value 1 is recalculated
' through GerenciadoraParcelas at a calculation date, and any other row is filled from its stored
' amounts. Either result goes to InserirCalculoDTBulk. That method merges the calculated amounts
' with raw row columns into one positional array for InsereParcelaCalculada. Three configuration
' flags are copied from ControladorThreads.configuracaoParcelas at construction. Other settings
' are read live from that shared configuration on every row. Option Compare Text makes the string
' equality tests below case-insensitive.
Option Compare Text

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.App.Injector
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.GerenciadoraParcelas.Helpers


''' <summary>
''' Per-row executor plugged into the base ExecutorCalculoParcela. Its entry point is the overridden
''' CalcularParcela, and every other member here is reached from that call.
''' </summary>
Public Class ExecutorCalcParcelaReceberRecebida
    Inherits ExecutorCalculoParcela


    ''' <summary>
    ''' When true, a sale with a valid cancellation date that is earlier than DataCalculo is
    ''' calculated at its cancellation date instead.
    ''' </summary>
    Private Property CalculaPorDataCancel As Boolean
    ''' <summary>
    ''' Passed both to RetornaCalculoDaParcela and, through the configuration, to the AVP discount
    ''' calls.
    ''' </summary>
    Private Property ValorPresente As Boolean

    ''' <summary>
    ''' Default calculation date for receivables. It is seeded from the configuration in the
    ''' constructor but is public, so a caller may replace it before rows are processed.
    ''' </summary>
    Public Property DataCalculo As Date

    Public Property InstanciaConfiguracao As IConfiguracaoParcelas

    ''' <summary>
    ''' Runs the base constructor first, then reads the configuration through the inherited
    ''' ControladorThreads rather than the parameter.
    ''' </summary>
    Public Sub New(_ControladorThreads As CalculoParcela.CalculadorParcela,
                   _dtParcelasCalculadas As DataTable)
        MyBase.New(_ControladorThreads, _dtParcelasCalculadas)

        ' These are value copies, so later changes to configuracaoParcelas.CalculaPorDataCancel,
        ' DataCalculo or ValorPresente do not reach an executor that already exists.
        Me.CalculaPorDataCancel = ControladorThreads.configuracaoParcelas.CalculaPorDataCancel
        Me.DataCalculo = ControladorThreads.configuracaoParcelas.DataCalculo
        Me.ValorPresente = ControladorThreads.configuracaoParcelas.ValorPresente
    End Sub


    ''' <summary>
    ''' Column holding the installment amount. It is the value column handed to
    ''' RetornaCalculoDaParcela for receivables and is read directly for received rows.
    ''' </summary>
    Protected Const NomeCampoValorParcela As String = "Valor_PrcVenda"


    ''' <summary>
    ''' Entry point for one installment row. Only Calculado_ven steers the work. Failures are not
    ''' rethrown to the caller; they are wrapped and handed to the controller.
    ''' </summary>
    Public Overrides Sub CalcularParcela(UsarDataVencimento As Boolean, UsarDataProrrogacao As Boolean, DataReajuste As Date, PArcela As System.Data.DataRow)
        Try

            Dim ParcelaCalculada As clsParcelaCalculada

            '#
            '# Faz o processamento específico para cada tipo de controle.
            '#

            If PArcela("Calculado_ven") = 1 Then
                ' Calculado_ven = 1 means the installment is recalculated at DataCalculo, or at
                ' the cancellation date when that applies.
                ParcelaCalculada = CalcularParcelaAReceber(PArcela)
            Else
                ' Every other status, including 2, takes the stored amounts already on the row
                ' instead of recalculating.
                ParcelaCalculada = PreencherParcelaRecebida(PArcela)
            End If

            ' Runs for both branches, so each processed row produces exactly one queued insert
            ' unless an exception occurs first.
            InserirCalculoDTBulk(PArcela, ParcelaCalculada)
        Catch Ex As Exception
            ' The key is built from the installment identifying columns so the report names the
            ' failing row, e.g. "1-OB01-25-P-3-15".
            Dim strChavesParcela As String = (PArcela("Empresa_prc") & "-" & PArcela("Obra_prc") & "-" & PArcela("NumVend_prc") & "-" & PArcela("Tipo_Prc") & "-" & PArcela("NumParc_Prc") & "-" & PArcela("NumParcGer_Prc"))

            ' The original exception is kept as InnerException, so its type and stack survive
            ' under the keyed message.
            Dim exc1 As Exception = New Exception("Empresa-Obra-Venda-Tipo-Parcela-ParcGeral=" & strChavesParcela & " / " & Ex.Message, Ex)
            Call ControladorThreads.RegistrarExceptionThread(exc1, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the bulk row as a positional Object array. Position is the only link to the target
    ''' fields, so reordering or inserting an entry shifts every later field.
    ''' </summary>
    Protected Overridable Sub InserirCalculoDTBulk(Linha As DataRow, ParcelaCalculada As clsParcelaCalculada)

        Dim StatusParcela As Integer

        Try

            ' The status written out starts as Calculado_ven read as an integer.
            StatusParcela = ExecutorCalculoParcela.FormataCampo(Linha("Calculado_ven"), "Integer", 0)

            ' With StatusDtConcil on, a row with status 2 whose deposit is not conciliated is
            ' reported as status 1. Because of the & "", a null Conciliado_Dep counts as not
            ' conciliated: Calculado_ven 2 with Conciliado_Dep null gives status 1.
            If ControladorThreads.configuracaoParcelas.StatusDtConcil = True Then
                If Linha("Calculado_ven") & "" = "2" Then
                    If Linha("Conciliado_Dep") & "" <> "1" Then
                        StatusParcela = 1
                    End If
                End If
            End If

            ' Stays 0 unless ValorDeposito is on, so PercentValor_Rpd is only read in that mode.
            Dim vlrPercentValor As Double = 0

            If ControladorThreads.configuracaoParcelas.ValorDeposito Then
                vlrPercentValor = ExecutorCalculoParcela.FormataCampo(Linha("PercentValor_Rpd"), "Double", 0)
            End If



            ' Mixes amounts from ParcelaCalculada with raw row columns. dblValorParcela already
            ' includes the residue for receivables, and dblValResiduo is also sent separately. The
            ' sale net total is computed from the raw columns before formatting, e.g. ValorTot
            ' 100000 + Acrescimo 5000 - Desconto 2000 = 103000.
            InsereParcelaCalculada(New Object() {ExecutorCalculoParcela.FormataCampo(Linha("Empresa_ven"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Obra_ven"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Num_Ven"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValCorrecao, "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValCorrecaoAtr, "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValJurosParcela, "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValMulta, "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValJuroAtraso, "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValorAcres_prcVenda"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValorDesconto_prcVenda"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValorDescontoCondicional_PrcVenda"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValDescAdiantamento, "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValDescontoCusta_prc"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValDescontoImposto_prc"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValCorrecaoEmb, "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValResiduo, "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValorParcela, "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Tipo_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("NumParc_Prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("NumParcGer_Prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("IdxReaj_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Multa_Ven"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("MultaFracionada_ven"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Juros_ven"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ComoParc_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("TotParc_Prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValorTaxaBol_prc"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("JurosParc_Prc"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("AmortParc_Prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("GrupoIdx_Prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Data_Prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DataCad_Ven"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Data_Ven"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DataCancel_Ven"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DataCessao_Ven"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DtIdxParc_Prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DtJurParc_Prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DataPror_prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DtParc_Prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("BegEndParc_Prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CobrarMulta_prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CobrarCorrecao_prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CobrarJurosAtr_prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValPrincReal, "Double"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblValJurosReal, "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Cliente_Prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("NomeCliente_ven"), "String"),
                                StatusParcela,
                                ExecutorCalculoParcela.FormataCampo(Linha("TIPO_ven"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Cap_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapCorrecaoAtr_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapJuros_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapCorrecao_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapMulta_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapJurosAtr_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapAcrescimo_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapDesconto_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapDescontoCondicional_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapDescontoAntec_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapTaxaBol_prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapDescontoCusta_prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ObraFiscal_Ven"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValorTot_Ven"), "Double"),
                                ExecutorCalculoParcela.FormataCampo((Linha("ValorTot_Ven") + Linha("Acrescimo_Ven")) - Linha("Desconto_Ven"), "Double"),
                                vlrPercentValor,
                                ExecutorCalculoParcela.FormataCampo(Linha("AntecipaJurosLinear_ven"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("PeriodoMesReajuste_ven"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ZerarCorrecaoNegativa_ven"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("JuroAtrasoMensal_ven"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CapRepasse_Prc"), "String"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CorrecaoCrescente_ven"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("Data_dep"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("SPEDPisCofins_ven"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValProvisaoCurto_Ven"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ValProvisaoLongo_Ven"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CorrecaoAtrasoPerson_ven"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("VlrPrincipal_PrcVenda"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("PorcSegJuros_prc"), "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DataSegJuros_prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CarenciaAtraso_prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CarenciaAtrasoCorrecao_prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CobrarJurosProRata_prc"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("CobrarJurosProRataPrimeiroMes_prc"), "Boolean"),
                                ExecutorCalculoParcela.FormataCampo(Linha("StatusVenda_ven"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("JurosAnual_ven"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("PeriodoMesJuros_ven"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("ParcelaReceberExcluidaVendaCancelada_prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(ParcelaCalculada.dblDistDescAntecipAVP, "Double"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DataProrrogacao_prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("NumCtp_prc"), "Integer"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DataCad_Prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("DataIniPeriodoAluguel_Prc"), "Date"),
                                ExecutorCalculoParcela.FormataCampo(Linha("RecebimentoOperacional"), "Double")})
        Catch ex As Exception
            ' Rethrows with the stack intact. CalcularParcela catches it, adds the installment key
            ' and reports it.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates an open installment. It picks the effective date, delegates the core
    ''' calculation, folds the residue into the value and computes the AVP discount. When enabled,
    ''' it also collects the result in memory.
    ''' </summary>
    Protected Overridable Function CalcularParcelaAReceber(ByVal linha As System.Data.DataRow) As clsParcelaCalculada
        Try
            Dim ParcelaCalculada As clsParcelaCalculada = Nothing
            ' Worked example: DataCalculo 31/12 with DataCancel_ven 15/10 and CalculaPorDataCancel
            ' on gives 15/10. A later or non-date cancellation keeps 31/12.
            Dim DataCalculoReal As Date = Me.DataCalculo

            If Me.CalculaPorDataCancel AndAlso IsDate(linha("DataCancel_ven")) AndAlso CDate(Me.DataCalculo) > CDate(linha("DataCancel_ven")) Then
                DataCalculoReal = CDate(linha("DataCancel_ven"))
            End If

            ' The core calculation reads the amount from NomeCampoValorParcela and identifies the
            ' sale by the named empresa/obra/venda/historico columns.
            ParcelaCalculada = GerenciadoraParcelas.RetornaCalculoDaParcela(linha, DataCalculoReal, Nothing, Me.ValorPresente, False, False, NomeCampoValorParcela, "Empresa_ven", "Obra_ven", "Num_ven", "NumHistorico_ven", True)

            ' Records the date actually used, which may be the cancellation date rather than
            ' DataCalculo.
            ParcelaCalculada.dtmDataCalculo = DataCalculoReal

            ' The residue is folded into the value, e.g. 1000 + 12.5 = 1012.5. The summed figure
            ' is what the AVP call and the bulk insert receive.
            ParcelaCalculada.dblValorParcela = ParcelaCalculada.dblValorParcela + ParcelaCalculada.dblValResiduo

            ' A missing or non-date DataEntrega_obe leaves Date's default value (01/01/0001)
            ' rather than an error.
            Dim DataEntrega As Date = Nothing
            Dim DataAplicaJurosRecebido As Date
            Dim ConfigPattern As ConfiguracaoParcelasReceberRecebidasSPED = Nothing
            Dim DataAplicaJurosEspecial As Date

            If IsDate(linha("DataEntrega_obe")) Then DataEntrega = CDate(linha("DataEntrega_obe"))
            ' The same default applies when DtJurParc_Prc is not a date.
            If IsDate(linha("DtJurParc_Prc")) Then
                DataAplicaJurosRecebido = CDate(linha("DtJurParc_Prc"))
            Else
                DataAplicaJurosRecebido = Nothing
            End If
            ' Only a SPED-type configuration sets ConfigPattern and DataAplicaJurosEspecial. For
            ' any other configuration the special date stays at its default.
            If TypeOf (ControladorThreads.configuracaoParcelas) Is ConfiguracaoParcelasReceberRecebidasSPED Then
                ConfigPattern = DirectCast(ControladorThreads.configuracaoParcelas, ConfiguracaoParcelasReceberRecebidasSPED)
                ' The special interest date is the delivery date when the block/stage option is
                ' on, and otherwise the installment interest date.
                If ConfigPattern.UsaDataBlocoEtapaAVP Then
                    DataAplicaJurosEspecial = DataEntrega
                Else
                    DataAplicaJurosEspecial = DataAplicaJurosRecebido
                End If
            End If
            ' Priority order: a company vector is used whenever it exists, even under a SPED
            ' configuration. Otherwise a SPED configuration uses the Net variant. Otherwise there
            ' is no AVP discount.
            If ControladorThreads.configuracaoParcelas.GetVetorEmpresa IsNot Nothing Then
                ParcelaCalculada.dblDistDescAntecipAVP = GerenciadoraParcelas.InserirDescontoParcelaMontaVisaoReceberRecebida(
                   ControladorThreads.configuracaoParcelas.GetVetorEmpresa,
                   ControladorThreads.configuracaoParcelas.ValorPresente,
                   ParcelaCalculada.dblValorParcela,
                   DataCalculoReal,
                   ControladorThreads.configuracaoParcelas.DataVisao,
                   CDate(linha("Data_Prc")),
                   DataAplicaJurosEspecial,
                   DataEntrega
                   )
            ElseIf TypeOf (ControladorThreads.configuracaoParcelas) Is ConfiguracaoParcelasReceberRecebidasSPED Then
                ' ConfigPattern is not Nothing here because this branch repeats the type test that
                ' assigned it. Its AVP parameters are looked up per empresa/obra of the row.
                ParcelaCalculada.dblDistDescAntecipAVP =
                   GerenciadoraParcelas.InserirDescontoParcelaMontaVisaoReceberRecebidaNet(
                      ConfigPattern.BuscaParametrosCalculoAVP(linha("Empresa_ven"), linha("Obra_ven")),
                      ControladorThreads.configuracaoParcelas.ValorPresente,
                      ParcelaCalculada.dblValorParcela,
                      DataCalculoReal,
                      ControladorThreads.configuracaoParcelas.DataVisao,
                      CDate(linha("Data_Prc")),
                      DataAplicaJurosEspecial,
                      DataEntrega
                   )
            Else
                ' A configuration without a company vector that is also not SPED gets no AVP
                ' distribution.
                ParcelaCalculada.dblDistDescAntecipAVP = 0
            End If

            '#
            '# Adiciona a parcela calculada em uma lista.
            '#
            If ControladorThreads.configuracaoParcelas.PreencherListaComParcelasEmMemoria Then
                ' Receives the parsed values only to be discarded; only the success of each parse
                ' matters.
                Dim testador As Decimal
                Dim infoParcela = String.Format("Empresa: {0} - Obra: {1} - Venda: {2} - Parcela {3} ", ParcelaCalculada.lngEmpresa, ParcelaCalculada.strObra, ParcelaCalculada.lngNumVenda, ParcelaCalculada.lngNumParcela)
                ' Each Double is rendered with ToString and re-parsed as Decimal. NaN, values
                ' beyond Decimal range, and values printed in exponent form (e.g. 1E+16 or 1E-05,
                ' which the default Decimal parse rejects) fail. And evaluates all twelve parses,
                ' and any single failure rejects the installment.
                If Not (Decimal.TryParse(ParcelaCalculada.dblValorParcela.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValPrincReal.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValJurosParcela.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValJurosReal.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValCorrecao.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValCorrecaoEmb.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValMulta.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValCorrecaoAtr.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValDescAdiantamento.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValTaxaBoleto.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValDescontoCusta.ToString(), testador) _
                And Decimal.TryParse(ParcelaCalculada.dblValDescImposto.ToString(), testador)) Then
                    ' A rejected installment is counted and logged but left out of
                    ' ListaParcelasCalculadas. It is still returned, so CalcularParcela queues it
                    ' for the bulk insert anyway.
                    ControladorThreads.configuracaoParcelas.QuantidadeParcelasErro += 1
                    ControladorThreads.configuracaoParcelas.LogValorParcela += vbNewLine & "Valor de parcela muito grande ou muito pequeno para a venda: " & infoParcela & " - Remova a obra dos filtros ou corrija o valor da venda."
                Else
                    ' Only installments whose twelve amounts all parse as Decimal reach the shared
                    ' in-memory list.
                    ControladorThreads.configuracaoParcelas.ListaParcelasCalculadas.Add(ParcelaCalculada)
                End If
            End If

            Return ParcelaCalculada

        Catch ex As Exception
            ' Rethrown unchanged for CalcularParcela to key and report.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Builds the result for an installment that is not recalculated. It copies the stored amounts,
    ''' optionally derives the Price principal/interest split, and under StatusDtConcil scales the
    ''' components by the sale's rate.
    ''' </summary>
    Protected Overridable Function PreencherParcelaRecebida(ByVal linha As System.Data.DataRow) As clsParcelaCalculada
        Try
            Dim ParcelaCalculada As New clsParcelaCalculada

            ' Each stored amount goes through CheckValue with a 0 fallback, so a null column
            ' yields 0 rather than an exception. It is then passed to ArredN with 2.
            ParcelaCalculada.dblValorParcela = ArredN(CheckValue(linha(NomeCampoValorParcela), 0), 2)
            ' Only with both ValorDeposito and StatusDtConcil on, and a nonzero PercentValor_Rpd,
            ' does the deposit portion replace the installment value.
            If ControladorThreads.configuracaoParcelas.ValorDeposito Then
                If ControladorThreads.configuracaoParcelas.StatusDtConcil Then
                    If Dbl(CheckValue(linha("PercentValor_Rpd"), 0)) <> 0 Then
                        ParcelaCalculada.dblValorParcela = ArredN(CheckValue(linha("PercentValor_Rpd"), 0), 2)
                    End If
                End If
            End If
            ParcelaCalculada.dblValCorrecao = ArredN(CheckValue(linha("ValorCorrecao_prcVenda"), 0), 2)
            ParcelaCalculada.dblValCorrecaoAtr = ArredN(CheckValue(linha("ValorCorrecaoAtr_prcVenda"), 0), 2)
            ParcelaCalculada.dblValTaxaBoleto = ArredN(CheckValue(linha("ValorTaxaBol_prc"), 0), 2)
            ParcelaCalculada.dblValJuroAtraso = ArredN(CheckValue(linha("ValorJuros_prcVenda"), 0), 2)
            ParcelaCalculada.dblValMulta = ArredN(CheckValue(linha("ValorMulta_prcVenda"), 0), 2)
            ParcelaCalculada.dblValJurosParcela = ArredN(CheckValue(linha("ValorJurosParc_prcVenda"), 0), 2)
            ParcelaCalculada.dblValResiduo = ArredN(CheckValue(linha("ValorResiduo_Prc"), 0), 2)
            ParcelaCalculada.dblValDescAdiantamento = ArredN(CheckValue(linha("VlrDescAdiant_prcVenda"), 0), 2)
            ParcelaCalculada.dblValCorrecaoEmb = ArredN(CheckValue(linha("VlCorrecaoEmb_prcVenda"), 0), 2)
            ' Received installments never carry an AVP distribution.
            ParcelaCalculada.dblDistDescAntecipAVP = 0
            ' The Price split is only computed when ComoParc_Prc has text. Otherwise
            ' dblValPrincReal and dblValJurosReal stay as the new object holds them.
            If Not String.IsNullOrEmpty(CheckValue(linha("ComoParc_Prc"), "")) Then
                Dim CalculoPrice As clsJurosPriceCalc
                ' The second argument is true only when JurContrato_Ven equals 1; a null value
                ' falls back to 0 and gives false.
                CalculoPrice = GerenciadoraParcelas.RetornaValorPriceRecebido(linha, CheckValue(linha("JurContrato_Ven"), 0) = 1)
                ParcelaCalculada.dblValPrincReal = CalculoPrice.dblPrincReal
                ParcelaCalculada.dblValJurosReal = CalculoPrice.dblJurosReal
            End If

            '#
            '# Calculos Rateio - Recalcula os valores de atualização por conta do rateio
            '#
            If ControladorThreads.configuracaoParcelas.StatusDtConcil Then
                ' Every component is multiplied by TaxaTotPrinc_ven, e.g. correction 200 × 0.25 =
                ' 50. A null rate falls back to 0 and zeroes all of them. dblValorParcela and
                ' dblValResiduo are not scaled.
                ParcelaCalculada.dblValCorrecao = ParcelaCalculada.dblValCorrecao * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValCorrecaoAtr = ParcelaCalculada.dblValCorrecaoAtr * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValTaxaBoleto = ParcelaCalculada.dblValTaxaBoleto * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValJuroAtraso = ParcelaCalculada.dblValJuroAtraso * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValMulta = ParcelaCalculada.dblValMulta * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValJurosParcela = ParcelaCalculada.dblValJurosParcela * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValDescAdiantamento = ParcelaCalculada.dblValDescAdiantamento * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValCorrecaoEmb = ParcelaCalculada.dblValCorrecaoEmb * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValPrincReal = ParcelaCalculada.dblValPrincReal * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
                ParcelaCalculada.dblValJurosReal = ParcelaCalculada.dblValJurosReal * Dbl(CheckValue(linha("TaxaTotPrinc_ven"), 0))
            End If

            ' The returned object has no calculation date set here, unlike the receivable path.
            Return ParcelaCalculada

        Catch ex As Exception
            Throw

        End Try

    End Function

End Class
