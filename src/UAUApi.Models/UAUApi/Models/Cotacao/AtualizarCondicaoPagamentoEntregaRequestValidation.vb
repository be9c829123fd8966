' Validates a request that updates a quote's payment and delivery conditions, with every
' FluentValidation rule registered in the constructor. The quote is identified either by a
' positive general quote number alone or by a positive company code plus a specific quote code;
' paired When/Unless conditions require one of these and reject a request that mixes them. The
' supplier, the day counts, intervals, quantities, freight type and optional payment type are then
' checked independently, each with its own Portuguese message.
Imports UAU.ContratosVendas.AppServices.ModelosExecoesValidacoes
Imports UAU.ContratosVendas.AppServices
Imports System.Linq
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
    Public Class AtualizarCondicaoPagamentoEntregaRequestValidation
        Inherits AbstractValidator(Of AtualizarCondicaoPagamentoEntregaRequest)

        Sub New()

            ' With cotacao missing, NotEmpty fails unless a positive general number is present;
            ' for example, cotacao Nothing with numeroCotacaoGeral 5 produces no error.
            [When](Function(c) (IsNothing(c.cotacao)),
                 Sub()
                     RuleFor(Function(c) c.cotacao).Cascade(CascadeMode.StopOnFirstFailure).
                         NotEmpty().
                         WithMessage("O número da cotação deve ser informado.").
                         Unless(Function(w) (Not IsNothing(w.numeroCotacaoGeral) AndAlso w.numeroCotacaoGeral > 0))
                 End Sub)

            ' Splitting null from non-null gives separate "missing" and "not positive" messages; a
            ' cotacao of 0 or -3 fails here unless the general number is positive.
            [When](Function(c) Not (IsNothing(c.cotacao)),
                 Sub()
                     RuleFor(Function(c) c.cotacao).Cascade(CascadeMode.StopOnFirstFailure).
                         GreaterThan(0).
                         WithMessage("O número da cotação deve ser numérico e maior que zero.").
                         Unless(Function(w) (Not IsNothing(w.numeroCotacaoGeral) AndAlso w.numeroCotacaoGeral > 0))
                 End Sub)

            ' The Unless needs both empresa and cotacao positive, so empresa 3 with cotacao
            ' Nothing still reports a missing general number.
            [When](Function(c) IsNothing(c.numeroCotacaoGeral),
                Sub()
                    RuleFor(Function(c) c.numeroCotacaoGeral).
                        NotEmpty().
                        WithMessage("O número da cotação geral deve ser informado quando não forem informados a empresa e código da cotação específica").
                        Unless(Function(w) (Not IsNothing(w.empresa) AndAlso w.empresa > 0) AndAlso Not IsNothing(w.cotacao) AndAlso w.cotacao > 0)
                End Sub)

            ' A non-null general number must be positive unless the specific pair is given:
            ' general 0 with empresa 1 and cotacao 10 passes, but general 0 alone fails.
            [When](Function(c) Not (IsNothing(c.numeroCotacaoGeral)),
               Sub()
                   RuleFor(Function(c) c.numeroCotacaoGeral).
                       GreaterThan(0).
                       WithMessage("O número da cotação geral deve ser numérico e maior que zero, quando não forem informados a empresa e código da cotação específica.").
                       Unless(Function(w) (Not IsNothing(w.empresa) AndAlso w.empresa > 0) AndAlso Not IsNothing(w.cotacao) AndAlso w.cotacao > 0)
               End Sub)

            ' With a positive general number, the company code must be absent or 0, keeping the
            ' two ways of identifying the quote mutually exclusive.
            [When](Function(c) Not IsNothing(c.numeroCotacaoGeral) AndAlso c.numeroCotacaoGeral > 0,
                Sub()
                    RuleFor(Function(c) c.empresa).
                        Must(Function(w) (IsNothing(w) OrElse (w = 0))).
                        WithMessage("O código da empresa não pode ser informado quando o número da cotação geral for informado.")
                End Sub)

            ' Same exclusion for the specific quote code, which must be absent or 0 whenever a
            ' positive general number is sent.
            [When](Function(c) Not IsNothing(c.numeroCotacaoGeral) AndAlso c.numeroCotacaoGeral > 0,
                Sub()
                    RuleFor(Function(c) c.cotacao).
                        Must(Function(w) (IsNothing(w) OrElse (w = 0))).
                        WithMessage("O código da cotação específica não deve ser informado quando for informado o código da cotação geral.")
                End Sub)

            ' This chain runs on every request and is skipped whenever the general number is
            ' non-zero, including negative values, which are reported by the rule above. Cascade
            ' stops at the first failure: Nothing or 0 gives only the NotEmpty message, and 40000
            ' fails the range check, whose upper bound is Short.MaxValue.
            RuleFor(Function(c) c.empresa).Cascade(CascadeMode.StopOnFirstFailure).
                NotEmpty().
                WithMessage("O código da empresa deve ser informado, quando o número da cotação geral não tiver sido informado.").
                GreaterThan(0).
                WithMessage("O código da empresa deve ser numérico e maior que zero, quando o número da cotação geral não tiver sido informado.").
                Must(Function(c) (c > 0 AndAlso c <= 32767)).
                WithMessage("O código da empresa da cotação deve estar no intervalo entre 1 e 32767.").
                Unless(Function(w) (Not IsNothing(w.numeroCotacaoGeral) AndAlso w.numeroCotacaoGeral <> 0))

            ' Supplier validation follows the same null versus non-positive split, so each case
            ' gets its own message.
            [When](Function(c) IsNothing(c.fornecedor),
                Sub()
                    RuleFor(Function(c) c.fornecedor).
                          NotEmpty().WithMessage("O código do fornecedor deve ser informado.")
                End Sub)

            [When](Function(c) Not (IsNothing(c.fornecedor)),
                Sub()
                    RuleFor(Function(c) c.fornecedor).
                          GreaterThan(0).WithMessage("O código do fornecedor deve ser numérico e maior que zero.")
                End Sub)

            ' NotNull stops the cascade before the range lambda runs, so Nothing never reaches the
            ' comparison; 0 and 1000 are both accepted.
            RuleFor(Function(c) c.diasEntrega).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O número de dias para entrega não pode estar vazio.").
                Must(Function(c) (c >= 0 And c <= 1000)).WithMessage("O número de dias para entrega deve estar no intervalo entre 0 e 1000.")
            ' NotEmpty also treats 0 as empty, which is why the range starts at 1; a quantity of
            ' 101 fails only the range rule.
            RuleFor(Function(c) c.quantidadeEntrega).Cascade(CascadeMode.StopOnFirstFailure).
                NotEmpty().WithMessage("A quantidade de entrega não pode estar vazia nem zerada.").
                Must(Function(c) (c >= 1 And c <= 100)).WithMessage("A quantidade de entrega deve estar no intervalo entre 1 e 100.")
            RuleFor(Function(c) c.intervaloEntrega).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O intervalo da entrega não pode estar vazio.").
                Must(Function(c) (c >= 0 And c <= 1000)).WithMessage("O intervalo da entrega deve estar no intervalo entre 0 e 1000.")

            ' Payment days use the same null check and inclusive 0 to 1000 range as delivery days.
            RuleFor(Function(c) c.diasPagamento).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O número de dias para pagamento não pode estar vazio.").
                Must(Function(c) (c >= 0 And c <= 1000)).WithMessage("O número de dias para pagamento deve estar no intervalo entre 0 e 1000.")
            ' Installment count must be 1 to 255; 0 is rejected by NotEmpty before the range
            ' check.
            RuleFor(Function(c) c.quantidadeParcela).Cascade(CascadeMode.StopOnFirstFailure).
                NotEmpty().WithMessage("A quantidade de parcelas não pode estar vazia nem zerada.").
                Must(Function(c) (c >= 1 And c <= 255)).WithMessage("A quantidade de parcelas deve estar no intervalo entre 1 e 255.")
            RuleFor(Function(c) c.intervaloParcela).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O intervalo das parcelas não pode estar vazio.").
                Must(Function(c) (c >= 0 And c <= 1000)).WithMessage("O intervalo das parcelas deve estar no intervalo entre 0 e 1000.")

            ' Only 0 or 1 is accepted, tested with a LINQ Contains on a Byte array; 2 fails with
            ' the CIF/FOB message.
            RuleFor(Function(c) c.tipoFrete).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O tipo do frete não pode estar vazio. Deve ser definido como 0 -> CIF e 1 -> FOB.").
                Must(Function(c) New Byte() {0, 1}.Contains(c)).WithMessage("O tipo do frete deve ser definido como 0 -> CIF e 1 -> FOB.")

            ' Payment type is optional; c.Value is read only after the When guard has found a
            ' value, and accepted codes are 0 through 6.
            [When](Function(c) Not (IsNothing(c.tipoPagamento)),
                Sub()
                    RuleFor(Function(c) c.tipoPagamento).
                    Must(Function(c) (New Byte() {0, 1, 2, 3, 4, 5, 6}.Contains(c.Value))).
                    WithMessage("O tipo de pagamento deve ser definido como 0 -> Nenhum, 1 -> Em carteira, 2 -> Em cobrança bancária, 3 -> Crédito em conta, " +
                                "4 -> Depósito em conta, 5 -> Cartão de crédito ou 6 - PIX.")
                End Sub)
        End Sub
    End Class
End Namespace
