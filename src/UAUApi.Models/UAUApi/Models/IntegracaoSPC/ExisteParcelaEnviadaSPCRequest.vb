' Identifies one sale by empresa, obra and numero_venda.
Namespace UAUApi.Models.IntegracaoSPC

    Public Class ExisteParcelaEnviadaSPCRequest
        Public Property empresa As Short
        Public Property obra As String
        Public Property numero_venda As Integer
    End Class
End Namespace
