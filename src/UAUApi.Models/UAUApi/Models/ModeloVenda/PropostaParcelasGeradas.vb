Namespace UAUApi.Models.ModeloVenda
''' <summary>
''' Classe de Parcelas Geradas de uma Proposta
''' </summary>
''' <remarks></remarks>
Public Class PropostaParcelasGeradas

    ''' <summary>
    ''' No validation applies to this result type; value-type fields left unset read as zero or
    ''' Date.MinValue rather than missing.
    ''' </summary>
    Public Property chaveParcelaGerada As Integer
    Public Property numeroParcela As Integer
    ''' <summary>
    ''' Non-nullable dates: an unset one is Date.MinValue, unlike dataSegundoJuros and
    ''' dataInicioAluguel, which can be Nothing.
    ''' </summary>
    Public Property dataVencimento As Date
    ''' <summary>
    ''' Amounts are Double, so sums carry binary rounding; 0.1 + 0.2 gives 0.30000000000000004, not
    ''' 0.3.
    ''' </summary>
    Public Property valorParcela As Double
    Public Property tipoParcela As String
    ''' <summary>
    ''' planoIndexReajuste is a String while planoIndexParcela is an Integer; neither is converted
    ''' into the other here.
    ''' </summary>
    Public Property planoIndexReajuste As String

    Public Property jurosParcela As Double
    Public Property dataJurosParcela As Date

    ''' <summary>
    ''' Data do Índice da Parcela
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property dataPlanoIndexParcela As Date

    ''' <summary>
    ''' Valor reajusta da parcela atual
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property valorReajustadoParcela As Double

    Public Property tipoVencimentoParcela As String
    Public Property amortizacaoParcela As Integer
    ''' <summary>
    ''' Byte flags in this class accept 0 to 255; nothing here limits them to 0 and 1.
    ''' </summary>
    Public Property beginEndParcela As Byte
    Public Property qtdTotalParcela As Integer
    Public Property dataIncioParcela As Date
    Public Property planoIndexParcela As Integer
    Public Property grupoParcela As Integer
    ''' <summary>
    ''' Unlike qtdTotalParcela, this count is a Double and can hold fractional values.
    ''' </summary>
    Public Property qtdTotalGrupo As Double

    Public Property jurosComJuros As Byte

    ''' <summary>
    ''' Data do Segundo Juro da Parcela
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property dataSegundoJuros As Nullable(Of Date)

    ''' <summary>
    ''' Nullable like dataSegundoJuros; neither property requires the other to be set.
    ''' </summary>
    Public Property percentualSegundoJuros As Nullable(Of Double)

    ''' <summary>
    ''' Carencia de Atraso da Parcela
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property carenciaAtraso As Integer

    ''' <summary>
    ''' Carencia de Atraso para Correcao da Parcela
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property carenciaAtrasoCorrecao As Integer

    ''' <summary>
    ''' Juros Pro Rata
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property cobrarJurosProRata As Byte

    ''' <summary>
    ''' Cobrar Juros Pro Rata do Proximo Mes
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property cobrarJurosProRataPrimeiroMes As Byte

    ''' <summary>
    ''' Data Inicio do Aluguel para proposta tipo 3
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property dataInicioAluguel As Nullable(Of Date)

    ''' <summary>
    ''' Cobrar Taxa Administrativa
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property cobrarTaxaAdministrativa As Byte

    ''' <summary>
    ''' CAP Tabela com Estrutura de Indexador
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property cap As String

    ''' <summary>
    ''' CAP Tabela de Correção de Atraso
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capCorrecaoAtraso As String

    ''' <summary>
    ''' CAP Tabela de Juros da Parcela
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capJuros As String

    ''' <summary>
    ''' CAP Tabela de Correção da Parcela
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capCorrecao As String

    ''' <summary>
    ''' CAP Tabela de Multa da Parcela
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capMulta As String

    ''' <summary>
    ''' CAP Tabela de Juros de Atraso da Parcela
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capJurosAtraso As String

    ''' <summary>
    ''' CAP Tabela de Acrescimos
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capAcrescimo As String

    ''' <summary>
    ''' CAP Tabela de Desconto
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capDesconto As String

    ''' <summary>
    ''' CAP Tabela de Desconto Antecipado
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capDescontoAntecipado As String

    ''' <summary>
    ''' CAP Tabela de Taxa de Boleto
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capTaxaBoleto As String

    ''' <summary>
    ''' CAP Tabela de Desconto Custa
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capDescontoCusta As String

    ''' <summary>
    ''' CAP Tabela de Repasse
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capRepasse As String

    ''' <summary>
    ''' CAP Tabela de Desconto Condicional
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property capDescontoCondicional As String


    ''' <summary>
    ''' tipoParcelamento is a plain Integer here, not the TipoParcelamentoModeloVenda enum used by
    ''' ConsultarParcelasModeloVendaTipoParcRequest.
    ''' </summary>
    Public Property tipoParcelamento As Integer
    Public Property NumCtp As Integer
    Public Property OrigemCusta As Integer
    ''' <summary>
    ''' The cobrar flags are Bytes, so callers compare them to numbers, not to True or False.
    ''' </summary>
    Public Property cobrarMulta As Byte
    Public Property cobrarJurosAtraso As Byte
    Public Property cobrarImposto As Byte
    Public Property cobrarCorrecao As Byte
    Public Property cobrarCPMF As Byte

    ''' <summary>
    ''' Repassar ao Locador
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property repassarLocador As Byte

    ''' <summary>
    ''' Indica o tipo de seguro
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property tipoSeguro As Short

    ''' <summary>
    ''' Indica meio preferencial de recebimento
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property meioPreferencialRecebimento As Integer
End Class
End Namespace
