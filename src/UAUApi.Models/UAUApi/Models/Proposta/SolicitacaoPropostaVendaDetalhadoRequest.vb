' Selects one sale proposal in detail by Empresa, Obra and proposal number.
Namespace UAUApi.Models.Proposta
    Public Class SolicitacaoPropostaVendaDetalhadoRequest
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property NumeroProposta As Integer
    End Class
End Namespace
