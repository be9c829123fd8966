' Groups an optional DataInicio/DataFim range, a TiposParcela string and a list of
' VendasContasReceberCalcRequest entries, whose type carries its own FluentValidation validator.
Imports FluentValidation 
Namespace UAUApi.Models.Venda
Public Class ConsultarContasReceberCalcRequest
    Public Property DataInicio As Nullable(Of Date)
    Public Property DataFim As Nullable(Of Date)
    Public Property TiposParcela As String
    Public Property Vendas As List(Of VendasContasReceberCalcRequest)

End Class
End Namespace
