' Declares the FluentValidation rules for one installment of an intermediated sale. Numbers and
' principal must be positive, and the descriptive fields must be filled. The amortization code
' must lie between 0 and 3, and cross-field rules tie BeginEnd, compound interest, pro-rata
' interest and receipt details to that code or to the received flag. Every RuleFor uses
' StopOnFirstFailure, so within one property only the first failing check reports.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
Public Class ParcelaRequestValidation
    Inherits AbstractValidator(Of ParcelaRequest)

    Sub New()

        ' GreaterThan(0) rejects zero as well as negatives, so 0 fails and 1 passes.
        RuleFor(Function(p) p.Numero).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O número da parcela deve ser maior que zero.")

        RuleFor(Function(p) p.NumeroGeral).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O número geral da parcela deve ser maior que zero.")

        RuleFor(Function(p) p.Tipo).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O tipo da parcela não pode ser vazio.").NotNull().WithMessage("O tipo da parcela não pode ser nulo.")

        ' NotEmpty fails on null, on blank text and also on a value equal to its type's default.
        RuleFor(Function(p) p.DataVencimento).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A data de vencimento da parcela não pode ser vazia.").NotNull().WithMessage("A data de vencimento da parcela não pode ser nula.")

        RuleFor(Function(p) p.ValorPrincipal).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O valor principal da parcela deve ser maior que zero.")

        RuleFor(Function(p) p.IndiceReajuste).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O índice de reajuste da parcela não pode ser vazio.").NotNull().WithMessage("O índice de reajuste da parcela não pode ser nulo.")

        ' Unlike the principal, interest may be exactly 0; only negative percentages fail.
        RuleFor(Function(p) p.Juros).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O percentual de juros da parcela deve ser maior ou igual a 0.")

        RuleFor(Function(p) p.DataInicioJuros).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A data de início de juros da parcela não pode ser vazia.").NotNull().WithMessage("A data de início de juros da parcela não pode ser nula.")

        RuleFor(Function(p) p.DataInicioPlanoIdx).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A data de início do plano indexador da parcela não pode ser vazia.").NotNull().WithMessage("A data de início do plano indexador da parcela não pode ser nula.")

        RuleFor(Function(p) p.Frequencia).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("A frequência de vencimento da parcela não pode ser vazia.").NotNull().WithMessage("A frequência de vencimento da parcela não pode ser nula.")

        ' Both bounds are inclusive, so 0 and 3 pass while -1 and 4 fail; the cross-field rules
        ' below key off these same four codes.
        RuleFor(Function(p) p.Amortizacao).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(0, 3).WithMessage("A amortização da parcela deve ser 0 - Gradiente, 1 - Price, 2 - SAC ou 3 - Simples.")

        ' For codes 0, 2 and 3 BeginEnd must equal 1, and code 1 leaves it unchecked. Example:
        ' Amortizacao 2 with BeginEnd 0 fails, while Amortizacao 1 with BeginEnd 0 passes.
        RuleFor(Function(p) p.BeginEnd).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(p) p = 1).When(Function(p) p.Amortizacao = 0 OrElse p.Amortizacao = 2 OrElse p.Amortizacao = 3).WithMessage("Apenas parcelas Price podem ter amortização Begin.")

        RuleFor(Function(p) p.PlanoIdx).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O número do grupo do plano indexador deve ser maior que zero.")

        RuleFor(Function(p) p.Recebida).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O indicador de parcela recebida não pode ser nulo.")

        ' Receipt details are required only when Recebida is true, and then the list must be
        ' non-null with at least one entry; when Recebida is false the list is not inspected.
        RuleFor(Function(p) p.Recebimentos).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(p) p IsNot Nothing AndAlso p.Count > 0).When(Function(p) p.Recebida).WithMessage("Para parcela recebida, devem ser informados os dados do recebimento.")

        ' Two separate rules on JurosComJuros give codes 0 and 3 their own messages; codes 1 and 2
        ' may set it either way.
        RuleFor(Function(p) p.JurosComJuros).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(p) p = False).When(Function(p) p.Amortizacao = 0).WithMessage("Para parcelas com amortização 0 - Gradiente, não pode cobrar juros no mês/dia da data de juros.")
        RuleFor(Function(p) p.JurosComJuros).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(p) p = False).When(Function(p) p.Amortizacao = 3).WithMessage("Para parcelas com amortização 3 - Simples, não pode cobrar juros no mês/dia da data de juros.")

        ' Only code 2 forbids pro-rata interest; the other codes leave CobrarJurosProRata
        ' unchecked.
        RuleFor(Function(p) p.CobrarJurosProRata).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(p) p = False).When(Function(p) p.Amortizacao = 2).WithMessage("Para parcelas com amortização 2 - SAC, não pode cobrar juros pró-rata.")

    End Sub

End Class
End Namespace
