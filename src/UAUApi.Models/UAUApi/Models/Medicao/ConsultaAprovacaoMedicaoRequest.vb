' Identifies one measurement by a company number plus string contract and measurement codes.
Namespace UAUApi.Models.Medicao
    Public Class ConsultaAprovacaoMedicaoRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property cod_medicao As String
    End Class
End Namespace
