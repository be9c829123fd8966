' Holds the empresa, obra and venda keys plus a month date passed to a sales-status query.
Namespace UAUApi.Models.Shopping
Public Class BuscaSituacaoVendasLojistasRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property venda As Integer
    Public Property mes As Date
End Class
End Namespace
