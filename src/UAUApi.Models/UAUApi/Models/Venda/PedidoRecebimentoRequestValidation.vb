' Validates a receipt order request. Company, construction, contract, establishment and payment
' fields are range- or length-checked, and cross-field rules tie the installment count to the
' payment form and require a net value for partial receipts. Installments are validated one by one
' with ParcelasPedidoRequestValidation, which is built per request from the request's Antecipacao
' flag, so every installment shares that setting. Each property chain stops at its first failing
' check.
Imports FluentValidation

Namespace UAUApi.Models.Venda
    Public Class PedidoRecebimentoRequestValidation
        Inherits AbstractValidator(Of PedidoRecebimentoRequest)

        Sub New()
            ' The upper bound is Int16.MaxValue, 32767; a 0 fails NotEmpty first, so only one
            ' message is produced.
            RuleFor(Function(x) x.Empresa).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("O código da empresa do pedido de recebimento não pode estar vazio.") _
                .InclusiveBetween(1, Int16.MaxValue) _
                .WithMessage("O código da empresa do pedido de recebimento deve estar no intervalo entre 1 e " & Int16.MaxValue)

            RuleFor(Function(x) x.Obra).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("O código da obra não pode estar vazio.") _
                .MaximumLength(5) _
                .WithMessage("O código da obra deve possuir no máximo 5 caracteres.")

            RuleFor(Function(x) x.NumContrato).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("O número do contrato não pode estar vazio.") _
                .InclusiveBetween(1, Integer.MaxValue) _
                .WithMessage("O número do contrato deve estar no intervalo entre 1 e " & Integer.MaxValue)

            RuleFor(Function(x) x.Estabelecimento).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("O código do estabelecimento não pode estar vazio.") _
                .MaximumLength(15) _
                .WithMessage("O código do estabelecimento deve possuir no máximo 15 caracteres.")

            ' Uses NotNull so that 0 (Débito) is accepted, because NotEmpty treats 0 as empty.
            RuleFor(Function(x) x.FormaPgto).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull() _
                .WithMessage("A forma de pagamento não pode estar vazia.") _
                        .Must(Function(c) c = 0 Or c = 1 Or c = 2) _
                        .WithMessage("A forma de pagamento só aceita valores: 0 - Débito, 1 - Crédito a vista ou 2 - Crédito sem juros.")

            RuleFor(Function(x) x.QtdeParcelas).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("A quantidade de parcelas não pode estar vazia.") _
                .InclusiveBetween(1, Int16.MaxValue) _
                .WithMessage("A quantidade de parcelas deve estar no intervalo entre 1 e " & Int16.MaxValue)

            ' These cross-field rules run independently of the QtdeParcelas chain above. For
            ' FormaPgto 2 with QtdeParcelas 1, the range check passes but the second rule fails.
            ' For FormaPgto 1 with 3, this rule fails. Values outside 0 to 2 trigger neither rule.
            [When](Function(x) (x.FormaPgto = 0 Or x.FormaPgto = 1), Sub()
                                                                       RuleFor(Function(c) c) _
                                                                               .Must(Function(z) z.QtdeParcelas = 1) _
                                                                           .WithMessage("A quantidade de parcelas deve ser igual a 1 quando a forma de pagamento for 0 - Débito ou 1 - Crédito a vista.")
                                                                   End Sub)

            [When](Function(x) x.FormaPgto = 2, Sub()
                                                  RuleFor(Function(c) c) _
                                                      .Must(Function(z) z.QtdeParcelas > 1) _
                                                      .WithMessage("A quantidade de parcelas deve ser maior que 1 quando a forma de pagamento for 2 - Crédito sem juros.")
                                              End Sub)

            ' Date.Today is read once when the validator is constructed, so both the lower bound
            ' and the message text carry the construction date. Any time on that day passes, since
            ' Today is midnight.
            RuleFor(Function(x) x.DataCalculo).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull() _
                .WithMessage("A data de cálculo não pode estar vazio.") _
                .NotEmpty() _
                .WithMessage("A data de cálculo não pode estar em branco.") _
                .GreaterThanOrEqualTo(Date.Today) _
                .WithMessage("A data de cálculo não pode ser inferior a data atual " & Date.Today)

            ' Follows the same NotNull pattern as FormaPgto, so that 0 (total receipt) is
            ' accepted.
            RuleFor(Function(x) x.TipoRecebimento).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotNull() _
                .WithMessage("O tipo de recebimento não pode estar vazio.") _
                        .Must(Function(c) c = 0 Or c = 1) _
                        .WithMessage("O tipo de recebimento só aceita valores: 0 = Pedido de recebimento total das parcelas, 1 - Pedido de recebimento parcial das parcelas.")

            ' Only partial receipts require a net value. For TipoRecebimento 0 the net value is
            ' not checked at all; for 1, a value of 0 fails while 0.01 passes.
            [When](Function(x) x.TipoRecebimento = 1, Sub()
                                                        RuleFor(Function(c) c) _
                                                        .Must(Function(z) z.ValorLiquido >= 0.01) _
                                                        .WithMessage("O valor líquido deverá ser informado quando o tipo de recebimento for 1 - Pedido de recebimento parcial das parcelas e deverá ser maior que R$ 0,01.")
                                                    End Sub)

            ' An empty or missing list stops the chain here, so the per-installment validator runs
            ' only when there is at least one item. Here z is the whole request, so its
            ' Antecipacao flag decides the anticipated-discount rule for every installment.
            RuleFor(Function(x) x.Parcelas).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("Deverá informar pelo menos uma parcela para o pedido.") _
                .SetCollectionValidator(Function(z) New ParcelasPedidoRequestValidation(z.Antecipacao))
        End Sub
    End Class
End Namespace
