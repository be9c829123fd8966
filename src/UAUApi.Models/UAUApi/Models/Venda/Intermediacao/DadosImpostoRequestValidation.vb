' Rejects a DadosImpostoRequest whose tax code, CAP, rate or base value is missing, with one rule
' per field.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
    Public Class DadosImpostoRequestValidation
        Inherits AbstractValidator(Of DadosImpostoRequest)

        Public Sub New()
            ' NotEmpty already fails for Nothing, empty or whitespace strings and a type's default
            ' value such as 0, and StopOnFirstFailure ends the chain there, so only that check's
            ' message is reported for the field.
            RuleFor(Function(i) i.CodigoImposto).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do imposto não pode estar vazio.").NotNull().WithMessage("O código do imposto não pode ser nulo.")
            RuleFor(Function(i) i.Cap).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O CAP do imposto não pode estar vazio.").NotNull().WithMessage("O CAP do imposto não pode ser nulo.")
            RuleFor(Function(i) i.Aliquota).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A alíquota do imposto não pode estar vazia.").NotNull().WithMessage("A alíquota do imposto não pode ser nula.")
            RuleFor(Function(i) i.ValorBase).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O valor base do imposto não pode estar vazio.").NotNull().WithMessage("O valor base do imposto não pode ser nulo.")
        End Sub

    End Class
End Namespace
