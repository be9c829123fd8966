' Holds one advance entry, with a process number, an amount and a type, checked by the
' FluentValidation validator named on the class.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Medicao
<Validator(GetType(AdiantamentoRequestValidation))>
Public Class AdiantamentoRequest

    <Required>
    Public Property NumeroProcesso() As Integer

    <Required>
    Public Property Valor() As Double

    <Required>
    Public Property Tipo() As Integer

End Class
End Namespace
