' Seven-property record that repeats the four properties of ContratoVinculoPlanejamentoServico and
' adds codigo_servico, item_orcamento and item_contrato.
Namespace UAUApi.Models
    Public Class ItensVinculoOrcamento
        Public Property contrato_servico As Integer

        Public Property codigo_pessoa As String

        Public Property nome_pessoa As String

        Public Property objeto_contrato As String

        Public Property codigo_servico As String

        Public Property item_orcamento As String

        Public Property item_contrato As String
    End Class
End Namespace
