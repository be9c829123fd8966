' Identifies a measurement item by company, obra, contract, measurement and two item keys, one
' string and one Integer, plus a user.
Namespace UAUApi.Models.Medicao
    Public Class ValidarExclusaoItemMedicaoRequest
        Public Property empresa As Integer
        Public Property obra As String
        Public Property contrato As String
        Public Property medicao As String
        Public Property item_medicao As String
        Public Property item_contrato_medicao As Integer
        Public Property usuario As String
    End Class
End Namespace
