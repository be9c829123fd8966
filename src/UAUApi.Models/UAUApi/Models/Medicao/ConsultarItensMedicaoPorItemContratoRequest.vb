' Narrows the item query to one contract item within one medição of a company's contract, checked
' by the named validator.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(ConsultarItensMedicaoPorItemContratoRequestValidation))>
Public Class ConsultarItensMedicaoPorItemContratoRequest

    Public Property empresa() As Short

    Public Property contrato() As Integer

    Public Property medicao() As Integer

    Public Property itemContrato() As Integer

End Class
End Namespace
