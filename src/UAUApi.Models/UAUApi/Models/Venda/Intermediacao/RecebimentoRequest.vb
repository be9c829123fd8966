' Carries the data of one receipt in a sale request: its type, optional cheque and deposit
' details, a breakdown of the amount into component values, and card payment data. Rules are
' declared as DataAnnotations attributes, so they only take effect where a DataAnnotations
' validator is run over the object.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda.Intermediacao
Public Class RecebimentoRequest

    ''' <summary>
    ''' Tipo is the only field whose required rule has its own error message.
    ''' </summary>
    <Required(ErrorMessage:="O tipo do recebimento é obrigatório.")>
    Public Property Tipo As String
    Public Property ChequeNumero As String
    ''' <summary>
    ''' Nullable, so a missing bank code stays Nothing instead of becoming 0.
    ''' </summary>
    Public Property ChequeBanco As Int16?
    Public Property ChequeAgencia As String
    Public Property ChequeConta As String
    ''' <summary>
    ''' Depositado selects between the cheque fields and the deposit bank, agency and account fields
    ''' that follow.
    ''' </summary>
    <Required>
    Public Property Depositado As Boolean
    Public Property BancoDeposito As Int16?
    Public Property AgenciaDeposito As String
    Public Property ContaDeposito As String
    Public Property HistoricoContabil As String
    Public Property CategControleFinancDeposito As String
    ''' <summary>
    ''' The amount breakdown starts here; each part is a non-nullable Decimal, so an omitted value
    ''' reads as 0.
    ''' </summary>
    <Required>
    Public Property ValorDoPrincipal As Decimal
    <Required>
    Public Property ValorDoJuros As Decimal
    <Required>
    Public Property ValorDeCorrecao As Decimal
    <Required>
    Public Property ValorDoJurosAtraso As Decimal
    <Required>
    Public Property ValorDaMultaPorAtraso As Decimal
    <Required>
    Public Property ValorDoAcrescimo As Decimal
    <Required>
    Public Property ValorDoDesconto As Decimal
    <Required>
    Public Property ValorDaCorrecaoPorAtraso As Decimal
    <Required>
    Public Property ValorDoDescontoPorAntecipacao As Decimal
    <Required>
    Public Property ValorDoJurosEmbutido As Decimal
    <Required>
    Public Property ValorDeCorrecaoEmbutido As Decimal
    <Required>
    Public Property ValorDaTaxaBoleto As Decimal
    <Required>
    Public Property ValorDoDescontoCondicional As Decimal
    <Required>
    Public Property ValorDoPrincipalPrice As Decimal
    <Required>
    Public Property ValorDoJurosPrice As Decimal
    <Required>
    Public Property ValorDoDescontoDeImposto As Decimal
    ''' <summary>
    ''' Card fields carry no attributes; the numeric ones default to 0 and the text ones to Nothing
    ''' when absent.
    ''' </summary>
    Public Property AtualizaTaxaCartao As Boolean
    Public Property NumeroSaidaTaxaCartao As Integer
    Public Property NumeroTerminalPagamento As Integer
    Public Property NSU As String
    Public Property NumeroReferencia As String
    Public Property CodigoAutorizacao As String
    Public Property ValorTaxaCartao As Decimal
    Public Property ModalidadeCartao As Int16
    Public Property TotalParcelasCartao As Int16

End Class

End Namespace
