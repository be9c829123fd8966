' A single text field holds the company and site pairs to query.
Namespace UAUApi.Models.AcompanhamentoEntrega

    Public Class ConsultarDadosProcessoAcompanhamentoRequest
        Public Property empresas_obras() As String

    End Class

End Namespace
