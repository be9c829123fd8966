' Pairs text identifiers with two Double amounts. Doubles use binary rounding, so a value such as
' 0.1 isn't held exactly.
Namespace UAUApi.Models.Medicao
    Public Class ValidarExclusaoAcompItemMedicaoRequest
        Public Property empresa As Integer
        Public Property obra As String
        Public Property contrato As String
        Public Property medicao As String
        Public Property usuario As String
        Public Property valor_acomp_excluido As Double
        Public Property valor_medicao As Double
    End Class
End Namespace
