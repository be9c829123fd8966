' Request models for looking up a supplier's open quotations by CNPJ and for fetching one
' quotation's items for a supplier and origin. Each class names its FluentValidation validator
' type through the Validator attribute.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Cotacao

    <Validator(GetType(BuscarCotacaoAbertaFornecedorRequestValidation))>
    Public Class BuscarCotacaoAbertaFornecedorRequest
        <Required>
        Public Property cnpj As String
    End Class

    <Validator(GetType(BuscarItensCotacaoFornecedorRequestValidation))>
    Public Class BuscarItensCotacaoFornecedorRequest

        ''' <summary>
        ''' Unlike the other properties here, empresa has no Required attribute, so when it is
        ''' omitted it keeps the Short default of zero.
        ''' </summary>
        Public Property empresa As Short

        <Required>
        Public Property cotacao As Integer

        <Required>
        Public Property fornecedor As Integer

        <Required>
        Public Property origem As Integer

    End Class

End Namespace
