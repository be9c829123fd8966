' Declares an input for an incoming fiscal note, identified by company and note numbers, and a
' FluentValidation validator that the Validator attribute binds to the class, so that
' attribute-aware validation runs the validator's rules.
Option Explicit On
Option Infer On

Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.UAUApi.Models


    <Validator(GetType(NFEntradaValidator))>
    Public Class NFEntrada

        Public Property CodigoEmpresa As Nullable(Of Short)
        Public Property NumeroNotaFiscal As Nullable(Of Short)
        Public Property NumeroNotaFiscalEletronica As String

    End Class

    Public Class NFEntradaValidator
        Inherits AbstractValidator(Of NFEntrada)

        Sub New()
            ' The rule is only registered for instances whose CodigoEmpresa is Nothing, where
            ' NotEmpty then fails with the message; a set value such as 0 skips the rule and
            ' passes.
            [When](
                Function(c) IsNothing(c.CodigoEmpresa),
                 Sub()
                     RuleFor(Function(c) c.CodigoEmpresa).NotEmpty().WithMessage("Código da empresa deve ser informado.")
                 End Sub)


        End Sub

    End Class


End Namespace
