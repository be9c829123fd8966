' Identifies a single medição by company, contract and number, with rules supplied by the attached
' FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarMedicaoRequestValidation))>
Public Class ConsultarMedicaoRequest

    Public Property empresa() As Short

    Public Property contrato() As Integer

    Public Property medicao() As Integer

End Class
End Namespace
