' Identifies one sale instalment, with the same fields as the proposal parcel but using
' NumeroVenda. Through its Validator attribute it is checked per item by
' ParcelaPixVendaRequestValidation.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda

    <Validator(GetType(ParcelaPixVendaRequestValidation))>
    Public Class ParcelaPixVendaRequest

        <Required>
        Public Property Empresa As Integer

        <Required>
        Public Property Obra As String

        <Required>
        Public Property NumeroVenda As Integer

        <Required>
        Public Property NumeroParcela As Integer

        <Required>
        Public Property TipoParcela As String

        <Required>
        Public Property NumeroParcelaGeral As Integer

        ''' <summary>
        ''' Has no Required attribute, unlike the proposal parcel, though a Double always holds a
        ''' value.
        ''' </summary>
        Public Property ValorDesconto As Double

    End Class

End Namespace
