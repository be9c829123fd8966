' Defines the company-and-work query for delivery processes and its FluentValidation validator.
' The validator checks obra's length and keeps empresa inside a fixed range.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.AcompanharEntrega
<Validator(GetType(ConsultarProcessosRequestValidation))>
Public Class ConsultarProcessosRequest

    <Required>
    Public Property empresa As Integer
    <Required>
    Public Property obra As String

End Class

Public Class ConsultarProcessosRequestValidation
    Inherits AbstractValidator(Of ConsultarProcessosRequest)
    Public Sub New()
        ' "12345" passes and "123456" fails; "" gets the must-be-informed message, while Nothing
        ' skips the rule.
        [When](Function(c) Not IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).NotEmpty.WithMessage("A obra deve ser informada").MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres."))
        ' empresa is a non-nullable Integer, so this guard and the next always hold. Together they
        ' accept 1 through 99998 only.
        [When](Function(c) Not IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser informado."))
        [When](Function(c) Not IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).Cascade(CascadeMode.StopOnFirstFailure).LessThan(99999).WithMessage("O campo empresa extrapolou o máximo permitido (99999)."))
    End Sub
End Class

End Namespace
