' Request data of company, site code and date; each may stay Nothing.
Namespace UAUApi.Models.Venda
    Public Class CondicaoPagamentoRequest
        Public Property empresa As Integer?
        Public Property obra As String
        Public Property data As Date?
    End Class
End Namespace
