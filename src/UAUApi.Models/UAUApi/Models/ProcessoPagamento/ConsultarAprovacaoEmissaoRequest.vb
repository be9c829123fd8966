' Holds numero_processo, numero_parcela, obra and empresa; all are Integer except obra, which is a
' String.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ConsultarAprovacaoEmissaoRequest
        Public Property numero_processo As Integer
        Public Property numero_parcela As Integer
        Public Property obra As String
        Public Property empresa As Integer
    End Class
End Namespace
