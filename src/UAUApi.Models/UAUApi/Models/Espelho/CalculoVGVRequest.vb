' Flat set of numeric inputs for a calculation request; preco_min is a Double, the rest are
' Integer, and omitted fields default to 0.
Namespace UAUApi.Models.Espelho
    Public Class CalculoVGVRequest
        Public Property empresa As Integer
        Public Property cod_prod As Integer
        Public Property num_per As Integer
        Public Property tipo_contrato As Integer
        Public Property vendido As Integer
        Public Property preco_min As Double
        Public Property quantid As Integer

    End Class

End Namespace
