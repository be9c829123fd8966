' Describes one tax entry of an intermediation sale, checked both by its DataAnnotations Required
' attributes and by the FluentValidation validator named in the Validator attribute.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.Intermediacao
    <Validator(GetType(DadosImpostoRequestValidation))>
    Public Class DadosImpostoRequest
        ''' <summary>
        ''' Required on these strings rejects Nothing, empty and whitespace-only values.
        ''' </summary>
        <Required(ErrorMessage:="O código do imposto deve ser preenchido.")> Public Property CodigoImposto As String
        <Required(ErrorMessage:="O CAP do imposto deve ser preenchido.")> Public Property Cap As String

        ''' <summary>
        ''' Aliquota and ValorBase are non-nullable Decimals, so an omitted value arrives as 0 and
        ''' Required never rejects it.
        ''' </summary>
        <Required(ErrorMessage:="A alíquota do imposto deve ser preenchido.")> Public Property Aliquota As Decimal

        <Required(ErrorMessage:="O valor base do imposto deve ser preenchido.")> Public Property ValorBase As Decimal

        ''' <summary>
        ''' This history has no Required attribute, so Nothing is accepted here.
        ''' </summary>
        Public Property HistLancContabilImposto As String
    End Class
End Namespace
