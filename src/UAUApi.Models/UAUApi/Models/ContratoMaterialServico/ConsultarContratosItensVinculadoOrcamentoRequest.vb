' Plain request holding empresa, obra, orcamento and somenteContratosAprovados; unset members stay
' 0, Nothing or False.
Namespace UAUApi.Models.ContratoMaterialServico
    Public Class ConsultarContratosItensVinculadoOrcamentoRequest
        Public Property empresa As Short
        Public Property obra As String
        Public Property orcamento As Integer
        Public Property somenteContratosAprovados As Boolean
    End Class
End Namespace
