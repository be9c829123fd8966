' Identifies one sale by company, obra and sale number for the query.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class ConsultarParcelaInadimplenteRequest
        Public Property empresa As Integer
        Public Property obra As String
        Public Property venda As Integer
    End Class
End Namespace
