' Query for medição items by company and a servMat code held as a string.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarItensMedicaoPorServMatRequestValidation))>
Public Class ConsultarItensMedicaoPorServMatRequest

    Public Property empresa() As Short

    Public Property servMat() As String

End Class
End Namespace
