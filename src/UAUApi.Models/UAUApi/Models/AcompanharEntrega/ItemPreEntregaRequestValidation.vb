' Validates an ItemPreEntregaRequest with FluentValidation, where each rule sits inside a When
' guard, so a field left as Nothing is skipped and only values that were actually supplied get
' checked.
Imports FluentValidation
Namespace UAUApi.Models.AcompanharEntrega
Public Class ItemPreEntregaRequestValidation
    Inherits AbstractValidator(Of ItemPreEntregaRequest)

    Sub New()
        [When](Function(c) Not IsNothing(c.CodigoItem),
        Sub()
            ' NotEmpty rejects an empty or whitespace-only code, and MaximumLength(10) accepts a
            ' 10-character code while an 11-character one fails.
            RuleFor(Function(c) c.CodigoItem).NotEmpty.
            WithMessage("O código do item deve ser informado.").
            MaximumLength(10).
            WithMessage("O código do item deve ter no máximo 10 caracteres.")
        End Sub)

        [When](Function(c) Not IsNothing(c.Quantidade),
        Sub()
            ' GreaterThan(0d) rejects zero and negatives, so a supplied quantity of 0 fails even
            ' though the field is present.
            RuleFor(Function(c) c.Quantidade).
            GreaterThan(0d).
            WithMessage("A quantidade deve ser informada.")
        End Sub)

        [When](Function(c) Not IsNothing(c.Quantidade),
        Sub()
            ' LessThan is strict, so 999999998 passes and 999999999 itself fails; Preco below
            ' follows the same pattern of a lower-bound block and a separate upper-bound block.
            RuleFor(Function(x) x.Quantidade).Cascade(CascadeMode.StopOnFirstFailure).
            LessThan(999999999).
                WithMessage("O campo quantidade extrapolou o máximo permitido (999999999).")
        End Sub)

        [When](Function(c) Not IsNothing(c.Preco),
        Sub()
            RuleFor(Function(c) c.Preco).
            GreaterThan(0d).
            WithMessage("O preço deve ser informado.")
        End Sub)

        [When](Function(c) Not IsNothing(c.Preco),
        Sub()
            RuleFor(Function(x) x.Preco).Cascade(CascadeMode.StopOnFirstFailure).
            LessThan(999999999).
                WithMessage("O campo preço extrapolou o máximo permitido (999999999).")
        End Sub)
    End Sub
End Class
End Namespace
