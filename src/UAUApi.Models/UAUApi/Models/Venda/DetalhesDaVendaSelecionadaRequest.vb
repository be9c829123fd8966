' Plain request carrying empresa, obra and venda, with no validation attributes.
Namespace UAUApi.Models.Venda
Public Class DetalhesDaVendaSelecionadaRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property venda As Integer
End Class
End Namespace
