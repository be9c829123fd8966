' Identifies, all as text, the company, site and process whose delivery items are queried.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class ConsultarItensProcessoEntregaRequest
        Public Property empresa() As String
        Public Property obra() As String
        Public Property processo() As String

    End Class

End Namespace
