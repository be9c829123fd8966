' Carries one parameter row of a sale proposal's payment plan: parcel number, amounts, dates and
' the codes that govern interest, adjustment, amortization and charges. Properties marked Required
' are checked by DataAnnotations validation; the rest are optional plain values, and the class
' holds no logic of its own.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ModeloVenda
Public Class PropostaParamModeloVenda
    ''' <summary>
    ''' Required on a non-nullable Integer or Date cannot fail by itself, because an absent value
    ''' still arrives as 0 or the minimum date rather than Nothing.
    ''' </summary>
    <Required>
    Public Property numParametro() As Integer
    <Required>
    Public Property numParcela() As Integer
    Public Property valorParcela() As Double
    Public Property valorTotalParcela() As Double
    Public Property percentualParcela() As Double
    <Required>
    Public Property dataParcela() As Date
    <Required>
    Public Property dataReajuste() As Date
    <Required>
    Public Property dataJuros() As Date
    Public Property juros() As Double
    ''' <summary>
    ''' Nullable, so Nothing means there is no second interest step; this date pairs with
    ''' percentualSegundoJuros below.
    ''' </summary>
    Public Property dataSegundoJuros() As Date?
    Public Property percentualSegundoJuros() As Double?
    <Required>
    Public Property tipoParcela() As String
    <Required>
    Public Property frequencia() As String
    'tp_venda_param_valor usa 0 e 1 como valores e esses são convertidos
    '1 - Antecipado
    '2 - Postecipado
    Public Property amortizacao() As Integer
    '1 - Begin
    '2 - End
    Public Property beginEnd() As Integer
    <Required>
    Public Property reajuste() As String
    '0 - Normal
    '1 - Juros sobre juros
    Public Property JurosComJuros() As Integer
    Public Property planoIndexParcela() As Integer
    'Talvez seja não usado
    Public Property tipoValor() As Byte
    'Talvez seja não usado
    '88 - Cond. Ativo
    '89 - Cond. Passivo
    Public Property carenciaAtraso() As Integer
    Public Property carenciaAtrasoCorrecao() As Integer
    Public Property cobrarJurosProRata() As Integer
    Public Property cobrarJurosProRataPrimeiroMes() As Byte
    '1 - Mes
    '2 - Adt
    '3 - Apartir da 1 pagamento
    Public Property competencia() As Byte
    ''' <summary>
    ''' Nullable, so a row can be sent without a sale model number.
    ''' </summary>
    Public Property numModeloVenda() As Integer?
    Public Property tipoContrato() As Integer
    Public Property cap() As String
    Public Property capCorrecaoAtraso() As String
    Public Property capJuros() As String
    Public Property capCorrecao() As String
    Public Property capMulta() As String
    Public Property capJurosAtraso() As String
    Public Property capAcrescimo() As String
    Public Property capDesconto() As String
    Public Property capDescontoAntecipado() As String
    Public Property capTaxaBoleto() As String
    Public Property capDescontoCusta() As String
    Public Property capRepasse() As String
    Public Property capDescontoCondicional() As String
    Public Property tipoParcelamento() As Integer
    Public Property NumCtp() As Integer
    Public Property OrigemCusta() As Integer
    ''' <summary>
    ''' These Byte and Int16 codes carry no range check in this class; any value of the type is
    ''' accepted.
    ''' </summary>
    Public Property cobrarMulta() As Byte
    Public Property cobrarJurosAtraso() As Byte
    Public Property cobrarImposto() As Byte
    Public Property cobrarCorrecao() As Byte
    Public Property cobrarCPMF() As Byte
    Public Property repassarLocador() As Byte
    Public Property tipoSeguro() As Int16
    'Usado para cobrar taxa adm
    Public Property CobrarTaxaAdm() As byte
End Class
End Namespace
