' Requests the items of one contract, keyed by empresa and contrato, with FluentValidation
' attached.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ContratoMaterialServico
<Validator(GetType(ConsultarItensContratoRequestValidation))>
Public Class ConsultarItensContratoRequest
    Public Property empresa As Short
    Public Property contrato As Integer
End Class
End Namespace
