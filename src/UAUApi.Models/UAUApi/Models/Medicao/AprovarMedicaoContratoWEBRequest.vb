' Plain holder of seven values for an approval request: empresa is an Integer, every other member
' is text, and nothing here checks them.
Namespace UAUApi.Models.Medicao
    Public Class AprovarMedicaoContratoWEBRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property medicao As String
        Public Property usuario As String
        Public Property obra As String
        Public Property departamento As String
        Public Property cargo As String
    End Class
End Namespace
