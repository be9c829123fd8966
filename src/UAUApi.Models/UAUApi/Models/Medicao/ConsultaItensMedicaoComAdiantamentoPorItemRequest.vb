' Uses the same key as ConsultaAprovacaoMedicaoRequest, a company plus contract and measurement
' strings, but the last field is named medicao.
Namespace UAUApi.Models.Medicao
    Public Class ConsultaItensMedicaoComAdiantamentoPorItemRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property medicao As String
    End Class
End Namespace
