' Each installment row is calculated twice in parallel and both results are stored in one output
' row. The normal calculation uses the inherited GerenciadoraParcelas and is dated at the later of
' now and the due date. The early-payment calculation uses a second environment built from the
' same global settings and is dated today. CalcularParcela starts both tasks on the same DataRow,
' waits for both and passes the two results to InsereContasReceberCalc. Failures are reported
' through ControladorThreads with a company-project-sale-type-installment key instead of being
' rethrown, and Option Compare Text makes string comparisons case-insensitive.
Option Compare Text
Option Explicit On
Imports System.Threading.Tasks
Imports UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comp.MetodosGerais

Public Class ExecutorCalcParcelaProUAU
    Inherits ExecutorCalculoParcela
    ''' <summary>
    ''' A separate calculation environment used only by the early-payment task, so that task never
    ''' touches the inherited GerenciadoraParcelas.
    ''' </summary>
    Protected GerenciadoraParcelasAntecipada As CalculoParcela.AmbienteCalculoParcelas

    Public Sub New(ByVal _ControladorThreads As CalculoParcela.CalculadorParcela, ByVal DtParcelasCalculadas As DataTable)
        MyBase.New(_ControladorThreads, DtParcelasCalculadas)
        ' Built from the same global installment settings as the controller's configuration, so
        ' both calculations share parameters but not an environment instance.
        GerenciadoraParcelasAntecipada = New UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas(_ControladorThreads.configuracaoParcelas.GerenciadoraCalculoParcelas.GetGlobaisParcelas)
    End Sub

    Public Overrides Sub CalcularParcela(ByVal UsarDataVencimento As Boolean, ByVal UsarDataProrrogacao As Boolean, ByVal DataReajuste As Date, ByVal PArcela As System.Data.DataRow)
        Try

            ' DataCalculo stays at now unless UsarDataVencimento is set and Data_prc is later. For
            ' example, with now at 10/03 and Data_prc at 15/04 it becomes 15/04, but with Data_prc
            ' at 01/02 it stays at now.
            Dim DataCalculo As Date = Date.Now
            If UsarDataVencimento AndAlso CDate(PArcela("Data_prc")) > DataCalculo Then
                DataCalculo = CDate(PArcela("Data_prc"))
            End If
            ' The early-payment task returns Nothing when its calculation throws, which later
            ' makes InsereContasReceberCalc skip the row.
            Dim taskAntecipaCalculo = Task.Factory.StartNew(Function()
                                                                Dim ParcelaAntecipada As clsParcelaCalculada = Nothing
                                                                Try
                                                                    ' The readjustment date is DataPror_Prc when
                                                                    ' CorrecaoProRata_Ven is 1 and UsarDataProrrogacao
                                                                    ' is set, otherwise DataReajuste. The calculation
                                                                    ' date is today with the time dropped, and the
                                                                    ' fourth argument is True here but False in the
                                                                    ' normal task.
                                                                    ParcelaAntecipada = GerenciadoraParcelasAntecipada.RetornaCalculoDaParcela(PArcela, CDate(IIf(PArcela("CorrecaoProRata_Ven") = 1 AndAlso UsarDataProrrogacao, PArcela("DataPror_Prc"), DataReajuste)), CDate(Date.Now.ToString("dd/MM/yyyy")), True, False, False, "Valor_prc", "Empresa_prc", "Obra_prc", "NumVend_prc", "NumHistorico_ven", False)
                                                                    ' The residual value is folded into the installment
                                                                    ' value, so column 19 carries value plus residue.
                                                                    ParcelaAntecipada.dblValorParcela += ParcelaAntecipada.dblValResiduo
                                                                    ' The AVP early-payment discount distribution is
                                                                    ' forced to zero, and this zero is what lands in
                                                                    ' position 26 of the output row.
                                                                    ParcelaAntecipada.dblDistDescAntecipAVP = 0
                                                                    ParcelaAntecipada.DataReajuste = CDate(DataReajuste.ToString("dd/MM/yyyy"))
                                                                Catch exAntecipada As Exception
                                                                    Dim ChaveAntecipada As String = PArcela("Empresa_prc") & "-" & PArcela("Obra_prc") & "-" & PArcela("NumVend_prc") & "-" & PArcela("Tipo_Prc") & "-" & PArcela("NumParc_Prc") & "-" & PArcela("NumParcGer_Prc")
                                                                    ' The False flag matches the other per-task reports,
                                                                    ' and only InsereContasReceberCalc reports with
                                                                    ' True.
                                                                    ControladorThreads.RegistrarExceptionThread(New Exception("Empresa-Obra-Venda-Tipo-Parcela-ParcGeral=" & ChaveAntecipada & " / " & exAntecipada.Message, exAntecipada), False)
                                                                End Try
                                                                Return ParcelaAntecipada
                                                            End Function)
            ' The normal calculation uses the same readjustment-date rule as the early-payment
            ' task, but uses DataCalculo and the inherited GerenciadoraParcelas.
            Dim taskCalculo = Task.Factory.StartNew(Function()
                                                        Dim ParcelaNormal As clsParcelaCalculada = Nothing
                                                        Try
                                                            ParcelaNormal = GerenciadoraParcelas.RetornaCalculoDaParcela(PArcela, CDate(IIf(PArcela("CorrecaoProRata_Ven") = 1 AndAlso UsarDataProrrogacao, PArcela("DataPror_Prc"), DataReajuste)), DataCalculo, False, False, False, "Valor_prc", "Empresa_prc", "Obra_prc", "NumVend_prc", "NumHistorico_ven", False)
                                                            ' As in the early-payment task, the residue is added
                                                            ' to the installment value before it is written to
                                                            ' position 7.
                                                            ParcelaNormal.dblValorParcela += ParcelaNormal.dblValResiduo
                                                            ParcelaNormal.DataReajuste = CDate(DataReajuste.ToString("dd/MM/yyyy"))
                                                        Catch exCalculo As Exception
                                                            Dim ChaveCalculo As String = PArcela("Empresa_prc") & "-" & PArcela("Obra_prc") & "-" & PArcela("NumVend_prc") & "-" & PArcela("Tipo_Prc") & "-" & PArcela("NumParc_Prc") & "-" & PArcela("NumParcGer_Prc")
                                                            ControladorThreads.RegistrarExceptionThread(New Exception("Empresa-Obra-Venda-Tipo-Parcela-ParcGeral=" & ChaveCalculo & " / " & exCalculo.Message, exCalculo), False)
                                                        End Try
                                                        Return ParcelaNormal
                                                    End Function)
            ' Both lambdas catch their own exceptions, so these waits only gather results, and a
            ' failed side yields Nothing rather than an exception here.
            taskAntecipaCalculo.Wait()
            taskCalculo.Wait()

            ' The argument order is current result first, then early-payment result, matching the
            ' column mapping in InsereContasReceberCalc.
            InsereContasReceberCalc(taskCalculo.Result, taskAntecipaCalculo.Result)
        Catch ex As Exception
            ' This outer catch covers failures outside the tasks, such as a bad Data_prc
            ' conversion, and builds a key like "1-OB01-25-P-3-7" from the row's identifying
            ' columns.
            Dim ChaveVendas As String = PArcela("Empresa_prc") & "-" & PArcela("Obra_prc") & "-" & PArcela("NumVend_prc") & "-" & PArcela("Tipo_Prc") & "-" & PArcela("NumParc_Prc") & "-" & PArcela("NumParcGer_Prc")
            Dim ex1 As New Exception("Empresa-Obra-Venda-Tipo-Parcela-ParcGeral=" & ChaveVendas & " / " & ex.Message, ex)
            ControladorThreads.RegistrarExceptionThread(ex1, False)
        End Try
    End Sub

    Public Sub InsereContasReceberCalc(ByVal ParcelaCalculada As clsParcelaCalculada, ByVal ParcelaCalculadaAntecipada As clsParcelaCalculada)
        Try
            ' If either calculation failed, no row is written at all, so a partial row with only
            ' one side never reaches ContasReceberCalc.
            If ParcelaCalculada Is Nothing Or ParcelaCalculadaAntecipada Is Nothing Then
                Exit Sub
            End If

            ' Positions are fixed (0 to 26), one per column of ContasReceberCalc. Positions 19
            ' to 22 and 26 come from the early-payment result, all others from the current
            ' result. Position 6 is written as MM/dd/yyyy.
            InsereParcelaCalculada(New Object() {
                                ParcelaCalculada.lngEmpresa,       '0
                                ParcelaCalculada.strObra,
                                ParcelaCalculada.lngNumVenda,
                                ParcelaCalculada.lngNumParcela,
                                ParcelaCalculada.strTipo,
                                ParcelaCalculada.lngNumParcelaGeral,
                                ParcelaCalculada.DataReajuste.ToString("MM/dd/yyyy"),
                                FormataCampo(ParcelaCalculada.dblValorParcela, "Double"),  '7
                                FormataCampo(ArredN(ParcelaCalculada.dblValPrincParcela, 2), "Double"),     'OBS: Este valor já vem reajustado - 8
                                FormataCampo(ParcelaCalculada.dblValPrincReal, "Double"),
                                FormataCampo(ParcelaCalculada.dblValJurosParcela, "Double"),
                                FormataCampo(ParcelaCalculada.dblValJurosReal, "Double"),
                                FormataCampo(ParcelaCalculada.dblValCorrecao, "Double"),
                                FormataCampo(ParcelaCalculada.dblValJuroAtraso, "Double"),
                                FormataCampo(ParcelaCalculada.dblValMulta, "Double"),
                                FormataCampo(ParcelaCalculada.dblValCorrecaoAtr, "Double"),
                                FormataCampo(ParcelaCalculada.dblValDescontoCusta, "Double"),
                                FormataCampo(ParcelaCalculada.dblValDescImposto, "Double"),
                                FormataCampo(ParcelaCalculada.dblValTaxaBoleto, "Double"),
                                FormataCampo(ParcelaCalculadaAntecipada.dblValorParcela, "Double"),
                                FormataCampo(ParcelaCalculadaAntecipada.dblValJurosParcela, "Double"),
                                FormataCampo(ParcelaCalculadaAntecipada.dblValJurosReal, "Double"),
                                FormataCampo(ParcelaCalculadaAntecipada.dblValCorrecao, "Double"),
                                FormataCampo(ParcelaCalculada.CapJuros_Prc, "String", ""),
                                FormataCampo(ParcelaCalculada.CapCorrecao_Prc, "String", ""),
                                FormataCampo(ParcelaCalculada.Cap_prc, "String", ""),
                                FormataCampo(ParcelaCalculadaAntecipada.dblDistDescAntecipAVP, "Double")
                                })
        Catch ex As Exception
            ' Unlike the per-parcel reports, this one passes True and gives no row key, so the
            ' message identifies only the insertion failure.
            ControladorThreads.RegistrarExceptionThread(ex, True)
        End Try
    End Sub

End Class
