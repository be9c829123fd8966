' Query for the items of one medição, identified by company, contract and medição number; all
' three are marked required and also checked by the FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarItensMedicaoPorMedicaoRequestValidation))>
Public Class ConsultarItensMedicaoPorMedicaoRequest

    <Required>
    Public Property empresa() As Short

    <Required>
    Public Property contrato() As Integer

    <Required>
    Public Property medicao() As Integer

End Class
End Namespace
