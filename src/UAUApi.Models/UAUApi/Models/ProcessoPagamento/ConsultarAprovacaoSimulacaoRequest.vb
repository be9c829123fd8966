' Holds two Integer values, numero_cotacao and empresa, with no validation or logic.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ConsultarAprovacaoSimulacaoRequest
        Public Property numero_cotacao As Integer
        Public Property empresa As Integer
    End Class
End Namespace
