' Validates a GravarAcrescimoDescontoRequest with FluentValidation: the constructor registers one
' rule chain per request property. Each chain stops at its first failing check, so a property
' reports at most one message.
Imports FluentValidation
Imports UAUApi.Models.ProcessoPagamento

Namespace UAUApi.Models.ProcessoPagamento
    Public Class AcrescimoDescontoRequestValidation
        Inherits AbstractValidator(Of GravarAcrescimoDescontoRequest)

        Public Sub New()
            ' Cascade stops at NotNull, so a null company code yields only the "vazio" message,
            ' never also the GreaterThan one.
            RuleFor(Function(x) x.Empresa).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O código da empresa do processo de pagamento não pode estar vazio. ").
                GreaterThan(0).WithMessage("O código da empresa do processo de pagamento deve ser maior que 0 ")

            ' A six-character code such as "ABCDE1" passes NotEmpty but fails MaximumLength(5).
            RuleFor(Function(x) x.Obra).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O código da obra não pode estar vazio. ").
                NotEmpty().WithMessage("O código da obra não pode estar em branco. ").
                MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres. ")

            ' NotEmpty already rejects zero, so GreaterThan(0) is what catches negatives, e.g. -4.
            RuleFor(Function(x) x.NumeroDoProcesso).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O número do processo não pode estar vazio. ").
                NotEmpty().WithMessage("O número do processo não pode estar em branco. ").
                GreaterThan(0).WithMessage("O número do processo de pagamento deve ser maior que 0 ")

            RuleFor(Function(x) x.NumeroDaParcela).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O número da parcela não pode estar vazio. ").
                NotEmpty().WithMessage("O número da parcela não pode estar em branco. ").
                GreaterThan(0).WithMessage("O número da parcela deve ser maior que 0 ")

            ' NotEmpty treats the type's default value as empty, so an unset date fails here.
            RuleFor(Function(x) x.Data).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("A data não pode estar vazia. ").
                NotEmpty().WithMessage("A data não pode estar em branco. ")

            ' Only null or the default zero is rejected here; the sign of the value is not
            ' checked.
            RuleFor(Function(x) x.Valor).
                Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O valor não pode estar vazio. ").
                NotEmpty().WithMessage("O valor não pode estar em branco ou igual a zero. ")

        End Sub
    End Class
End Namespace
