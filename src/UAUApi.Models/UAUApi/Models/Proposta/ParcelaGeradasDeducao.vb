' Describes one generated installment used in a deduction, by its number, value, type, count,
' group and value kind.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Proposta
    ''' <summary>
    ''' Ties the class to ParcelaGeradasDeducaoRequestValidation, so FluentValidation runs that
    ''' validator alongside the Required attributes.
    ''' </summary>
    <Validator(GetType(ParcelaGeradasDeducaoRequestValidation))>
    Public Class ParcelaGeradasDeducao
        <Required>
        Public Property numeroParcela As Integer
        <Required>
        Public Property valorParcela As Double
        <Required>
        Public Property tipoParcela As String
        <Required>
        Public Property quantidadeParcela As Integer
        <Required>
        Public Property grupoParcela As Integer
        <Required>
        Public Property tipoValor As Integer
    End Class
End Namespace
