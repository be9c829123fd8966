' Defines the accounting-account query request and its FluentValidation validator, linked by the
' Validator attribute. Empresa, Ano and LimitarRetornoEm each get a NotEmpty rule. Conta and
' DescricaoConta have no rule, so they may be omitted.
Option Explicit On

Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Contabil

<Validator(GetType(ConsultarContasContabeisRequestValidation))>
Public Class ConsultarContasContabeisRequest

    <[Required]>
    Public Property Empresa As Integer
    <[Required]>
    Public Property Ano As Integer
    Public Property Conta As String
    Public Property DescricaoConta As String
    <[Required]>
    Public Property LimitarRetornoEm As Integer

End Class

Public Class ConsultarContasContabeisRequestValidation
    Inherits AbstractValidator(Of ConsultarContasContabeisRequest)

    Public Sub New()

        ' NotEmpty on an Integer fails only for 0, the type's default value, so 0 gets this
        ' message while a value such as -1 passes this rule.
        RuleFor(Function(c) c.Empresa).Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().
            WithMessage("O campo empresa para a consulta de contas contabeis não pode estar vazio e deve ser maior que 0!")

        RuleFor(Function(c) c.Ano).Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().
            WithMessage("O campo ano para a consulta de contas contabeis não pode estar vazio!")

        RuleFor(Function(c) c.LimitarRetornoEm).Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().
            WithMessage("O campo limitarRetornoEm não pode estar vazio e deve ser maior que 0!")

    End Sub

End Class

End Namespace
