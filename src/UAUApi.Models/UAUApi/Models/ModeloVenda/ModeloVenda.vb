' Holds the settings of one sale model as a plain data object with no behavior of its own, so
' other code fills and reads its properties. Numeric settings and rates sit beside many flags
' stored as nullable Byte or nullable Boolean, several text fields, and six lists of child
' records.
Namespace UAUApi.Models.ModeloVenda
    Public Class ModeloVenda

        ''' <summary>
        ''' Integer and not nullable, so an unset value reads as 0.
        ''' </summary>
        Public Property numModeloVenda As Integer
        Public Property descricao As String
        ''' <summary>
        ''' Nullable(Of Byte) lets each of these settings be Nothing as well as a byte value (0 to
        ''' 255), so any code reading it must handle Nothing before comparing.
        ''' </summary>
        Public Property gerarResiduo As System.Nullable(Of Byte)
        Public Property reajusteAnual As System.Nullable(Of Byte)
        Public Property correcaoAtraso As System.Nullable(Of Byte)
        ''' <summary>
        ''' Int16 and not nullable, so it is limited to -32768 through 32767 and defaults to 0 when
        ''' not set.
        ''' </summary>
        Public Property qtdDiasRetroagir As Int16
        Public Property cobrarJurosContrato As System.Nullable(Of Byte)
        Public Property correcaoProRata As System.Nullable(Of Byte)
        Public Property tipoAntecipacao As System.Nullable(Of Byte)
        ''' <summary>
        ''' Double and not nullable, so a rate that was never set reads as 0, the same as an
        ''' explicit zero.
        ''' </summary>
        Public Property multa As Double
        Public Property juros As Double
        Public Property diasCarencia As Int16
        Public Property planoIndexador As System.Nullable(Of Byte)

        Public Property usuarioCad As String
        Public Property dataCadastro As System.Nullable(Of DateTime)

        Public Property statusModeloVenda As System.Nullable(Of Byte)
        Public Property possuiAniversarioContrato As System.Nullable(Of Byte)
        Public Property cobrarTaxaBoleto As System.Nullable(Of Byte)

        Public Property capProvisaoCurtoPrazo As String
        Public Property capProvisaoLongoPrazo As String
        Public Property cobrarCorrecaoAtrasoCarencia As Int16
        Public Property antecipaCorrecao As System.Nullable(Of Byte)
        Public Property cobrarJurosRecebidaDataJuros As System.Nullable(Of Byte)
        ''' <summary>
        ''' These flags are Nullable(Of Boolean), giving three states: True, False and Nothing.
        ''' </summary>
        Public Property multaFracionada As System.Nullable(Of Boolean)
        Public Property antecipaJurosLinear As System.Nullable(Of Boolean)
        Public Property periodoMesReajuste As Int16
        Public Property zerarCorrecaoNegativa As System.Nullable(Of Boolean)
        Public Property juroAtrasoMensal As System.Nullable(Of Boolean)
        Public Property correcaoCrescente As System.Nullable(Of Boolean)
        Public Property correcaoAtrasoPerson As System.Nullable(Of Boolean)
        Public Property diaRepasseAluguel As System.Nullable(Of Byte)
        Public Property anexos As System.Nullable(Of Byte)
        Public Property modeloVendaAprovado As System.Nullable(Of Boolean)
        Public Property jurosAnual As System.Nullable(Of Byte)
        Public Property periodoMesJuros As Int16
        Public Property buscarDataBaseResiduo As System.Nullable(Of Byte)
        ''' <summary>
        ''' Nothing when no date is set.
        ''' </summary>
        Public Property dataBaseResiduo As System.Nullable(Of DateTime)
        Public Property difMesesBaseResiduo As Integer
        Public Property correcaoAntecProxAnivContrato As System.Nullable(Of Boolean)
        Public Property histLancVenda As String
        Public Property histLancRecebidas As String
        Public Property histLancProvJurosCorrecao As String
        Public Property histLancImposto As String
        Public Property cobrarHonorario As System.Nullable(Of Boolean)
        Public Property percentHonorarioRenegociacao As Double
        ''' <summary>
        ''' The class never creates these lists, so each stays Nothing until assigned; check for
        ''' Nothing before iterating or adding.
        ''' </summary>
        Public Property modeloVendaParcela As List(Of ModVenParcela)
        Public Property modeloVendaSeguro As List(Of ModeloVendaSeguro)
        Public Property modeloVendaImposto As List(Of ModeloVendaImposto)
        Public Property modeloVendaPlanoIdx As List(Of ModVenPlanoIdx)
        Public Property modeloVendaCap As List(Of ModVenCap)
        Public Property modeloVendaObra As List(Of ModVenObr)

        ''' <summary>
        ''' Nullable(Of Byte) like the flags above, so Nothing must be handled.
        ''' </summary>
        Public Property TipoContratoRec As System.Nullable(Of Byte)
        Public Property MetodoAmortizacao As System.Nullable(Of Byte)
        Public Property IndicePrecoPreObra As System.Nullable(Of Byte)
        Public Property IndicePrecoPosObra As System.Nullable(Of Byte)

    End Class

End Namespace
