' Identifies a process by company, site and number so its purchase-order observations can be
' looked up.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class ConsultarDadosObservacoesOrdemCompraRequest
        Public Property empresa As Short
        Public Property obra As String
        Public Property num_processo As Integer
    End Class

End Namespace
