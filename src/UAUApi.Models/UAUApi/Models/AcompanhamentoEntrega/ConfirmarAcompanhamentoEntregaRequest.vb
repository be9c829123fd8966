' Tracked items arrive as one JSON string, with company and process as Short values and site and
' new delivery date as text.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class ConfirmarAcompanhamentoEntregaRequest
        Public Property listaitensacompanhados_json() As String
        Public Property empresa As Short
        Public Property obra() As String
        Public Property num_processo As Short
        Public Property novadata_entrega() As String
    End Class

End Namespace
