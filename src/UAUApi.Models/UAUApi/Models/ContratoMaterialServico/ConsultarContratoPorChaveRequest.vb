' Keys a single contract lookup by empresa and contrato, marked Required and bound to a
' FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ContratoMaterialServico
<Validator(GetType(ConsultarContratoPorChaveRequestValidation))>
Public Class ConsultarContratoPorChaveRequest
    <Required>
    Public Property empresa As Short
    <Required>
    Public Property contrato As Integer
End Class
End Namespace
