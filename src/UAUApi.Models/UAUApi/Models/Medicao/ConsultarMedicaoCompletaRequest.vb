' Adds Medicao to ConsultarMedicaoCompletaRequest and attaches
' ConsultarMedicaoCompletaRequestValidation, which has no rule for Medicao.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarMedicaoCompletaRequestValidation))>
Partial Public Class ConsultarMedicaoCompletaRequest



    Public Property Medicao() As Integer




End Class
End Namespace
