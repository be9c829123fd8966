' Selects one grouped sale proposal by EmpObra, proposal number and approving user.
Namespace UAUApi.Models.Proposta
    Public Class SolicitacaoPropostaVendaAgrupadaRequest
        Public Property EmpObra As String
        Public Property usuarioAprovacao As String
        Public Property NumeroProposta As Integer
    End Class
End Namespace
