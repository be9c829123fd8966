' Models for quotation endpoints, bound from JSON by Newtonsoft.Json. Each request class names a
' FluentValidation validator in its Validator attribute, and Required marks mandatory members for
' DataAnnotations. ItensCotacaoForn is the element type that AtualizarItemCotacaoRequest carries
' in bulk, while the other request classes stand alone.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes
Imports Newtonsoft.Json

Namespace UAUApi.Models.Cotacao

    Public Class ItensCotacaoForn

        Public Property empresa As Short

        <Required>
        Public Property cotacao As Integer

        <Required>
        Public Property origem As Integer

        ''' <summary>
        ''' JsonIgnore keeps this out of JSON in both directions, so a client cannot set it. It
        ''' stays 0 until server code assigns it.
        ''' </summary>
        <JsonIgnore>
        Public Property tipoCotacao As Integer

        <Required>
        Public Property fornecedor As Integer

        <Required>
        Public Property insumo As String

        Public Property quantidade As Double

        <Required>
        Public Property preco As Double

        Public Property porcentagemIPI As Double

        Public Property valorIPI As Double

        Public Property marca As String

        Public Property porcentagemICMS As Double

        Public Property valorICMS As Double

        ''' <summary>
        ''' Like tipoCotacao, JsonIgnore keeps this out of JSON, so only server code fills it.
        ''' </summary>
        <JsonIgnore>
        Public Property NumeroCotacaoEspecifica As Integer
    End Class

    ''' <summary>
    ''' The validation rules for this request live in the named validator type, not in this class.
    ''' </summary>
    <Validator(GetType(AtualizarItemCotacaoRequestValidation))>
    Public Class AtualizarItemCotacaoRequest

        <Required>
        Public Property listaItensCotacao As List(Of ItensCotacaoForn)
    End Class

    <Validator(GetType(AtualizarCondicaoPagamentoEntregaRequestValidation))>
    Public Class AtualizarCondicaoPagamentoEntregaRequest

        ''' <summary>
        ''' These three are nullable, so an omitted JSON value arrives as Nothing rather than 0. A
        ''' validator can then tell a missing value from an explicit zero.
        ''' </summary>
        Public Property empresa As Integer?
        Public Property cotacao As Integer?
        Public Property numeroCotacaoGeral As Integer?

        <Required>
        Public Property fornecedor As Integer

        Public Property diasEntrega As Integer

        <Required>
        Public Property quantidadeEntrega As Integer

        Public Property intervaloEntrega As Integer
        Public Property diasPagamento As Integer

        <Required>
        Public Property quantidadeParcela As Integer

        Public Property intervaloParcela As Integer

        ''' <summary>
        ''' The non-nullable tipoFrete becomes 0 when the client omits it. The nullable
        ''' tipoPagamento stays Nothing instead.
        ''' </summary>
        Public Property tipoFrete As Byte
        Public Property tipoPagamento As Byte?
        Public Property CondicaoPagamento As String
    End Class

    #If False Then ' repeat of AdicionarFornecedorCotacaoRequest; the copy in AdicionarFornecedorCotacaoRequest.vb is built
    <Validator(GetType(AdicionarFornecedorCotacaoRequestValidation))>
    Public Class AdicionarFornecedorCotacaoRequest
        Public Property codFornecedor As Integer?
        Public Property CNPJFornecedor As String
        Public Property numeroCotacao As Integer?
        Public Property numeroCotacaoGeral As Integer?
        Public Property empresa As Integer?
    End Class
    #End If

    ''' <summary>
    ''' Only validator metadata and Required markers sit here, so the rules for these four values
    ''' live in the named validator type.
    ''' </summary>
    <Validator(GetType(VerificarEfetivarAprovacaoSimulacaoRequestValidation))>
    Public Class VerificarEfetivarAprovacaoSimulacaoRequest

        <Required>
        Public Property empresa As Short

        <Required>
        Public Property cotacao As Integer

        <Required>
        Public Property simulacao As Double

        <Required>
        Public Property valorSimulacao As Double
    End Class

    <Validator(GetType(RetornarObsGeralEndPagEndEntregaRequestValidation))>
    Public Class RetornarObsGeralEndPagEndEntregaRequest

        <Required>
        Public Property empresa As Short

        <Required>
        Public Property cotacao As Integer

        Public Property obra As String

        Public Property condicaoPagamento As Byte
        ''' <summary>
        ''' The class carries several supplier codes in one string and does not split or check them.
        ''' </summary>
        Public Property codigosFornecedores As String
    End Class
End Namespace
