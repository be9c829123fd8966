' Plain request holding empresa, obra, item, servico, produto and contrato; it has no logic, and
' unset members keep their defaults.
Namespace UAUApi.Models.ContratoMaterialServico
    Public Class ConsultarItensVinculoPlanejamentoServicoRequest
        Public Property empresa As Short
        Public Property obra As String
        Public Property item As String
        Public Property servico As String
        Public Property produto As Integer
        Public Property contrato As Integer
    End Class
End Namespace
