' Has the same shape as AdiantamentoRequest, a process number, amount and type for an advance
' discount, each required and checked by its own validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(DescontoAdiantamentoRequestValidation))>
Public Class DescontoAdiantamentoRequest

    <Required>
    Public Property NumeroProcesso() As Integer

    <Required>
    Public Property Valor() As Double

    <Required>
    Public Property Tipo() As Integer

End Class
End Namespace
