' Identifies a process by company, site and process number, with a flag for setting its advance
' status.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class AlterarStatusAdiantamentoRequest
        Public Property empresa() As String
        Public Property obra() As String
        Public Property numero_processo As String
        Public Property antecipado As Boolean
    End Class

End Namespace
