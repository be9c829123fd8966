' Defines the account-balance query request and its validator. Empresa, MesAno and Tipo are each
' checked, and Empresa is covered by two separate rules.
Option Explicit On

Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Contabil

<Validator(GetType(ConsultarSaldoDeContasRequestValidation))>
Public Class ConsultarSaldoDeContasRequest

    <[Required]>
    Public Property Empresa As Integer
    <[Required]>
    Public Property MesAno As DateTime
    <[Required]>
    Public Property Tipo As String
End Class

Public Class ConsultarSaldoDeContasRequestValidation
    Inherits AbstractValidator(Of ConsultarSaldoDeContasRequest)

    Public Sub New()
        ' The two Empresa rules run independently, because StopOnFirstFailure only stops within
        ' one chain. A value of 0 fails both and returns both messages, while -5 fails only this
        ' GreaterThan(0) rule.
        RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")

        RuleFor(Function(c) c.Empresa).Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().
            WithMessage("O campo empresa para a consulta de saldo de contas não pode estar vazio!")

        ' NotEmpty on a DateTime fails only for its default value, DateTime.MinValue.
        RuleFor(Function(c) c.MesAno).Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().
            WithMessage("O campo mesAno para a consulta de saldo de contas não pode estar vazio!")

        RuleFor(Function(c) c.Tipo).Cascade(CascadeMode.StopOnFirstFailure).
            NotEmpty().
            WithMessage("O campo tipo para a consulta de saldo de contas não pode estar vazio!")

    End Sub
End Class

End Namespace
