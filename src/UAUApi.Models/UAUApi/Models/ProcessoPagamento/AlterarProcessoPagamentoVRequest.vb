' Request body whose single property holds a list of parametrosProcessoPagamento entries.
Namespace UAUApi.Models.ProcessoPagamento

    Public Class AlterarProcessoPagamentoVRequest
        Public Property processospagamentos_a_aprovar As List(Of parametrosProcessoPagamento)
    End Class
End Namespace
