' Lists the medições of one contract in a company; no key carries Required, so checks rest on the
' named validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarMedicaoPorContratoRequestValidation))>
Public Class ConsultarMedicaoPorContratoRequest

    Public Property empresa() As Short

    Public Property contrato() As Integer

End Class
End Namespace
