' Links an input code to an item, product, contract, service and planning month, with quantity,
' price and adjustment amounts.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class VinculosPL
        Public Property CodigoInsumo As String
        ''' <summary>
        ''' Item is a String here, while ItensOrdemCompra.Item is an Integer, so matching the two
        ''' needs a conversion.
        ''' </summary>
        Public Property Item As String
        Public Property Produto As Integer
        Public Property Contrato As Integer
        Public Property Servico As String
        Public Property Insumo As String
        Public Property MesPlanejamento As DateTime
        Public Property Quantidade As Double
        Public Property Preco As Double
        Public Property TaxaAprovacao As Double
        Public Property Desconto As Double
        Public Property Acrescimo As Double
        Public Property ValorExcluido As Double
        Public Property TaxaItem As Double
    End Class
End Namespace
