' Holds empresa as an Integer and the contract, measurement code and user as text, with no checks
' on any member.
Namespace UAUApi.Models.Medicao
    Public Class ConsultarAprovacaoMedicaoPorUsuarioRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property codigo_medicao As String
        Public Property usuario As String
    End Class
End Namespace
