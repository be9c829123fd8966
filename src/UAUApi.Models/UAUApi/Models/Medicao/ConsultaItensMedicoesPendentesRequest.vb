' Carries exactly the same three key fields and types as ConsultaAprovacaoMedicaoRequest.
Namespace UAUApi.Models.Medicao
    Public Class ConsultaItensMedicoesPendentesRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property cod_medicao As String
    End Class
End Namespace
