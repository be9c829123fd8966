' Validates a request to confirm one installment of a payment process, identified by company,
' work-site code, process number and installment number. Each rule stops at its first failure, so
' a field reports at most one message.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento

Public Class ConfirmaParcelaValidation
    Inherits AbstractValidator(Of ConfirmaParcelaRequest)
    Public Sub New()
        ' NotEmpty rejects 0 and null before the range check runs, so the range message only
        ' appears for values such as -3 or 40000, outside 1..32767.
        RuleFor(Function(x) x.codEmpresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O código da empresa é obrigatório.").NotNull.WithMessage("O código da empresa não pode ser nulo.").InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa do processo de pagamento deve estar no intervalo entre 1 e " & Short.MaxValue & ".")
        ' An empty work-site code stops at NotEmpty; "ABCDEF" (6 characters) reaches and fails the
        ' length cap.
        RuleFor(Function(x) x.codObra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O código da obra é obrigatório.").NotNull.WithMessage("O código da obra não pode ser nulo.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
        RuleFor(Function(x) x.numeroProcesso).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O número do processo é obrigatório.").NotNull.WithMessage("O número do proesso não pode ser nulo.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O número do processo deve estar no intervalo entre 1 e " & Integer.MaxValue & ".")
        RuleFor(Function(x) x.numeroParcela).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O número da parcela é obrigatório.").NotNull.WithMessage("O número da parcela não pode ser nulo.").InclusiveBetween(1, Integer.MaxValue).WithMessage("O número da parcela deve estar no intervalo entre 1 e " & Integer.MaxValue)


    End Sub

End Class

End Namespace
