' Validates a DemonstrativoCorrecaoRequest with two groups of When guards: the first reports
' missing values, the second checks ranges and lengths of values that are present. Each
' second-group guard is the opposite of the first-group guard for the same field, so a missing
' numeric field never also gets the "greater than zero" message. dataCalculo, dataCorrecao and
' valorAntecipado have only a presence check.
Imports FluentValidation
Imports System.ComponentModel.DataAnnotations

Imports UAUApi.Models.Venda

Namespace UAUApi.Models.Venda

''' <summary>
''' Each field gets either a required check or a range check, depending on whether it arrived as
''' Nothing (or empty, for the texts).
''' </summary>
Public Class DemonstrativoCorrecaoRequestValidation
    Inherits AbstractValidator(Of DemonstrativoCorrecaoRequest)

    Public Sub New()

        ' These NotEmpty rules fire only when the field is Nothing (or empty, for the texts), so
        ' each yields just the "must be informed" message for a missing field.
        Me.When(Function(c) IsNothing(c.empresa), Sub()

                                                      RuleFor(Function(c) c.empresa).NotEmpty.WithMessage("O codigo da empresa deve ser informado.")
                                                  End Sub)
        Me.When(Function(c) String.IsNullOrEmpty(c.obra), Sub() RuleFor(Function(c) c.obra).NotEmpty.WithMessage("O código da obra deve ser informado."))

        Me.When(Function(c) IsNothing(c.venda), Sub() RuleFor(Function(c) c.venda).NotEmpty.WithMessage("O número da venda deve ser informado."))

        ' A Date cannot hold Nothing, so Date.MinValue marks a date left unset, and NotEmpty fails
        ' on it because it treats a type's default value as empty.
        Me.When(Function(c) c.dataCalculo = Date.MinValue, Sub() RuleFor(Function(c) c.dataCalculo).NotEmpty.WithMessage("A data de cálculo deve ser informada."))

        Me.When(Function(c) c.dataCorrecao = Date.MinValue, Sub() RuleFor(Function(c) c.dataCorrecao).NotEmpty.WithMessage("A data de correção deve ser informada."))

        Me.When(Function(c) IsNothing(c.valorAntecipado), Sub() RuleFor(Function(c) c.valorAntecipado).NotEmpty.WithMessage("Deve ser informado se irá ou não calcular com antecipação."))

        Me.When(Function(c) IsNothing(c.numeroParcela), Sub() RuleFor(Function(c) c.numeroParcela).NotEmpty.WithMessage("O número da parcela deve ser informado."))

        Me.When(Function(c) IsNothing(c.numeroParcelaGeral), Sub() RuleFor(Function(c) c.numeroParcelaGeral).NotEmpty.WithMessage("O número geral da parcela deve ser informado."))

        Me.When(Function(c) String.IsNullOrEmpty(c.tipoParcela), Sub() RuleFor(Function(c) c.tipoParcela).NotEmpty.WithMessage("O tipo da parcela deve ser informado."))

        ' The range group begins here; for example, an empresa of 0 passes the presence guard
        ' above, reaches this rule and fails GreaterThan(0).
        Me.When(Function(c) Not IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero."))

        ' An empty obra also enters here but passes with length 0, leaving only the required
        ' message; a six-character code such as "ABCDEF" fails.
        Me.When(Function(c) Not IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres."))

        Me.When(Function(c) Not IsNothing(c.venda), Sub() RuleFor(Function(c) c.venda).GreaterThan(0).WithMessage("O número da venda deve ser numérico e maior que zero."))

        ' numeroParcela and numeroParcelaGeral follow the same pattern, so a value of 0 or below
        ' yields the numeric message.
        Me.When(Function(c) Not IsNothing(c.numeroParcela), Sub() RuleFor(Function(c) c.numeroParcela).GreaterThan(0).WithMessage("O numero da parcela deve ser numérico e maior que zero."))

        Me.When(Function(c) Not IsNothing(c.numeroParcelaGeral), Sub() RuleFor(Function(c) c.numeroParcelaGeral).GreaterThan(0).WithMessage("O numero geral da parcela deve ser numérico e maior que zero."))

        ' tipoParcela is capped at 3 characters, so "ABCD" fails, while an empty text passes here
        ' and is reported only by the required rule.
        Me.When(Function(c) Not IsNothing(c.tipoParcela), Sub() RuleFor(Function(c) c.tipoParcela).MaximumLength(3).WithMessage("O tipo da parcela deve possuir no máximo 3 caracteres."))

    End Sub

End Class

End Namespace
