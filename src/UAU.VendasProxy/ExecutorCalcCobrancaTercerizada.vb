' Calculates one receivable parcel and appends the result to the bulk output through the inherited
' InsereParcelaCalculada. CalcularParcela asks GerenciadoraParcelas for the computed values, using
' today's date for both date arguments. It then adds the residue into the parcel value and calls
' the overridden InserirCalculoDTBulk. That method pairs the computed amounts with sale, customer,
' capitalisation and bank fields read from the source row. A failure in either step ends in
' CalcularParcela's handler, which tags the error with the parcel's key and reports it to the
' shared thread controller instead of propagating it.
Imports UAU.VendasProxy
Imports System.Data.SqlClient
Imports UAU.CalculoParcelas.Services.Parametros.Builder
Imports UAU.CalculoParcelas.Services.Requests
Imports UAU.CalculoParcelas.Services.Responses
Imports UAUADODB.Versionadoras

Namespace Global.UAU.VendasProxy
    ''' <summary>
    ''' Reuses the base executor's calculation machinery and changes only which computed amounts and
    ''' row fields are written, and how the parcel value is adjusted first.
    ''' </summary>
    Public Class ExecutorCalcCobrancaTercerizada
        Inherits ExecutorCalcParcelaReceberRecebida

        ''' <summary>
        ''' Has no state of its own and forwards the controller and the output DataTable unchanged
        ''' to the base constructor.
        ''' </summary>
        Public Sub New(ByVal _ControladorThreads As CalculoParcela.CalculadorParcela, ByVal _dtParcelasCalculadas As DataTable)
            MyBase.New(_ControladorThreads, _dtParcelasCalculadas)
        End Sub

        ''' <summary>
        ''' Overrides the base row-insert step. The arguments are positional, so their order must
        ''' match InsereParcelaCalculada's parameter list exactly. Inserting, removing or swapping
        ''' one shifts every later column.
        ''' </summary>
        Protected Overrides Sub InserirCalculoDTBulk(ByVal Linha As DataRow, _
                                          ByVal ParcelaCalculada As UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada)
            Try
                ' The amounts come from ParcelaCalculada and everything else comes from Linha.
                ' FormataCampo gets a type name for each value, and Nothing as the last argument
                ' in every case here. The valor parcela sent here already includes the residue
                ' added by CalcularParcela.
                InsereParcelaCalculada(FormataCampo(Linha("Empresa_prc"), "Integer", Nothing),
FormataCampo(Linha("Obra_Prc"), "String", Nothing),
FormataCampo(Linha("NumVend_prc"), "Integer", Nothing),
FormataCampo(ParcelaCalculada.dblValorParcela, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValCorrecao, "Double", Nothing),
FormataCampo(Linha("Tipo_Prc"), "String", Nothing),
FormataCampo(Linha("NumParc_Prc"), "Integer", Nothing),
FormataCampo(Linha("NumParcGer_Prc"), "Integer", Nothing),
FormataCampo(Linha("TotParc_Prc"), "Integer", Nothing),
FormataCampo(Linha("AmortParc_Prc"), "Integer", Nothing),
FormataCampo(Linha("GrupoIdx_Prc"), "Integer", Nothing),
FormataCampo(Linha("Data_Prc"), "Date", Nothing),
FormataCampo(Linha("DataPror_prc"), "Date", Nothing),
FormataCampo(Linha("BegEndParc_Prc"), "Integer", Nothing),
FormataCampo(Linha("CobrarMulta_prc"), "Integer", Nothing),
FormataCampo(Linha("CobrarCorrecao_prc"), "Integer", Nothing),
FormataCampo(Linha("CobrarJurosAtr_prc"), "Integer", Nothing),
FormataCampo(ParcelaCalculada.dblValPrincReal, "Double", Nothing),
FormataCampo(ParcelaCalculada.dblValJurosReal, "Double", Nothing),
FormataCampo(Linha("Cliente_Prc"), "Integer", Nothing),
FormataCampo(Linha("nome_pes"), "String", Nothing),
FormataCampo(Linha("Cap_Prc"), "String", Nothing),
FormataCampo(Linha("CapCorrecaoAtr_Prc"), "String", Nothing),
FormataCampo(Linha("CapJuros_Prc"), "String", Nothing),
FormataCampo(Linha("CapCorrecao_Prc"), "String", Nothing),
FormataCampo(Linha("CapMulta_Prc"), "String", Nothing),
FormataCampo(Linha("CapJurosAtr_Prc"), "String", Nothing),
FormataCampo(Linha("CapAcrescimo_Prc"), "String", Nothing),
FormataCampo(Linha("CapDesconto_Prc"), "String", Nothing),
FormataCampo(Linha("CapDescontoCondicional_Prc"), "String", Nothing),
FormataCampo(Linha("CapDescontoAntec_Prc"), "String", Nothing),
FormataCampo(Linha("CapTaxaBol_prc"), "String", Nothing),
FormataCampo(Linha("CapDescontoCusta_prc"), "String", Nothing),
FormataCampo(Linha("TipoVenda_Ven"), "String", Nothing),
FormataCampo(Linha("IntExt_Ven"), "String", Nothing),
FormataCampo(Linha("AntecipaJurosLinear_ven"), "Boolean", Nothing),
FormataCampo(Linha("PeriodoMesReajuste_ven"), "String", Nothing),
FormataCampo(Linha("ZerarCorrecaoNegativa_ven"), "Boolean", Nothing),
FormataCampo(Linha("JuroAtrasoMensal_ven"), "Boolean", Nothing),
FormataCampo(Linha("CapRepasse_Prc"), "String", Nothing),
FormataCampo(Linha("CorrecaoCrescente_ven"), "Boolean", Nothing),
FormataCampo(Linha("TotParcGrupo_prc"), "Double", Nothing),
FormataCampo(Linha("CorrecaoAtrasoPerson_ven"), "Boolean", Nothing),
FormataCampo(Linha("PorcSegJuros_prc"), "Double", Nothing),
FormataCampo(Linha("DataSegJuros_prc"), "Date", Nothing),
FormataCampo(Linha("CarenciaAtraso_prc"), "Integer", Nothing),
FormataCampo(Linha("CarenciaAtrasoCorrecao_prc"), "Integer", Nothing),
FormataCampo(Linha("CobrarJurosProRata_prc"), "Boolean", Nothing),
FormataCampo(Linha("CobrarJurosProRataPrimeiroMes_prc"), "Boolean", Nothing),
FormataCampo(Linha("JurosAnual_ven"), "Integer", Nothing),
FormataCampo(Linha("PeriodoMesJuros_ven"), "Integer", Nothing),
FormataCampo(ParcelaCalculada.dblDistDescAntecipAVP, "Double", Nothing),
FormataCampo(Linha("Numero_banco"), "Integer", Nothing),
FormataCampo(Linha("Agencia_banco"), "String", Nothing),
FormataCampo(Linha("Conta_banco"), "String", Nothing),
FormataCampo(Linha("Descricao_sec"), "String", Nothing))

            Catch ex As Exception
                ' A bare Throw keeps the original stack trace, so the caller's handler wraps the
                ' real failure.
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' The parcel date comes from the clock rather than from the date and flag parameters.
        ''' Every failure is reported here rather than raised to the caller.
        ''' </summary>
        Public Overrides Sub CalcularParcela(ByVal UsarDataVencimento As Boolean, ByVal UsarDataProrrogacao As Boolean, ByVal DataReajuste As Date, ByVal PArcela As System.Data.DataRow)
            Try
                ' Formatting Now as day/month/year and reading it back with CDate drops the time
                ' of day. For example, a run at 14:30 keeps only today's date. The same date is
                ' sent for both date arguments, and the field names identify the company, work,
                ' sale and history columns in PArcela.
                Dim ParcelaCalculada As UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada = _
                    Me.GerenciadoraParcelas.RetornaCalculoDaParcela(PArcela,
                                                            CDate(Now.ToString("dd/MM/yyyy")),
                                                            CDate(Now.ToString("dd/MM/yyyy")),
                                                            False,
                                                            False,
                                                            False,
                                                            Me.NomeCampoValorParcela,
                                                            "Empresa_prc",
                                                            "Obra_prc",
                                                            "NumVend_prc",
                                                            "NumHistorico_ven", False)

                ' The residue is added before insertion, so the stored value carries it. For
                ' example, 1000.00 plus 0.37 gives 1000.37.
                ParcelaCalculada.dblValorParcela += ParcelaCalculada.dblValResiduo

                ' Called through Me, so the override above runs.
                Me.InserirCalculoDTBulk(PArcela, ParcelaCalculada)

            Catch ex As Exception
                ' Builds a key that locates the failing parcel, such as 1-OBR01-25-P-3-7 for
                ' company, work, sale, type, parcel and general parcel.
                Dim exRef As String = PArcela("Empresa_prc") & "-" _
                    & PArcela("Obra_prc") & "-" & PArcela("NumVend_prc") & "-" _
                    & PArcela("Tipo_Prc") & "-" & PArcela("NumParc_Prc") & "-" _
                    & PArcela("NumParcGer_Prc")

                ' The message names the six key parts before the original text, and the original
                ' exception is kept as InnerException.
                Dim exAgregada As New Exception("Empresa-Obra-Venda-Tipo-Parcela-ParcGeral=" & exRef & " / " & ex.Message, ex)
                ' The exception is handed to the type-level controller and not rethrown, so
                ' nothing propagates out of CalcularParcela.
                ExecutorCalculoParcela.ControladorThreads.RegistrarExceptionThread(exAgregada, True)
            End Try
        End Sub
    End Class
End Namespace
