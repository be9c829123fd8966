' Validates an EmpresaObra with FluentValidation: the company code must lie between 1 and
' Short.MaxValue, and the work code must be present and at most five characters long.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class EmpresaObraValidation
        Inherits AbstractValidator(Of EmpresaObra)

        Public Sub New()
            Const TAMANHO_MAX_OBRA As Int32 = 5

            MyBase.RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure) _
                .InclusiveBetween(1S, Short.MaxValue) _
                    .WithMessage("O código da empresa do processo de pagamento deve estar no intervalo entre 1 e " & Short.MaxValue)

            ' StopOnFirstFailure makes a null Obra report only the empty-code message, skipping
            ' the length check.
            MyBase.RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull.WithMessage($"O código da obra não pode estar vazio.") _
                .MaximumLength(TAMANHO_MAX_OBRA).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")

        End Sub

    End Class
End Namespace
