' Describes one line of an OrdemCompra, held in its ItensOrdemCompra list, with quantity, price
' and tax figures stored as Double.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ItensOrdemCompra
        Public Property Item As Integer
        Public Property CodigoInsumo As String
        Public Property Unidade As String
        ''' <summary>
        ''' Callers and any name-based serializer must use the exact spelling Quatidade to reach
        ''' this value.
        ''' </summary>
        Public Property Quatidade As Double
        Public Property Preco As Double
        Public Property Cotacao As Integer
        Public Property ObservacaoInsumo As String
        Public Property QtdeTransferida As Double
        Public Property QtdeAMais As Double
        Public Property ValorIPI As Double
        Public Property TaxaIPI As Double
        Public Property TaxaICMS As Double
        Public Property ValorICMS As Double
    End Class
End Namespace
