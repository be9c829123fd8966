' Holds one request's company, contract, measurement, justification, department and role values,
' and the Validator attribute hands instances to AprovarMedicaoContratoRequestValidation.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
    <FluentValidation.Attributes.Validator(GetType(AprovarMedicaoContratoRequestValidation))>
    Public Class AprovaMedicaoContratoRequest
        Public Property empresa As Integer
        ''' <summary>
        ''' This is text here, while AprovarMedicaoContratoRequest types contrato and medicao as
        ''' Integer.
        ''' </summary>
        Public Property contrato As String
        Public Property medicao As String
        Public Property Codigojustificativa As Integer
        Public Property Observacaojustificativa As String
        Public Property departamento As String
        Public Property cargo As String

    End Class
End Namespace
