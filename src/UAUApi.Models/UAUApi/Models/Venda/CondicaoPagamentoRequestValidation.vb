' Declares FluentValidation rules for a CondicaoPagamentoRequest, each wrapped in When so a field
' is checked only if numeric or present: empresa above zero, obra at most five characters, data
' after the first of January 1990.
Imports FluentValidation
Imports System.ComponentModel.DataAnnotations

Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Venda

Partial Public Class CondicaoPagamentoRequestValidation
    Inherits AbstractValidator(Of CondicaoPagamentoRequest)
    Public Sub New()

        Me.When(Function(c) IsNumeric(c.empresa), Sub()

                                                      RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                  End Sub)
        Me.When(Function(c) c.obra IsNot Nothing, Sub()

                                                      RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
                                                  End Sub)
        Me.When(Function(c) c.data IsNot Nothing, Sub()

                                                      ' A Nothing data skips this rule, so CDate converts
                                                      ' only present values; the cutoff literal reads the
                                                      ' same whether parsed day-first or month-first.
                                                      RuleFor(Function(c) CDate(c.data)).GreaterThan(CDate("01/01/1990")).WithMessage("A data informada é invalida.")
                                                  End Sub)
    End Sub

End Class

End Namespace
