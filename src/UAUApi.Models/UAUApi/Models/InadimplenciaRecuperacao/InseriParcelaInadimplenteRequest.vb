' Holds the same company, obra and sale fields as ConsultarParcelaInadimplenteRequest, here sent
' for insertion.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class InseriParcelaInadimplenteRequest
        Public Property empresa As Integer
        Public Property obra As String
        Public Property venda As Integer
    End Class
End Namespace
