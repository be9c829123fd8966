' Filters contracts by empresa and a servicoMaterial string, checked by the validator named in its
' attribute.
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ContratoMaterialServico
<Validator(GetType(ConsultarContratoPorServicoMaterialRequestValidation))>
Public Class ConsultarContratoPorServicoMaterialRequest
    Public Property empresa As Short
    Public Property servicoMaterial As String
End Class
End Namespace
