' Query for the medição items of one contract within a company, checked by its FluentValidation
' validator.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarItensMedicaoPorContratoRequestValidation))>
Public Class ConsultarItensMedicaoPorContratoRequest

    Public Property empresa() As Short

    Public Property contrato() As Integer

End Class
End Namespace
