' Builds the management-view row for a parcel by merging its computed amounts with sale, parcel,
' deposit and configuration fields from the source row. These are passed in parameter order to the
' inherited InsereParcelaCalculada. Two values are derived first from switches in the controller's
' configuracaoParcelas: a calculated status adjusted by deposit conciliation, and a deposit
' percentage. Each other value goes through FormataCampo with a type name. Option Compare Text
' makes this file's string comparisons case-insensitive. Errors are rethrown unchanged to whatever
' invoked the insert step.
Option Compare Text

Imports UAU.VendasProxy
Imports System.Data.SqlClient
Imports UAU.CalculoParcelas.Services.Parametros.Builder
Imports UAU.CalculoParcelas.Services.Requests
Imports UAU.CalculoParcelas.Services.Responses
Imports UAUADODB.Versionadoras

Namespace Global.UAU.VendasProxy
    ''' <summary>
    ''' Keeps the base executor's calculation flow and overrides only the construction of the
    ''' inserted row.
    ''' </summary>
    Public Class ExecutorCalcGestao
        Inherits ExecutorCalcParcelaReceberRecebida

        ''' <summary>
        ''' Holds no state and passes both arguments straight to the base constructor.
        ''' </summary>
        Public Sub New(ByVal _ControladorThreads As CalculoParcela.CalculadorParcela, ByVal _dtParcelasCalculadas As DataTable)
            MyBase.New(_ControladorThreads, _dtParcelasCalculadas)
        End Sub

#Region "Execucao"

        ''' <summary>
        ''' Arguments are positional, so their order must match InsereParcelaCalculada's parameters.
        ''' Adding or moving one shifts every later column.
        ''' </summary>
        Protected Overrides Sub InserirCalculoDTBulk(ByVal Linha As DataRow, _
                                          ByVal ParcelaCalculada As UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada)
            Try

                ' This is the default status, with 0 as FormataCampo's fallback rather than
                ' Nothing.
                Dim CalculadoGestao As Integer = FormataCampo(Linha("Calculado_ven"), "Integer", 0)
                ' The status is adjusted only when the configuration asks for conciliation status;
                ' otherwise Calculado_ven passes through as it is.
                If ExecutorCalculoParcela.ControladorThreads.configuracaoParcelas.StatusDtConcil Then
                    ' Appending an empty string turns both fields into text for comparison. For
                    ' example, Calculado_ven 2 with Conciliado_Dep 0 becomes 1, while
                    ' Conciliado_Dep 1 leaves it at 2.
                    If (Linha("Calculado_ven") & "") = "2" AndAlso (Linha("Conciliado_Dep") & "") <> "1" Then
                        ' A status of 2 is downgraded to 1 when the deposit is not conciliated.
                        CalculadoGestao = 1
                    End If
                End If

                ' The percentage stays 0 unless the deposit-value switch is on.
                Dim porcValor_Rpd As Double = 0
                ' The switch is read from the same type-level controller configuration as the
                ' status check.
                If ExecutorCalculoParcela.ControladorThreads.configuracaoParcelas.ValorDeposito Then
                    ' PercentValor_Rpd is read only on this path, with 0 as the fallback.
                    porcValor_Rpd = FormataCampo(Linha("PercentValor_Rpd"), "Double", 0)
                End If


                ' The first argument and one near the end are literal zeros, and Now and the
                ' configured DataVisao fill the next two. One column is computed inline as
                ' ValorTot_Ven plus Acrescimo_Ven minus Desconto_Ven, for example 100000 plus 5000
                ' minus 2000 giving 103000. Unlike the other executor, the residue and the parcel
                ' value go in separate columns instead of being summed.
                InsereParcelaCalculada(0,
FormataCampo(Linha("Empresa_ven"), "Integer", Nothing),
FormataCampo(Linha("Obra_ven"), "String", Nothing),
FormataCampo(Linha("Num_Ven"), "Integer", Nothing),
FormataCampo(ParcelaCalculada.dblValCorrecao, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValCorrecaoAtr, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValJurosParcela, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValMulta, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValJuroAtraso, "Double", Nothing),
FormataCampo(Linha("ValorAcres_prcVenda"), "Double", Nothing),
FormataCampo(Linha("ValorDesconto_prcVenda"), "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValDescAdiantamento, "Double", Nothing),
FormataCampo(Linha("ValDescontoCusta_prc"), "Double", Nothing),
FormataCampo(Linha("ValDescontoImposto_prc"), "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValCorrecaoEmb, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValResiduo, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValorParcela, "Double", Nothing),
FormataCampo(Linha("Tipo_Prc"), "String", Nothing),
FormataCampo(Linha("NumParc_Prc"), "Integer", Nothing),
FormataCampo(Linha("NumParcGer_Prc"), "Integer", Nothing),
FormataCampo(Linha("IdxReaj_Prc"), "String", Nothing),
FormataCampo(Linha("Multa_Ven"), "Double", Nothing),
FormataCampo(Linha("MultaFracionada_ven"), "Boolean", Nothing),
FormataCampo(Linha("Juros_ven"), "Double", Nothing),
FormataCampo(Linha("ComoParc_Prc"), "String", Nothing),
FormataCampo(Linha("TotParc_Prc"), "Integer", Nothing),
FormataCampo(Linha("ValorTaxaBol_prc"), "Double", Nothing),
FormataCampo(Linha("JurosParc_Prc"), "Double", Nothing),
FormataCampo(Linha("AmortParc_Prc"), "Integer", Nothing),
FormataCampo(Linha("GrupoIdx_Prc"), "Integer", Nothing),
FormataCampo(Linha("Data_Prc"), "Date", Nothing),
FormataCampo(Linha("DataCad_Ven"), "Date", Nothing),
FormataCampo(Linha("Data_Ven"), "Date", Nothing),
FormataCampo(Linha("DataCancel_Ven"), "Date", Nothing),
FormataCampo(Linha("DataCessao_Ven"), "Date", Nothing),
FormataCampo(Linha("DtIdxParc_Prc"), "Date", Nothing),
FormataCampo(Linha("DtJurParc_Prc"), "Date", Nothing),
FormataCampo(Linha("DataPror_prc"), "Date", Nothing),
FormataCampo(Linha("DtParc_Prc"), "Date", Nothing),
FormataCampo(Linha("BegEndParc_Prc"), "Integer", Nothing),
FormataCampo(Linha("CobrarMulta_prc"), "Integer", Nothing),
FormataCampo(Linha("CobrarCorrecao_prc"), "Integer", Nothing),
FormataCampo(Linha("CobrarJurosAtr_prc"), "Integer", Nothing),
FormataCampo(ParcelaCalculada.dblValPrincReal, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValJurosReal, "Double", Nothing),
FormataCampo(Linha("Cliente_Prc"), "Integer", Nothing),
FormataCampo(Linha("NomeCliente_ven"), "String", Nothing),
CalculadoGestao,
FormataCampo(Linha("TIPO_ven"), "Integer", Nothing),
FormataCampo(Linha("Cap_Prc"), "String", Nothing),
FormataCampo(Linha("CapCorrecaoAtr_Prc"), "String", Nothing),
FormataCampo(Linha("CapJuros_Prc"), "String", Nothing),
FormataCampo(Linha("CapCorrecao_Prc"), "String", Nothing),
FormataCampo(Linha("CapMulta_Prc"), "String", Nothing),
FormataCampo(Linha("CapJurosAtr_Prc"), "String", Nothing),
FormataCampo(Linha("CapAcrescimo_Prc"), "String", Nothing),
FormataCampo(Linha("CapDesconto_Prc"), "String", Nothing),
FormataCampo(Linha("CapDescontoAntec_Prc"), "String", Nothing),
FormataCampo(Linha("CapTaxaBol_prc"), "String", Nothing),
FormataCampo(Linha("CapDescontoCusta_prc"), "String", Nothing),
FormataCampo(Linha("ObraFiscal_Ven"), "String", Nothing),
FormataCampo(Linha("ValorTot_Ven"), "Double", Nothing),
FormataCampo(Linha("ValorTot_Ven") + Linha("Acrescimo_Ven") - Linha("Desconto_Ven"), "Double", Nothing),
porcValor_Rpd,
FormataCampo(Linha("AntecipaJurosLinear_ven"), "Boolean", Nothing),
FormataCampo(Linha("PeriodoMesReajuste_ven"), "String", Nothing),
FormataCampo(Linha("ZerarCorrecaoNegativa_ven"), "Boolean", Nothing),
FormataCampo(Linha("JuroAtrasoMensal_ven"), "Boolean", Nothing),
FormataCampo(Linha("CapRepasse_Prc"), "String", Nothing),
FormataCampo(Linha("CorrecaoCrescente_ven"), "Boolean", Nothing),
FormataCampo(Linha("Data_dep"), "Date", Nothing),
FormataCampo(Linha("SPEDPisCofins_ven"), "Boolean", Nothing),
FormataCampo(Linha("ValProvisaoCurto_Ven"), "Double", Nothing),
FormataCampo(Linha("ValProvisaoLongo_Ven"), "Double", Nothing),
FormataCampo(Linha("CorrecaoAtrasoPerson_ven"), "Boolean", Nothing),
FormataCampo(Linha("VlrPrincipal_PrcVenda"), "Double", Nothing),
FormataCampo(Linha("PorcSegJuros_prc"), "Double", Nothing),
FormataCampo(Linha("DataSegJuros_prc"), "Date", Nothing),
FormataCampo(Linha("CarenciaAtraso_prc"), "Integer", Nothing),
FormataCampo(Linha("CarenciaAtrasoCorrecao_prc"), "Integer", Nothing),
FormataCampo(Linha("CobrarJurosProRata_prc"), "Boolean", Nothing),
FormataCampo(Linha("CobrarJurosProRataPrimeiroMes_prc"), "Boolean", Nothing),
FormataCampo(Linha("StatusVenda_ven"), "Integer", Nothing),
FormataCampo(Linha("JurosAnual_ven"), "Integer", Nothing),
FormataCampo(Linha("PeriodoMesJuros_ven"), "Integer", Nothing),
FormataCampo(Linha("ParcelaReceberExcluidaVendaCancelada_prc"), "Integer", Nothing),
FormataCampo(ParcelaCalculada.dblDistDescAntecipAVP, "Double", Nothing),
FormataCampo(Linha("DataProrrogacao_prc"), "Date", Nothing),
FormataCampo(Linha("NumCtp_prc"), "Integer", Nothing),
FormataCampo(Linha("DataCad_Prc"), "Date", Nothing),
FormataCampo(Linha("DataIniPeriodoAluguel_Prc"), "Date", Nothing),
0,
FormataCampo(Now, "Date", Nothing),
FormataCampo(ExecutorCalculoParcela.ControladorThreads.configuracaoParcelas.DataVisao, "Date", Nothing),
FormataCampo(Linha("ValorDescontoCondicional_PrcVenda"), "Double", Nothing),
FormataCampo(Linha("CapDescontoCondicional_Prc"), "String", Nothing),
FormataCampo(Linha("RecebimentoOperacional"), "Double", Nothing))
            Catch ex As Exception
                ' A bare Throw preserves the stack trace, so the caller's handler sees the
                ' original failure.
                Throw
            End Try
        End Sub

#End Region

    End Class
End Namespace
