' Checks a CAP proposal's type and code. Each property's rule chain stops at its first failure, so
' a null value gets only its empty message and never reaches the range or length check.
Imports FluentValidation
Imports UAU.ChavePix.AppServices
Imports UAU.Cobranca.Services
Imports UAU.ContratosVendas.AppServices

Namespace UAUApi.Models.Proposta
    Public Class PropostaCapRequestValidation
        Inherits AbstractValidator(Of capProposta)

        Public Sub New()

            ' Both ends are inclusive: 0 and 14 pass, while -1 or 15 fail.
            RuleFor(Function(x) x.tipoCap) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O tipo do CAP não pode estar vazio.") _
            .Must(Function(c) (c >= 0 And c <= 14)).WithMessage("O tipo do CAP deve estar entre 0 e 14.")

            RuleFor(Function(x) x.codigoCAP) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O código do CAP não pode estar vazio.") _
            .MaximumLength(30).WithMessage("O código do CAP deve possuir no máximo 30 caracteres.")

        End Sub
    End Class
End Namespace
