' Builds one row of the calculated-installments table from a sale row and its calculated
' installment, and adds the AVP discount parameters to it. The AVP type, rate and Habite-se flag
' come from the shared configuration when it holds a company vector. Otherwise they come from a
' lookup keyed by the row's Empresa_ven and Obra_ven. Depending on ValorPresente, either the plain
' copy or the SemAVP copy of each amount is zeroed, so only one of the two column sets carries
' values. Each value goes through FormataCampo, and InsereParcelaCalculada then batches the row
' for bulk writing.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.CalculoParcelas

''' <summary>
''' Classe utilizada para o cálculo de parcelas de venda
''' </summary>
Public Class ExecutorCalcREceberRecebidaSPED
    Inherits ExecutorCalcParcelaReceberRecebida

    ''' <summary>
    ''' Passes both arguments unchanged to the base constructor and sets no state of its own.
    ''' </summary>
    Public Sub New(_ControladorThreads As CalculoParcela.CalculadorParcela, _dtParcelasCalculadas As DataTable)
        MyBase.New(_ControladorThreads, _dtParcelasCalculadas)
    End Sub

    ''' <summary>
    ''' Any exception is rethrown unchanged, so the caller decides how a failed row is handled.
    ''' </summary>
    Protected Overrides Sub InserirCalculoDTBulk(Linha As DataRow, ParcelaCalculada As Global.UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada)

        Try
            Dim dblValCorrecao = ParcelaCalculada.dblValCorrecao
            ' Each amount is held twice, once for the AVP column and once for the SemAVP column,
            ' so the ValorPresente branch can zero one copy without losing the other.
            Dim dblValCorrecaoSemAVP = ParcelaCalculada.dblValCorrecao

            Dim dblValJurosParcela = ParcelaCalculada.dblValJurosParcela
            Dim dblValJurosParcelaSemAVP = ParcelaCalculada.dblValJurosParcela

            Dim dblValJurosReal = ParcelaCalculada.dblValJurosReal
            Dim dblValJurosRealSemAVP = ParcelaCalculada.dblValJurosReal


            Dim dblValorParcela = ParcelaCalculada.dblValorParcela
            Dim dblValorParcelaSemAVP = ParcelaCalculada.dblValorParcela


            ' The shared configuration is read as the SPED configuration type to reach its AVP
            ' settings.
            Dim configSped As ConfiguracaoParcelasReceberRecebidasSPED = ExecutorCalculoParcela.ControladorThreads.configuracaoParcelas
            Dim TipoDescontoAVP As Integer
            Dim TaxaDescontoAVP As Double
            Dim CalculoDescontoAteHabiteseAVP As Boolean

            ' With a company vector, the configuration-level AVP values apply to every row.
            ' Without one, each row runs its own lookup.
            If ExecutorCalculoParcela.ControladorThreads.configuracaoParcelas.GetVetorEmpresa IsNot Nothing Then
                TipoDescontoAVP = configSped.TipoDescontoAVP
                TaxaDescontoAVP = configSped.TaxaDescontoAVP
                CalculoDescontoAteHabiteseAVP = configSped.CalculoDescontoAteHabiteseAVP
            Else
                Dim vet = configSped.BuscaParametrosCalculoAVP(Linha("Empresa_ven"), Linha("Obra_ven"))
                ' Columns 1, 2 and 3 of the first result row supply the rate, the type and the
                ' Habite-se flag. Column 0 is not read.
                TaxaDescontoAVP = vet.Value(0, 1)
                TipoDescontoAVP = vet.Value(0, 2)
                CalculoDescontoAteHabiteseAVP = vet.Value(0, 3)
            End If

            ' Example: with ValorPresente True and a correction of 150.0, the correction column
            ' gets 0 and the SemAVP correction column gets 150.0. With ValorPresente False the two
            ' values swap places.
            If ExecutorCalculoParcela.ControladorThreads.configuracaoParcelas.ValorPresente Then
                dblValCorrecao = 0
                dblValJurosParcela = 0
                dblValJurosReal = 0
                dblValorParcela = 0
            Else
                dblValCorrecaoSemAVP = 0
                dblValJurosParcelaSemAVP = 0
                dblValJurosRealSemAVP = 0
                dblValorParcelaSemAVP = 0
            End If

            ' Rows.Add fills columns by position, so this argument order must match the column
            ' order of the results table. The current date is written as dd/MM/yyyy text, read
            ' back by FormataCampo under the current culture, and emitted as MM/dd/yyyy. The third
            ' value is 0 when ValorPresente is set and 1 otherwise. VlrPrincipal_PrcVenda fills
            ' two consecutive columns.
            InsereParcelaCalculada(0, FormataCampo(Date.Now.ToString("dd/MM/yyyy"), "Date"),
                                   IIf(ExecutorCalculoParcela.ControladorThreads.configuracaoParcelas.ValorPresente, 0, 1),
                                   1, FormataCampo(Linha("Cap_Prc"), "String"),
                                        FormataCampo(Linha("CapCorrecao_prc"), "String"),
                                        FormataCampo(Linha("CapJuros_prc"), "String"),
                                        FormataCampo(ParcelaCalculada.dtmDataCalculo, "Date"),
                                        FormataCampo(Linha("Empresa_ven"), "Integer"),
                                        FormataCampo(Linha("NumParc_Prc"), "Integer"),
                                        FormataCampo(Linha("NumParcGer_Prc"), "Integer"),
                                        FormataCampo(Linha("Num_Ven"), "Integer"),
                                        FormataCampo(Linha("Obra_ven"), "String"),
                                        FormataCampo(Linha("Tipo_Prc"), "String"),
                                        FormataCampo(dblValCorrecao, "Double"),
                                        FormataCampo(dblValCorrecaoSemAVP, "Double"),
                                        FormataCampo(ParcelaCalculada.dblValCorrecaoAtr, "Double"),
                                        FormataCampo(Linha("ValDescontoCusta_prc"), "Double"),
                                        FormataCampo(Linha("ValDescontoImposto_prc"), "Double"),
                                        FormataCampo(ParcelaCalculada.dblValJuroAtraso, "Double"),
                                        FormataCampo(dblValJurosParcela, "Double"),
                                        FormataCampo(dblValJurosParcelaSemAVP, "Double"),
                                        FormataCampo(dblValJurosReal, "Double"),
                                        FormataCampo(dblValJurosRealSemAVP, "Double"),
                                        FormataCampo(ParcelaCalculada.dblValMulta, "Double"),
                                        FormataCampo(dblValorParcela, "Double"),
                                        FormataCampo(dblValorParcelaSemAVP, "Double"),
                                        FormataCampo(Linha("VlrPrincipal_PrcVenda"), "Double"),
                                        FormataCampo(Linha("VlrPrincipal_PrcVenda"), "Double"),
                                        FormataCampo(ParcelaCalculada.dblValTaxaBoleto, "Double"),
                                        FormataCampo(ParcelaCalculada.dblDistDescAntecipAVP, "Double"),
                                        FormataCampo(TipoDescontoAVP, "Integer"),
                                        FormataCampo(TaxaDescontoAVP, "Double"),
                                        FormataCampo(CalculoDescontoAteHabiteseAVP, "Boolean")
                                        )
        Catch ex As Exception
            ' Rethrows with the original stack trace.
            Throw
        End Try

    End Sub

End Class
