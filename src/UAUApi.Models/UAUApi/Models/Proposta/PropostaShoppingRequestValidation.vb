' Checks the fields of a shopping rental proposal, each under its own rule, so one validation
' reports every failing field with its message. Within a rule, the chain stops at the first
' failure, so a missing value gets only its empty message. Coded fields are limited to small fixed
' sets, measures must be positive, and the two percentages must stay below 100.
Imports FluentValidation
Imports UAU.ChavePix.AppServices
Imports UAU.Cobranca.Services
Imports UAU.ContratosVendas.AppServices

Namespace UAUApi.Models.Proposta
    Public Class PropostaShoppingRequestValidation
        Inherits AbstractValidator(Of shoppingProposta)

        Public Sub New()

            ' NotEmpty after NotNull gives a separate message for a blank or whitespace-only code.
            ' A code of 11 or more characters fails the length check.
            RuleFor(Function(x) x.codigoAtividade) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O código da atividade para propostas de aluguel shopping não pode estar vazio.") _
            .NotEmpty.WithMessage("O código da atividade para propostas de aluguel shopping não pode estar em branco.") _
            .MaximumLength(10).WithMessage("O código da atividade para propostas de aluguel shopping deve possuir no máximo 10 caracteres.")

            ' Only 0, 1 or 2 pass, and the message maps them to Normal, Exceção and CTO.
            RuleFor(Function(x) x.tipoContrato) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O código do tipo de contrato para propostas de aluguel shopping não pode estar vazio.") _
            .Must(Function(c) (c = 0 Or c = 1 Or c = 2)).WithMessage("O código do tipo de contrato para propostas de aluguel shopping deve ser: 0 - Normal, 1 - Exceção ou 2 - CTO.")

            RuleFor(Function(x) x.basePercentualAluguel) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("A base de aluguel percentual para propostas de aluguel shopping não pode estar vazio.") _
            .Must(Function(c) (c = 0 Or c = 1)).WithMessage("A base de aluguel percentual para propostas de aluguel shopping deve ser: 0 - Aluguel mínimo ou 1 - Aluguel apurado.")

            ' The bound is exclusive, so an area of 0 fails while any positive value, however
            ' small, passes. The frente and profundidade rules below follow the same pattern.
            RuleFor(Function(x) x.area) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O campo área para propostas de aluguel shopping não pode estar vazio.") _
            .GreaterThan(0.0).WithMessage("O campo área para propostas de aluguel shopping deve ser maior que 0.")

            RuleFor(Function(x) x.frente) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O campo frente para propostas de aluguel shopping não pode estar vazio.") _
            .GreaterThan(0.0).WithMessage("O campo frente para propostas de aluguel shopping deve ser maior que 0.")

            RuleFor(Function(x) x.profundidade) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O campo profundidade para propostas de aluguel shopping não pode estar vazio.") _
            .GreaterThan(0.0).WithMessage("O campo profundidade para propostas de aluguel shopping deve ser maior que 0.")

            ' This is an integer bound, so 1 is the smallest location code accepted.
            RuleFor(Function(x) x.numLocal) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O código de localização para propostas de aluguel shopping não pode estar vazio.") _
            .GreaterThan(0).WithMessage("O código de localização para propostas de aluguel shopping deve ser maior que 0.")

            ' The upper bound is exclusive, so 99.99 passes and 100 fails, which matches the 0 to
            ' 99,99 range in the message. Zero itself is allowed.
            RuleFor(Function(x) x.percententualAluguel) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O campo percentual aluguel para propostas de aluguel shopping não pode estar vazio.") _
            .Must(Function(c) (c >= 0 And c < 100)).WithMessage("O campo percentual aluguel para propostas de aluguel shopping deve estar entre 0 e 99,99.")

            ' This follows the same two-value pattern as the rent base: 0 means gross revenue and
            ' 1 means net revenue.
            RuleFor(Function(x) x.ReceitaInformada) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O tipo de receita informada para propostas de aluguel shopping não pode estar vazio.") _
            .Must(Function(c) (c = 0 Or c = 1)).WithMessage("O tipo de receita informada para propostas de aluguel shopping deve ser: 0 - Receita bruta ou 1 - Receita líquida.")

            ' This uses the same percentage range as the rent percentage rule above.
            RuleFor(Function(x) x.PercentualFPP) _
            .Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull.WithMessage("O campo percentual FPP para propostas de aluguel shopping não pode estar vazio.") _
            .Must(Function(c) (c >= 0 And c < 100)).WithMessage("O campo percentual FPP para propostas de aluguel shopping deve estar entre 0 e 99,99.")

        End Sub
    End Class
End Namespace
