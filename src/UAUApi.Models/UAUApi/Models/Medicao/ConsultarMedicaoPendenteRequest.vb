' Identifies one measurement by numeric contract and measurement, scoped by user, company, obra,
' department and role.
Namespace UAUApi.Models.Medicao
    Public Class ConsultarMedicaoPendenteRequest
        Public Property usuario As String
        Public Property empresa As Integer
        Public Property obra As String
        Public Property contrato As Integer
        Public Property medicao As Integer
        Public Property departamento As String
        Public Property cargo As String
    End Class
End Namespace
