' Query for a medição bulletin by company and contract, with a physical-progress flag, validated
' by the attached FluentValidation type.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarBoletimMedicaoRequestValidation))>
Public Class ConsultarBoletimMedicaoRequest

    <Required>
    Public Property empresa() As Integer

    <Required>
    Public Property contrato() As Integer

    <Required>
    Public Property avancoFisico() As Boolean

    ''' <summary>
    ''' The only key without Required; as an Integer it reads 0 when it is not supplied.
    ''' </summary>
    Public Property medicao() As Integer

End Class
End Namespace
