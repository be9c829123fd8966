' Plain request holding empresa, obra, item, servico, orcamento and somenteContratosAprovados; it
' has no logic, and unset members keep their defaults.
Namespace UAUApi.Models.ContratoMaterialServico
    Public Class ConsultarItensVinculoOrcamentoServicoRequest
        Public Property empresa As Short
        Public Property obra As String
        Public Property item As String
        Public Property servico As String
        Public Property orcamento As Integer
        Public Property somenteContratosAprovados As Boolean
    End Class
End Namespace
