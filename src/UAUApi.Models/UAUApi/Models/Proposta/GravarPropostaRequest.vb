' Request body for saving a proposal, grouping the proposal with its installments, sale-model
' parameters, commissions, items, clients and related records in one bound object.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta.Validation

Namespace UAUApi.Models.Proposta
''' <summary>
''' GravarPropostaRequestValidation is the FluentValidation validator tied to this type.
''' </summary>
<Validator(GetType(GravarPropostaRequestValidation))>
Public Class GravarPropostaRequest
    ''' <summary>
    ''' Required on a reference or list rejects only Nothing, so an empty list sent for a Required
    ''' collection still passes this attribute.
    ''' </summary>
    <Required>
    Public Property proposta As Proposta
    ''' <summary>
    ''' Properties without Required, like this list, may be omitted and then stay Nothing.
    ''' </summary>
    Public Property propostaPacelasGeradas As List(Of ModeloVenda.PropostaParcelasGeradas)
    <Required>
    Public Property propostaParamModeloParcelas As List(Of ModeloVenda.PropostaParamModeloVenda)
    <Required>
    Public Property propostaParamParcelas As List(Of propostaParametroParcelas)
    Public Property propostaComissao As List(Of comissaoProposta)
    Public Property propostaComissaoParc As List(Of ComissaoParcelamento)
    <Required>
    Public Property propostaItens As List(Of itensProposta)
    <Required>
    Public Property propostaCliente As List(Of propostaCliente)
    Public Property propostaPlanoIndex As List(Of propostaPlanoIndex)
    Public Property propostaSeguro As List(Of propostaSeguro)
    Public Property propostaCustasRetencao As CustasRetencaoProposta
    Public Property propostaCustasRetencaoParcela As List(Of PropostaCustasRetencaoParc)
    Public Property propostaCap As List(Of capProposta)
    Public Property propostaShopping As shoppingProposta

End Class
End Namespace
