' Declares request shapes that carry sale, receipt-order, order, correction-statement and
' collection-status data into the API. Several classes name a FluentValidation validator through
' the Validator attribute, which FluentValidation's attribute-based integration uses to find the
' validator for the type. Other classes carry only DataAnnotations Required markers or no rules at
' all. Nested lists tie installments and status codes to their parent request.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Namespace UAUApi.Models.Venda

    Public Class VendaMaquininhaRequest
        Public Property CpfCnpj As String
        Public Property IntencaoVendaId As Integer
        Public Property IntencaoVendaReferencia As String
        Public Property PedidoId As Integer
        Public Property PedidoReferencia As String
    End Class


    ''' <summary>
    ''' Rules come from two places here: Required attributes mark mandatory fields, and
    ''' PedidoRecebimentoRequestValidation is found through this attribute for further checks.
    ''' </summary>
    <FluentValidation.Attributes.Validator(GetType(PedidoRecebimentoRequestValidation))>
    Public Class PedidoRecebimentoRequest 'Entrada para Pedido de Recebimento
        <Required> Public Property Empresa As Integer
        <Required> Public Property Obra As String
        <Required> Public Property NumContrato As Integer
        <Required> Public Property Estabelecimento As String
        <Required> Public Property FormaPgto As Integer
        <Required> Public Property QtdeParcelas As Integer
        <Required> Public Property DataCalculo As Date
        ''' <summary>
        ''' ValorLiquido has no Required marker, so it may be omitted, in which case it stays 0.
        ''' </summary>
        Public Property ValorLiquido As Double
        <Required> Public Property TipoRecebimento As Byte
        <Required> Public Property Antecipacao As Boolean
        ''' <summary>
        ''' Each entry identifies one installment by its number, general number and type, with
        ''' optional discounts.
        ''' </summary>
        <Required> Public Property Parcelas As List(Of ParcelasPedido)

    End Class
    Public Class ParcelasPedido

        <Required> Public Property NumeroParcela As Integer
        <Required> Public Property NumeroParcelaGeral As Integer
        <Required> Public Property TipoParcela As String
        ''' <summary>
        ''' Both discount fields default to 0 when they are not sent.
        ''' </summary>
        Public Property ValorDesconto As Double
        Public Property ValorDescontoAntecipado As Double
    End Class


    <FluentValidation.Attributes.Validator(GetType(PedidoRequestValidation))>
    Public Class PedidoRequest

        <Required>
        Public Property Empresa As Integer
        <Required>
        Public Property Obra As String
        <Required>
        Public Property Pedido As Integer

    End Class
    ''' <summary>
    ''' No validator attribute or Required marker is attached, so nothing constrains these two
    ''' numbers here.
    ''' </summary>
    Public Class PedidoRequestUAU

        Public Property NumeroNTK As Integer
        Public Property NumeroPedido As Integer
    End Class

    ''' <summary>
    ''' None of these fields carry Required, so any field rules must come from
    ''' DemonstrativoCorrecaoRequestValidation.
    ''' </summary>
    <FluentValidation.Attributes.Validator(GetType(DemonstrativoCorrecaoRequestValidation))>
    Public Class DemonstrativoCorrecaoRequest
        Public Property empresa As Integer
        Public Property obra As String
        Public Property venda As Integer
        Public Property numeroParcela As Integer
        Public Property numeroParcelaGeral As Integer
        Public Property tipoParcela As String
        Public Property dataCalculo As Date
        Public Property dataCorrecao As Date
        Public Property valorAntecipado As Boolean
    End Class

    <FluentValidation.Attributes.Validator(GetType(ManterStatusCobrancaVendaRequestValidation))>
    Public Class ManterStatusCobrancaVendaRequest

        ''' <summary>
        ''' empresa is Int16, so only values from -32768 to 32767 can be bound.
        ''' </summary>
        <Required>
        Public Property empresa As Int16
        <Required>
        Public Property obra As String
        <Required>
        Public Property venda As Integer
        ''' <summary>
        ''' The installment fields are nullable, so a request may omit them and leave them null.
        ''' </summary>
        Public Property numeroParcela As Int16?
        Public Property numeroParcelaGeral As Int16?
        Public Property tipoParcela As String
        Public Property statusCobranca As List(Of CodigoStatus)
    End Class
    ''' <summary>
    ''' Both fields are nullable, so either one may be absent from the request.
    ''' </summary>
    Public Class ParametroCobrancaRequest
        Public Property empresa As Int16?
        Public Property banco As Int16?
    End Class
End Namespace
