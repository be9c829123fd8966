' Checks the four identifiers needed to emit one parcel of a payment process: company, obra,
' process number and parcel number. Each rule stops at its first failing check, so each field
' reports at most one message.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Public Class EmitirParcelaValidation
    Inherits AbstractValidator(Of EmitirParcelaRequest)
    Sub New()
        ' NotEmpty runs first and rejects 0 with the "obrigatório" message. A negative company
        ' code passes it and then fails InclusiveBetween with the 1 to 32767 range message.
        RuleFor(Function(x) x.codEmpresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O código da empresa é obrigatório.").NotNull.WithMessage("O código da empresa não pode ser nulo.").InclusiveBetween(1, Int16.MaxValue).WithMessage("O código da empresa do processo de pagamento deve estar no intervalo entre 1 e " & Int16.MaxValue & ".")
        ' NotEmpty already rejects a blank code, so the length check only sees non-blank text. For
        ' example, "ABCDEF" fails as longer than 5 characters.
        RuleFor(Function(x) x.codObra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O código da obra é obrigatório.").NotNull.WithMessage("O código da obra não pode ser nulo.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
        RuleFor(Function(x) x.numeroProcesso).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O número do processo é obrigatório.").NotNull.WithMessage("O número do proesso não pode ser nulo.").InclusiveBetween(1, Int32.MaxValue).WithMessage("O número do processo deve estar no intervalo entre 1 e " & Int32.MaxValue & ".")
        RuleFor(Function(x) x.numeroParcela).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O número da parcela é obrigatório.").NotNull.WithMessage("O número da parcela não pode ser nulo.").InclusiveBetween(1, Int32.MaxValue).WithMessage("O número da parcela deve estar no intervalo entre 1 e " & Int32.MaxValue)
    End Sub
End Class
End Namespace
