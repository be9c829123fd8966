' Bundles one Proposta and the records tied to it into a single request object, so they travel
' together; it holds data only and runs no logic.
Imports UAUApi.Models.ModeloVenda

Namespace UAUApi.Models.Proposta
    Public Class GravarPropostaUauWebRequest
        ''' <summary>
        ''' No property has an initializer, so each one stays Nothing until a caller assigns it.
        ''' </summary>
        Public Property proposta() As Proposta
        Public Property propostaPacelasGeradas() As List(Of PropostaParcelasGeradas)
        Public Property propostaParamModeloParcelas() As List(Of PropostaParamModeloVenda)
        Public Property propostaParamParcelas() As List(Of propostaParametroParcelas)
        Public Property propostaComissao() As List(Of comissaoProposta)
        Public Property propostaComissaoParc() As List(Of ComissaoParcelamento)
        Public Property propostaItens() As List(Of itensProposta)
        Public Property propostaCliente() As List(Of propostaCliente)
        Public Property propostaPlanoIndex() As List(Of propostaPlanoIndex)
        Public Property propostaSeguro() As List(Of propostaSeguro)
        ''' <summary>
        ''' This holds one CustasRetencaoProposta rather than a list; its per-parcel rows are in
        ''' propostaCustasRetencaoParcela.
        ''' </summary>
        Public Property propostaCustasRetencao() As CustasRetencaoProposta
        Public Property propostaCustasRetencaoParcela() As List(Of PropostaCustasRetencaoParc)
        Public Property propostaCap() As List(Of capProposta)
        Public Property propostaShopping() As shoppingProposta
    End Class
End Namespace
