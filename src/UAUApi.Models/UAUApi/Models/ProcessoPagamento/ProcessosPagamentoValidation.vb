' Validates one element of a consulta request's Processos list, as
' ConsultarProcessoRequestValidation applies it through SetCollectionValidator. A process is
' identified by empresa, obra and process number. Each of these has its own rule, so one element
' can report up to three errors.
Imports FluentValidation
Imports UAU.ContratosVendas.AppServices.DTOs.ProcessoPagamento

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessosPagamentoValidation
        Inherits AbstractValidator(Of Processo)

        Public Sub New()

            ' Both bounds are inclusive: 0 fails, 1 and 32767 pass, and 32768 fails. The message
            ' appends Short.MaxValue as text, so it ends "entre 1 e 32767".
            RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa do processo de pagamento deve estar no intervalo entre 1 e " & Short.MaxValue)
            ' Only Nothing is rejected. An empty code passes.
            RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O código da obra não pode estar vazio.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
            ' Because of the Must check, only values below 1 fail here.
            RuleFor(Function(x) x.NumeroProcesso).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O número do processo de pagamento não pode estar vazio.").Must(Function(c) c >= 1 And c <= Integer.MaxValue).WithMessage("O número do processo de pagamento deve estar no intervalo entre 1 e " & Integer.MaxValue)

        End Sub

    End Class

End Namespace
