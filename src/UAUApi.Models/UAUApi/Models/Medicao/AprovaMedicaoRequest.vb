' One measurement entry that AprovaMedicoesRequest collects in a list next to its own usuario,
' departamento and cargo, so both levels carry those fields.
Namespace UAUApi.Models.Medicao
    Public Class AprovaMedicaoRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property cod_medicao As String
        Public Property obra As String
        Public Property cod_justificativa As Integer
        Public Property obs_justificativa As String
        Public Property usuario As String
        Public Property departamento As String
        Public Property cargo As String
    End Class
End Namespace
