' Declares FluentValidation rules for ParcelaPixVendaRequest, registered in the constructor and
' evaluated in declaration order. Every rule uses CascadeMode.Continue, so one property can report
' several messages at once. Later properties are still checked after an earlier one fails. The
' rules are the same as those in PixParcelaVendaRequestValidation, but each class holds its own
' copy, so editing one leaves the other unchanged.
Imports FluentValidation

Namespace UAUApi.Models.Venda
    Public Class ParcelaPixVendaRequestValidation
        Inherits AbstractValidator(Of ParcelaPixVendaRequest)

        Sub New()
            ' Zero fails NotEmpty, since zero is a number's default, and it also fails
            ' GreaterThan(0), so it gives two messages; -3 fails only GreaterThan.
            RuleFor(Function(x) x.Empresa).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O código da empresa precisa ser informado.").
            NotEmpty().WithMessage("O código da empresa não deve estar vazio.").
            GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")

            ' MaximumLength skips null, so a null Obra gets only the NotNull and NotEmpty
            ' messages; "ABCDEF", at 6 characters, gets only the length message.
            RuleFor(Function(x) x.Obra).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O código da obra precisa ser informado.").
            NotEmpty().WithMessage("O código da obra não deve estar vazio.").
            MaximumLength(5).WithMessage("O código da obra não pode ter mais que 5 caracteres.")

            RuleFor(Function(x) x.NumeroVenda).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O número da venda precisa ser informado.").
            NotEmpty().WithMessage("O número da venda não deve estar vazio.").
            GreaterThan(0).WithMessage("O número da venda deve ser maior que 0.")

            RuleFor(Function(x) x.NumeroParcela).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O número da parcela precisa ser informado.").
            NotEmpty().WithMessage("O número da parcela não deve estar vazio.").
            GreaterThan(0).WithMessage("O número da parcela deve ser maior que 0.")

            ' Unlike Obra, TipoParcela has no length cap, so only null or empty values fail.
            RuleFor(Function(x) x.TipoParcela).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O tipo de parcela deve ser informado.").
            NotEmpty().WithMessage("O tipo de parcela não deve ser estar vazio.")

            RuleFor(Function(x) x.NumeroParcelaGeral).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O número da parcela geral precisa ser informado.").
            NotEmpty().WithMessage("O número da parcela geral não deve estar vazio.").
            GreaterThan(0).WithMessage("O número da parcela geral deve ser maior que 0.")
        End Sub

    End Class
End Namespace
