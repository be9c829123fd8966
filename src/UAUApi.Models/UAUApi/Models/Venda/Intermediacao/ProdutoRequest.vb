' Describes one product line of an intermediated sale: code, customization, quantity, price,
' commission percentage and contract.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda.Intermediacao
    ''' <summary>
    ''' Class-level attribute points FluentValidation at ProdutoRequestValidation.
    ''' </summary>
    <Validator(GetType(ProdutoRequestValidation))>
    Public Class ProdutoRequest

        ''' <summary>
        ''' Without ErrorMessage, Required reports the framework's default message.
        ''' </summary>
        <Required>
        Public Property Codigo As Integer
        <Required>
        Public Property Personalizacao As Integer
        <Required>
        Public Property Quantidade As Decimal
        <Required>
        Public Property Preco As Decimal
        <Required>
        Public Property PercentualComissao As Decimal
        <Required>
        Public Property Contrato As Integer

    End Class
End Namespace
