' Mirrors AprovaMedicaoContratoRequest field for field, except that contrato and medicao are
' Integer and no validator attribute is attached.
Namespace UAUApi.Models.Medicao
    Public Class AprovarMedicaoContratoRequest
        Public Property empresa As Integer
        Public Property contrato As Integer
        Public Property medicao As Integer
        Public Property Codigojustificativa As Integer
        Public Property Observacaojustificativa As String
        Public Property departamento As String
        Public Property cargo As String

    End Class
End Namespace
