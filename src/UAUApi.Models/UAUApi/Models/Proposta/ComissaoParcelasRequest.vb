' Carries the inputs for computing commission installments: hierarchy and sale-model codes,
' product and commission totals, a percentage, an item value and the generated installments.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Proposta
    Public Class ComissaoParcelasRequest

        <Required>
        Public Property CodigoHierarquia As Integer

        <Required>
        Public Property CodigoModeloVenda As Integer

        <Required>
        Public Property ValorTotalProduto As Double

        <Required>
        Public Property ValorTotalComissao As Double

        <Required>
        Public Property ValorTotalComissaoDireta As Double

        ''' <summary>
        ''' Starts as an empty list, and Required rejects only null, so this check passes even when
        ''' the caller sends no installments.
        ''' </summary>
        <Required>
        Public Property ParcelasGeradas As New List(Of Global.UAUApi.Models.ComissaoHierarquia.ParcelaGerada)

        <Required>
        Public Property PorcentagemComissao As Double

        <Required>
        Public Property ValorItemProposta As Double
    End Class
End Namespace
